' Stand-in for C1.C1Preview.C1PrintDocument and its render objects (third-party document model, not
' available here): the document holds a page layout (page settings, header and footer objects) and the
' objects rendered into it between StartDoc and EndDoc; EndDoc lays them out top to bottom on pages of
' the page's body height and counts the pages. A page is drawn by drawing its header, its slice of the
' body and its footer, with the [PageNo]/[PageCount] tags filled in. No real renderer: texts are drawn
' with DrawString, images with DrawImage, heights estimated from the font size.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Globalization

Namespace C1.C1Preview

    ''' <summary>A length with its unit ("25mm", "8.5in"); Value is in that unit.</summary>
    Public Class Unit
        Private ReadOnly prvDblValor As Double
        Private ReadOnly prvStrUnidad As String

        Public Sub New(ByVal pvDblValor As Double, ByVal pvStrUnidad As String)
            prvDblValor = pvDblValor
            prvStrUnidad = pvStrUnidad
        End Sub

        Public ReadOnly Property Value() As Double
            Get
                Return prvDblValor
            End Get
        End Property

        ''' <summary>Reads "12.5mm", "1in", "3cm", "10pt" (mm when no unit); a Unit passes through.</summary>
        Friend Shared Function Leer(ByVal pvObj As Object) As Unit
            If pvObj Is Nothing OrElse TypeOf pvObj Is Unit Then Return CType(pvObj, Unit)
            Dim m As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(CStr(pvObj).Trim(), "^([-+]?[0-9]*[.,]?[0-9]+(?:[eE][-+]?[0-9]+)?)\s*([a-zA-Z]*)$")
            If Not m.Success Then Throw New FormatException("Unidad no válida: " & CStr(pvObj))
            Dim strUnidad As String = If(m.Groups(2).Value = "", "mm", m.Groups(2).Value.ToLowerInvariant())
            Return New Unit(Double.Parse(m.Groups(1).Value.Replace(","c, "."c), CultureInfo.InvariantCulture), strUnidad)
        End Function

        Friend ReadOnly Property EnMm() As Double
            Get
                Select Case prvStrUnidad
                    Case "in" : Return prvDblValor * 25.4
                    Case "cm" : Return prvDblValor * 10
                    Case "pt" : Return prvDblValor * 25.4 / 72
                    Case Else : Return prvDblValor
                End Select
            End Get
        End Property

        Friend Shared Function Mm(ByVal pvObjUnidad As Unit) As Double
            Return If(pvObjUnidad Is Nothing, 0, pvObjUnidad.EnMm)
        End Function

        Public Overrides Function ToString() As String
            Return prvDblValor.ToString(CultureInfo.InvariantCulture) & prvStrUnidad
        End Function
    End Class

    Public Class Style
        Public Property FontBold() As Boolean
        Public Property FontSize() As Single = 10
        Public Property FontName() As String = "Arial"

        Friend Function CrearFuente() As Font
            ' Sized in world units, which are millimetres wherever a page is drawn.
            Return New Font(If(String.IsNullOrEmpty(FontName), "Arial", FontName), If(FontSize > 0, FontSize, 10) * 25.4F / 72, If(FontBold, FontStyle.Bold, FontStyle.Regular), GraphicsUnit.World)
        End Function

        ''' <summary>Height of a line of text in mm.</summary>
        Friend ReadOnly Property AltoLinea() As Double
            Get
                Return If(FontSize > 0, FontSize, 10) * 25.4 / 72 * 1.2
            End Get
        End Property
    End Class

    ''' <summary>Base of the render objects: position and size (given as "25mm" strings or Units), style and user data.</summary>
    Public Class RenderObject
        Private ReadOnly prvObjEstilo As New Style
        Private prvObjX, prvObjY, prvObjAncho, prvObjAlto As Unit

        Public ReadOnly Property Style() As Style
            Get
                Return prvObjEstilo
            End Get
        End Property

        Public Property UserData() As Object

        Public Property X() As Object
            Get
                Return prvObjX
            End Get
            Set(ByVal value As Object)
                prvObjX = Unit.Leer(value)
            End Set
        End Property

        Public Property Y() As Object
            Get
                Return prvObjY
            End Get
            Set(ByVal value As Object)
                prvObjY = Unit.Leer(value)
            End Set
        End Property

        Public Property Width() As Object
            Get
                Return prvObjAncho
            End Get
            Set(ByVal value As Object)
                prvObjAncho = Unit.Leer(value)
            End Set
        End Property

        Public Property Height() As Object
            Get
                Return prvObjAlto
            End Get
            Set(ByVal value As Object)
                prvObjAlto = Unit.Leer(value)
            End Set
        End Property

        Friend ReadOnly Property XMm() As Double
            Get
                Return Unit.Mm(prvObjX)
            End Get
        End Property

        Friend ReadOnly Property YMm() As Double
            Get
                Return Unit.Mm(prvObjY)
            End Get
        End Property

        ''' <summary>Height in mm: the given Height, else what the content needs at the given width.</summary>
        Friend Overridable Function AltoMm(ByVal pvDblAnchoMm As Double) As Double
            Return Unit.Mm(prvObjAlto)
        End Function

        Friend Function AnchoMm(ByVal pvDblAnchoDisponible As Double) As Double
            Return If(prvObjAncho Is Nothing, pvDblAnchoDisponible - XMm, prvObjAncho.EnMm)
        End Function

        ''' <summary>Draws the object with its top-left corner at (x, y) mm (Graphics in millimetres).</summary>
        Friend Overridable Sub Dibujar(ByVal g As Graphics, ByVal x As Double, ByVal y As Double, ByVal pvDblAnchoMm As Double, ByVal pvObjPagina As Page)
        End Sub

        Friend Overridable Function Contiene(ByVal pvStrTexto As String) As Boolean
            Return False
        End Function
    End Class

    Public Class RenderText
        Inherits RenderObject

        Public Property Text() As String = ""

        ''' <summary>Number of characters of Text.</summary>
        Public ReadOnly Property TextLength() As Integer
            Get
                Return If(Text, "").Length
            End Get
        End Property

        ''' <summary>Lines of the text at the given width (characters estimated at half the font size wide).</summary>
        Friend Function Lineas(ByVal pvDblAnchoMm As Double) As Integer
            Dim dblCaracter As Double = Style.AltoLinea / 1.2 * 0.5
            ' With no room left (placed past the edge) each line stays whole.
            Dim intPorLinea As Integer = If(pvDblAnchoMm < dblCaracter, Integer.MaxValue, CInt(Math.Floor(pvDblAnchoMm / dblCaracter)))
            Dim intLineas As Integer = 0
            For Each strLinea As String In If(Text, "").Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Split(CChar(vbLf))
                intLineas += Math.Max(1, CInt(Math.Ceiling(strLinea.Length / intPorLinea)))
            Next
            Return intLineas
        End Function

        Friend Overrides Function AltoMm(ByVal pvDblAnchoMm As Double) As Double
            If Height IsNot Nothing Then Return MyBase.AltoMm(pvDblAnchoMm)
            Return Lineas(AnchoMm(pvDblAnchoMm)) * Style.AltoLinea
        End Function

        Friend Overrides Sub Dibujar(ByVal g As Graphics, ByVal x As Double, ByVal y As Double, ByVal pvDblAnchoMm As Double, ByVal pvObjPagina As Page)
            Dim strTexto As String = If(Text, "").Replace("[PageNo]", CStr(pvObjPagina.Numero)).Replace("[PageCount]", CStr(pvObjPagina.Total))
            Dim r As New RectangleF(CSng(x + XMm), CSng(y + YMm), CSng(Math.Max(1, AnchoMm(pvDblAnchoMm))), CSng(AltoMm(pvDblAnchoMm) + If(Height Is Nothing, Style.AltoLinea, 0)))
            Using f As Font = Style.CrearFuente()
                g.DrawString(strTexto, f, Brushes.Black, r)
            End Using
        End Sub

        Friend Overrides Function Contiene(ByVal pvStrTexto As String) As Boolean
            Return If(Text, "").IndexOf(pvStrTexto, StringComparison.CurrentCultureIgnoreCase) >= 0
        End Function
    End Class

    ''' <summary>A text that flows as a paragraph (wraps at the available width).</summary>
    Public Class RenderParagraph
        Inherits RenderText
    End Class

    Public Class RenderImage
        Inherits RenderObject

        Public Property Image() As Image

        Friend Overrides Function AltoMm(ByVal pvDblAnchoMm As Double) As Double
            If Height IsNot Nothing OrElse Image Is Nothing Then Return MyBase.AltoMm(pvDblAnchoMm)
            Return Image.Height * 25.4 / Math.Max(1, Image.VerticalResolution)
        End Function

        Friend Overrides Sub Dibujar(ByVal g As Graphics, ByVal x As Double, ByVal y As Double, ByVal pvDblAnchoMm As Double, ByVal pvObjPagina As Page)
            If Image Is Nothing Then Exit Sub
            Dim dblAncho As Double = If(Width Is Nothing, Image.Width * 25.4 / Math.Max(1, Image.HorizontalResolution), Unit.Mm(CType(Width, Unit)))
            g.DrawImage(Image, New RectangleF(CSng(x + XMm), CSng(y + YMm), CSng(dblAncho), CSng(AltoMm(pvDblAnchoMm))))
        End Sub
    End Class

    ''' <summary>A container: its children are placed relative to its own position.</summary>
    Public Class RenderArea
        Inherits RenderObject

        Private ReadOnly prvObjHijos As New RenderObjectList

        Public ReadOnly Property Children() As RenderObjectList
            Get
                Return prvObjHijos
            End Get
        End Property

        ''' <summary>Children with no Y of their own follow one another; the area is as tall as its lowest child.</summary>
        Friend Overrides Function AltoMm(ByVal pvDblAnchoMm As Double) As Double
            If Height IsNot Nothing Then Return MyBase.AltoMm(pvDblAnchoMm)
            Dim dblAlto As Double = 0
            For Each ro As RenderObject In prvObjHijos
                dblAlto = Math.Max(dblAlto, PosicionHijo(ro, dblAlto) + ro.YMm + ro.AltoMm(AnchoMm(pvDblAnchoMm)))
            Next
            Return dblAlto
        End Function

        Private Function PosicionHijo(ByVal ro As RenderObject, ByVal pvDblSiguiente As Double) As Double
            Return If(ro.Y Is Nothing, pvDblSiguiente, 0)
        End Function

        Friend Overrides Sub Dibujar(ByVal g As Graphics, ByVal x As Double, ByVal y As Double, ByVal pvDblAnchoMm As Double, ByVal pvObjPagina As Page)
            Dim dblSiguiente As Double = 0
            Dim dblAncho As Double = AnchoMm(pvDblAnchoMm)
            For Each ro As RenderObject In prvObjHijos
                Dim dblY As Double = y + YMm + PosicionHijo(ro, dblSiguiente)
                ro.Dibujar(g, x + XMm, dblY, dblAncho, pvObjPagina)
                dblSiguiente = Math.Max(dblSiguiente, dblY - y - YMm + ro.YMm + ro.AltoMm(dblAncho))
            Next
        End Sub

        Friend Overrides Function Contiene(ByVal pvStrTexto As String) As Boolean
            Return prvObjHijos.Any(Function(ro) ro.Contiene(pvStrTexto))
        End Function
    End Class

    Public Class RenderObjectList
        Implements IEnumerable(Of RenderObject)

        Private ReadOnly prvLst As New List(Of RenderObject)

        Public Sub Add(ByVal ro As RenderObject)
            prvLst.Add(ro)
        End Sub

        Public Sub Clear()
            prvLst.Clear()
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return prvLst.Count
            End Get
        End Property

        Public ReadOnly Property Last() As RenderObject
            Get
                Return If(prvLst.Count = 0, Nothing, prvLst(prvLst.Count - 1))
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of RenderObject) Implements IEnumerable(Of RenderObject).GetEnumerator
            Return prvLst.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return prvLst.GetEnumerator()
        End Function
    End Class

    ''' <summary>Paper and margins of the document's pages (Letter, 8.5in x 11in, unless changed).</summary>
    Public Class C1PageSettings
        Private prvObjIzq As Unit = New Unit(10, "mm"), prvObjDer As Unit = New Unit(10, "mm")
        Private prvObjSup As Unit = New Unit(10, "mm"), prvObjInf As Unit = New Unit(10, "mm")

        Public Property Landscape() As Boolean

        Public ReadOnly Property Width() As Unit
            Get
                Return New Unit(If(Landscape, 11, 8.5), "in")
            End Get
        End Property

        Public ReadOnly Property Height() As Unit
            Get
                Return New Unit(If(Landscape, 8.5, 11), "in")
            End Get
        End Property

        Public Property LeftMargin() As Object
            Get
                Return prvObjIzq
            End Get
            Set(ByVal value As Object)
                prvObjIzq = Unit.Leer(value)
            End Set
        End Property

        Public Property RightMargin() As Object
            Get
                Return prvObjDer
            End Get
            Set(ByVal value As Object)
                prvObjDer = Unit.Leer(value)
            End Set
        End Property

        Public Property TopMargin() As Object
            Get
                Return prvObjSup
            End Get
            Set(ByVal value As Object)
                prvObjSup = Unit.Leer(value)
            End Set
        End Property

        Public Property BottomMargin() As Object
            Get
                Return prvObjInf
            End Get
            Set(ByVal value As Object)
                prvObjInf = Unit.Leer(value)
            End Set
        End Property
    End Class

    Public Class PageLayout
        Private ReadOnly prvObjPagina As New C1PageSettings

        Public ReadOnly Property PageSettings() As C1PageSettings
            Get
                Return prvObjPagina
            End Get
        End Property

        Public Property PageHeader() As RenderObject
        Public Property PageFooter() As RenderObject
    End Class

    ''' <summary>A generated page: its number and the total, used for the page tags.</summary>
    Public Class Page
        Friend ReadOnly Numero As Integer
        Friend ReadOnly Documento As C1PrintDocument

        Friend Sub New(ByVal pvObjDoc As C1PrintDocument, ByVal pvIntNumero As Integer)
            Documento = pvObjDoc
            Numero = pvIntNumero
        End Sub

        Friend ReadOnly Property Total() As Integer
            Get
                Return Documento.Pages.Count
            End Get
        End Property
    End Class

    Public Class C1PrintDocument
        Inherits Component
        Implements ISupportInitialize

        Private ReadOnly prvObjLayout As New PageLayout
        Private ReadOnly prvLstPaginas As New List(Of Page)
        Private ReadOnly prvLstCuerpo As New List(Of RenderObject)
        Private ReadOnly prvObjDocumento As New PrintDocument
        Private prvIntPaginaImpresa As Integer

        Public Sub New()
            AddHandler prvObjDocumento.BeginPrint, Sub(s, e) prvIntPaginaImpresa = prvObjDocumento.PrinterSettings.FromPage
            AddHandler prvObjDocumento.PrintPage, AddressOf Documento_PrintPage
        End Sub

        Public ReadOnly Property PageLayout() As PageLayout
            Get
                Return prvObjLayout
            End Get
        End Property

        Public ReadOnly Property Pages() As List(Of Page)
            Get
                Return prvLstPaginas
            End Get
        End Property

        ''' <summary>The printing document that prints these pages.</summary>
        Public ReadOnly Property Document() As PrintDocument
            Get
                Return prvObjDocumento
            End Get
        End Property

