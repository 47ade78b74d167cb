' A checkbox control that gives its base control's state, colours, font, position and text
' VB6-style names and value types, and re-raises its WinForms events as VB6-style events. Colours
' go out as OLE integers, and position and size are converted between twips and pixels by shared
' helpers. Data-binding settings are only held in private fields for callers to read. Click,
' GotFocus and Validate events fire only when GenerarEventoControl allows it, and each Click and
' GotFocus also raises an array form that carries Index.
Imports System.ComponentModel


Public Class UnoEECheckBoxVb6
    Implements IControlVb6
    Implements IControlDataVb6

    Public Event Change_vb6()
    Public Event Click_vb6()
    Public Event GotFocus_vb6()
    Public Event MouseUp_vb6(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)
    Public Event Validate_vb6(ByRef Cancel As Boolean)

    Private prvLngIDAyuda As Long
    Private prvIntIndex As Short
    Private prvStrDataSource As String
    Private prvObjDataSource As Object
    Private prvStrDataField As String
    Private prvStrTooltip As String
    ''' <summary>
    ''' Starts True so the Visible getter has a stored value to pass to DeducirPropiedadGetVb6
    ''' before any assignment.
    ''' </summary>
    Private prvblnVisible As Boolean = True


    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
    End Sub


    Public Sub New()
        MyBase.New()
        InitializeComponent()
        prvLngIDAyuda = 0
        prvIntIndex = 0
        ' This assignment goes through the Long HelpContextId property below and so reaches
        ' MyBase.HelpContextId.
        HelpContextId = 0
    End Sub

#Region "  NET     No Renombrar     "
#End Region

#Region "  VB6     No Renombrar     "

#Region "Propiedades"
    ''' <summary>
    ''' Maps the CheckState enum to its numeric value, so 0 is unchecked, 1 checked and 2
    ''' indeterminate, matching VB6 checkbox values; setting 1 gives CheckState.Checked.
    ''' </summary>
    Public Shadows Property Value As Short
        Get
            Value = CType(MyBase.CheckState, Short)
        End Get
        Set(value As Short)
            CheckState = CType(value, CheckState)
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Overloads Property FontSize As Integer
        Get
            ' CType rounds the Single size to the nearest Integer, so an 8.25-point font reads as
            ' 8; the setter builds a new Font with the same family and style, so reading and
            ' writing back drops any fraction.
            Return CType(MyBase.Font.Size, Integer)
        End Get
        Set(value As Integer)
            MyBase.Font = New Drawing.Font(MyBase.Font.FontFamily, CType(value, Single), MyBase.Font.Style)
        End Set
    End Property


    Public Overloads Property BackColor() As Long Implements IControlVb6.BackColor
        Get
            ' ToOle packs the colour as an integer in red-low byte order, so pure red (255,0,0)
            ' reads as 255; the setter relies on ColorTranslatorVB6 for the reverse conversion.
            BackColor = ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(value As Long)
            MyBase.BackColor = ColorTranslatorVB6(value)
        End Set
    End Property

    Public Overloads Property ForeColor() As Long Implements IControlVb6.ForeColor
        Get
            ForeColor = ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set(value As Long)
            MyBase.ForeColor = ColorTranslatorVB6(value)
        End Set
    End Property

    Public Overloads Property Font() As System.Drawing.Font Implements IControlVb6.Font
        Get
            Font = MyBase.Font
        End Get
        Set(value As System.Drawing.Font)
            MyBase.Font = value
        End Set
    End Property

    Public Overloads Property Enabled() As Boolean Implements IControlVb6.Enabled
        Get
            Enabled = MyBase.Enabled
        End Get
        Set(value As Boolean)
            MyBase.Enabled = value
        End Set
    End Property

    ''' <summary>
    ''' Only stored and returned; nothing in this class applies the value to the control.
    ''' </summary>
    Public Property WhatsThisHelpID() As Long
        Get
            WhatsThisHelpID = prvLngIDAyuda
        End Get
        Set(value As Long)
            prvLngIDAyuda = value
        End Set
    End Property

    ''' <summary>
    ''' Identifies this control within a VB6-style control array and is passed to ClickArray_vb6 and
    ''' GotFocusArray_vb6.
    ''' </summary>
    Public Property Index() As Short
        Get
            Return prvIntIndex
        End Get
        Set(value As Short)
            prvIntIndex = value
        End Set
    End Property

    Public Overloads Property HelpContextId() As Long
        Get
            HelpContextId = MyBase.HelpContextId
        End Get
        Set(value As Long)
            MyBase.HelpContextId = value
        End Set
    End Property


    <DefaultValue(True)>
    Public Property Visible As Boolean
        Get
            ' The result comes from DeducirPropiedadGetVb6 given the stored flag, so it may differ
            ' from MyBase.Visible; the setter updates both so the flag keeps the last requested
            ' value.
            Return CBool(DeducirPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadVisible, prvblnVisible))
        End Get
        Set(value As Boolean)
            prvblnVisible = value
            MyBase.Visible = value
        End Set
    End Property

#End Region

#Region "Propiedades del enlace de datos"
    Public Property DataField As String Implements IControlDataVb6.DataField
        Get
            DataField = prvStrDataField
        End Get
        Set(value As String)
            prvStrDataField = value
        End Set
    End Property

    ''' <summary>
    ''' Always reads as an empty string and ignores assignments; DataMember behaves the same way.
    ''' </summary>
    Public Property DataFormat As String Implements IControlDataVb6.DataFormat
        Get
            DataFormat = ""
        End Get
        Set(value As String)

        End Set
    End Property

    Public Property DataMember As String Implements IControlDataVb6.DataMember
        Get
            DataMember = ""
        End Get
        Set(value As String)

        End Set
    End Property

    Public Property DataSource As Object Implements IControlDataVb6.DataSource
        Get
            DataSource = prvObjDataSource
        End Get
        Set(value As Object)
            prvObjDataSource = value
        End Set
    End Property

    Public Property DataSourceVb6 As String
        Get
            DataSourceVb6 = prvStrDataSource
        End Get
        Set(value As String)
            prvStrDataSource = value
            ' The name string also becomes the DataSource object, so DataSource returns that
            ' string until a real object is assigned to it.
            prvObjDataSource = prvStrDataSource
        End Set
    End Property
