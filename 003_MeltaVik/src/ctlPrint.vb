' Collects text, paragraphs, one picture and one grid into a C1 preview document through a
' VB6-style printing API, then generates it, shows it and prints it. Assigning Text or Paragraph
' creates a render object with the current font and alignment, places it at the vertical cursor
' prvAcumY (in mm) and queues it in prvCollRenderObject. Assigning Header moves the header text
' and the queue into the page header. EndDoc adds the footer, renders the objects queued since
' into the body followed by the picture and grid, and passes the document to the viewer. Call
' EndDoc before PrintDoc, since PageCount comes from the generated pages.
Option Explicit On
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports MeltaVik.clsC1FlexGrid1

Public Class ctlPrint

    ''' <summary>
    ''' Raised from the Header setter when the new text is non-empty, before the header area is
    ''' rebuilt. A handler that assigns Text or Paragraph therefore gets those objects into that
    ''' same header.
    ''' </summary>
    Public Event AfterHeader()
    ''' <summary>
    ''' Raised only by ctlPrint_AfterHeader, so it follows each AfterHeader.
    ''' </summary>
    Public Event AfterHeader_vb6()

    Private prvFontBold As Boolean
    Private prvFontSize As Integer
    Private prvFontName As String
    Private prvTextAlign As TextAlignSettings
    Private prvParagraph As String
    Private prvText As String
    Private prvMarginHeader As Integer
    Private prvMarginTop As Double
    Private prvZoomMode As ZoomModeSettings
    Private prvFooter As String
    Private prvRenderControl As Object
    Private prvHeader As String
    Private prvPageCount As Integer
    Private prvPageWidth As Double
    Private prvPageHeight As Double
    Private prvMarginRight As Double
    Private prvMarginBottom As Double
    Private prvTextWidth As Integer
    Private prvOrientation As OrientationSettings
    Private prvMarginLeft As Double
    Private prvCurrentX As Object
    Private prvCurrentY As Object
    Private prvIntPage As Integer
    ''' <summary>
    ''' Set by DrawPicture and read by EndDoc; Clear resets it.
    ''' </summary>
    Private prvBlnDrawImage As Boolean
    ''' <summary>
    ''' Set by DrawLine. While it is set, RenderFooterAndNumPages puts an underscore line in the
    ''' footer. Clear and PintarRendersFooter reset it.
    ''' </summary>
    Private prvBlnIndDrawLine As Boolean
    Private prvRenderHeader As C1.C1Preview.RenderText
    Private prvRenderFooter As C1.C1Preview.RenderText
    ''' <summary>
    ''' Queue of Text and Paragraph objects not yet placed. Header assignments, EndDoc and Clear
    ''' empty it.
    ''' </summary>
    Private prvCollRenderObject As C1.C1Preview.RenderObjectList
    ''' <summary>
    ''' Holds only the image from the most recent DrawPicture call.
    ''' </summary>
    Private prvRenderImage As C1.C1Preview.RenderImage

    Private prvHelpContextId As Integer
    Private prvlngIDayuda As Long
    Private prvIntIndex As Integer
    ''' <summary>
    ''' Vertical cursor in mm. InitProperties starts it at 2. Left-aligned text adds 4, centred text
    ''' moves it 8mm past the text, and EndDoc moves it below the picture. Clear leaves it
    ''' unchanged.
    ''' </summary>
    Private prvAcumY As Double
    Private prvBlnNumeracionPaginas As Boolean

    ''' <summary>
    ''' Created when RenderControl receives a grid. Assigning a non-grid object later keeps the
    ''' earlier printer, so that grid is still rendered at each EndDoc.
    ''' </summary>
    Private prvPrinterGrid As C1FlexGridPrinter

    ''' <summary>
    ''' Point to the most recently created Text or Paragraph object, the same instance that sits in
    ''' the queue.
    ''' </summary>
    Public pubRenderText As C1.C1Preview.RenderText
    Public pubRenderParagraph As C1.C1Preview.RenderParagraph

    'Intervalo de separación entre lineas
    Const contsDblEntreLineas As Double = 1.3

    ''' <summary>
    ''' Only taCenterTop, taLeftTop and taRightTop get a horizontal position or move the cursor in
    ''' AlineamientoTexto. The other values leave X unset and the cursor where it is.
    ''' </summary>
    Public Enum TextAlignSettings
        taCenterBottom = 4
        taCenterMiddle = 7
        taCenterTop = 1
        taJustBottom = 10
        taJustMiddle = 11
        taJustTop = 9
        taLeftBottom = 3
        taLeftMiddle = 6
        taLeftTop = 0
        taRightBottom = 5
        taRightMiddle = 8
        taRightTop = 2
    End Enum

    Public Enum ZoomModeSettings
        zmPageWidth = 4
        zmPercentage = 0
        zmStretch = 5
        zmThumbnail = 1
        zmTwoPages = 2
        zmWholePage = 3
    End Enum

    Public Enum OrientationSettings
        orLandscape = 1
        orPortrait = 0
    End Enum

    Public Enum PrintDialogSettings
        pdGetFromPage = 100
        pdGetNumCopies = 103
        pdGetToFile = 102
        pdGetToPage = 101
        pdPageSetup = 1
        pdPrint = 2
        pdPrintCopies = 3
        pdPrinterSetup = 0
    End Enum

    ''' <summary>
    ''' Resets the render objects, header, queue, font defaults and flags. The render objects and
    ''' queue are created first because the Header setter writes prvRenderHeader.Text and walks
    ''' prvCollRenderObject. With an empty header, the page header ends up holding only the blank
    ''' spacer line.
    ''' </summary>
    Public Sub InitProperties()
        prvRenderHeader = New C1.C1Preview.RenderText
        prvRenderFooter = New C1.C1Preview.RenderText
        pubRenderText = New C1.C1Preview.RenderText
        pubRenderParagraph = New C1.C1Preview.RenderParagraph

        prvCollRenderObject = New C1.C1Preview.RenderObjectList

        Me.Header = ""
        Me.Footer = ""
        ' The type name of a plain Object holds no "FlexGrid", so no grid printer is created here.
        Me.RenderControl = New Object
        Me.Text = String.Empty
        Me.Paragraph = String.Empty

        ' The first text lands at 2mm.
        prvAcumY = 2

        ' Margins of the C1 page layout. The positions computed below add their own fixed 25mm
        ' left offset on top of these.
        printDocument.PageLayout.PageSettings.LeftMargin = "0mm"
        printDocument.PageLayout.PageSettings.RightMargin = "0mm"
        printDocument.PageLayout.PageSettings.TopMargin = "5mm"

        Me.FontBold = Me.Font.Bold
        ' CInt rounds the font size, so 8.25 becomes 8.
        Me.FontSize = CInt(Me.Font.Size)
        Me.FontName = Me.Font.Name

        'Control de Líneas Impresas
        prvBlnIndDrawLine = False
        prvBlnNumeracionPaginas = False
        prvBlnDrawImage = False
    End Sub

    ''' <summary>
    ''' Font settings are copied into each Text or Paragraph object when it is created, so set them
    ''' first. Changing them later does not restyle objects already queued.
    ''' </summary>
    Public Property FontBold() As Boolean
        Get
            Return (prvFontBold)
        End Get
        Set(ByVal value As Boolean)
            prvFontBold = value
        End Set
    End Property

    Public Property FontSize() As Integer
        Get
            Return (prvFontSize)
        End Get
        Set(ByVal value As Integer)
            prvFontSize = value
        End Set
    End Property

    Public Property FontName() As String
        Get
            Return (prvFontName)
        End Get
        Set(ByVal value As String)
            prvFontName = value
        End Set
    End Property
    ''' <summary>
    ''' Read when Text or Paragraph is assigned, like the font settings.
    ''' </summary>
    <Description("Devuelve o establece la alineación de los párrafos impresos, cuadros de texto y tablas.")>
    Public Property TextAlign() As TextAlignSettings
        Get
            Return (prvTextAlign)
        End Get
        Set(ByVal value As TextAlignSettings)
            prvTextAlign = value
        End Set
    End Property
    <Description("Representa un párrafo en la página en la posición actual del cursor")>
    Public Property Paragraph() As String
        Get
            Return (prvParagraph)
        End Get
        Set(ByVal value As String)
            prvParagraph = value
            ' An empty string queues nothing. Each non-empty assignment queues a new object, even
            ' when the text repeats. Assigning Nothing throws at the Equals call.
            If Not prvParagraph.Equals(String.Empty) Then CrearRenderParagraph()
        End Set
    End Property

    <Description("Representa una cadena en la página en la posición actual del cursor")>
    Public Property Text() As String
        Get
            Return (prvText)
        End Get
        Set(ByVal value As String)
            prvText = value
            ' Same rules as Paragraph: an empty string queues nothing, and each other assignment
            ' queues one positioned RenderText.
            If Not prvText.Equals(String.Empty) Then CrearRenderText()
        End Set
    End Property

    <Description("Devuelve o establece el margen del encabezado")>
    Public Property MarginHeader() As Integer
        Get
            Return (prvMarginHeader)
        End Get
        Set(ByVal value As Integer)
            prvMarginHeader = value
        End Set
    End Property
    <Description("Devuelve o establece el margen superior")>
    Public Property MarginTop() As Double
        Get
            Return (prvMarginTop)
        End Get
        Set(ByVal value As Double)
            prvMarginTop = value
        End Set
    End Property
    <Description("Establece o devuelve el modo de zoom")>
    Public Property ZoomMode() As ZoomModeSettings
        Get
            Return (prvZoomMode)
        End Get
        Set(ByVal value As ZoomModeSettings)
            prvZoomMode = value

        End Set
    End Property
    <Description("Devuelve o establece el texto del pie de página.")>
    Public Property Footer() As String
        Get
            Return (prvFooter)
        End Get
        Set(ByVal value As String)
            prvFooter = value
        End Set
    End Property
    <Description("Representa un control habilitado para OPP (como VSFlexGrid) en la página."), Browsable(False)>
    Public Property RenderControl() As Object
        Get
            Return (prvRenderControl)
        End Get
        Set(ByVal value As Object)
            prvRenderControl = value
            ' Any type whose name contains FlexGrid is cast to C1FlexGridBase, so it must derive
            ' from it. The grid is rendered at EndDoc, 5mm below the cursor.
            If prvRenderControl.GetType.Name.Contains("FlexGrid") Then
                prvPrinterGrid = New C1FlexGridPrinter(CType(prvRenderControl, C1.Win.C1FlexGrid.C1FlexGridBase))
            End If
        End Set
    End Property
    <Description("Devuelve o establece el texto del encabezado")>
    Public Property Header() As String
        Get
            Return (prvHeader)
        End Get
        Set(ByVal value As String)
            prvHeader = value
            ' The same prvRenderHeader instance is reused in every rebuilt header area.
            prvRenderHeader.Text = value
            If Not prvRenderHeader.Text = "" Then RaiseEvent AfterHeader()
            ' Each assignment replaces the whole page header with this text and whatever Text and
            ' Paragraph queued since the last flush; those queued later go into the body at EndDoc.
            PintarRendersHeader()
        End Set
    End Property
    <Description("Devuelve el número de páginas en el documento actual."), Browsable(False)>
    Public ReadOnly Property PageCount() As Integer
        Get
            ' Counts the pages of the C1 document as last generated, so it reflects queued content
            ' only after EndDoc.
            prvPageCount = printDocument.Pages.Count
            Return (prvPageCount)
        End Get
    End Property
    <Description("Devuelve el ancho de la página")>
    Public Property PageWidth() As Double
        Get
            Return (prvPageWidth)
        End Get
        Set(ByVal value As Double)
            prvPageWidth = value
        End Set
    End Property
    <Description("Devuelve la altura de la página")>
    Public Property PageHeight() As Double
        Get
            Return (prvPageHeight)
        End Get
        Set(ByVal value As Double)
            prvPageHeight = value
        End Set
    End Property
    <Description("Devuelve o establece el margen derecho")>
    Public Property MarginRight() As Double
        Get
            Return (prvMarginRight)
        End Get
        Set(ByVal value As Double)
            prvMarginRight = value
        End Set
    End Property
    <Description("Devuelve o establece el margen abajo")>
    Public Property MarginBottom() As Double
        Get
            Return (prvMarginBottom)
        End Get
        Set(ByVal value As Double)
            prvMarginBottom = value
        End Set
    End Property
    <Browsable(False), Description("Devuelve o establece la orientación del papel.")>
    Public Property Orientation() As OrientationSettings
        Get
            Return (prvOrientation)
        End Get
        Set(ByVal value As OrientationSettings)
            prvOrientation = value
            ' Applied to the C1 page at once. RenderFooterAndNumPages also reads prvOrientation to
            ' size the footer line and padding.
            DefOrientacionDocument(prvOrientation)
        End Set
    End Property
    <Description("Devuelve o establece el margen izquierdo")>
    Public Property MarginLeft() As Double
        Get
            Return (prvMarginLeft)
        End Get
        Set(ByVal value As Double)
            prvMarginLeft = value
        End Set
    End Property

    <Browsable(False)>
    Public Property CurrentX() As Object
        Get
            Return (prvCurrentX)
        End Get
        Set(ByVal value As Object)
            prvCurrentX = value
        End Set
    End Property

    <Browsable(False)>
    Public Property CurrentY() As Object
        Get
            Return (prvCurrentY)
        End Get
        Set(ByVal value As Object)
            prvCurrentY = value
        End Set
    End Property

    Public Property HelpContextId() As Integer
        Get
            Return (prvHelpContextId)
        End Get
        Set(ByVal value As Integer)
            prvHelpContextId = value
        End Set
    End Property

    Public Property WhatsThisHelpID() As Long
        Get
            Return (prvlngIDayuda)
        End Get
        Set(ByVal value As Long)
            prvlngIDayuda = value
        End Set
    End Property

    Public Property Index() As Short
        Get
            Return (CShort(prvIntIndex))
        End Get
        Set(ByVal value As Short)
            prvIntIndex = value
        End Set
    End Property
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property LeftVb6() As Single
        Get
            ' The VB6-style position and size properties convert between twips and the control's
            ' pixel values through shared helpers. The designer neither shows nor serializes them.
            Return (PixelsToTwipsXVb6(Me, Me.Left))
        End Get
        Set(ByVal value As Single)
            Me.Left = TwipsToPixelsXVb6(Me, CInt(value), pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property TopVb6() As Single
        Get
            Return (CSng(DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)))
        End Get
        Set(ByVal value As Single)
            Me.Top = CInt(DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, value, False))
        End Set
    End Property
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property WidthVb6() As Single
        Get
            Return (PixelsToTwipsXVb6(Me, Me.Width))
        End Get
        Set(ByVal value As Single)
            Me.Width = TwipsToPixelsXVb6(Me, CInt(value), pubEnumPropiedadControl.pubEnumPropiedadControlWidth, Me.Width)
        End Set
    End Property
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property HeightVb6() As Single
        Get
            Return (PixelsToTwipsYVb6(Me, Me.Height))
        End Get
        Set(ByVal value As Single)
            Me.Height = TwipsToPixelsYVb6(Me, CInt(value), pubEnumPropiedadControl.pubEnumPropiedadControlHeight, Me.Height)
        End Set
    End Property

    Public Sub New()

        ' InitializeComponent must run first, since InitProperties writes printDocument's page
        ' layout and reads Me.Font.
        Me.InitializeComponent()
        Me.InitProperties()
    End Sub
    ''' <summary>
    ''' Styles the new object from the current font fields and stores the alignment in UserData.
    ''' AlineamientoTexto then sets X and Y and moves the cursor before the object is queued.
    ''' Queueing comes last because the taRightTop rule reads the previously queued object.
    ''' </summary>
    Private Sub CrearRenderText()

        pubRenderText = New C1.C1Preview.RenderText()
        pubRenderText.Text = prvText
        pubRenderText.Style.FontBold = Me.prvFontBold
        pubRenderText.Style.FontSize = Me.prvFontSize
        pubRenderText.Style.FontName = Me.prvFontName
        pubRenderText.UserData = prvTextAlign
        AlineamientoTexto(pubRenderText)
        prvCollRenderObject.Add(pubRenderText)

    End Sub
    ''' <summary>
    ''' Paragraph counterpart of CrearRenderText, with the same order of steps.
    ''' </summary>
    Private Sub CrearRenderParagraph()

        pubRenderParagraph = New C1.C1Preview.RenderParagraph()
        pubRenderParagraph.Text = prvParagraph
        pubRenderParagraph.Style.FontBold = Me.prvFontBold
        pubRenderParagraph.Style.FontSize = Me.prvFontSize
        pubRenderParagraph.Style.FontName = Me.prvFontName
        pubRenderParagraph.UserData = prvTextAlign
        AlineamientoTexto(pubRenderParagraph)
        prvCollRenderObject.Add(pubRenderParagraph)

    End Sub
    ''' <summary>
    ''' Builds a fresh header area from the header text if there is any, then the queued objects in
    ''' queue order, then a blank text at 25mm and the current cursor. It replaces the document's
    ''' page header and empties the queue, so those objects appear in the header on every page, not
    ''' in the body.
    ''' </summary>
    Private Sub PintarRendersHeader()

        Dim lObjRenderArea As New C1.C1Preview.RenderArea()

        If prvRenderHeader.Text <> "" Then lObjRenderArea.Children.Add(prvRenderHeader)
        For Each xRenderText As C1.C1Preview.RenderObject In prvCollRenderObject
            lObjRenderArea.Children.Add(xRenderText)
        Next

        'Imprimir línea
        Dim prmRenderText As New C1.C1Preview.RenderText()
        prmRenderText.X = "25mm"
        prmRenderText.Y = CStr(prvAcumY) & "mm"
        prmRenderText.Text = "" & vbCr
        lObjRenderArea.Children.Add(prmRenderText)


        printDocument.PageLayout.PageHeader = lObjRenderArea

        prvCollRenderObject.Clear()

    End Sub
    ''' <summary>
    ''' Queues the footer text 10mm above the page bottom (page Height.Value minus 10, taken as mm)
    ''' and copies the queue into a new area. It then empties the queue and clears the line flag.
    ''' </summary>
    Private Sub PintarRendersFooter()

        Dim lObjRenderArea As New C1.C1Preview.RenderArea()
        Dim prmRenderText As New C1.C1Preview.RenderText()

        prmRenderText.X = "25mm"
        prmRenderText.Y = CStr(printDocument.PageLayout.PageSettings.Height.Value - 10) & "mm"
        prmRenderText.Text = Footer
        prvCollRenderObject.Add(prmRenderText)

        If prvBlnIndDrawLine Then
        End If

        For Each prmObjRender As C1.C1Preview.RenderObject In prvCollRenderObject
            lObjRenderArea.Children.Add(prmObjRender)
        Next

        prvCollRenderObject.Clear()
        prvBlnIndDrawLine = False

    End Sub
    ''' <summary>
    ''' Records only that a line was requested. At EndDoc, RenderFooterAndNumPages draws it as an
    ''' underscore row above the footer text.
    ''' </summary>
    Public Sub DrawLine(ByVal fromX As Object, ByVal fromY As Object, ByVal toX As Object, ByVal toY As Object)

        prvBlnIndDrawLine = True

    End Sub
    ''' <summary>
    ''' Works on RenderText and RenderParagraph alike through late binding, using TextLength, X and
    ''' Y. Each character is counted as 2.54mm of width.
    ''' </summary>
    Private Sub AlineamientoTexto(ByRef pObjRender As Object)

        Dim lngPos As Double

        ' A right-aligned object shares the row of the last queued object when at least two are
        ' queued. Two left-aligned texts land at 2mm and 6mm and leave the cursor at 10; a
        ' right-aligned text then goes at 6mm and the cursor stays at 10. In every other case Y is
        ' the cursor.
        If prvTextAlign.Equals(TextAlignSettings.taRightTop) And (Not prvAcumY = 0) And prvCollRenderObject.Count > 1 Then
            pObjRender.Y = prvCollRenderObject.Last.Y.Value & "mm"
        Else
            pObjRender.Y = prvAcumY & "mm"
        End If

        Select Case prvTextAlign

            Case TextAlignSettings.taCenterTop
                ' Half of page Width.Value times 25, minus half the text width. With Width.Value
                ' 8.5 and 20 characters this gives 106.25 - 25.4 = 80.85mm.
                lngPos = (CDbl(printDocument.PageLayout.PageSettings.Width.Value) / 2 * 25 - (((pObjRender.TextLength) * 2.54) / 2))
                pObjRender.X = lngPos.ToString & "mm"
                ' Y was already set to prvAcumY above, so centred text lands at the cursor,
                ' and the cursor then moves 8mm past it. From prvAcumY 2, the text sits at 2mm and
                ' the cursor becomes 10.
                pObjRender.Y = prvAcumY & "mm"
                prvAcumY = CDbl(pObjRender.Y.Value + 8)

            Case TextAlignSettings.taLeftTop
                ' Left-aligned lines start at 25mm and are 4mm apart.
                pObjRender.X = "25mm"
                prvAcumY = prvAcumY + 4

            Case TextAlignSettings.taRightTop
                ' The text ends 25mm short of page Width.Value times 25. With 8.5 and 20
                ' characters this gives 212.5 - (50.8 + 25) = 136.7mm. The cursor is not advanced.
                lngPos = (CDbl(printDocument.PageLayout.PageSettings.Width.Value) * 25 - ((pObjRender.TextLength * 2.54) + 25))
                pObjRender.X = lngPos.ToString & "mm"

        End Select

    End Sub
    Public Sub DefOrientacionDocument(ByVal pOrientation As OrientationSettings)

        ' Any value other than orLandscape gives portrait.
        If pOrientation.Equals(OrientationSettings.orLandscape) Then
            printDocument.PageLayout.PageSettings.Landscape = True
        Else
            printDocument.PageLayout.PageSettings.Landscape = False
        End If

    End Sub

    ''' <summary>
    ''' Width in pixels of pText in a fixed 9pt MS Sans Serif, whatever FontName and FontSize hold.
    ''' The result is returned as Object.
    ''' </summary>
    Public Function TextWidth(ByVal pText As String)
        Using xFont As New System.Drawing.Font("Ms Sans Serif", 9, FontStyle.Regular)

            TextWidth = TextRenderer.MeasureText(pText, xFont).Width
        End Using

    End Function
    Public Sub StartDoc()
    End Sub
    ''' <summary>
    ''' Builds the page footer: an underscore line when DrawLine was called, then, on a new line,
    ''' the footer text, space padding and the page number tag. The first paragraph is added even
    ''' when it is empty.
    ''' </summary>
    Private Function RenderFooterAndNumPages()

        Dim lngTextWidth As Integer
        Dim lngTextHeight As Integer
        Dim strCadena2 As String
        Dim prvObjRenderText As New C1.C1Preview.RenderArea
        Dim prvRenderPar As New C1.C1Preview.RenderParagraph

        Dim prvRenderPar2 As New C1.C1Preview.RenderParagraph
        Dim strRelleno1 As String
        Dim strRelleno2 As String

        strRelleno1 = "_"
        strRelleno2 = "   "

        ' Landscape gives a 150-character line and a padding base of 214; portrait gives 85 and
        ' 140.
        If prvOrientation = OrientationSettings.orLandscape Then
            lngTextWidth = 150
            lngTextHeight = 214
        Else
            lngTextWidth = 85
            lngTextHeight = 140
        End If

        'Imprimir línea
        If prvBlnIndDrawLine Then
            strCadena2 = "_"
            ' PadLeft to a total of lngTextWidth turns the single underscore into a full row, 85
            ' characters in portrait.
            prvRenderPar.Text = strRelleno1.PadLeft(lngTextWidth, "_"c)
            prvRenderPar.X = "25mm"
        End If

        ' The padding count is lngTextHeight minus 2.54 per footer character, rounded by CInt.
        ' With a 20-character footer in portrait it is 140 - 50.8 = 89.2, so 89 spaces come before
        ' the page tag. A negative count is raised to zero, which leaves the three base spaces.
        ' [PageNo]
        ' and [PageCount] are text tags that the C1 document fills in on each page.
        prvRenderPar2.Text = vbCr & prvFooter & strRelleno2.PadLeft(CInt(Math.Max(0.0, lngTextHeight - (prvFooter.Length * 2.54))), CChar(strRelleno2)) & "Pág. [PageNo]/[PageCount]"
        prvRenderPar2.X = "25mm"

        prvObjRenderText.Children.Add(prvRenderPar)
        prvObjRenderText.Children.Add(prvRenderPar2)
        Return prvObjRenderText
    End Function
    Public Sub EndDoc()

        ' The footer is set on the page layout before StartDoc begins generating pages.
        printDocument.PageLayout.PageFooter = RenderFooterAndNumPages()

        printDocument.StartDoc()

        ' Text and Paragraph queued since the last Header go into the body, where each was placed.
        For Each objRender As C1.C1Preview.RenderObject In prvCollRenderObject
            printDocument.RenderDirect(objRender.X, objRender.Y, objRender)
        Next

        If prvBlnDrawImage Then
            ' The image goes 10mm below the cursor, and the cursor then moves to the image
            ' bottom. With prvAcumY 14 and a 50mm picture, the image starts at 24mm and the cursor
            ' becomes 74.
            printDocument.RenderDirect("25mm", CStr(prvAcumY + 10) & "mm", prvRenderImage)
            prvAcumY = prvAcumY + 10 + prvRenderImage.Height.Value
        End If

        If Not prvPrinterGrid Is Nothing Then
            ' The grid goes 10mm from the left and 5mm below the cursor, after any picture has
            ' moved the cursor. With the cursor at 74 it starts at 79mm.
            printDocument.RenderDirect("10mm", CStr(prvAcumY + 5) & "mm", prvPrinterGrid.MakeGridTable(printDocument))
        End If

        printDocument.EndDoc()


        ' The viewer shows the document generated above.
        printViewer.Document = printDocument


        ' Only the queue is emptied. The picture, the grid printer and the line flag stay for the
        ' next EndDoc.
        prvCollRenderObject.Clear()

    End Sub
    ''' <summary>
    ''' Empties the C1 document and the queue, and resets the line, numbering and picture flags. The
    ''' cursor, the grid printer and the stored image are kept, but without its flag the image is
    ''' not drawn.
    ''' </summary>
    Public Sub Clear()
        printDocument.Clear()
        prvCollRenderObject.Clear()
        prvBlnIndDrawLine = False
        prvBlnNumeracionPaginas = False
        prvBlnDrawImage = False
    End Sub
    ''' <summary>
    ''' Opens the C1 document's own print dialog.
    ''' </summary>
    Public Function PrintDialog(ByVal DialogType As PrintDialogSettings)

        printDocument.PrintDialog()

    End Function
    ''' <summary>
    ''' Keeps one image sized in mm, 50 by 50 by default, to be drawn at EndDoc. A later call
    ''' replaces it.
    ''' </summary>
    Public Sub DrawPicture(ByVal pPicture As System.Drawing.Image, ByVal Left As Integer, ByVal Top As Integer, Optional ByVal pWidth As Integer = 50, Optional ByVal pHeight As Integer = 50)

        prvRenderImage = New C1.C1Preview.RenderImage()
        prvRenderImage.Width = CStr(pWidth) & "mm"
        prvRenderImage.Height = CStr(pHeight) & "mm"

        prvRenderImage.Image = pPicture

        prvBlnDrawImage = True

    End Sub
    Public Sub StartOverlay(ByVal Page As Integer)

        prvBlnNumeracionPaginas = True

    End Sub
    Public Sub EndOverlay()

    End Sub
    Public Sub ScrollIntoView(ByVal Left As Integer, ByVal Top As Integer)

    End Sub
    ''' <summary>
    ''' Prints the generated document. ToPage -1 means the last page, so with 3 pages the defaults
    ''' give 1 to 3. With Choose, the WinForms dialog opens on these settings and printing happens
    ''' only on OK, using whatever the user picked. Without Choose, the range is forced to
    ''' SomePages.
    ''' </summary>
    Sub PrintDoc(Optional ByVal Choose As Boolean = False, Optional ByVal FromPage As Integer = 1, Optional ByVal ToPage As Integer = -1)

        Dim mObjPrintDialog As New System.Windows.Forms.PrintDialog()
        Dim prtSettings As PrinterSettings

        prtSettings = printDocument.Document.PrinterSettings

        If ToPage.Equals(-1) Then
            ToPage = Me.PageCount
        End If

        prtSettings.FromPage = FromPage
        prtSettings.ToPage = ToPage

        If Choose Then

            If prtSettings Is Nothing Then
                prtSettings = New PrinterSettings()
            End If

            With mObjPrintDialog

                .AllowPrintToFile = True
                .AllowSelection = True
                .AllowSomePages = True
                .PrintToFile = False
                .ShowHelp = True
                .ShowNetwork = True
                .PrinterSettings = prtSettings
                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    prtSettings = .PrinterSettings
                    printDocument.Print(prtSettings)
                End If

            End With
        Else

            prtSettings.PrintRange = PrintRange.SomePages
            printDocument.Print(prtSettings)
        End If


    End Sub

    ''' <summary>
    ''' Relays AfterHeader as AfterHeader_vb6.
    ''' </summary>
    Private Sub ctlPrint_AfterHeader() Handles Me.AfterHeader

        RaiseEvent AfterHeader_vb6()

    End Sub
End Class
