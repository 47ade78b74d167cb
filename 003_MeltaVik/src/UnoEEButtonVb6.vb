' Gives MeltaVik.UnoEEButton the property, method and event surface of an older command button so
' code written in that style keeps working. Properties translate between base members and those
' conventions: colors as OLE integers, position and size through the ModGenerales conversion
' helpers, Caption onto Text, and Cancel and DefaultVb6 onto the owning form's CancelButton and
' AcceptButton. Base WinForms events are re-raised as the *_vb6 events, with keys, modifier state
' and mouse buttons turned into Short codes. Value and the Click handler share prvBlnValue:
' setting Value to True performs a click, and while the click events run, Value reads True.
Option Strict Off
Option Explicit On

Imports System.ComponentModel

Partial Public Class UnoEEButtonVb6
    Inherits MeltaVik.UnoEEButton
    Implements IControlVb6

    Private prvHelpContextId As Int32
    Private prvLngIDAyuda As Int64
    Private prvIntIndex As Int16
    Private prvFontSize As Int32

#Region "Stock properies for control"

    ''' <summary>
    ''' Hidden serialization and Browsable(False) keep the designer from showing or saving this
    ''' property, so it only takes values assigned in code at run time; the same holds for each
    ''' property marked this way below. Font.Size is a Single and Option Strict Off lets it convert
    ''' to Int32 by rounding, so a 10.4 point font reads as 10; the setter keeps the current family
    ''' and style and changes only the size.
    ''' </summary>
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden),
        Browsable(False)>
    Public Property FontSize As Int32
        Get
            Return Me.Font.Size
        End Get
        Set(value As Int32)
            Me.Font = New System.Drawing.Font(Me.Font.FontFamily, value, Me.Font.Style)
        End Set
    End Property

    ''' <summary>
    ''' Holds the last requested visibility apart from the base, because the base Visible getter
    ''' also reports False while a parent is hidden.
    ''' </summary>
    Private prvblnVisible As Boolean = True
    <DefaultValue(True)>
    Public Overloads Property Visible() As Boolean
        Get
            ' The result comes from DeducirPropiedadGetVb6, which is given both the control and
            ' the stored request.
            Return DeducirPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadVisible, Me.prvblnVisible)
        End Get
        Set(ByVal Value As Boolean)
            Me.prvblnVisible = Value
            MyBase.Visible = Value
        End Set
    End Property

    Public Overloads Property BackColor As Long Implements IControlVb6.BackColor
        Get
            ' ColorTranslator.ToOle packs the color as an OLE integer in blue-green-red byte
            ' order, so pure red reads as 255 (&HFF) rather than &HFF0000.
            Return System.Drawing.ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(ByVal value As Long)
            MyBase.BackColor = ColorTranslatorVB6(value)
        End Set
    End Property

    Public Overloads Property ForeColor As Long Implements IControlVb6.ForeColor
        Get
            Return System.Drawing.ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set(ByVal value As Long)
            MyBase.ForeColor = ColorTranslatorVB6(value)
        End Set
    End Property

    Public Overloads Property Font As Font Implements IControlVb6.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal Value As Font)
            MyBase.Font = Value
        End Set
    End Property

    Public Overloads Property Enabled As Boolean Implements IControlVb6.Enabled
        Get
            Return MyBase.Enabled
        End Get
        Set(ByVal value As Boolean)
            MyBase.Enabled = value
        End Set
    End Property

    ''' <summary>
    ''' The help and index values below are only stored and returned; nothing in this class acts on
    ''' them.
    ''' </summary>
    Public Property WhatsThisHelpID As Int64
        Get
            Return prvLngIDAyuda
        End Get
        Set(ByVal Value As Int64)
            prvLngIDAyuda = Value
        End Set
    End Property

    Public Property Index As Int16
        Get
            Return prvIntIndex
        End Get
        Set(ByVal value As Int16)
            prvIntIndex = value
        End Set
    End Property

    Public Property HelpContextId As Int64
        Get
            Return prvHelpContextId
        End Get
        Set(ByVal value As Int64)
            prvHelpContextId = value
        End Set
    End Property

    'La propiedad Left la dejo implementada normalmente ya que si la implementaba con un Overload me daba un warning del tipo "Method 'Public ReadOnly Property ToolStripItem.Left As Integer' shadows an overridable method in the base class 'ToolStripItem'. To override the base method, replace 'Shadows' with 'Overrides'. "
    ' Declaración de las propiedades Left,Top, Width , Height y Caption
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), Browsable(False)>
    Public Property LeftVb6 As Single
        Get
            ' Left is in pixels; the getter hands it to PixelsToTwipsXVb6 and the setter turns the
            ' incoming value back with TwipsToPixelsXVb6, after CInt rounds it to a whole number.
            Return ModGenerales.PixelsToTwipsXVb6(Me, Me.Left)
        End Get
        Set(value As Single)
            Me.Left = ModGenerales.TwipsToPixelsXVb6(Me, CInt(value), ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property

    'La propiedad Top la dejo implementada normalmente ya que si la implementaba con un Overload me daba un warning del tipo "Method 'Public ReadOnly Property ToolStripItem.Top As Integer' shadows an overridable method in the base class 'ToolStripItem'. To override the base method, replace 'Shadows' with 'Overrides'. "
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), Browsable(False)>
    Public Property TopVb6 As Single
        Get
            ' Unlike Left, Top goes through the general DeducirTamanoPropiedad helpers with the
            ' Top property kind, and the setter rounds their result with CInt before assigning.
            Return ModGenerales.DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(ByVal value As Single)
            Me.Top = CInt(ModGenerales.DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, value, False))
        End Set
    End Property

    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), Browsable(False)>
    Public Property WidthVb6 As Single
        Get
            Return ModGenerales.PixelsToTwipsXVb6(Me, Me.Width)
        End Get
        Set(ByVal value As Single)
            ' Width and height pass the property kind and the current pixel size to the conversion
            ' helper, whereas LeftVb6 passes Ninguno and 0.
            Me.Width = ModGenerales.TwipsToPixelsXVb6(Me, CInt(value), ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlWidth, Me.Width)
        End Set
    End Property

    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), Browsable(False)>
    Public Property HeightVb6 As Single
        Get
            Return ModGenerales.PixelsToTwipsYVb6(Me, Me.Height)
        End Get
        Set(ByVal value As Single)
            Me.Height = ModGenerales.TwipsToPixelsYVb6(Me, CInt(value), ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlHeight, Me.Height)
        End Set
    End Property

    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), Browsable(False)>
    Public Property Caption As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal value As String)
            MyBase.Text = value
        End Set
    End Property

#End Region

#Region "Stock properties for Button"
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), Browsable(False)>
    Public WriteOnly Property Cancel As Boolean
        Set(value As Boolean)
            If value Then
                ' Requires the button to be placed on a form, since FindForm supplies the form
                ' whose CancelButton is set; True makes Esc on that form trigger this button.
                Me.FindForm().CancelButton = Me
            Else
                ' False clears the form's cancel button only when this button currently holds
                ' that role.
                If Me.FindForm().CancelButton Is Me Then Me.FindForm().CancelButton = Nothing
            End If
        End Set
    End Property

    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), Browsable(False)>
    Public WriteOnly Property DefaultVb6 As Boolean
        Set(value As Boolean)
            If value Then
                ' Same rule as Cancel, but for the form's AcceptButton, so True makes Enter on
                ' that form trigger this button.
                Me.FindForm().AcceptButton = Me
            Else
                ' False clears the form's accept button only when this button currently holds
                ' that role.
                If Me.FindForm().AcceptButton Is Me Then Me.FindForm().AcceptButton = Nothing
            End If
        End Set
    End Property

    Private prvStrTooltip As String
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), Browsable(False)>
    Public Property ToolTipText(Optional pToolTip As UnoEEToolTip = Nothing) As String
        Get
            Return prvStrTooltip
        End Get
        Set(ByVal value As String)
            If Not pToolTip Is Nothing Then
                prvStrTooltip = value
                pToolTip.SetToolTip(Me, value)
            Else
                prvStrTooltip = value
            End If
        End Set
    End Property

    ' Importante para el modo de control Graphical
    <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden), Browsable(False)>
    Public Property Picture As Image
        Get
            Return Me.Image
        End Get
        Set(ByVal value As Image)
            Me.Image = value
        End Set
    End Property

    Private prvBlnValue As Boolean
    Public Property Value As Boolean
        Get
            Return prvBlnValue
        End Get
        Set(ByVal value As Boolean)
            ' The field is written before PerformClick, so the click handler saves True as the
            ' prior value and Value still reads True afterwards; setting False only stores it and
            ' raises nothing.
            prvBlnValue = value
            If prvBlnValue = True Then
                MyBase.PerformClick()
            End If
        End Set
    End Property

    <DefaultValue(CStr(Nothing))>
    Public Property Icon As Object
        Get
            Return MyBase.BackgroundImage
        End Get
        Set(ByVal value As Object)
            ' Assigning an Object that is not an Image fails, and On Error Resume Next ignores
            ' that, leaving the old image in place but the layout already set to Stretch.
            On Error Resume Next
            MyBase.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
            MyBase.BackgroundImage = value
        End Set
    End Property

    Private prvBlnChecked As Boolean = False
    <DefaultValue(False)>
    Public Property Checked As Boolean
        Get
            Return prvBlnChecked
        End Get
        Set(value As Boolean)
            ' Stored only; no drawing or click logic in this class reads it.
            prvBlnChecked = value
        End Set
    End Property

    Private prvBlnIconWidth As Int16 = 0
    <DefaultValue(CShort(0))>
    Public Property IconWidth As Short
        Get
            Return prvBlnIconWidth
        End Get
        Set(value As Short)
            prvBlnIconWidth = value
        End Set
    End Property

    Public Sub SetFocus()
        Me.Focus()
    End Sub

#End Region

#Region "Eventos Stock property for Button"
    Public Event Click_vb6()
    ''' <summary>
    ''' Forces Value to True for the duration of Click_vb6 and ClickArray_vb6, then restores it.
    ''' Example: with Value False, handlers of both events read True, and after they return Value
    ''' reads False again.
    ''' </summary>
    Private Sub UnoEEButtonVb6_Click(sender As Object, e As EventArgs) Handles Me.Click

        Dim blnBooleano As Boolean = Me.prvBlnValue
        Me.prvBlnValue = True
        RaiseEvent Click_vb6()
        RaiseEvent ClickArray_vb6(Me.Index)
        Me.prvBlnValue = blnBooleano
    End Sub

    Public Event GotFocus_vb6()
    ''' <summary>
    ''' Enter and Leave fire when focus moves into or out of the control, so they stand in for the
    ''' older got-focus and lost-focus events.
    ''' </summary>
    Private Sub UnoEEButtonVb6_Enter(sender As Object, e As EventArgs) Handles Me.Enter
        RaiseEvent GotFocus_vb6()
    End Sub

    Public Event KeyDown_vb6(ByRef KeyCode As Short, ByRef Shift As Short)
    Private Sub UnoEEButtonVb6_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' KeyCode excludes modifier bits, so it fits a Short; the Shift argument comes from
        ' Control.ModifierKeys at the moment the event fires. Because the arguments are computed
        ' values, changes a handler makes to KeyCode or Shift do not reach e.
        RaiseEvent KeyDown_vb6(e.KeyCode, ModGenerales.EquivShiftConstants(System.Windows.Forms.Control.ModifierKeys))
    End Sub

    Public Event KeyPress_vb6(ByRef KeyAscii As Short)
    Private Sub UnoEEButtonVb6_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Asc uses the current ANSI code page, so 'A' gives 65. A handler that sets KeyAscii to 0
        ' drops the key; another value changes the typed character.
        Dim KeyAscii As Short = Asc(e.KeyChar)
        RaiseEvent KeyPress_vb6(KeyAscii)
        ' Passes the possibly changed KeyAscii back into e through DevolverKeyAscii, which is what
        ' lets handler changes take effect.
        ModGenerales.DevolverKeyAscii(e, KeyAscii)
    End Sub

    Public Event KeyUp_vb6(ByRef KeyCode As Short, ByRef Shift As Short)
    Private Sub UnoEEButtonVb6_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        RaiseEvent KeyUp_vb6(e.KeyCode, ModGenerales.EquivShiftConstants(System.Windows.Forms.Control.ModifierKeys))
    End Sub

    Public Event LostFocus_vb6()
    Private Sub UnoEEButtonVb6_Leave(sender As Object, e As EventArgs) Handles Me.Leave

        RaiseEvent LostFocus_vb6()
    End Sub

    Public Event MouseDown_vb6(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)
    Private Sub UnoEEButtonVb6_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        ' X and Y are the pixel coordinates from e, relative to the button, widened to Single with
        ' no twip conversion; Button is mapped by EquivMouseButton and the shift state is read
        ' from Control.ModifierKeys.
        RaiseEvent MouseDown_vb6(ModGenerales.EquivMouseButton(e.Button), ModGenerales.EquivShiftConstants(System.Windows.Forms.Control.ModifierKeys), e.X, e.Y)
    End Sub

    Public Event MouseMove_vb6(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)
    Private Sub UnoEEButtonVb6_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove
        RaiseEvent MouseMove_vb6(ModGenerales.EquivMouseButton(e.Button), ModGenerales.EquivShiftConstants(System.Windows.Forms.Control.ModifierKeys), e.X, e.Y)
    End Sub

    Public Event MouseUp_vb6(ByRef Button As Short, ByRef Shift As Short, ByRef X As Single, ByRef Y As Single)
    Private Sub UnoEEButtonVb6_MouseUp(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        RaiseEvent MouseUp_vb6(ModGenerales.EquivMouseButton(e.Button), ModGenerales.EquivShiftConstants(System.Windows.Forms.Control.ModifierKeys), e.X, e.Y)
    End Sub
#End Region

    Public Sub New()

        ' This call is required by the designer.
        Me.InitializeComponent()

        ' Sets the help and index values to 0 once InitializeComponent has run.
        prvHelpContextId = 0
        prvLngIDAyuda = 0
        prvIntIndex = 0

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        ' Paints exactly as the base class does; any extra drawing added here belongs after the
        ' base call so it lands on top.
        MyBase.OnPaint(e)

    End Sub

    ''' <summary>
    ''' Raised together with Click_vb6 on every click, carrying this button's Index so one handler
    ''' can serve several buttons and tell them apart.
    ''' </summary>
    Public Event ClickArray_vb6(ByRef Index As Short)

End Class
