' Wraps a DevExpress tab control so that code written against the VB6 tab API keeps working. It
' exposes a Tab index, indexed TabCaption, TabVisible and TabEnabled properties, geometry in
' twips, OLE color values and VB6-named events raised from the .NET events. The indexed getters
' all go through RetornarPropiedad, which maps a property-name string to a page property. Several
' fields are shared between members: prvIntIndexPageAnterior is written by Deselected and read by
' Click. prvintPropiedadActiva lets TabEnabled stop the Tab setter from raising Click_vb6.
' prvIntTab holds the tab saved by the Enabled setter, which TabEnabled restores when no page is
' selected.
Imports UNOEEDatos.DBUNOEE
Imports DevExpress.XtraTab
Imports DevExpress.XtraEditors

Partial Public Class UnoEETabControlDXVb6
    Inherits UnoEETabControlDX
    Implements IControlVb6

    ''' <summary>
    ''' Backing value for WhatsThisHelpID.
    ''' </summary>
    Private prvLngIDAyuda As Long
    ''' <summary>
    ''' Backing value for Index; Tab returns it when no page is selected.
    ''' </summary>
    Private prvIntIndex As Short
    ''' <summary>
    ''' Index of the page most recently left, written by the Deselected handler and passed as
    ''' PreviousTab by the Click handler.
    ''' </summary>
    Private prvIntIndexPageAnterior As Short = 0
    ''' <summary>
    ''' Refreshed from TabPages.Count on every read of Tabs.
    ''' </summary>
    Private prvIntTabs As Long

    Public Event GotFocus_vb6()

    Private prvBlnValidarAcomodar As Boolean
    ''' <summary>
    ''' TabHeight's getter always returns this constant, whatever value was last set.
    ''' </summary>
    Private Const prvIntTabHeight As Short = 375
    ''' <summary>
    ''' Only stored and returned by TabsPerRow.
    ''' </summary>
    Private prvshtTabPerRow As Short
    ''' <summary>
    ''' Value reported by AppearanceVb6; setting it does not change the styling applied.
    ''' </summary>
    Private prvintAppareance As Appearance = System.Windows.Forms.Appearance.Normal
    ''' <summary>
    ''' Minimum width in twips per page; WidthVb6 clamps the control to this value times the page
    ''' count.
    ''' </summary>
    Private Const prvIntTamanoMinimoPorTab As Integer = 615
    ''' <summary>
    ''' Last tooltip text set, kept even when no tooltip component was passed.
    ''' </summary>
    Private prvStrTooltip As String
    ''' <summary>
    ''' Becomes True once ShowFirstAvailableTab has selected a visible page. After that, the routine
    ''' returns early while the selected page is visible.
    ''' </summary>
    Private prvBolindIniciado As Boolean = False

    ''' <summary>
    ''' Tab index captured by the Enabled setter before it toggles the pages; TabEnabled restores it
    ''' when no page is selected.
    ''' </summary>
    Private prvIntTab As Integer

    ''' <summary>
    ''' PreviousTab carries the index of the page left, or the re-shown page index when raised from
    ''' TabVisible.
    ''' </summary>
    Public Event Click_vb6(ByRef PreviousTab As Short)
    Public Event DblClick_Vb6()
    Public Event KeyPress_vb6(ByRef KeyAscii As Short)
    Public Event LostFocus_Vb6()
    ''' <summary>
    ''' Marks which property setter is running, so that the Tab setter can tell a TabEnabled change
    ''' apart from a user selection.
    ''' </summary>
    Private Enum prvTabEnumPropiedadActiva
        prvTabEnumPropiedadActivaNinguna
        prvTabEnumPropiedadActivaTabEnabled
    End Enum
    Private prvintPropiedadActiva As prvTabEnumPropiedadActiva = prvTabEnumPropiedadActiva.prvTabEnumPropiedadActivaNinguna
    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()
        prvLngIDAyuda = 0
        prvIntIndex = 0
        HelpContextId = 0
        prvIntIndexPageAnterior = 0
        prvBlnValidarAcomodar = True
        UseDisabledStatePainter = False

    End Sub

    ''' <summary>
    ''' The getter returns Index when no page is selected. If an exception occurs, it is swallowed
    ''' and the getter returns 0, the default for Short.
    ''' </summary>
    Public Property Tab() As Short
        Get
            Try
                If IsNothing(SelectedTabPage) Then
                    Return Index
                Else
                    Return SelectedTabPageIndex
                End If
            Catch ex As Exception
            End Try
        End Get
        Set(ByVal value As Short)
            Try
                Dim oPage As XtraTabPage
                ' Read before the selection changes so the old index can be compared and passed to
                ' Click_vb6.
                Dim tabActual As Short = Tab
                If TabPages.Count > 0 Then
                    ' An out-of-range value throws here; the exception is written to the console
                    ' and the selection stays unchanged.
                    oPage = TabPages(value)
                    ' The target page is forced enabled before being selected, so assigning Tab
                    ' always re-enables that page.
                    oPage.PageEnabled = True
                    SelectedTabPage = oPage
                    If Not IsNothing(Parent) Then
                        ' Click_vb6 is raised only when the control has a parent, no TabEnabled
                        ' change is running, and the index really changed. It passes the index
                        ' left, as VB6's Click passes PreviousTab.
                        If prvintPropiedadActiva <> prvTabEnumPropiedadActiva.prvTabEnumPropiedadActivaTabEnabled Then
                            If value <> tabActual Then
                                RaiseEvent Click_vb6(tabActual)
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
                Console.WriteLine(ex)
            End Try
        End Set
    End Property
    ''' <summary>
    ''' Passes the index stored by Deselected, so moving from page 2 to page 0 raises Click_vb6 with
    ''' PreviousTab = 2.
    ''' </summary>
    Private Sub UnoEETabControlDXVb6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click
        RaiseEvent Click_vb6(prvIntIndexPageAnterior)
    End Sub

    Private Sub UnoEETabControlDXVb6_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Enter
        ' Any exception, for example when no page is selected, is swallowed here so that
        ' GotFocus_vb6 still fires.
        Try
            DirectCast(SelectedTabPage, DevExpress.XtraEditors.XtraPanel).AutoScroll = True
        Catch ex As Exception
        End Try
        RaiseEvent GotFocus_vb6()
    End Sub
    ''' <summary>
    ''' The parameters are untyped. An index at or above the page count returns Nothing. For a valid
    ''' index, the name selects the value: "TabCaption", "TabVisible" or "TabEnable" return Text,
    ''' PageVisible or PageEnabled, and any other name returns the page object itself. For example,
    ''' (1, "TabVisible") returns page 1's PageVisible. Only NullReferenceException is caught, so
    ''' other exceptions raised by the indexer, such as for a negative index, reach the caller.
    ''' </summary>
    Public Function RetornarPropiedad(ByVal pIndex, ByVal pStrPropiedad) As Object
        Dim ItemRetornarProp As XtraTabPage
        RetornarPropiedad = Nothing
        Try
            If pIndex < TabPages.Count Then

                ItemRetornarProp = TabPages.Item(pIndex)
                If Not ItemRetornarProp Is Nothing Then
                    Select Case pStrPropiedad
                        Case "TabCaption"
                            RetornarPropiedad = ItemRetornarProp.Text
                        Case "TabVisible"
                            RetornarPropiedad = ItemRetornarProp.PageVisible
                        Case "TabEnable"
                            RetornarPropiedad = ItemRetornarProp.PageEnabled
                        Case Else
                            RetornarPropiedad = ItemRetornarProp
                    End Select
                End If
            End If
        Catch ex As NullReferenceException
            Console.WriteLine(ex)
        End Try
    End Function

    Private Sub UnoEETabControlDXVb6_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DoubleClick
        RaiseEvent DblClick_Vb6()
    End Sub

    Private Sub UnoEETabControlDXVb6_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' A handler that sets KeyAscii to 0 drops the key; another value changes the typed character.
        Dim KeyAscii As Short = Asc(e.KeyChar)
        RaiseEvent KeyPress_vb6(KeyAscii)
        ModGenerales.DevolverKeyAscii(e, KeyAscii)
    End Sub

    ''' <summary>
    ''' LostFocus_Vb6 fires only when ModGenerales.GenerarEventoControl returns True for this
    ''' control and the control is enabled.
    ''' </summary>
    Private Sub UnoEETabControlDXVb6_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Leave
        If Not ModGenerales.GenerarEventoControl(Me) Then
            Exit Sub
        End If
        If Me.Enabled = True Then
            RaiseEvent LostFocus_Vb6()
        End If
    End Sub

    Private Sub UnoEETabControlDXVb6_Deselected(ByVal sender As Object, ByVal e As DevExpress.XtraTab.TabPageEventArgs) Handles MyBase.Deselected
        ' Records the page being left before the selection changes, for later use by the Click
        ' handler.
        prvIntIndexPageAnterior = e.PageIndex
    End Sub

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property Tabs() As Long
        Get
            ' The count includes hidden and disabled pages.
            prvIntTabs = TabPages.Count
            Tabs = prvIntTabs
        End Get
    End Property

    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden), System.ComponentModel.Browsable(False)> _
    Public Property TabHeight() As Integer
        Get
            TabHeight = prvIntTabHeight
        End Get
        Set(ByVal value As Integer)
            ' Only a value of 1 or less has an effect: it hides the header strip. Larger values do
            ' not show it again, and the getter still returns 375.
            If value <= 1 Then
                ShowTabHeader = DevExpress.Utils.DefaultBoolean.False
            End If
        End Set
    End Property

    ''' <summary>
    ''' Declared Default, so ctl(2) reads or writes TabCaption(2). An out-of-range index reads
    ''' Nothing, and a write to such an index is written to the console.
    ''' </summary>
    Default Public Property TabCaption(ByVal pIndex As Integer) As String
        Get
            TabCaption = RetornarPropiedad(pIndex, "TabCaption")
        End Get
        Set(ByVal Value As String)
            Try
                Dim TabItem As XtraTabPage
                TabItem = TabPages.Item(pIndex)
                If Not TabItem Is Nothing Then
                    TabItem.Text = Value
                End If
            Catch ex As Exception
                Console.WriteLine(ex)
            End Try
        End Set
    End Property

    Public Property TabVisible(ByVal pIndex As Integer) As Boolean
        Get
            ' When RetornarPropiedad returns Nothing for an out-of-range index, the VB conversion
            ' makes this False.
            TabVisible = RetornarPropiedad(pIndex, "TabVisible")
        End Get
        Set(ByVal Value As Boolean)
            Try
                Dim TabItem As XtraTabPage
                TabItem = TabPages.Item(pIndex)
                If Not TabItem Is Nothing Then
                    ' The old state is kept so that Click_vb6 fires only on a hidden-to-visible
                    ' transition, with the page's own index as the argument.
                    Dim booOldState As Boolean = TabItem.PageVisible
                    TabItem.PageVisible = Value
                    ' When the changed page is the selected one, selection moves to the first
                    ' visible page if needed.
                    If SelectedTabPageIndex = pIndex Then
                        ShowFirstAvailableTab()
                    End If
                    If booOldState = False And Value = True Then RaiseEvent Click_vb6(pIndex)
                End If
            Catch ex As Exception
                Console.WriteLine(ex)
            End Try
        End Set
    End Property

    Public Property TabEnabled(ByVal pIndex As Integer) As Boolean
        Get
            ' Reads through the "TabEnable" key, which is spelled without the final d in
            ' RetornarPropiedad.
            TabEnabled = RetornarPropiedad(pIndex, "TabEnable")
        End Get
        Set(ByVal Value As Boolean)
            Try
                ' Set before any assignment to Tab so that the Tab setter does not raise
                ' Click_vb6. It is reset on both the normal and the exception path.
                prvintPropiedadActiva = prvTabEnumPropiedadActiva.prvTabEnumPropiedadActivaTabEnabled
                Dim TabItem As XtraTabPage
                TabItem = TabPages.Item(pIndex)
                If Not TabItem Is Nothing Then
                    TabItem.PageEnabled = Value
                    ' With no page selected, the tab saved by the Enabled setter is reselected
                    ' through Tab, which enables and selects it. This page then ends disabled
                    ' whatever Value was.
                    If SelectedTabPage Is Nothing Then
                        Tab = prvIntTab
                        If TabItem.PageEnabled Then
                            TabItem.PageEnabled = False
                        End If
                    Else
                        ' While the whole control is disabled, pages stay disabled even when True
                        ' is passed, matching what the Enabled setter did to them.
                        If Enabled = False Then
                            TabItem.PageEnabled = False
                        End If
                    End If
                End If
                prvintPropiedadActiva = prvTabEnumPropiedadActiva.prvTabEnumPropiedadActivaNinguna
            Catch ex As Exception
                Console.WriteLine(ex)
                prvintPropiedadActiva = prvTabEnumPropiedadActiva.prvTabEnumPropiedadActivaNinguna
            End Try
        End Set
    End Property

    ''' <summary>
    ''' Reads or writes the caption of the currently selected tab, through TabCaption at the current
    ''' Tab index.
    ''' </summary>
    Public Property Caption() As String
        Get
            Caption = Me.TabCaption(Me.Tab)
        End Get
        Set(ByVal Value As String)
            Me.TabCaption(Me.Tab) = Value
        End Set
    End Property

    ''' <summary>
    ''' Exposes the color as a VB6 OLE color number: ColorTranslator.ToOle on read, and
    ''' ModGenerales.ColorTranslatorVB6 on write.
    ''' </summary>
    Public Shadows Property BackColor() As Long Implements IControlVb6.BackColor
        Get
            BackColor = System.Drawing.ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(ByVal Value As Long)
            MyBase.BackColor = ModGenerales.ColorTranslatorVB6(Value)
        End Set
    End Property

    Public Shadows Property ForeColor() As Long Implements IControlVb6.ForeColor
        Get
            ForeColor = System.Drawing.ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set(ByVal Value As Long)
            MyBase.ForeColor = ModGenerales.ColorTranslatorVB6(Value)
        End Set
    End Property

    Public Shadows Property Font() As System.Drawing.Font Implements IControlVb6.Font
        Get
            Font = MyBase.Appearance.Font
        End Get
        Set(ByVal Value As System.Drawing.Font)
            ' UseFont is set so that the assigned font takes effect through the Appearance
            ' settings.
            MyBase.Appearance.Font = Value
            MyBase.Appearance.Options.UseFont = True
        End Set
    End Property

    Public Shadows Property Enabled() As Boolean Implements IControlVb6.Enabled
        Get
            Enabled = MyBase.Enabled
        End Get
        Set(ByVal Value As Boolean)
            MyBase.Enabled = Value
            ' The current tab is saved before the pages are toggled, for TabEnabled to restore.
            ' ToList copies the pages so the loop runs over a fixed list.
            prvIntTab = Tab
            For Each clspag As XtraTabPage In TabPages.ToList()
                clspag.PageEnabled = Value
            Next
        End Set
    End Property

    Public Property WhatsThisHelpID() As Long
        Get
            WhatsThisHelpID = prvLngIDAyuda
        End Get
        Set(ByVal Value As Long)
            prvLngIDAyuda = Value
            ' Each change re-runs ModGenerales.EstiloControl on this control.
            ModGenerales.EstiloControl(Me, Estilo)
        End Set
    End Property

    Public Property Index() As Short
        Get
            Index = prvIntIndex
        End Get
        Set(ByVal value As Short)
            prvIntIndex = value
        End Set
    End Property
    Public Property HelpContextId() As Long
        Get
            HelpContextId = MyBase.HelpContextId
        End Get
        Set(ByVal Value As Long)
            MyBase.HelpContextId = Value
        End Set
    End Property

    ''' <summary>
    ''' The text is always stored, but it is applied to a tooltip component only when one is passed
    ''' in.
    ''' </summary>
    Public Property ToolTipText(Optional ByVal pToolTip As UnoEEToolTip = Nothing) As String
        Get
            ToolTipText = prvStrTooltip
        End Get
        Set(ByVal Value As String)
            If Not pToolTip Is Nothing Then
                prvStrTooltip = Value
                pToolTip.SetToolTip(Me, Value)
            Else
                prvStrTooltip = Value
                Exit Property
            End If
        End Set
    End Property

    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property LeftVb6() As Single
        Get
            ' Converts between the pixel Left of the control and VB6 twips through ModGenerales,
            ' in both directions.
            LeftVb6 = ModGenerales.PixelsToTwipsXVb6(Me, MyBase.Left)
        End Get
        Set(ByVal Value As Single)
            MyBase.Left = ModGenerales.TwipsToPixelsXVb6(Me, Value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property

    ''' <summary>
    ''' The optional flag is used only by the setter, where it is passed on to
    ''' DeducirTamanoPropiedadSetVb6.
    ''' </summary>
    Public Property TopVb6(Optional ByVal pvblnPermitirNegativo As Boolean = False) As Single
        Get
            TopVb6 = ModGenerales.DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(ByVal Value As Single)
            MyBase.Top = ModGenerales.DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, Value, pvblnPermitirNegativo)
        End Set
    End Property
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property WidthVb6() As Single
        Get
            WidthVb6 = ModGenerales.PixelsToTwipsXVb6(Me, MyBase.Width)
        End Get
        Set(ByVal Value As Single)
            ' With 3 pages, a request of 1200 twips is below 615 × 3 = 1845, so the width becomes
            ' 1845 twips converted to pixels.
            If Value < prvIntTamanoMinimoPorTab * TabPages.Count Then
                MyBase.Width = ModGenerales.TwipsToPixelsXVb6(Me, prvIntTamanoMinimoPorTab * TabPages.Count, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlWidth, Me.Width)
            Else
                MyBase.Width = ModGenerales.TwipsToPixelsXVb6(Me, Value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlWidth, Me.Width)
            End If
        End Set
    End Property
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property HeightVb6() As Single
        Get
            HeightVb6 = ModGenerales.PixelsToTwipsYVb6(Me, MyBase.Height)
        End Get
        Set(ByVal Value As Single)
            MyBase.Height = ModGenerales.TwipsToPixelsYVb6(Me, Value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlHeight, Me.Height)
        End Set
    End Property

    ''' <summary>
    ''' The getter defaults to Top for any location and orientation pair outside the four mapped
    ''' ones; for example, Left with Horizontal reads back as Top.
    ''' </summary>
    Public Property Alignment() As System.Windows.Forms.TabAlignment
        Get
            Alignment = TabAlignment.Top

            Select Case True
                Case HeaderLocation = TabHeaderLocation.Top And HeaderOrientation = TabOrientation.Horizontal
                    Alignment = TabAlignment.Top
                Case HeaderLocation = TabHeaderLocation.Right And HeaderOrientation = TabOrientation.Vertical
                    Alignment = TabAlignment.Right
                Case HeaderLocation = TabHeaderLocation.Left And HeaderOrientation = TabOrientation.Vertical
                    Alignment = TabAlignment.Left
                Case HeaderLocation = TabHeaderLocation.Bottom And HeaderOrientation = TabOrientation.Horizontal
                    Alignment = TabAlignment.Bottom
            End Select

        End Get
        Set(ByVal Value As System.Windows.Forms.TabAlignment)
            Select Case Value
                Case TabAlignment.Top
                    HeaderLocation = TabHeaderLocation.Top
                    HeaderOrientation = TabOrientation.Horizontal
                Case TabAlignment.Right
                    HeaderLocation = TabHeaderLocation.Right
                    HeaderOrientation = TabOrientation.Vertical
                Case TabAlignment.Left
                    HeaderLocation = TabHeaderLocation.Left
                    HeaderOrientation = TabOrientation.Vertical
                Case TabAlignment.Bottom
                    HeaderLocation = TabHeaderLocation.Bottom
                    HeaderOrientation = TabOrientation.Horizontal
            End Select
        End Set
    End Property

    Public Property AppearanceVb6() As System.Windows.Forms.Appearance
        Get
            AppearanceVb6 = prvintAppareance
        End Get
        Set(ByVal Value As System.Windows.Forms.Appearance)
            ' The same border styles and ButtonFace background are applied for every value; the
            ' value itself is only stored.
            BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Office2003
            BorderStylePage = DevExpress.XtraEditors.Controls.BorderStyles.Style3D
            MyBase.BackColor = System.Drawing.SystemColors.ButtonFace
            prvintAppareance = Value
        End Set
    End Property

    Public Property TabsPerRow() As Short
        Get
            TabsPerRow = prvshtTabPerRow
        End Get
        Set(ByVal Value As Short)
            prvshtTabPerRow = Value
        End Set
    End Property

    ''' <summary>
    ''' Selects the first visible page through the Tab setter, which may raise Click_vb6. For
    ''' example, if page 0 is hidden and page 1 is visible, Tab becomes 1. If no page is visible,
    ''' the selection stays unchanged and prvBolindIniciado stays False. The early exit applies only
    ''' after an earlier call has succeeded and the selected page is visible.
    ''' </summary>
    Private Sub ShowFirstAvailableTab()
        On Error Resume Next
        If SelectedTabPage.PageVisible And prvBolindIniciado Then
            Exit Sub
        End If
        For Each clspag As XtraTabPage In TabPages.ToList()
            If clspag.PageVisible Then
                Tab = TabPages.IndexOf(clspag)
                prvBolindIniciado = True
                Exit Sub
            End If
        Next
    End Sub


End Class
