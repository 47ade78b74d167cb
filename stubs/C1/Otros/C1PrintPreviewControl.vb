' Stand-in for C1.Win.C1Preview.C1PrintPreviewControl, its PreviewPane and its ToolBars (third-party print
' preview, not available here): a Panel with the toolbar strips on top (File, Navigation, Page, Zoom,
' Text, Search), a status bar and a pane that shows the document it was given: a C1PrintDocument is drawn
' page by page; a System.Drawing.Printing.PrintDocument is run through a preview controller into page
' images. The buttons print, set up the page, move between pages, change the page layout and zoom, and
' find text in a C1PrintDocument.
Imports System.ComponentModel
Imports System.Drawing.Printing

Namespace C1.Win.C1Preview

    <Flags()> Public Enum C1PreviewActionFlags As Long
        None = 0
    End Enum

    Public Enum HideMarginsFlags
        None = 0
    End Enum

    Public Enum PageLayoutEnum
        SinglePage = 0
        Continuous = 1
        Facing = 2
        FacingContinuous = 3
    End Enum

#Region "Panel de vista previa"

    Public Class C1PreviewPane
        Inherits Panel
        Implements ISupportInitialize

        ''' <summary>Raised when the current page or the page count changes.</summary>
        Friend Event PaginaCambiada As EventHandler

        Private Const SEPARACION As Integer = 10
        Private prvObjDocumento As Object
        Private prvLstImagenes As List(Of Bitmap)
        Private prvEnumLayout As PageLayoutEnum = PageLayoutEnum.SinglePage
        Private prvIntPagina As Integer = 1
        Private prvDblZoom As Double = 1

        Public Sub New()
            AutoScroll = True
            DoubleBuffered = True
            BackColor = SystemColors.AppWorkspace
        End Sub

        ''' <summary>A C1PrintDocument or a PrintDocument (Nothing empties the pane).</summary>
        Public Property Document() As Object
            Get
                Return prvObjDocumento
            End Get
            Set(ByVal value As Object)
                prvObjDocumento = value
                prvLstImagenes = Nothing
                If TypeOf value Is PrintDocument Then prvLstImagenes = GenerarImagenes(CType(value, PrintDocument))
                prvIntPagina = 1
                Refrescar()
            End Set
        End Property

        ''' <summary>
        ''' Stored only, so this pane draws every page with all its margins whatever the flags say,
        ''' unlike the library's pane, which hides the margins the flags name.
        ''' </summary>
        Public Property HideMargins() As HideMarginsFlags
        Public Property IntegrateExternalTools() As Boolean

        Public Property PageLayout() As PageLayoutEnum
            Get
                Return prvEnumLayout
            End Get
            Set(ByVal value As PageLayoutEnum)
                prvEnumLayout = value
                Refrescar()
            End Set
        End Property

        Friend ReadOnly Property PaginaActual() As Integer
            Get
                Return prvIntPagina
            End Get
        End Property

        Friend ReadOnly Property TotalPaginas() As Integer
            Get
                If TypeOf prvObjDocumento Is C1.C1Preview.C1PrintDocument Then Return CType(prvObjDocumento, C1.C1Preview.C1PrintDocument).Pages.Count
                Return If(prvLstImagenes Is Nothing, 0, prvLstImagenes.Count)
            End Get
        End Property

        Friend Sub IrAPagina(ByVal n As Integer)
            If TotalPaginas = 0 Then Exit Sub
            prvIntPagina = Math.Max(1, Math.Min(n, TotalPaginas))
            Refrescar()
            If EsContinuo Then AutoScrollPosition = New Point(0, RectPagina(prvIntPagina).Top - AutoScrollPosition.Y - SEPARACION)
        End Sub

        Friend Sub CambiarZoom(ByVal pvDblFactor As Double)
            prvDblZoom = Math.Max(0.1, Math.Min(8, prvDblZoom * pvDblFactor))
            Refrescar()
        End Sub

        ''' <summary>Goes to the next (or previous) page whose text holds the given text; False if none.</summary>
        Friend Function Buscar(ByVal pvStrTexto As String, ByVal pvIntSentido As Integer) As Boolean
            Dim objDoc As C1.C1Preview.C1PrintDocument = TryCast(prvObjDocumento, C1.C1Preview.C1PrintDocument)
            If objDoc Is Nothing OrElse pvStrTexto = "" Then Return False
            Dim n As Integer = objDoc.BuscarTexto(pvStrTexto, prvIntPagina, pvIntSentido)
            If n > 0 Then IrAPagina(n)
            Return n > 0
        End Function

        ''' <summary>Prints the document shown (nothing without a printer).</summary>
        Public Sub Print()
            If TypeOf prvObjDocumento Is C1.C1Preview.C1PrintDocument Then
                CType(prvObjDocumento, C1.C1Preview.C1PrintDocument).Print(Nothing)
            ElseIf TypeOf prvObjDocumento Is PrintDocument Then
                Try
                    CType(prvObjDocumento, PrintDocument).Print()
                Catch ex As Exception
                    ' No printing system here.
                End Try
            End If
        End Sub

        ''' <summary>Shows the page setup of the document and shows it again with the new orientation.</summary>
        Public Sub PageSetup()
            Dim objDoc As C1.C1Preview.C1PrintDocument = TryCast(prvObjDocumento, C1.C1Preview.C1PrintDocument)
            Dim objImpresion As PrintDocument = If(objDoc IsNot Nothing, objDoc.Document, TryCast(prvObjDocumento, PrintDocument))
            If objImpresion Is Nothing Then Exit Sub
            Using dlg As New PageSetupDialog() With {.Document = objImpresion}
                If dlg.ShowDialog() <> DialogResult.OK Then Exit Sub
            End Using
            If objDoc IsNot Nothing Then
                objDoc.PageLayout.PageSettings.Landscape = objImpresion.DefaultPageSettings.Landscape
                objDoc.EndDoc()
            End If
            Document = prvObjDocumento
        End Sub

#Region "Dibujo"

        Private ReadOnly Property EsContinuo() As Boolean
            Get
                Return prvEnumLayout = PageLayoutEnum.Continuous OrElse prvEnumLayout = PageLayoutEnum.FacingContinuous
            End Get
        End Property

        Private ReadOnly Property Columnas() As Integer
            Get
                Return If(prvEnumLayout = PageLayoutEnum.Facing OrElse prvEnumLayout = PageLayoutEnum.FacingContinuous, 2, 1)
            End Get
        End Property

        ''' <summary>Paper size in pixels at zoom 1 (fits the pane's width).</summary>
        Private Function TamanoPagina() As SizeF
            Dim szMm As SizeF
            Dim objDoc As C1.C1Preview.C1PrintDocument = TryCast(prvObjDocumento, C1.C1Preview.C1PrintDocument)
            If objDoc IsNot Nothing Then
                szMm = New SizeF(CSng(objDoc.PageLayout.PageSettings.Width.Value * 25.4), CSng(objDoc.PageLayout.PageSettings.Height.Value * 25.4))
            ElseIf prvLstImagenes IsNot Nothing AndAlso prvLstImagenes.Count > 0 Then
                szMm = New SizeF(prvLstImagenes(0).Width * 25.4F / 96, prvLstImagenes(0).Height * 25.4F / 96)
            Else
                Return SizeF.Empty
            End If
            Dim dblEscala As Double = Math.Max(50, ClientSize.Width - SEPARACION * (Columnas + 1) - SystemInformation.VerticalScrollBarWidth) / Columnas / szMm.Width * prvDblZoom
            Return New SizeF(CSng(szMm.Width * dblEscala), CSng(szMm.Height * dblEscala))
        End Function

        ''' <summary>Pages shown: all in a continuous layout, else the row of the current page.</summary>
        Private Function PaginasVisibles() As IEnumerable(Of Integer)
            If EsContinuo Then Return Enumerable.Range(1, TotalPaginas)
            Dim intPrimera As Integer = (prvIntPagina - 1) \ Columnas * Columnas + 1
            Return Enumerable.Range(intPrimera, Math.Min(Columnas, TotalPaginas - intPrimera + 1))
        End Function

        Private Function RectPagina(ByVal n As Integer) As Rectangle
            Dim sz As SizeF = TamanoPagina()
            Dim intFila As Integer = If(EsContinuo, (n - 1) \ Columnas, 0), intCol As Integer = (n - 1) Mod Columnas
            Return New Rectangle(AutoScrollPosition.X + SEPARACION + intCol * CInt(sz.Width + SEPARACION),
                                 AutoScrollPosition.Y + SEPARACION + intFila * CInt(sz.Height + SEPARACION), CInt(sz.Width), CInt(sz.Height))
        End Function

        Private Sub Refrescar()
            Dim sz As SizeF = TamanoPagina()
            Dim intFilas As Integer = If(EsContinuo, CInt(Math.Ceiling(TotalPaginas / Columnas)), 1)
            AutoScrollMinSize = New Size(CInt(Columnas * (sz.Width + SEPARACION) + SEPARACION), CInt(intFilas * (sz.Height + SEPARACION) + SEPARACION))
            Invalidate()
            RaiseEvent PaginaCambiada(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnResize(ByVal eventargs As EventArgs)
            MyBase.OnResize(eventargs)
            Refrescar()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If TotalPaginas = 0 Then Exit Sub
            Dim objDoc As C1.C1Preview.C1PrintDocument = TryCast(prvObjDocumento, C1.C1Preview.C1PrintDocument)
            For Each n As Integer In PaginasVisibles()
                Dim r As Rectangle = RectPagina(n)
                If Not r.IntersectsWith(e.ClipRectangle) Then Continue For
                e.Graphics.FillRectangle(Brushes.White, r)
                e.Graphics.DrawRectangle(Pens.Black, r)
                If objDoc IsNot Nothing Then
                    ' The page is drawn on a bitmap of r's size, its world unit scaled to the millimetre.
                    Using bmp As New Bitmap(Math.Max(1, r.Width), Math.Max(1, r.Height))
                        Using g As Graphics = Graphics.FromImage(bmp)
                            g.Clear(Color.White)
                            Dim sngPxPorMm As Single = CSng(r.Width / (objDoc.PageLayout.PageSettings.Width.Value * 25.4))
                            g.ScaleTransform(sngPxPorMm, sngPxPorMm)
                            objDoc.DibujarPagina(g, n)
                        End Using
                        e.Graphics.DrawImageUnscaled(bmp, r.Location)
                    End Using
                    e.Graphics.DrawRectangle(Pens.Black, r)
                Else
                    e.Graphics.DrawImage(prvLstImagenes(n - 1), r)
                End If
            Next
        End Sub

#End Region

#Region "Documento de impresión"

        ''' <summary>Collects the pages a PrintDocument prints as images (1/100 inch units as on a printer).</summary>
        Private Class ControladorVista
            Inherits PrintController

            Friend ReadOnly Paginas As New List(Of Bitmap)
            Private prvObjGraficos As Graphics

            Public Overrides Function OnStartPage(ByVal document As PrintDocument, ByVal e As PrintPageEventArgs) As Graphics
                Dim bmp As New Bitmap(Math.Max(1, e.PageBounds.Width * 96 \ 100), Math.Max(1, e.PageBounds.Height * 96 \ 100))
                bmp.SetResolution(96, 96)
                Paginas.Add(bmp)
                prvObjGraficos = Graphics.FromImage(bmp)
                prvObjGraficos.Clear(Color.White)
                prvObjGraficos.PageUnit = GraphicsUnit.Inch
                prvObjGraficos.PageScale = 0.01F
                Return prvObjGraficos
            End Function

            Public Overrides Sub OnEndPage(ByVal document As PrintDocument, ByVal e As PrintPageEventArgs)
                prvObjGraficos.Dispose()
            End Sub
        End Class

        Private Shared Function GenerarImagenes(ByVal pvObjDoc As PrintDocument) As List(Of Bitmap)
            Dim objAnterior As PrintController = pvObjDoc.PrintController
            Dim objVista As New ControladorVista
            Try
                pvObjDoc.PrintController = objVista
                pvObjDoc.Print()
            Catch ex As Exception
                ' Mono's Print needs an installed printer for the paper size.
                If objVista.Paginas.Count = 0 Then ImprimirSinImpresora(pvObjDoc, objVista)
            Finally
                pvObjDoc.PrintController = objAnterior
            End Try
            Return objVista.Paginas
        End Function

        ''' <summary>Runs the document's print events on Letter pages (1-inch margins) without a printer.</summary>
        Private Shared Sub ImprimirSinImpresora(ByVal pvObjDoc As PrintDocument, ByVal pvObjVista As ControladorVista)
            Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
            Dim rPagina As New Rectangle(0, 0, 850, 1100), rMargen As New Rectangle(100, 100, 650, 900)
            Try
                GetType(PrintDocument).GetMethod("OnBeginPrint", flags).Invoke(pvObjDoc, {New PrintEventArgs()})
                Dim e As PrintPageEventArgs
                Do
                    Dim ps As New PageSettings()
                    Dim g As Graphics = pvObjVista.OnStartPage(pvObjDoc, New PrintPageEventArgs(Nothing, rMargen, rPagina, ps))
                    e = New PrintPageEventArgs(g, rMargen, rPagina, ps)
                    GetType(PrintDocument).GetMethod("OnPrintPage", flags).Invoke(pvObjDoc, {e})
                    pvObjVista.OnEndPage(pvObjDoc, e)
                Loop While e.HasMorePages AndAlso Not e.Cancel AndAlso pvObjVista.Paginas.Count < 1000
                GetType(PrintDocument).GetMethod("OnEndPrint", flags).Invoke(pvObjDoc, {New PrintEventArgs()})
            Catch ex As Exception
                ' The pages made so far are shown.
            End Try
        End Sub

#End Region

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

#End Region

#Region "Barras de herramientas"

    ''' <summary>A strip of the preview's toolbar.</summary>
    Public MustInherit Class C1PreviewToolBar
        Public ReadOnly Property ToolStrip() As New ToolStrip() With {.Dock = DockStyle.None, .GripStyle = ToolStripGripStyle.Hidden}

        Protected Function Boton(ByVal pvStrNombre As String) As ToolStripButton
            Dim b As New ToolStripButton(pvStrNombre) With {.Name = pvStrNombre, .DisplayStyle = ToolStripItemDisplayStyle.ImageAndText}
            ToolStrip.Items.Add(b)
            Return b
        End Function
    End Class

    Public Class C1PreviewFileToolBar
        Inherits C1PreviewToolBar
        ''' <summary>
        ''' Open, Save and Reflow get no Click handler in Conectar, so clicking them does nothing in
        ''' this stub, whereas the library's buttons open a document file, save the document and
        ''' reflow it.
        ''' </summary>
        Public ReadOnly Open As ToolStripButton = Boton("Open")
        Public ReadOnly Save As ToolStripButton = Boton("Save")
        Public ReadOnly PageSetup As ToolStripButton = Boton("PageSetup")
        Public ReadOnly Print As ToolStripButton = Boton("Print")
        Public ReadOnly Reflow As ToolStripButton = Boton("Reflow")
        ''' <summary>
        ''' These tooltip texts, like the ToolTip properties of the other toolbars, are kept but
        ''' never given to any button, unlike the library, where they set the buttons' tooltips.
        ''' </summary>
        Public Property ToolTipFileOpen() As String
        Public Property ToolTipFileSave() As String
        Public Property ToolTipPageSetup() As String
        Public Property ToolTipReflow() As String
    End Class

    Public Class C1PreviewNavigationToolBar
        Inherits C1PreviewToolBar
        Public ReadOnly GoFirst As ToolStripButton = Boton("|<")
        Public ReadOnly GoPrev As ToolStripButton = Boton("<")
        Public ReadOnly LblPage As New ToolStripLabel("Página")
        Public ReadOnly PageNo As New ToolStripTextBox() With {.Width = 40}
        Public ReadOnly LblOfPages As New ToolStripLabel("de 0")
        Public ReadOnly GoNext As ToolStripButton = Boton(">")
        Public ReadOnly GoLast As ToolStripButton = Boton(">|")
        ''' <summary>
        ''' HistoryPrev and HistoryNext get no handler and do nothing here, while the library's
        ''' buttons move back and forward through the pages already visited.
        ''' </summary>
        Public ReadOnly HistoryPrev As ToolStripButton = Boton("HistoryPrev")
        Public ReadOnly HistoryNext As ToolStripButton = Boton("HistoryNext")
        Public Property ToolTipGoToFirstPage() As String
        Public Property ToolTipPageNo() As String

        Public Sub New()
            ToolStrip.Items.Insert(2, LblPage)
            ToolStrip.Items.Insert(3, PageNo)
            ToolStrip.Items.Insert(4, LblOfPages)
        End Sub
    End Class

    Public Class C1PreviewPageToolBar
        Inherits C1PreviewToolBar
        Public ReadOnly [Single] As ToolStripButton = Boton("Single")
        Public ReadOnly Continuous As ToolStripButton = Boton("Continuous")
        Public ReadOnly Facing As ToolStripButton = Boton("Facing")
        Public ReadOnly FacingContinuous As ToolStripButton = Boton("FacingContinuous")
        Public Property ToolTipViewContinuous() As String
        Public Property ToolTipViewFacing() As String
        Public Property ToolTipViewFacingContinuous() As String
        Public Property ToolTipViewSinglePage() As String
    End Class

    Public Class C1PreviewZoomToolBar
        Inherits C1PreviewToolBar
        Public ReadOnly ZoomOut As ToolStripButton = Boton("-")
        Public ReadOnly ZoomIn As ToolStripButton = Boton("+")
        Public ReadOnly ZoomTool As New ToolStripDropDownButton("Zoom")
        Public ReadOnly ZoomInTool As New ToolStripMenuItem("Zoom In")
        Public ReadOnly ZoomOutTool As New ToolStripMenuItem("Zoom Out")
        Public Property ToolTipToolZoomIn() As String
        Public Property ToolTipToolZoomOut() As String
        Public Property ToolTipZoomFactor() As String
        Public Property ToolTipZoomIn() As String
        Public Property ToolTipZoomOut() As String
        Public Property ToolTipZoomTool() As String

        Public Sub New()
            ZoomTool.DropDownItems.AddRange(New ToolStripItem() {ZoomInTool, ZoomOutTool})
            ToolStrip.Items.Add(ZoomTool)
        End Sub
    End Class

    Public Class C1PreviewTextToolBar
        Inherits C1PreviewToolBar
        ''' <summary>
        ''' Hand and SelectText get no handler, so in this stub the pane neither pans with the mouse
        ''' nor selects text, unlike the library's tools.
        ''' </summary>
        Public ReadOnly Hand As ToolStripButton = Boton("Hand")
        Public ReadOnly SelectText As ToolStripButton = Boton("SelectText")
        Public ReadOnly Find As ToolStripButton = Boton("Find")
        Public Property ToolTipFind() As String
        Public Property ToolTipToolHand() As String
        Public Property ToolTipToolTextSelect() As String
    End Class

    Public Class C1PreviewSearchToolBar
        Inherits C1PreviewToolBar
        Public ReadOnly SearchLabel As New ToolStripLabel("Find:")
        Public ReadOnly SearchText As New ToolStripTextBox() With {.Width = 150}
        Public ReadOnly SearchNext As ToolStripButton = Boton("Next")
        Public ReadOnly SearchPrevious As ToolStripButton = Boton("Previous")
        ''' <summary>
        ''' No code reads Match Case or Whole Word: Buscar always matches case-insensitively and
        ''' inside words, through Contiene's IndexOf with CurrentCultureIgnoreCase. In the library
        ''' these buttons restrict the match.
        ''' </summary>
        Public ReadOnly MatchCase As ToolStripButton = Boton("Match Case")
        Public ReadOnly MatchWholeWord As ToolStripButton = Boton("Whole Word")
        Public ReadOnly CloseSearch As ToolStripButton = Boton("X")

        Public Sub New()
            ToolStrip.Items.Insert(0, SearchLabel)
            ToolStrip.Items.Insert(1, SearchText)
            ToolStrip.Visible = False
        End Sub
    End Class

    Public Class C1PreviewToolBars
        Public ReadOnly Property File() As New C1PreviewFileToolBar
        Public ReadOnly Property Navigation() As New C1PreviewNavigationToolBar
        Public ReadOnly Property Page() As New C1PreviewPageToolBar
        Public ReadOnly Property Zoom() As New C1PreviewZoomToolBar
        Public ReadOnly Property Text() As New C1PreviewTextToolBar
        Public ReadOnly Property Search() As New C1PreviewSearchToolBar

        Friend Function Todas() As C1PreviewToolBar()
            Return {File, Navigation, Page, Zoom, Text, Search}
        End Function
    End Class

#End Region

    Public Class C1PrintPreviewControl
        Inherits Panel
        Implements ISupportInitialize

        Private ReadOnly prvObjPanel As New C1PreviewPane() With {.Dock = DockStyle.Fill}
        Private ReadOnly prvObjBarras As New C1PreviewToolBars
        Private ReadOnly prvObjZonaBarras As New FlowLayoutPanel() With {.Dock = DockStyle.Top, .AutoSize = True}
        Private ReadOnly prvObjEstado As New StatusStrip()
        Private ReadOnly prvLblEstado As New ToolStripStatusLabel()
        Private prvBlnEstado As Boolean = True

        Public Sub New()
            Controls.Add(prvObjPanel)
            For Each objBarra As C1PreviewToolBar In prvObjBarras.Todas()
                prvObjZonaBarras.Controls.Add(objBarra.ToolStrip)
            Next
            Controls.Add(prvObjZonaBarras)
            prvObjEstado.Items.Add(prvLblEstado)
            Controls.Add(prvObjEstado)
            AddHandler prvObjPanel.PaginaCambiada, AddressOf Panel_PaginaCambiada
            Conectar()
        End Sub

        ''' <summary>Joins the toolbar buttons to the pane.</summary>
        Private Sub Conectar()
            With prvObjBarras
                AddHandler .File.Print.Click, Sub() prvObjPanel.Print()
                AddHandler .File.PageSetup.Click, Sub() prvObjPanel.PageSetup()
                AddHandler .Navigation.GoFirst.Click, Sub() prvObjPanel.IrAPagina(1)
                AddHandler .Navigation.GoPrev.Click, Sub() prvObjPanel.IrAPagina(prvObjPanel.PaginaActual - 1)
                AddHandler .Navigation.GoNext.Click, Sub() prvObjPanel.IrAPagina(prvObjPanel.PaginaActual + 1)
                AddHandler .Navigation.GoLast.Click, Sub() prvObjPanel.IrAPagina(prvObjPanel.TotalPaginas)
                AddHandler .Navigation.PageNo.KeyDown,
                    Sub(s As Object, e As KeyEventArgs)
                        If e.KeyCode = Keys.Enter AndAlso IsNumeric(prvObjBarras.Navigation.PageNo.Text) Then prvObjPanel.IrAPagina(CInt(prvObjBarras.Navigation.PageNo.Text))
                    End Sub
                AddHandler .Page.Single.Click, Sub() prvObjPanel.PageLayout = PageLayoutEnum.SinglePage
                AddHandler .Page.Continuous.Click, Sub() prvObjPanel.PageLayout = PageLayoutEnum.Continuous
                AddHandler .Page.Facing.Click, Sub() prvObjPanel.PageLayout = PageLayoutEnum.Facing
                AddHandler .Page.FacingContinuous.Click, Sub() prvObjPanel.PageLayout = PageLayoutEnum.FacingContinuous
                AddHandler .Zoom.ZoomIn.Click, Sub() prvObjPanel.CambiarZoom(1.25)
                AddHandler .Zoom.ZoomInTool.Click, Sub() prvObjPanel.CambiarZoom(1.25)
                AddHandler .Zoom.ZoomOut.Click, Sub() prvObjPanel.CambiarZoom(0.8)
                AddHandler .Zoom.ZoomOutTool.Click, Sub() prvObjPanel.CambiarZoom(0.8)
                AddHandler .Text.Find.Click, Sub() prvObjBarras.Search.ToolStrip.Visible = Not prvObjBarras.Search.ToolStrip.Visible
                AddHandler .Search.CloseSearch.Click, Sub() prvObjBarras.Search.ToolStrip.Visible = False
                AddHandler .Search.SearchNext.Click, Sub() prvObjPanel.Buscar(prvObjBarras.Search.SearchText.Text, 1)
                AddHandler .Search.SearchPrevious.Click, Sub() prvObjPanel.Buscar(prvObjBarras.Search.SearchText.Text, -1)
            End With
        End Sub

        Private Sub Panel_PaginaCambiada(ByVal sender As Object, ByVal e As EventArgs)
            prvObjBarras.Navigation.PageNo.Text = CStr(prvObjPanel.PaginaActual)
            prvObjBarras.Navigation.LblOfPages.Text = "de " & prvObjPanel.TotalPaginas
            prvLblEstado.Text = "Página " & prvObjPanel.PaginaActual & " de " & prvObjPanel.TotalPaginas
        End Sub

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property PreviewPane() As C1PreviewPane
            Get
                Return prvObjPanel
            End Get
        End Property

        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property ToolBars() As C1PreviewToolBars
            Get
                Return prvObjBarras
            End Get
        End Property

        ''' <summary>The document shown by the pane.</summary>
        Public Property Document() As Object
            Get
                Return prvObjPanel.Document
            End Get
            Set(ByVal value As Object)
                prvObjPanel.Document = value
            End Set
        End Property

        ''' <summary>
        ''' Stored only, and the enum holds just None, so no toolbar action is enabled, disabled or
        ''' hidden by it here, unlike the library's control, which offers only the actions these
        ''' flags allow.
        ''' </summary>
        Public Property AvailablePreviewActions() As C1PreviewActionFlags
        ''' <summary>
        ''' Stored only; this control has no navigation panel to show or hide, while the library's
        ''' control shows or hides its navigation panel with this property.
        ''' </summary>
        Public Property NavigationPanelVisible() As Boolean

        Public Property StatusBarVisible() As Boolean
            Get
                Return prvBlnEstado
            End Get
            Set(ByVal value As Boolean)
                prvBlnEstado = value
                prvObjEstado.Visible = value
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

End Namespace
