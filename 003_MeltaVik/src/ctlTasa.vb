' Wraps a single inner numeric edit box, tdbn, in a user control that holds a bounded decimal
' value, by default 0 to 999 shown with two decimals. The constructor wires the inner box's events
' to private handlers and then calls InitProperties, and most public properties just forward to
' tdbn. Format, DisplayFormat and NumeroDecimales each reapply all three formatting settings
' through FormatoControlVb6, and prvBlnNoDispararChange holds back the Change event while that
' happens. Inner events come back out as this control's own events, sometimes with the control
' itself as sender.
#Region "Imports"
Imports MeltaVik.ModGenerales
Imports UnoEEDatos
#End Region

Public Class ctlTasa

    ''' <summary>
    ''' Kept here, not read back from tdbn, so that every reformat call can pass the edit pattern,
    ''' the display pattern and the decimal count together.
    ''' </summary>
    Private prvStrFormat As String
    Private prvStrDisplayFormat As String
    Private prvIntNumeroDecimal As Integer
    ''' <summary>
    ''' True only while FormatoControlVb6 runs, so value changes caused by reformatting do not raise
    ''' Change to the host.
    ''' </summary>
    Private prvBlnNoDispararChange As Boolean
    Private prvObjBackColor As Color
    Private prvObjForeColor As Color
    Private prvBlnEnabled As Boolean
    ''' <summary>
    ''' Passed to the range check on every value change; nothing in this class assigns it.
    ''' </summary>
    Private prvDblUltimoValorValidoIngresado As Double

#Region "Events"
    Public Event Click()
    Public Event Change()
    ''' <summary>
    ''' Raised only from Tdbn_Leave, and always with True.
    ''' </summary>
    Public Event InvalidRange(ByVal Restore As Boolean)
    Public Event InvalidInput()
    Public Event KeyPress(ByVal KeyAscii As Integer)
    Public Event GotFocus(ByVal Sender As Object, ByVal e As System.EventArgs)
    Public Event TextChange(ByVal Sender As Object, ByVal e As System.EventArgs)
    Public Event KeyDown(ByVal Sender As Object, ByVal e As System.EventArgs)