#Region "Generación"

        ''' <summary>Empties the document: body, pages, header and footer.</summary>
        Public Sub Clear()
            prvLstCuerpo.Clear()
            prvLstPaginas.Clear()
            prvObjLayout.PageHeader = Nothing
            prvObjLayout.PageFooter = Nothing
        End Sub

        Public Sub StartDoc()
            prvLstCuerpo.Clear()
            prvLstPaginas.Clear()
        End Sub

        ''' <summary>Puts the object on the body at (x, y) from the body's top-left corner.</summary>
        Public Sub RenderDirect(ByVal x As Object, ByVal y As Object, ByVal ro As RenderObject)
            If ro Is Nothing Then Exit Sub
            ro.X = x
            ro.Y = y
            prvLstCuerpo.Add(ro)
        End Sub

        ''' <summary>Lays the body out on pages: as many as the lowest object needs (at least one).</summary>
        Public Sub EndDoc()
            Dim dblFondo As Double = 0
            For Each ro As RenderObject In prvLstCuerpo
                dblFondo = Math.Max(dblFondo, ro.YMm + ro.AltoMm(AnchoUtil))
            Next
            Dim intPaginas As Integer = Math.Max(1, CInt(Math.Ceiling(Math.Round(dblFondo / Math.Max(1, AltoCuerpo), 6))))
            prvLstPaginas.Clear()
            For i As Integer = 1 To intPaginas
                prvLstPaginas.Add(New Page(Me, i))
            Next
        End Sub

        Private ReadOnly Property AnchoUtil() As Double
            Get
                Dim ps As C1PageSettings = prvObjLayout.PageSettings
                Return ps.Width.EnMm - Unit.Mm(CType(ps.LeftMargin, Unit)) - Unit.Mm(CType(ps.RightMargin, Unit))
            End Get
        End Property

        Private Function AltoDe(ByVal ro As RenderObject) As Double
            Return If(ro Is Nothing, 0, ro.YMm + ro.AltoMm(AnchoUtil))
        End Function

        ''' <summary>Height of the body of a page: paper less margins, header and footer.</summary>
        Private ReadOnly Property AltoCuerpo() As Double
            Get
                Dim ps As C1PageSettings = prvObjLayout.PageSettings
                Return ps.Height.EnMm - Unit.Mm(CType(ps.TopMargin, Unit)) - Unit.Mm(CType(ps.BottomMargin, Unit)) _
                    - AltoDe(prvObjLayout.PageHeader) - AltoDe(prvObjLayout.PageFooter)
            End Get
        End Property

        ''' <summary>Number (1-based) of the first page after pvIntDesde (or before it, going back) whose body holds the text; 0 if none.</summary>
        Friend Function BuscarTexto(ByVal pvStrTexto As String, ByVal pvIntDesde As Integer, ByVal pvIntSentido As Integer) As Integer
            Dim intPagina As Integer = pvIntDesde + pvIntSentido
            While intPagina >= 1 AndAlso intPagina <= prvLstPaginas.Count
                Dim dblIni As Double = (intPagina - 1) * AltoCuerpo, dblFin As Double = intPagina * AltoCuerpo
                For Each ro As RenderObject In prvLstCuerpo
                    If ro.YMm < dblFin AndAlso ro.YMm + ro.AltoMm(AnchoUtil) > dblIni AndAlso ro.Contiene(pvStrTexto) Then Return intPagina
                Next
                intPagina += pvIntSentido
            End While
            Return 0
        End Function

#End Region

#Region "Dibujo e impresión"

        ''' <summary>Draws page n (1-based) on a Graphics whose world unit is the millimetre, paper at (0,0).</summary>
        Friend Sub DibujarPagina(ByVal g As Graphics, ByVal n As Integer)
            If n < 1 OrElse n > prvLstPaginas.Count Then Exit Sub
            Dim ps As C1PageSettings = prvObjLayout.PageSettings
            Dim objPagina As Page = prvLstPaginas(n - 1)
            Dim dblIzq As Double = Unit.Mm(CType(ps.LeftMargin, Unit)), dblSup As Double = Unit.Mm(CType(ps.TopMargin, Unit))
            Dim dblCuerpo As Double = dblSup + AltoDe(prvObjLayout.PageHeader)
            If prvObjLayout.PageHeader IsNot Nothing Then prvObjLayout.PageHeader.Dibujar(g, dblIzq, dblSup, AnchoUtil, objPagina)
            Dim estado As Drawing2D.GraphicsState = g.Save()
            g.SetClip(New RectangleF(CSng(dblIzq), CSng(dblCuerpo), CSng(AnchoUtil), CSng(AltoCuerpo)), Drawing2D.CombineMode.Intersect)
            For Each ro As RenderObject In prvLstCuerpo
                ro.Dibujar(g, dblIzq, dblCuerpo - (n - 1) * AltoCuerpo, AnchoUtil, objPagina)
            Next
            g.Restore(estado)
            If prvObjLayout.PageFooter IsNot Nothing Then prvObjLayout.PageFooter.Dibujar(g, dblIzq, dblCuerpo + AltoCuerpo, AnchoUtil, objPagina)
        End Sub

        Private Sub Documento_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
            Dim intHasta As Integer = If(prvObjDocumento.PrinterSettings.ToPage > 0, Math.Min(prvObjDocumento.PrinterSettings.ToPage, prvLstPaginas.Count), prvLstPaginas.Count)
            prvIntPaginaImpresa = Math.Max(1, prvIntPaginaImpresa)
            e.Graphics.PageUnit = GraphicsUnit.Millimeter
            DibujarPagina(e.Graphics, prvIntPaginaImpresa)
            prvIntPaginaImpresa += 1
            e.HasMorePages = prvIntPaginaImpresa <= intHasta
        End Sub

        ''' <summary>Prints the pages with the given settings; False (nothing printed) when there is no printer.</summary>
        Public Function Print(ByVal settings As PrinterSettings) As Boolean
            Try
                If PrinterSettings.InstalledPrinters.Count = 0 Then Return False
                If settings IsNot Nothing Then prvObjDocumento.PrinterSettings = settings
                If Not prvObjDocumento.PrinterSettings.IsValid Then Return False
                prvObjDocumento.Print()
                Return True
            Catch ex As Exception
                ' No printing system (no printer installed or none reachable).
                Return False
            End Try
        End Function

        ''' <summary>Asks for the printer and prints; False when cancelled or not printed.</summary>
        Public Function PrintDialog() As Boolean
            Using dlg As New PrintDialog() With {.Document = prvObjDocumento, .AllowSomePages = True}
                If dlg.ShowDialog() <> DialogResult.OK Then Return False
                Return Print(dlg.PrinterSettings)
            End Using
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

#End Region

    End Class

End Namespace
