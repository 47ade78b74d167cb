' A numeric spin box built as a user control around the C1 numeric editor tdbn, which shows
' up/down buttons and gives it VB6-style properties and events. The constructor hooks tdbn's
' events and then calls InitProperties, which sets custom formats, the range 0 to 999 and a step
' of 1. The three formatting properties share prvStrFormat, prvStrDisplayFormat and
' prvIntNumeroDecimal, and any change re-applies all three through ModGenerales.FormatoControlVb6.
' While that runs, prvBlnNoDispararChange is True, so value changes caused by reformatting do not
' raise Change.
Option Explicit On

Public Class ctlSpin

    Public Sub New()
        InitializeComponent()
        ' The handlers are attached before InitProperties runs, so the values set during
        ' initialisation already pass through Tdbn_ValueChanged.
        AddHandler tdbn.Leave, AddressOf Tdbn_Leave
        AddHandler tdbn.InvalidInput, AddressOf Tdbn_InvalidInput
        AddHandler tdbn.Click, AddressOf Tdbn_Click
        AddHandler tdbn.KeyPress, AddressOf Tdbn_KeyPress
        AddHandler tdbn.ValueChanged, AddressOf Tdbn_ValueChanged
        AddHandler tdbn.TextChanged, AddressOf Tdbn_TextChanged
        AddHandler tdbn.GotFocus, AddressOf Tdbn_GotFocus
        AddHandler tdbn.KeyDown, AddressOf Tdbn_KeyDown
        AddHandler Me.Resize, AddressOf CtlSpin_Resize
        InitProperties()
    End Sub

    Private Sub InitProperties()
        tdbn.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        tdbn.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        prvStrFormat = "##0"
        prvStrDisplayFormat = "##0;;Null"
        ' While this flag is True, a ValueChanged raised by FormatoControlVb6 does not become a
        ' public Change event.
        prvBlnNoDispararChange = True

        ModGenerales.FormatoControlVb6(tdbn, String.Empty, prvStrFormat, prvStrDisplayFormat, prvIntNumeroDecimal)

        prvBlnNoDispararChange = False
        Me.Enabled = True
        ' Value is set while tdbn still has its own range, before Maxvalue and Minvalue are
        ' assigned, and the setter clamps against that range.
        Me.Value = 0
        Me.Maxvalue = 999
        Me.Minvalue = 0
        Me.NegativeColor = System.Drawing.Color.Red
        ' The colours are captured after formatting, so the BackColor and ForeColor getters return
        ' tdbn's starting colours until a caller sets them.
        prvObjBackColor = tdbn.BackColor
        prvObjForeColor = tdbn.ForeColor
        ' Assigning through the Font property sets both the control and tdbn to the ambient font.
        Me.Font = (New System.Windows.Forms.AmbientProperties).Font
        Me.Appearance = BorderStyle.Fixed3D
        Me.Incremento = 1

        ModGenerales.LocaleInfo(tdbn)

        tdbn.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.UpDown
        tdbn.ValueChangedBehavior = C1.Win.C1Input.ValueChangedBehaviorEnum.FireOnAnyChange
        tdbn.EmptyAsNull = True
    End Sub

    Sub ClearControl()
        ' Clearing resets the value to MinValue, not to null or to 0.
        tdbn.Value = tdbn.MinValue
    End Sub

    Function ObtenerVersion() As String
        On Error GoTo GestionarError
        Return My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision
GestionarError:
    End Function

    Public Property ToolTipText() As String
        Get
            Return ToolTipCtlSpin.GetToolTip(Me.tdbn)
        End Get
        Set(ByVal Entrada As String)
            ToolTipCtlSpin.SetToolTip(Me.tdbn, Entrada)
        End Set
    End Property

    Public Property DisplayFormat() As String
        Get
            Return tdbn.DisplayFormat.CustomFormat
        End Get
        Set(ByVal Entrada As String)
            ' FormatoControlVb6 takes the edit format, display format and decimal count together,
            ' so changing one re-applies all three. The getter reads back what tdbn holds, not
            ' this stored string.
            prvStrDisplayFormat = Entrada
            prvBlnNoDispararChange = True
            ModGenerales.FormatoControlVb6(tdbn, String.Empty, prvStrFormat, prvStrDisplayFormat, prvIntNumeroDecimal)
            prvBlnNoDispararChange = False
        End Set
    End Property

    Public Property Format() As String
        Get
            Return tdbn.EditFormat.CustomFormat
        End Get
        Set(ByVal Entrada As String)
            prvStrFormat = Entrada
            prvBlnNoDispararChange = True
            ModGenerales.FormatoControlVb6(tdbn, String.Empty, prvStrFormat, prvStrDisplayFormat, prvIntNumeroDecimal)
            prvBlnNoDispararChange = False
        End Set
    End Property

    Public Property Enabled() As Boolean
        Get
            Enabled = prvBlnEnabled
        End Get
        Set(ByVal Entrada As Boolean)
            ' The stored flag is pushed to both tdbn and the base control, so the two stay in
            ' step.
            prvBlnEnabled = Entrada
            tdbn.Enabled = prvBlnEnabled
            MyBase.Enabled = prvBlnEnabled
        End Set
    End Property

    Public ReadOnly Property ValueIsNull As Boolean
        Get
            ValueIsNull = tdbn.ValueIsNull
        End Get
    End Property

    Public Property Value() As Decimal
        Get
            ' A null value is reported as 0. Callers must check ValueIsNull to tell an empty box
            ' from a real zero.
            If Me.ValueIsNull Then
                Value = 0
            Else
                Value = tdbn.Value
            End If
        End Get
        Set(ByVal Valor As Decimal)
            ' Both checks use tdbn's current bounds. A value outside them becomes 0 if 0 lies in
            ' range, otherwise MinValue. With range 5..10, setting 20 gives 5. With range -10..10,
            ' setting 50 gives 0.
            If Valor >= tdbn.MinValue And Valor <= tdbn.MaxValue Then
                tdbn.Value = Valor
            Else
                If tdbn.MinValue <= 0 And tdbn.MaxValue >= 0 Then
                    tdbn.Value = 0
                Else
                    tdbn.Value = tdbn.MinValue
                End If
            End If
        End Set
    End Property

    Public Property Maxvalue() As Decimal
        Get
            Maxvalue = tdbn.MaxValue
        End Get
        Set(ByVal Valor As Decimal)
            ' Changing a bound here does not re-clamp the value already shown.
            tdbn.MaxValue = Valor
        End Set
    End Property

    Public Property Minvalue() As Decimal
        Get
            Minvalue = tdbn.MinValue
        End Get
        Set(ByVal Valor As Decimal)
            tdbn.MinValue = Valor
        End Set
    End Property

    Public Property BackColor() As System.Drawing.Color
        Get
            BackColor = prvObjBackColor
        End Get
        Set(ByVal Valor As System.Drawing.Color)
            prvObjBackColor = Valor
            tdbn.BackColor = prvObjBackColor
        End Set
    End Property

    Public Property ForeColor() As System.Drawing.Color
        Get
            ForeColor = prvObjForeColor
        End Get
        Set(ByVal Valor As System.Drawing.Color)
            prvObjForeColor = Valor
            tdbn.ForeColor = prvObjForeColor
        End Set
    End Property

    Public Property NegativeColor() As System.Drawing.Color
        Get
            NegativeColor = tdbn.NegativeForeColor
        End Get
        Set(ByVal Valor As System.Drawing.Color)
            tdbn.NegativeForeColor = Valor
        End Set
    End Property

    Public Property Font() As System.Drawing.Font
        Get
            Return tdbn.Font
        End Get
        Set(ByVal Valor As System.Drawing.Font)
            MyBase.Font = Valor
            tdbn.Font = Valor
        End Set
    End Property

    Public Property Appearance() As System.Windows.Forms.BorderStyle
        Get
            Appearance = tdbn.Appearance
        End Get
        Set(ByVal Valor As System.Windows.Forms.BorderStyle)
            tdbn.Appearance = Valor
        End Set
    End Property

    Public Property DropDown() As Object
        Get
            Return New Object()
        End Get
        Set(ByVal Valor As Object)
            Dim objValor As Object = Valor
        End Set
    End Property

    Public Property Calculator() As C1.Win.C1Input.NumericEditCalculator
        Get
            Return tdbn.Calculator
        End Get
        Set(ByVal Value As C1.Win.C1Input.NumericEditCalculator)
        End Set
    End Property

    Public Property Incremento() As Integer
        Get
            Incremento = tdbn.Increment
        End Get
        Set(ByVal Valor As Integer)
            ' This is the step applied by each press of the up/down buttons.
            tdbn.Increment = Valor
        End Set
    End Property

    Public ReadOnly Property Decimales() As Double
        Get
            Decimales = Convert.ToDouble(tdbn.Decimales)
        End Get
    End Property

    Public Property DecimalPoint() As Char
        Get
            Return tdbn.DecimalPoint
        End Get
        Set(ByVal Valor As Char)
        End Set
    End Property

    Public Property NumeroDecimales() As Integer
        Get
            NumeroDecimales = prvIntNumeroDecimal
        End Get
        Set(ByVal Valor As Integer)
            ' The new decimal count takes effect at once, because all formats are re-applied with
            ' Change suppressed.
            prvIntNumeroDecimal = Valor
            prvBlnNoDispararChange = True
            FormatoControlVb6(tdbn, String.Empty, prvStrFormat, prvStrDisplayFormat, prvIntNumeroDecimal)
            prvBlnNoDispararChange = False
        End Set
    End Property

    Public Property Separator() As Char
        Get
            Return tdbn.Separator
        End Get
        Set(ByVal Valor As Char)
        End Set
    End Property

    Public Property Spin() As Object
        Get
            Return New Object()
        End Get
        Set(ByVal Valor As Object)
            Dim objValor As Object = Valor
        End Set
    End Property

    Public Property Key() As Object
        Get
            Return New Object()
        End Get
        Set(ByVal Valor As Object)
            Dim objValor As Object = Valor
        End Set
    End Property

    Private Sub CtlSpin_Resize(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error GoTo GestionarError
        ' tdbn is stretched to fill the whole control. An error raised during resizing is dropped
        ' by jumping to the end.
        tdbn.Height = Me.Height
        tdbn.Width = Me.Width
GestionarError:
    End Sub

    Private Sub Tdbn_Click(sender As Object, eventArgs As EventArgs)
        RaiseEvent Click()
    End Sub

    Private Sub Tdbn_ValueChanged(sender As Object, e As EventArgs)
        ' The range helper runs on every value change, with the last stored valid value, even
        ' while Change is suppressed.
        ModGenerales.EstaDentroDelRangoC1NumericEdit(tdbn, prvDblUltimoValorValidoIngresado)
        If prvBlnNoDispararChange = False Then
            RaiseEvent Change()
        End If
    End Sub

    Private Sub Tdbn_Leave(ByVal sender As Object, ByVal eventArgs As System.EventArgs)
        ' InvalidRange is checked only when focus leaves, so the event argument is always True
        ' when it is raised.
        If tdbn.InvalidRange = True Then
            RaiseEvent InvalidRange(tdbn.InvalidRange)
        End If
    End Sub

    Private Sub Tdbn_InvalidInput(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        RaiseEvent InvalidInput()
    End Sub

    Private Sub Tdbn_KeyPress(ByVal sender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
        ' The key is passed VB6-style as a character code from Asc, not as KeyPressEventArgs.
        RaiseEvent KeyPress(Asc(eventArgs.KeyChar))
    End Sub

    Private Sub Tdbn_TextChanged(ByVal Sender As System.Object, ByVal Eventargs As System.EventArgs)
        ' Me is sent as the sender, so handlers see the wrapper and not tdbn.
        RaiseEvent TextChange(Me, Eventargs)
    End Sub

    Private Sub Tdbn_GotFocus(ByVal sender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub

    Private Sub Tdbn_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' The arguments are passed typed as EventArgs. Handlers that need key data must cast them
        ' back to KeyEventArgs.
        RaiseEvent KeyDown(Me, eventArgs)
    End Sub

    Public Function ObtenerControl() As Object
        ' Changes made directly on the returned editor bypass the wrapper's stored state, such as
        ' prvObjBackColor or prvBlnEnabled.
        Return tdbn
    End Function

    Public Event Click()
    Public Event Change()
    Public Event GotFocus(Sender As Object, e As EventArgs)
    Public Event KeyPress(KeyAscii As Integer)
    Public Event KeyDown(Sender As Object, e As EventArgs)
    Public Event TextChange(Sender As Object, e As EventArgs)
    Public Event InvalidRange(Restore As Boolean)
    Public Event InvalidInput()

    Private prvStrFormat As String
    Private prvStrDisplayFormat As String
    Private prvIntNumeroDecimal As Integer
    ''' <summary>
    ''' This is True only around FormatoControlVb6 calls. Tdbn_ValueChanged reads it to decide
    ''' whether to raise Change.
    ''' </summary>
    Private prvBlnNoDispararChange As Boolean
    Private prvObjBackColor As System.Drawing.Color
    Private prvObjForeColor As System.Drawing.Color
    Private prvBlnEnabled As Boolean
    ''' <summary>
    ''' Passed to EstaDentroDelRangoC1NumericEdit on each value change.
    ''' </summary>
    Private prvDblUltimoValorValidoIngresado As Double

    Public Property Texto As String
        Get
            ' Empty text is reported as "0", matching how the Value getter treats null.
            If tdbn.Text <> "" Then
                Return tdbn.Text
            Else
                Return "0"
            End If
        End Get
        Set(value As String)
            ' The string goes straight into tdbn.Value, so the clamping done by the Value setter
            ' does not apply here.
            tdbn.Value = value
        End Set
    End Property
End Class