#End Region

    ''' <summary>
    ''' Handlers are attached before InitProperties, so the value and range set during setup already
    ''' pass through Tdbn_ValueChanged.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        AddHandler Me.Resize, AddressOf CtlTasa_Resize
        AddHandler tdbn.Leave, AddressOf Tdbn_Leave
        AddHandler tdbn.InvalidInput, AddressOf Tdbn_InvalidInput
        AddHandler tdbn.Click, AddressOf Tdbn_Click
        AddHandler tdbn.KeyPress, AddressOf Tdbn_KeyPress
        AddHandler tdbn.ValueChanged, AddressOf Tdbn_ValueChanged
        AddHandler tdbn.TextChanged, AddressOf Tdbn_TextChanged
        AddHandler tdbn.KeyDown, AddressOf Tdbn_KeyDown
        AddHandler tdbn.GotFocus, AddressOf Tdbn_GotFocus
        InitProperties()

    End Sub

    ''' <summary>
    ''' Sets the defaults. The order matters: formats first, then range, then value, then colours
    ''' and font.
    ''' </summary>
    Private Sub InitProperties()

        ' Both the edit and display formats are switched to custom before the patterns are handed
        ' over below.
        tdbn.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        tdbn.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat

        prvStrFormat = "##0.00"
        prvStrDisplayFormat = "##0.00;;Null"
        prvBlnNoDispararChange = True

        ' prvIntNumeroDecimal has not been assigned yet, so this first call gets 0 for the decimal
        ' count.
        Call FormatoControlVb6(tdbn, "", prvStrFormat, _
            prvStrDisplayFormat, _
            prvIntNumeroDecimal)

        prvBlnNoDispararChange = False

        Me.Enabled = True
        ' The range is set before Value so that the setter's bounds test sees 0 to 999 and stores
        ' 0 as given.
        Me.MaxValue = 999
        Me.MinValue = 0
        Me.Value = 0
        Me.NegativeColor = Color.Red
        ' The inner box's starting colours are copied here, so the BackColor and ForeColor getters
        ' return them until a setter replaces them.
        prvObjBackColor = tdbn.BackColor
        prvObjForeColor = tdbn.ForeColor
        Me.Font = (New AmbientProperties).Font
        Me.Appearance = BorderStyle.Fixed3D

        Call LocaleInfo(tdbn)

        tdbn.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.UpDown
        tdbn.ValueChangedBehavior = C1.Win.C1Input.ValueChangedBehaviorEnum.FireOnAnyChange
        tdbn.EmptyAsNull = True

    End Sub

#Region "Propiedades"
    Public Property Format() As String
        Get
            ' Reads back from the inner box, so it shows whatever FormatoControlVb6 left there,
            ' not necessarily the last string assigned.
            Format = tdbn.EditFormat.CustomFormat
        End Get
        Set(ByVal Value As String)
            prvStrFormat = Value
            prvBlnNoDispararChange = True
            Call FormatoControlVb6(tdbn, "", prvStrFormat, _
            prvStrDisplayFormat, _
            prvIntNumeroDecimal)
            prvBlnNoDispararChange = False
        End Set
    End Property

    Public Property DisplayFormat() As String
        Get
            DisplayFormat = tdbn.DisplayFormat.CustomFormat
        End Get
        Set(ByVal Value As String)
            prvStrDisplayFormat = Value
            prvBlnNoDispararChange = True
            Call FormatoControlVb6(tdbn, "", prvStrFormat, _
            prvStrDisplayFormat, _
            prvIntNumeroDecimal)
            prvBlnNoDispararChange = False
        End Set
    End Property

    ''' <summary>
    ''' Keeps its own flag and forwards it only to tdbn; the getter returns the flag, not
    ''' tdbn.Enabled.
    ''' </summary>
    Public Property Enabled() As Boolean
        Get
            Enabled = prvBlnEnabled
        End Get
        Set(ByVal Value As Boolean)
            prvBlnEnabled = Value
            tdbn.Enabled = prvBlnEnabled
        End Set
    End Property

    Public Property Value() As Decimal
        Get
            ' An empty box reads as 0, so callers that need to tell empty from zero must check
            ' ValueIsNull.
            If Me.ValueIsNull Then
                Value = 0
            Else
                Value = tdbn.Value
            End If
        End Get
        Set(ByVal Value As Decimal)
            ' With a range of 0 to 999, setting 1500 stores 0. With a range of 10 to 20, setting 5
            ' or 25 stores 10, because the fallback is always MinValue, never the nearer bound.
            If Value >= tdbn.MinValue And Value <= tdbn.MaxValue Then
                tdbn.Value = Value
            ElseIf tdbn.MinValue <= 0 And tdbn.MaxValue >= 0 Then
                tdbn.Value = 0
            Else
                tdbn.Value = tdbn.MinValue
            End If
        End Set
    End Property

    Public Property MaxValue() As Decimal
        Get
            MaxValue = tdbn.MaxValue
        End Get
        Set(ByVal Value As Decimal)
            tdbn.MaxValue = Value
        End Set
    End Property

    Public Property MinValue() As Decimal
        Get
            MinValue = tdbn.MinValue
        End Get
        Set(ByVal Value As Decimal)
            tdbn.MinValue = Value
        End Set
    End Property

    Public ReadOnly Property ValueIsNull() As Boolean
        Get
            ValueIsNull = tdbn.ValueIsNull
        End Get
    End Property

    Public Property Spin()
        Get
            Spin = New Object
        End Get
        Set(ByVal Value)
            Dim objValor As Object = Value
        End Set
    End Property

    Public Property Tag()
        Get
            ' Never returns Nothing: an unset tag reads as String.Empty.
            Tag = IIf(IsNothing(MyBase.Tag), String.Empty, MyBase.Tag)
        End Get
        Set(ByVal Value)
            ' Stores whatever TagComoTexto makes of the value, so reading Tag may not give back
            ' the same object.
            MyBase.Tag = ModGenerales.TagComoTexto(Value)
        End Set
    End Property

    Public Property BackColor() As Drawing.Color
        Get
            BackColor = prvObjBackColor
        End Get
        Set(ByVal Value As Drawing.Color)
            prvObjBackColor = Value
            tdbn.BackColor = prvObjBackColor
        End Set
    End Property

    Public Property ForeColor() As Drawing.Color
        Get
            ForeColor = prvObjForeColor
        End Get
        Set(ByVal Value As Drawing.Color)
            prvObjForeColor = Value
            tdbn.ForeColor = prvObjForeColor
        End Set
    End Property

    Public Property NegativeColor() As Drawing.Color
        Get
            NegativeColor = tdbn.NegativeForeColor
        End Get
        Set(ByVal Value As Drawing.Color)
            tdbn.NegativeForeColor = Value
        End Set
    End Property

    Public Overloads Property Font() As System.Drawing.Font
        Get
            Font = tdbn.Font
        End Get
        Set(ByVal Value As System.Drawing.Font)
            MyBase.Font = Value
            tdbn.Font = Value
        End Set
    End Property

    Public ReadOnly Property Decimales() As Double
        Get
            Decimales = tdbn.Decimales
        End Get
    End Property

    Public Property Separator() As Char
        Get
            Separator = tdbn.Separator
        End Get
        Set(ByVal Value As Char)

        End Set
    End Property

    Public Property DecimalPoint() As Char
        Get
            DecimalPoint = tdbn.DecimalPoint
        End Get
        Set(ByVal Value As Char)

        End Set
    End Property

    Public Property NumeroDecimales() As Integer
        Get
            NumeroDecimales = prvIntNumeroDecimal
        End Get
        Set(ByVal Value As Integer)
            ' The count is stored before reformatting, so the call below uses the new value.
            prvIntNumeroDecimal = Value

            prvBlnNoDispararChange = True
            Call FormatoControlVb6(tdbn, "", prvStrFormat, _
            prvStrDisplayFormat, _
            prvIntNumeroDecimal)
            prvBlnNoDispararChange = False
        End Set
    End Property

    Public Property Appearance() As System.Windows.Forms.BorderStyle
        Get
            Appearance = tdbn.Appearance
        End Get
        Set(ByVal Value As System.Windows.Forms.BorderStyle)
            tdbn.Appearance = Value
        End Set
    End Property

    Public Property DropDown()
        Get
            DropDown = New Object
        End Get
        Set(ByVal Value)
            Dim objValor As Object = Value
        End Set
    End Property

    Public Property Calculator() As C1.Win.C1Input.NumericEditCalculator
        Get
            Calculator = tdbn.Calculator
        End Get
        Set(ByVal Value As C1.Win.C1Input.NumericEditCalculator)

        End Set
    End Property

    Public Property Key()
        Get
            Key = New Object
        End Get
        Set(ByVal Value)
            Dim objValor As Object = Value
        End Set
    End Property

    Public Property Texto() As String
        Get
            ' Empty text reads as "0", matching how the Value getter treats null.
            If tdbn.Text <> "" Then
                Texto = tdbn.Text
            Else
                Texto = "0"
            End If
        End Get
        Set(ByVal Value As String)
            ' Assigns straight to tdbn.Value, so unlike the Value setter it does no clamping to
            ' MinValue and MaxValue.
            tdbn.Value = Value
        End Set
    End Property

    Public Property ToolTipText() As String
        Get
            ToolTipText = ToolTipCtlTasa.GetToolTip(tdbn)
        End Get
        Set(ByVal Value As String)
            ' The tooltip is attached to the inner box, which is the part the mouse actually
            ' hovers over.
            Call ToolTipCtlTasa.SetToolTip(tdbn, Value)
        End Set
    End Property
#End Region

#Region "Funciones privadas del control"

    'Si se cambia el tamaño del control, cambio el del tdbn interno tambien
    Private Sub CtlTasa_Resize(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Any error while resizing is skipped, leaving the inner box at its previous size.
        On Error GoTo L0
        tdbn.Height = Me.Height
        tdbn.Width = Me.Width
L0:
    End Sub

    Private Sub Tdbn_Leave(ByVal sender As Object, ByVal eventArgs As System.EventArgs)
        Dim tmpBoolInvalidRange As Boolean
        ' The inner box's range flag is read when focus leaves, and the host is told only when
        ' that flag is True.
        tmpBoolInvalidRange = tdbn.InvalidRange
        If tmpBoolInvalidRange = True Then
            RaiseEvent InvalidRange(tmpBoolInvalidRange)
        End If
    End Sub

    Private Sub Tdbn_InvalidInput(ByVal sender As Object, ByVal eventArgs As System.EventArgs)
        RaiseEvent InvalidInput()
    End Sub

    Private Sub Tdbn_Click(ByVal sender As Object, ByVal eventArgs As System.EventArgs)
        RaiseEvent Click()
    End Sub

    Private Sub Tdbn_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
        ' The character is passed on as its code, for example 'A' becomes 65.
        RaiseEvent KeyPress(Asc(eventArgs.KeyChar))
    End Sub

    Private Sub Tdbn_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The range check runs on every change, including ones made during reformatting, and
        ' before the decision about raising Change.
        Call EstaDentroDelRangoC1NumericEdit(tdbn, prvDblUltimoValorValidoIngresado)

        If prvBlnNoDispararChange = False Then
            RaiseEvent Change()
        End If
    End Sub

    Private Sub Tdbn_TextChanged(ByVal sender As Object, ByVal eventArgs As System.EventArgs)
        ' The host receives this control as sender rather than the inner box.
        RaiseEvent TextChange(Me, eventArgs)
    End Sub

    Private Sub Tdbn_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs)
        RaiseEvent KeyDown(Me, eventArgs)
    End Sub

    Private Sub Tdbn_GotFocus(ByVal sender As Object, ByVal eventArgs As System.EventArgs)

    End Sub

#End Region

    Public Sub ClearControl()
        ' Clears the inner box, after which ValueIsNull reports its state and Value reads 0 if it
        ' is null.
        tdbn.Clear()
    End Sub

    Public Function ObtenerVersion() As String
        On Error GoTo L0

        ObtenerVersion = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision

        Exit Function

' On error the function returns Nothing, not an empty string.
L0:
        Exit Function
    End Function

    Public Function ObtenerControl()
        ' Returns the inner box untyped, so callers need a cast to use its members.
        ObtenerControl = tdbn
    End Function
End Class
