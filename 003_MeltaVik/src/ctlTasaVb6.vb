''' <summary>
''' Wraps the ctlTasa control so it can be driven through IControlVb6, with colors as OLE color
''' integers, Single position and size properties, and VB6-style event names. The constructor wires
''' base events to private handlers that re-raise them. Change, Leave and Validating are re-raised
''' only when ModGenerales.GenerarEventoControl(Me) returns True. Click, KeyPress, InvalidRange and
''' InvalidInput are always passed on. Colors and geometry are converted through ModGenerales
''' helpers on every get and set, so nothing converted is cached. Help IDs and Index are only stored
''' in private fields.
''' </summary>
Public Class ctlTasaVb6
    Inherits ctlTasa
    Implements IControlVb6

    Private prvLngIDAyuda As Long
    Private prvHelpContextId As Integer
    Private prvIntIndex As Short

    Public Event Click_vb6()
    Public Event Change_vb6()
    Public Event KeyPress_vb6(ByRef KeyAscii As Short)
    Public Event LostFocus_vb6()
    Public Event Validate_vb6(ByRef Cancel As Boolean)
    Public Event InvalidRange(ByVal Restore As Boolean)
    Public Event InvalidInput()

    Public Sub New()
        InitializeComponent()
        AddHandler Change, AddressOf ctlTasaVb6_Change
        AddHandler Click, AddressOf ctlTasaVb6_Click
        AddHandler Me.Leave, AddressOf ctlTasaVb6_Leave
        AddHandler Me.Validating, AddressOf ctlTasaVb6_Validating
        AddHandler KeyPress, AddressOf ctlTasaVb6_KeyPress
        ' The MyBase qualifier subscribes to the base control's InvalidRange and InvalidInput,
        ' which this class hides with events of the same names; the handlers below re-raise them
        ' so listeners on this type still receive them.
        AddHandler MyBase.InvalidRange, AddressOf ctlTasaVb6_InvalidRange
        AddHandler MyBase.InvalidInput, AddressOf ctlTasaVb6_InvalidInput
    End Sub

    '-0xFFFFFF To 0xFFFFFF
    Public Shadows Property BackColor() As Long Implements IControlVb6.BackColor
        Get
            ' ToOle returns the base Color as an OLE color integer with red in the low byte;
            ' because this property Shadows the base one, callers holding the control as ctlTasa
            ' or Control still get a Color instead.
            Return System.Drawing.ColorTranslator.ToOle(MyBase.BackColor)
        End Get
        Set(ByVal value As Long)
            MyBase.BackColor = ModGenerales.ColorTranslatorVB6(value)
        End Set
    End Property

    Public Shadows Property ForeColor() As Long Implements IControlVb6.ForeColor
        Get
            Return System.Drawing.ColorTranslator.ToOle(MyBase.ForeColor)
        End Get
        Set(ByVal value As Long)
            MyBase.ForeColor = ModGenerales.ColorTranslatorVB6(value)
        End Set
    End Property

    '-0xFFFFFF To 0xFFFFFF
    Public Shadows Property NegativeColor() As Long
        Get
            Return System.Drawing.ColorTranslator.ToOle(MyBase.NegativeColor)
        End Get
        Set(ByVal value As Long)
            MyBase.NegativeColor = ModGenerales.ColorTranslatorVB6(value)
        End Set
    End Property

    '-0xFFFFFF To 0xFFFFFF
    Public Property WhatsThisHelpID() As Long
        Get
            Return prvLngIDAyuda
        End Get
        Set(ByVal Value As Long)
            prvLngIDAyuda = Value
        End Set
    End Property
    '0 To 32767
    Public Property Index() As Short
        Get
            Return prvIntIndex
        End Get
        Set(ByVal value As Short)
            prvIntIndex = value
        End Set
    End Property

    Public Property HelpContextId() As Long
        Get
            Return prvHelpContextId
        End Get
        Set(ByVal value As Long)
            prvHelpContextId = value
        End Set
    End Property

    ''' <summary>
    ''' Shadows lets this member implement IControlVb6.Enabled while reading and writing the base
    ''' property directly, so both paths share one state.
    ''' </summary>
    Public Shadows Property Enabled() As Boolean Implements IControlVb6.Enabled
        Get
            Return MyBase.Enabled
        End Get
        Set(ByVal Value As Boolean)
            MyBase.Enabled = Value
        End Set
    End Property

    Public Shadows Property Font() As Font Implements IControlVb6.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal Value As Font)
            MyBase.Font = Value
        End Set
    End Property

#Region "DFECHA y PPOUNTO"
    Public Shadows Property DecimalPoint() As String
        Get
            Return MyBase.DecimalPoint
        End Get
        Set(ByVal Value As String)
            MyBase.DecimalPoint = Value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Browsable(False) hides the property from the property grid and Hidden keeps it out of
    ''' generated designer code, so it is only set from code at run time and never competes with
    ''' Left when a form loads.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property LeftVb6() As Single
        Get
            Return ModGenerales.PixelsToTwipsXVb6(Me, MyBase.Left)
        End Get
        Set(ByVal Value As Single)
            ' Left passes pubEnumPropiedadControlNinguno and 0, whereas the width and height
            ' setters pass their own kind and the current pixel size.
            MyBase.Left = ModGenerales.TwipsToPixelsXVb6(Me, Value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlNinguno, 0)
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property TopVb6() As Single
        Get
            ' Top uses the DeducirTamanoPropiedad helpers with pubEnumTipoPropiedadTop, not the
            ' PixelsToTwips pair used for Left.
            Return ModGenerales.DeducirTamanoPropiedadGetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop)
        End Get
        Set(ByVal Value As Single)
            MyBase.Top = ModGenerales.DeducirTamanoPropiedadSetVb6(Me, clsGeneral.pubEnumTipoPropiedad.pubEnumTipoPropiedadTop, Value, False)
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property WidthVb6() As Single
        Get
            Return ModGenerales.PixelsToTwipsXVb6(Me, MyBase.Width)
        End Get
        Set(ByVal Value As Single)
            MyBase.Width = ModGenerales.TwipsToPixelsXVb6(Me, Value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlWidth, MyBase.Width)
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property HeightVb6() As Single
        Get
            Return ModGenerales.PixelsToTwipsYVb6(Me, MyBase.Height)
        End Get
        Set(ByVal Value As Single)
            MyBase.Height = ModGenerales.TwipsToPixelsYVb6(Me, Value, ModGenerales.pubEnumPropiedadControl.pubEnumPropiedadControlHeight, MyBase.Height)
        End Set
    End Property

    Public Shadows Property DisplayFormat() As String
        Get
            Return MyBase.DisplayFormat
        End Get
        Set(ByVal Value As String)
            ' A value that GblEsBlanco judges blank is stored as "#", so setting "" reads back as
            ' "#" and the base control never gets an empty format.
            If UnoEEGeneral.clsGenerales.GblEsBlanco(Value) Then
                MyBase.DisplayFormat = "#"
            Else
                MyBase.DisplayFormat = Value
            End If
        End Set
    End Property

    Private Sub ctlTasaVb6_Change()
        ' When GenerarEventoControl(Me) returns False the base Change is swallowed and Change_vb6
        ' is not raised.
        If Not ModGenerales.GenerarEventoControl(Me) Then Exit Sub
        RaiseEvent Change_vb6()
    End Sub

    Private Sub ctlTasaVb6_Click()
        RaiseEvent Click_vb6()
    End Sub

    Private Sub ctlTasaVb6_Leave(sender As Object, e As EventArgs)
        If Not ModGenerales.GenerarEventoControl(Me) Then Exit Sub
        RaiseEvent LostFocus_vb6()
    End Sub

    Private Sub ctlTasaVb6_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs)
        If Not ModGenerales.GenerarEventoControl(Me) Then Exit Sub
        ' e.Cancel is a property passed to a ByRef parameter, so Visual Basic copies the
        ' listener's value back into it; a Validate_vb6 handler that sets Cancel = True cancels
        ' Validating.
        RaiseEvent Validate_vb6(e.Cancel)
    End Sub

    Private Sub ctlTasaVb6_KeyPress(KeyAscii As Integer)
        ' The Integer key code reaches the Short ByRef parameter of KeyPress_vb6 through a
        ' converted temporary.
        RaiseEvent KeyPress_vb6(KeyAscii)
    End Sub

    Private Sub ctlTasaVb6_InvalidRange(Restore As Boolean)
        RaiseEvent InvalidRange(Restore)
    End Sub

    Private Sub ctlTasaVb6_InvalidInput()
        RaiseEvent InvalidInput()
    End Sub
End Class