#End Region

#Region "Posicionamiento del control"
    <Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Overloads Property LeftVb6 As Single
        Get
            ' Left and Width use the pixel/twip X helpers, while Top uses the Deducir helpers;
            ' CInt rounds the incoming twips before conversion.
            LeftVb6 = PixelsToTwipsXVb6(Me, Me.Left)
        End Get
        Set(value As Single)
            Me.Left = TwipsToPixelsXVb6(Me, CInt(value), pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property

    <Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Overloads Property TopVb6 As Single
        Get
            TopVb6 = DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(value As Single)
            Me.Top = CInt(DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, value, False))
        End Set
    End Property

    <Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Overloads Property WidthVb6 As Single
        Get
            WidthVb6 = PixelsToTwipsXVb6(Me, Me.Width)
        End Get
        Set(value As Single)
            ' Unlike LeftVb6, the property kind and the current pixel width are passed so the
            ' helper knows which dimension it is setting.
            Me.Width = TwipsToPixelsXVb6(Me, CInt(value), pubEnumPropiedadControl.pubEnumPropiedadControlWidth, Me.Width)
        End Set
    End Property

    <Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Overloads Property HeightVb6 As Single
        Get
            HeightVb6 = PixelsToTwipsYVb6(Me, Me.Height)
        End Get
        Set(value As Single)
            Me.Height = TwipsToPixelsYVb6(Me, CInt(value), pubEnumPropiedadControl.pubEnumPropiedadControlHeight, Me.Height)
        End Set
    End Property
#End Region

#Region "Resto de propiedades"
    <Browsable(False), System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Overloads Property Caption As String
        Get
            Caption = MyBase.Text
        End Get
        Set(value As String)
            MyBase.Text = value
        End Set
    End Property

    Public Overloads Property Container As Object
        Get
            Container = MyBase.Parent
        End Get
        Set(value As Object)
            ' Assigning Nothing detaches the control from its parent; any object that is not a
            ' Control throws an InvalidCastException.
            MyBase.Parent = CType(value, Control)
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Overloads Property [ToolTipText](Optional ByVal pToolTip As UnoEEToolTip = Nothing) As String
        Get
            ToolTipText = prvStrTooltip
        End Get
        Set(value As String)
            If pToolTip IsNot Nothing Then
                prvStrTooltip = value
                pToolTip.SetToolTip(Me, value)
            Else
                prvStrTooltip = value
            End If
        End Set
    End Property
#End Region

#Region "Eventos"
    ''' <summary>
    ''' A change of CheckState is reported as a VB6 Click, both plainly and with Index, only when
    ''' GenerarEventoControl returns True.
    ''' </summary>
    Private Sub UnoEECheckBoxVb6_CheckStateChanged(sender As Object, e As EventArgs) Handles Me.CheckStateChanged
        If GenerarEventoControl(Me) = True Then
            RaiseEvent Click_vb6()
            RaiseEvent ClickArray_vb6(Index)
        End If
    End Sub

    Private Sub UnoEECheckBoxVb6_Enter(sender As Object, e As EventArgs) Handles Me.Enter
        If GenerarEventoControl(Me) = True Then
            RaiseEvent GotFocus_vb6()
            RaiseEvent GotFocusArray_vb6(Index)
        End If
    End Sub

    Private Sub UnoEECheckBoxVb6_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp
        ' Not gated by GenerarEventoControl; button and modifier keys are translated to VB6 codes,
        ' and the coordinates stay in pixels, so handler changes to the ByRef arguments are lost.
        RaiseEvent MouseUp_vb6(EquivMouseButton(e.Button), EquivShiftConstants(ModifierKeys), e.X, e.Y)
    End Sub

    Private Sub UnoEECheckBoxVb6_Validating(sender As Object, e As CancelEventArgs) Handles Me.Validating
        If GenerarEventoControl(Me) = True Then
            ' Passing the Cancel property ByRef copies the handler's value back, so a handler that
            ' sets Cancel to True cancels validation.
            RaiseEvent Validate_vb6(e.Cancel)
        End If
    End Sub

    Private Sub UnoEECheckBoxVb6_CheckedChanged(sender As Object, e As EventArgs) Handles MyBase.CheckedChanged
        ' Raised on every CheckedChanged without the GenerarEventoControl check that Click uses.
        RaiseEvent Change_vb6()
    End Sub

    Private Sub UnoEECheckBoxVb6_VisibleChanged(sender As Object, e As EventArgs) Handles MyBase.VisibleChanged
        ' Every visibility change, whether showing or hiding, moves the control to the top of its
        ' parent's z-order.
        BringToFront()
    End Sub
#End Region

    ''' <summary>
    ''' Declared for control-array handlers; the Index sent is the property value, so handler
    ''' changes to it are discarded.
    ''' </summary>
    Public Event ClickArray_vb6(ByRef Index As Short)
    Public Event GotFocusArray_vb6(ByRef Index As Short)

#End Region

End Class
