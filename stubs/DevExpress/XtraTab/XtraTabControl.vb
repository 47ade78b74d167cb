' Stand-in for DevExpress.XtraTab (third-party suite, not available here): XtraTabControl holds its pages,
' draws their headers on the side HeaderLocation names, shows the selected page and raises Deselected /
' SelectedPageChanged when the selection moves; XtraTabPage is a panel with a header caption (Text).
Imports System.ComponentModel
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls

Namespace DevExpress.XtraTab

    Public Enum TabHeaderLocation
        Top = 0
        Bottom = 1
        Left = 2
        Right = 3
    End Enum

    Public Enum TabOrientation
        [Default] = 0
        Horizontal = 1
        Vertical = 2
    End Enum

    Public Class TabPageEventArgs
        Inherits EventArgs

        Public Sub New(page As XtraTabPage, pageIndex As Integer)
            Me.Page = page
            Me.PageIndex = pageIndex
        End Sub

        Public ReadOnly Property Page As XtraTabPage
        Public ReadOnly Property PageIndex As Integer
    End Class

    Public Class TabPageChangedEventArgs
        Inherits EventArgs

        Public Sub New(prevPage As XtraTabPage, page As XtraTabPage)
            Me.PrevPage = prevPage
            Me.Page = page
        End Sub

        Public ReadOnly Property PrevPage As XtraTabPage
        Public ReadOnly Property Page As XtraTabPage
    End Class

    Public Class PageAppearance
        Public ReadOnly Property Header As New AppearanceObject
        Public ReadOnly Property HeaderActive As New AppearanceObject
        Public ReadOnly Property HeaderDisabled As New AppearanceObject
        Public ReadOnly Property HeaderHotTracked As New AppearanceObject
        Public ReadOnly Property PageClient As New AppearanceObject
    End Class

    Public Class XtraTabPage
        Inherits DevExpress.XtraEditors.XtraPanel

        Private prvPageEnabled As Boolean = True
        Private prvPageVisible As Boolean = True
        Public ReadOnly Property Appearance As New PageAppearance

        Public Sub New()
            AddHandler Appearance.Header.Changed, AddressOf Refrescar
            AddHandler Appearance.PageClient.Changed, Sub() Appearance.PageClient.ApplyTo(Me)
        End Sub

        ''' <summary>The tab control holding this page, or Nothing.</summary>
        Public ReadOnly Property TabControl As XtraTabControl
            Get
                Return TryCast(Parent, XtraTabControl)
            End Get
        End Property

        Private Sub Refrescar(sender As Object, e As EventArgs)
            If TabControl IsNot Nothing Then TabControl.Reubicar()
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            Refrescar(Me, e)
        End Sub

        ''' <summary>A disabled page keeps its header (greyed) and its controls are disabled.</summary>
        Public Property PageEnabled As Boolean
            Get
                Return prvPageEnabled
            End Get
            Set(value As Boolean)
                prvPageEnabled = value
                MyBase.Enabled = value
                Refrescar(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>A hidden page has no header; when it was selected, the next visible page is selected.</summary>
        Public Property PageVisible As Boolean
            Get
                Return prvPageVisible
            End Get
            Set(value As Boolean)
                If prvPageVisible = value Then Return
                prvPageVisible = value
                If TabControl IsNot Nothing Then TabControl.PaginaOcultada(Me)
            End Set
        End Property
    End Class

    Public Class XtraTabPageCollection
        Inherits System.Collections.ObjectModel.Collection(Of XtraTabPage)

        Private ReadOnly prvOwner As XtraTabControl

        Friend Sub New(owner As XtraTabControl)
            prvOwner = owner
        End Sub

        Protected Overrides Sub InsertItem(index As Integer, item As XtraTabPage)
            MyBase.InsertItem(index, item)
            If item.Parent IsNot prvOwner Then prvOwner.Controls.Add(item)
            prvOwner.PaginaAgregada(item)
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Dim pag As XtraTabPage = Me(index)
            MyBase.RemoveItem(index)
            prvOwner.Controls.Remove(pag)
            prvOwner.PaginaQuitada(pag)
        End Sub

        Public Function ToList() As List(Of XtraTabPage)
            Return New List(Of XtraTabPage)(Me)
        End Function
    End Class

    Public Class XtraTabControl
        Inherits Control
        Implements ISupportInitialize

        Private prvSelected As XtraTabPage
        Private prvHeaderLocation As TabHeaderLocation = TabHeaderLocation.Top
        Private prvShowTabHeader As DefaultBoolean = DefaultBoolean.Default
        Private ReadOnly prvHeaders As New List(Of KeyValuePair(Of XtraTabPage, Rectangle))

        Public ReadOnly Property TabPages As XtraTabPageCollection
        Public ReadOnly Property Appearance As New AppearanceObject
        ''' <summary>
        ''' LookAndFeel, BorderStyle, BorderStylePage, HeaderOrientation and UseDisabledStatePainter
        ''' are stored but never read by this stub, so headers are always plain horizontal text with
        ''' a fixed border, whereas DevExpress applies each of them when painting.
        ''' </summary>
        Public ReadOnly Property LookAndFeel As New DevExpress.LookAndFeel.UserLookAndFeel
        Public Property BorderStyle As BorderStyles = BorderStyles.Default
        Public Property BorderStylePage As BorderStyles = BorderStyles.Default
        Public Property HeaderOrientation As TabOrientation = TabOrientation.Default
        Public Property UseDisabledStatePainter As Boolean = True

        Public Event Deselected As EventHandler(Of TabPageEventArgs)
        Public Event SelectedPageChanged As EventHandler(Of TabPageChangedEventArgs)

        Public Sub New()
            TabPages = New XtraTabPageCollection(Me)
            SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint, True)
            AddHandler Appearance.Changed, Sub()
                                               Appearance.ApplyTo(Me)
                                               Reubicar()
                                           End Sub
        End Sub

        ''' <summary>
        ''' BeginInit does nothing here, so each setter called between BeginInit and EndInit re-lays
        ''' out the control at once; in DevExpress, layout updates wait until EndInit.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            Reubicar()
        End Sub

        Public Property HeaderLocation As TabHeaderLocation
            Get
                Return prvHeaderLocation
            End Get
            Set(value As TabHeaderLocation)
                prvHeaderLocation = value
                Reubicar()
            End Set
        End Property

        Public Property ShowTabHeader As DefaultBoolean
            Get
                Return prvShowTabHeader
            End Get
            Set(value As DefaultBoolean)
                prvShowTabHeader = value
                Reubicar()
            End Set
        End Property

        Public Property SelectedTabPage As XtraTabPage
            Get
                Return prvSelected
            End Get
            Set(value As XtraTabPage)
                If value Is prvSelected Then Return
                If value IsNot Nothing AndAlso Not TabPages.Contains(value) Then Return
                Dim anterior As XtraTabPage = prvSelected
                If anterior IsNot Nothing Then RaiseEvent Deselected(Me, New TabPageEventArgs(anterior, TabPages.IndexOf(anterior)))
                prvSelected = value
                Reubicar()
                RaiseEvent SelectedPageChanged(Me, New TabPageChangedEventArgs(anterior, value))
            End Set
        End Property

        Public Property SelectedTabPageIndex As Integer
            Get
                Return If(prvSelected Is Nothing, -1, TabPages.IndexOf(prvSelected))
            End Get
            Set(value As Integer)
                SelectedTabPage = If(value >= 0 AndAlso value < TabPages.Count, TabPages(value), Nothing)
            End Set
        End Property

        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            If TypeOf e.Control Is XtraTabPage AndAlso Not TabPages.Contains(DirectCast(e.Control, XtraTabPage)) Then TabPages.Add(DirectCast(e.Control, XtraTabPage))
        End Sub

        Friend Sub PaginaAgregada(pag As XtraTabPage)
            If prvSelected Is Nothing AndAlso pag.PageVisible Then SelectedTabPage = pag Else Reubicar()
        End Sub

        Friend Sub PaginaQuitada(pag As XtraTabPage)
            If pag Is prvSelected Then prvSelected = Nothing : SelectedTabPage = TabPages.FirstOrDefault(Function(p) p.PageVisible) Else Reubicar()
        End Sub

        Friend Sub PaginaOcultada(pag As XtraTabPage)
            If pag Is prvSelected AndAlso Not pag.PageVisible Then
                SelectedTabPage = TabPages.FirstOrDefault(Function(p) p.PageVisible)
            ElseIf prvSelected Is Nothing AndAlso pag.PageVisible Then
                SelectedTabPage = pag
            Else
                Reubicar()
            End If
        End Sub

        Private ReadOnly Property MuestraCabecera As Boolean
            Get
                Return prvShowTabHeader <> DefaultBoolean.False
            End Get
        End Property

        ''' <summary>Lays out the headers of the visible pages and gives the selected page the client area.</summary>
        Friend Sub Reubicar()
            prvHeaders.Clear()
            Dim rcPagina As Rectangle = ClientRectangle
            If MuestraCabecera Then
                Dim blnVertical As Boolean = (prvHeaderLocation = TabHeaderLocation.Left OrElse prvHeaderLocation = TabHeaderLocation.Right)
                Dim intAlto As Integer = Font.Height + 8
                Dim intPos As Integer = 0
                Dim intAncho As Integer = 0
                For Each pag As XtraTabPage In TabPages
                    If pag.PageVisible Then intAncho = Math.Max(intAncho, TextRenderer.MeasureText(pag.Text, Font).Width + 12)
                Next
                For Each pag As XtraTabPage In TabPages
                    If Not pag.PageVisible Then Continue For
                    ' Headers are placed one after another with no wrapping and no scroll buttons,
                    ' so headers past the control's edge cannot be reached; DevExpress offers
                    ' header scroll buttons or multiple header lines instead.
                    Dim intLargo As Integer = If(blnVertical, intAlto, TextRenderer.MeasureText(pag.Text, Font).Width + 12)
                    Dim rc As Rectangle
                    Select Case prvHeaderLocation
                        Case TabHeaderLocation.Top : rc = New Rectangle(intPos, 0, intLargo, intAlto)
                        Case TabHeaderLocation.Bottom : rc = New Rectangle(intPos, Height - intAlto, intLargo, intAlto)
                        Case TabHeaderLocation.Left : rc = New Rectangle(0, intPos, intAncho, intLargo)
                        Case Else : rc = New Rectangle(Width - intAncho, intPos, intAncho, intLargo)
                    End Select
                    prvHeaders.Add(New KeyValuePair(Of XtraTabPage, Rectangle)(pag, rc))
                    intPos += intLargo
                Next
                Select Case prvHeaderLocation
                    Case TabHeaderLocation.Top : rcPagina = New Rectangle(0, intAlto, Width, Math.Max(0, Height - intAlto))
                    Case TabHeaderLocation.Bottom : rcPagina = New Rectangle(0, 0, Width, Math.Max(0, Height - intAlto))
                    Case TabHeaderLocation.Left : rcPagina = New Rectangle(intAncho, 0, Math.Max(0, Width - intAncho), Height)
                    Case Else : rcPagina = New Rectangle(0, 0, Math.Max(0, Width - intAncho), Height)
                End Select
            End If
            For Each pag As XtraTabPage In TabPages
                pag.Bounds = rcPagina
                pag.Visible = (pag Is prvSelected AndAlso pag.PageVisible)
            Next
            Invalidate()
        End Sub

        Protected Overrides Sub OnSizeChanged(e As EventArgs)
            MyBase.OnSizeChanged(e)
            If TabPages IsNot Nothing Then Reubicar()
        End Sub

        Protected Overrides Sub OnFontChanged(e As EventArgs)
            MyBase.OnFontChanged(e)
            Reubicar()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            e.Graphics.Clear(BackColor)
            For Each kv As KeyValuePair(Of XtraTabPage, Rectangle) In prvHeaders
                Dim pag As XtraTabPage = kv.Key
                ' HeaderHotTracked is never used, so a header shows no hover state here, unlike
                ' DevExpress.
                Dim ap As AppearanceObject = If(Not pag.PageEnabled, pag.Appearance.HeaderDisabled, If(pag Is prvSelected, pag.Appearance.HeaderActive, pag.Appearance.Header))
                Dim fnt As Font = ap.GetFont(pag.Appearance.Header.GetFont(Font))
                ' A disabled header's text is always GrayText here, ignoring HeaderDisabled's fore
                ' colour.
                Dim clrTexto As Color = If(pag.PageEnabled, ap.GetForeColor(ForeColor), SystemColors.GrayText)
                ' The selected header is always filled with SystemColors.Window, ignoring
                ' HeaderActive's back colour, which DevExpress uses when it is set.
                Using br As New SolidBrush(If(pag Is prvSelected, SystemColors.Window, ap.GetBackColor(BackColor)))
                    e.Graphics.FillRectangle(br, kv.Value)
                End Using
                e.Graphics.DrawRectangle(SystemPens.ControlDark, kv.Value.X, kv.Value.Y, kv.Value.Width - 1, kv.Value.Height - 1)
                TextRenderer.DrawText(e.Graphics, pag.Text, fnt, kv.Value, clrTexto, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            Next
            MyBase.OnPaint(e)
        End Sub

        ''' <summary>A click on an enabled page's header selects that page.</summary>
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            For Each kv As KeyValuePair(Of XtraTabPage, Rectangle) In prvHeaders
                If kv.Value.Contains(e.Location) AndAlso kv.Key.PageEnabled Then SelectedTabPage = kv.Key : Exit For
            Next
            MyBase.OnMouseDown(e)
        End Sub
    End Class

End Namespace
