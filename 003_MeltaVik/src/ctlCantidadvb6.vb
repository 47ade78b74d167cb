' Wraps the ctlCantidad numeric control so it shows a VB6-style surface: colors as OLE color
' integers, position and size in twips, extra help and index properties, and a parallel set of
' _vb6 events. The base Change, Enter, Leave and Validating events are passed on only when
' GenerarEventoControl(Me) returns True. Click, KeyPress, InvalidRange and InvalidInput are passed
' on every time. The Array events carry the Index property, so one handler shared by several
' instances can tell which one fired.
Imports System.ComponentModel
Imports UnoEEGeneral

Public Class ctlCantidadVb6

    Inherits ctlCantidad
    Implements IControlVb6

    ''' <summary>
    ''' Backing value for WhatsThisHelpID; this class only stores and returns it.
    ''' </summary>
    Private prvLngIDAyuda As Long
    Private prvHelpContextId As Integer
    ''' <summary>
    ''' Sent with every Array event so handlers can tell instances apart; the constructor sets it to
    ''' 0.
    ''' </summary>
    Private prvIntIndex As Short

#Region "Eventos"
    Public Event Click_vb6()
    Public Event Change_vb6()
    Public Event KeyPress_vb6(ByRef KeyAscii As Short)
    Public Event InvalidRange(ByRef Restore As Boolean)
    Public Event InvalidInput()
    Public Event LostFocus_vb6()
    Public Event Validate_vb6(ByRef Cancel As Boolean)
    Public Event GotFocus_vb6()
    Public Event GotFocusArray_vb6(ByRef Index As Short)
    Public Event ChangeArray_vb6(ByRef Index As Short)
    Public Event KeyPressArray_vb6(ByRef Index As Short, ByRef KeyAscii As Short)
#End Region

#Region "Propiedades"

    Public Shadows Property Tag As Object
        Get
            ' Callers never receive Nothing: an unset base Tag is returned as an empty string.
            Return IIf(IsNothing(MyBase.Tag), String.Empty, MyBase.Tag)
        End Get
        Set(ByVal value As Object)
            MyBase.Tag = ModGenerales.TagComoTexto(value)
        End Set
    End Property

    Public Shadows Property BackColor As Long Implements IControlVb6.BackColor
        Get
            ' ColorTranslator.ToOle packs the color in BGR order, so pure red (255,0,0) reads back
            ' as 255 and pure blue reads back as 16711680.
            Return ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(ByVal value As Long)
            MyBase.BackColor = ColorTranslatorVB6(value)
        End Set
    End Property

    Public Shadows Property ForeColor As Long Implements IControlVb6.ForeColor
        Get
            Return ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set(ByVal value As Long)
            MyBase.ForeColor = ColorTranslatorVB6(value)
        End Set
    End Property

    Public Shadows Property NegativeColor As Long
        Get
            Return ColorTranslator.ToOle(MyBase.NegativeColor)
        End Get
        Set(ByVal value As Long)
            MyBase.NegativeColor = ColorTranslatorVB6(value)
        End Set
    End Property

    Public Property WhatsThisHelpID As Long
        Get
            Return prvLngIDAyuda
        End Get
        Set(ByVal Value As Long)
            prvLngIDAyuda = Value
        End Set
    End Property

    Public Property Index As Short
        Get
            Return prvIntIndex
        End Get
        Set(ByVal value As Short)
            prvIntIndex = value
        End Set
    End Property

    Public Property HelpContextId As Long
        Get
            Return prvHelpContextId
        End Get
        Set(ByVal value As Long)
            prvHelpContextId = value
        End Set
    End Property

    Public Shadows Property Enabled As Boolean Implements IControlVb6.Enabled
        Get
            Return MyBase.Enabled
        End Get
        Set(ByVal Value As Boolean)
            MyBase.Enabled = Value
        End Set
    End Property

    Public Shadows Property Font As Drawing.Font Implements IControlVb6.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal Value As Drawing.Font)
            MyBase.Font = Value
        End Set
    End Property

    ''' <summary>
    ''' Read-only here; the base value is only widened to Double.
    ''' </summary>
    Public Overloads ReadOnly Property Decimales As Double
        Get
            Return CDbl(MyBase.Decimales)
        End Get
    End Property

    ''' <summary>
    ''' The setter ignores its value, so assigning Separator has no effect and the base value always
    ''' wins.
    ''' </summary>
    Public Overloads Property Separator As String
        Get
            Return MyBase.Separator
        End Get
        Set(ByVal Value As String)
            'nada
        End Set
    End Property

    ''' <summary>
    ''' As with Separator, writes are discarded and reads come from the base control.
    ''' </summary>
    Public Overloads Property DecimalPoint As String
        Get
            Return MyBase.DecimalPoint
        End Get
        Set(ByVal Value As String)
            'Nada
        End Set
    End Property

    Public Overloads Property NumeroDecimales As Short
        Get
            Return CShort(MyBase.NumeroDecimales)
        End Get
        Set(ByVal Value As Short)
            MyBase.NumeroDecimales = Value
        End Set
    End Property

    Public Overloads Property DisplayFormat As String
        Get
            Return MyBase.DisplayFormat
        End Get
        Set(ByVal Value As String)
            ' A blank format would leave the control with no pattern, so it falls back to "#".
            If clsGenerales.GblEsBlanco(Value) Then
                MyBase.DisplayFormat = "#"
            Else
                MyBase.DisplayFormat = Value
            End If
        End Set
    End Property

#End Region

#Region "Propiedades VB6"

    ''' <summary>
    ''' Hidden from the designer so the twips value is not serialized; it is always worked out again
    ''' from the pixel Left.
    ''' </summary>
    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property LeftVb6 As Single
        Get
            Return PixelsToTwipsXVb6(Me, Left)
        End Get
        Set(ByVal value As Single)
            Left = TwipsToPixelsXVb6(Me, value, pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property

    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property TopVb6 As Single
        Get
            ' Top goes through the Deducir helpers instead of the plain pixel and twips conversion
            ' that Left and Width use.
            Return DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(ByVal value As Single)
            Top = DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, value, False)
        End Set
    End Property

    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property WidthVb6 As Single
        Get
            Return PixelsToTwipsXVb6(Me, Width)
        End Get
        Set(ByVal value As Single)
            ' The current Width is passed to the helper along with the twips value; Left passes 0
            ' and the Ninguno kind instead.
            Width = TwipsToPixelsXVb6(Me, value, pubEnumPropiedadControl.pubEnumPropiedadControlWidth, Width)
        End Set
    End Property

    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property HeightVb6 As Single
        Get
            Return PixelsToTwipsYVb6(Me, Height)
        End Get
        Set(ByVal value As Single)
            Height = TwipsToPixelsYVb6(Me, value, pubEnumPropiedadControl.pubEnumPropiedadControlHeight, Height)
        End Set
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    <Browsable(False)>
    Public Property Container As Object
        Get
            ' Maps the VB6 Container onto the WinForms Parent, so assigning an object that is not
            ' a Control fails when it is converted.
            Return Parent
        End Get
        Set(ByVal value As Object)
            Parent = value
        End Set
    End Property

    ''' <summary>
    ''' The optional pTooltip argument is not used by either accessor; both read and write the base
    ''' ToolTipText.
    ''' </summary>
    Public Shadows Property ToolTipText(Optional pTooltip As UnoEEToolTip = Nothing) As String
        Get
            Return MyBase.ToolTipText
        End Get
        Set(ByVal value As String)
            MyBase.ToolTipText = value
        End Set
    End Property

#End Region

    Public Sub New()
        MyBase.New()
        WhatsThisHelpID = 0
        Me.Index = 0
        HelpContextId = 0
    End Sub

    Private Sub ctlCantidadVb6_Change() Handles Me.Change
        ' GenerarEventoControl decides whether this control's events reach VB6-style handlers.
        ' When it returns False, Change produces neither Change_vb6 nor ChangeArray_vb6.
        If GenerarEventoControl(Me) Then
            RaiseEvent Change_vb6()
            ' Raised after Change_vb6, so handlers of the plain event run before the Index-aware
            ' ones.
            RaiseEvent ChangeArray_vb6(Me.Index)
        End If
    End Sub

    Private Sub ctlCantidadVb6_Click() Handles Me.Click
        RaiseEvent Click_vb6()
    End Sub

    Private Sub ctlCantidadVb6_Enter(sender As Object, e As EventArgs) Handles Me.Enter
        If GenerarEventoControl(Me) Then
            RaiseEvent GotFocus_vb6()
            RaiseEvent GotFocusArray_vb6(Me.Index)
        End If
    End Sub

    Private Sub ctlCantidadVb6_KeyPress(KeyAscii As Integer) Handles Me.KeyPress
        ' Unlike Change and focus, key presses are not gated by GenerarEventoControl. KeyPress_vb6
        ' fires first, then KeyPressArray_vb6.
        RaiseEvent KeyPress_vb6(KeyAscii)
        RaiseEvent KeyPressArray_vb6(Me.Index, KeyAscii)
    End Sub

    Private Sub ctlCantidadVb6_Leave(sender As Object, e As EventArgs) Handles Me.Leave
        If GenerarEventoControl(Me) Then
            ' Leave has no Array counterpart, so handlers cannot get Index from this event.
            RaiseEvent LostFocus_vb6()
        End If
    End Sub

    Private Sub ctlCantidadVb6_Validating(sender As Object, e As CancelEventArgs) Handles Me.Validating
        If GenerarEventoControl(Me) Then
            ' e.Cancel is a property passed ByRef, so VB copies the handler's value back into it.
            ' A handler that sets Cancel to True therefore stops focus from leaving the control.
            RaiseEvent Validate_vb6(e.Cancel)
        End If
    End Sub

    Private Sub ctlCantidadVb6_InvalidRange(ByVal Restore As Boolean) Handles MyBase.InvalidRange
        RaiseEvent InvalidRange(Restore)
    End Sub

    Private Sub ctlCantidadVb6_InvalidInput() Handles MyBase.InvalidInput
        ' Passes the base control's InvalidInput on unchanged and without the GenerarEventoControl
        ' gate.
        RaiseEvent InvalidInput()
    End Sub

End Class
