' Wraps an inner numeric edit control, tdbn, in a user control that offers its own properties and
' events. The constructor builds the inner control, subscribes to its events and then applies
' defaults through InitProperties. Most handlers just raise this control's matching event. The
' format properties store their value in a field and reapply all three format fields together
' through FormatoControlVb6. They set prvBlnNoDispararChange around that call so the Change event
' stays silent while the inner value is reformatted. Colors, font and enabled state are cached in
' fields and pushed down to the inner control.
Imports System.ComponentModel
Imports C1.Win.C1Input

Public Class ctlCantidad

    ''' <summary>
    ''' Events raised from the inner control's handlers below, so containers subscribe here instead
    ''' of reaching into tdbn.
    ''' </summary>
    Public Event Click()
    Public Event Change()
    Public Event InvalidRange(ByVal Restore As Boolean)
    Public Event InvalidInput()
    Public Event KeyPress(ByVal KeyAscii As Integer)
    Public Event GotFocus(ByVal Sender As Object, ByVal e As System.EventArgs)
    Public Event KeyDown(ByVal Sender As Object, ByVal e As EventArgs)
    Public Event TextChange(ByVal Sender As Object, ByVal e As EventArgs)
    Public Event Change_sender(ByVal pvSender As MeltaVik.ctlCantidad)

    ''' <summary>
    ''' Edit and display formats and the decimal count are kept here because every call to
    ''' FormatoControlVb6 passes all three together, so changing one must resend the others.
    ''' </summary>
    Dim prvStrFormat As String
    Dim prvStrDisplayFormat As String
    Dim prvIntNumeroDecimal As Integer
    ''' <summary>
    ''' While True, Tdbn_ValueChanged still runs its range check but does not raise Change; it is
    ''' set only around reformatting calls.
    ''' </summary>
    Dim prvBlnNoDispararChange As Boolean
    Dim prvObjBackColor As System.Drawing.Color
    Dim prvObjForeColor As System.Drawing.Color
    Dim prvObjFont As System.Drawing.Font
    Dim prvBlnEnabled As Boolean
    ''' <summary>
    ''' Its only use in this class is as the second argument to EstaDentroDelRangoC1NumericEdit on
    ''' each value change.
    ''' </summary>
    Dim prvDblUltimoValorValidoIngresado As Double

    Public Sub New()

        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Handlers are attached after InitializeComponent, which creates tdbn, and before
        ' InitProperties, so value changes made during initialisation already pass through
        ' Tdbn_ValueChanged.
        AddHandler Me.Resize, AddressOf CtlCantidad_Resize
        AddHandler tdbn.InvalidInput, AddressOf Tdbn_InvalidInput
        AddHandler tdbn.Click, AddressOf Tdbn_Click
        AddHandler tdbn.KeyPress, AddressOf Tdbn_KeyPress
        AddHandler tdbn.KeyDown, AddressOf Tdbn_KeyDown
        AddHandler tdbn.ValueChanged, AddressOf Tdbn_ValueChanged
        AddHandler tdbn.TextChanged, AddressOf Tdbn_TextChanged
        AddHandler tdbn.GotFocus, AddressOf Tdbn_GotFocus
        AddHandler tdbn.Leave, AddressOf Tdbn_Leave
        AddHandler tdbn.DropDownClosed, AddressOf tdbn_DropDownClosed
        AddHandler tdbn.DropDownOpened, AddressOf tdbn_DropDownOpened

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent().

        InitProperties()

    End Sub

    ''' <summary>
    ''' MaxValue and MinValue are set before Value = 0, so zero falls inside the range and is stored
    ''' as is. The formats are applied first with Change suppressed.
    ''' </summary>
    Private Sub InitProperties()
        tdbn.DisplayFormat.FormatType = 2
        tdbn.EditFormat.FormatType = 2
        prvStrFormat = "####0"
        prvStrDisplayFormat = "####0;;Null"
        prvBlnNoDispararChange = True
        FormatoControlVb6(tdbn, "", prvStrFormat, prvStrDisplayFormat, prvIntNumeroDecimal)
        prvBlnNoDispararChange = False
        Me.Enabled = True
        Me.MaxValue = 99999
        Me.MinValue = -99999
        Me.Value = 0
        Me.NegativeColor = System.Drawing.Color.Red
        ' The color fields are filled from the inner control so the BackColor and ForeColor
        ' getters report its initial colors before any setter runs.
        prvObjBackColor = tdbn.BackColor
        prvObjForeColor = tdbn.ForeColor
        ' Reads the inner font and assigns it back through the Font property, which fills
        ' prvObjFont and also sets the base control's font.
        Me.Font = tdbn.Font
        Me.Appearance = System.Windows.Forms.BorderStyle.Fixed3D
        Call LocaleInfo(tdbn)
        tdbn.Increment = 0
        tdbn.VisibleButtons = DropDownControlButtonFlags.DropDown
        tdbn.ValueChangedBehavior = ValueChangedBehaviorEnum.FireOnAnyChange
        ' With EmptyAsNull, clearing the text leaves the value null, which ValueIsNull reports.
        tdbn.EmptyAsNull = True
    End Sub

    Public Property ToolTipText() As String
        Get
            Return ToolTipCtlCantidad.GetToolTip(tdbn)
        End Get
        Set(ByVal NewValue As String)
            ToolTipCtlCantidad.SetToolTip(tdbn, NewValue)
        End Set
    End Property
    ''' <summary>
    ''' Overloads hides the base property; the getter returns the cached field, not tdbn.BackColor
    ''' read live.
    ''' </summary>
    Public Overloads Property BackColor() As System.Drawing.Color
        Get
            BackColor = prvObjBackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            prvObjBackColor = Value
            tdbn.BackColor = prvObjBackColor
        End Set
    End Property
    Public Overloads Property ForeColor() As System.Drawing.Color
        Get
            ForeColor = prvObjForeColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            prvObjForeColor = Value
            tdbn.ForeColor = prvObjForeColor
        End Set
    End Property
    ''' <summary>
    ''' The getter reads the custom format back from the inner control, while the setter only stores
    ''' the field and reapplies all formats.
    ''' </summary>
    Public Property DisplayFormat() As String
        Get
            DisplayFormat = tdbn.DisplayFormat.CustomFormat
        End Get
        Set(ByVal Value As String)
            prvStrDisplayFormat = Value
            prvBlnNoDispararChange = True
            FormatoControlVb6(tdbn, "", prvStrFormat, prvStrDisplayFormat, prvIntNumeroDecimal)
            prvBlnNoDispararChange = False
        End Set
    End Property
    Public Property Format() As String
        Get
            Format = tdbn.EditFormat.CustomFormat
        End Get
        Set(ByVal Value As String)
            prvStrFormat = Value
            prvBlnNoDispararChange = True
            FormatoControlVb6(tdbn, "", prvStrFormat, prvStrDisplayFormat, prvIntNumeroDecimal)
            prvBlnNoDispararChange = False
        End Set
    End Property
    ''' <summary>
    ''' Sets both the inner control and the base control so the wrapper and the editor are enabled
    ''' or disabled together.
    ''' </summary>
    Public Overloads Property Enabled() As Boolean
        Get
            Enabled = prvBlnEnabled
        End Get
        Set(ByVal Value As Boolean)
            prvBlnEnabled = Value
            tdbn.Enabled = prvBlnEnabled
            MyBase.Enabled = prvBlnEnabled
        End Set
    End Property
    Public Overloads Property Value() As Decimal
        Get
            If ValueIsNull Then
                Value = Nothing
            Else
                Value = tdbn.Value
            End If
        End Get
        Set(ByVal NewValue As Decimal)
            Try
                If IsNothing(NewValue) Then
                    tdbn.Value = VariantType.Null
                Else  'Si el State es Nothing lo dejamos como Null                
                    ' Values outside [MinValue, MaxValue] are replaced, not clamped to the nearest
                    ' bound. With -99999..99999, setting 150000 stores 0 because the range
                    ' contains zero. With 10..50, setting 60 stores 10, the minimum.
                    If NewValue >= MinValue And NewValue <= MaxValue Then
                        tdbn.Value = NewValue
                    Else
                        If MinValue <= 0 And MaxValue >= 0 Then
                            tdbn.Value = 0
                        Else
                            tdbn.Value = MinValue
                        End If
                    End If
                End If
            Catch ex As Exception
                System.Console.WriteLine(ex.ToString())
            End Try
        End Set
    End Property
    Public Property MaxValue() As Decimal
        Get
            MaxValue = tdbn.MaxValue
        End Get
        Set(ByVal NewValue As Decimal)
            tdbn.MaxValue = NewValue
        End Set
    End Property
    Public Property MinValue() As Decimal
        Get
            MinValue = tdbn.MinValue
        End Get
        Set(ByVal NewValue As Decimal)
            tdbn.MinValue = NewValue
        End Set
    End Property
    Public Property NegativeColor() As System.Drawing.Color
        Get
            NegativeColor = tdbn.NegativeForeColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            tdbn.NegativeForeColor = Value
        End Set
    End Property
    Public Overloads Property Font() As System.Drawing.Font
        Get
            Font = prvObjFont
        End Get
        Set(ByVal Value As System.Drawing.Font)
            ' Kept in the field and applied to both the base control and tdbn, so the getter
            ' returns the last font set here.
            prvObjFont = Value
            MyBase.Font = prvObjFont
            tdbn.Font = prvObjFont
        End Set
    End Property
    Public ReadOnly Property Decimales() As Decimal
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
    ''' <summary>
    ''' Changing the decimal count reformats the inner control with the current edit and display
    ''' formats, with Change suppressed.
    ''' </summary>
    Public Property NumeroDecimales() As Integer
        Get
            NumeroDecimales = prvIntNumeroDecimal
        End Get
        Set(ByVal Value As Integer)
            prvIntNumeroDecimal = Value
            prvBlnNoDispararChange = True
            FormatoControlVb6(tdbn, "", prvStrFormat, prvStrDisplayFormat, prvIntNumeroDecimal)
            prvBlnNoDispararChange = False
        End Set
    End Property
    Public ReadOnly Property ValueIsNull() As Boolean
        Get
            ValueIsNull = tdbn.ValueIsNull
        End Get
    End Property
    Public Property Spin() As Object
        Get
            Spin = New [Object]()
        End Get
        Set(ByVal Value As Object)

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

    Public Property DropDown() As Object
        Get
            DropDown = New [Object]()
        End Get
        Set(ByVal Value As Object)

        End Set
    End Property

    Public Property Calculator() As C1.Win.C1Input.NumericEditCalculator
        Get
            Calculator = tdbn.Calculator
        End Get
        Set(ByVal Value As C1.Win.C1Input.NumericEditCalculator)

        End Set
    End Property

    Public Property Key() As Object
        Get
            Key = New [Object]()
        End Get
        Set(ByVal Value As Object)

        End Set
    End Property

    Public Property Texto() As String
        Get
            ' An empty inner text is reported as "0", so callers reading Texto never get an empty
            ' string.
            If tdbn.Text = "" Then
                Texto = "0"
            Else
                Texto = tdbn.Text
            End If
        End Get
        Set(ByVal Value As String)
            ' The string is assigned straight to the inner value, so its conversion is left to the
            ' inner control.
            tdbn.Value = Value
        End Set
    End Property

    ''' <summary>
    ''' Exposed as Integer: the Boolean button state is converted on read and write.
    ''' </summary>
    Public Property SpinVisible() As Integer
        Get
            If tdbn.ShowUpDownButtons Then
                SpinVisible = True
            Else
                SpinVisible = False
            End If
        End Get
        Set(ByVal Value As Integer)
            tdbn.ShowUpDownButtons = Value
        End Set
    End Property
    Public Property SpinIncrement() As Integer
        Get
            SpinIncrement = tdbn.Increment
        End Get
        Set(ByVal Value As Integer)
            tdbn.Increment = Value
        End Set
    End Property
    Public Property DropDownVisible() As Integer
        Get
            If tdbn.ShowDropDownButton Then
                DropDownVisible = True
            Else
                DropDownVisible = False
            End If
        End Get
        Set(ByVal Value As Integer)
            tdbn.ShowDropDownButton = Value
        End Set
    End Property
    ''' <summary>
    ''' Keeps the inner control filling the whole user control; an error jumps to the end label and
    ''' the resize is abandoned.
    ''' </summary>
    Private Sub CtlCantidad_Resize(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error GoTo Err
        tdbn.Height = Me.Height
        tdbn.Width = Me.Width
Err:
    End Sub
    Private Sub Tdbn_InvalidInput(ByVal sender As System.Object, ByVal eventArgs As System.EventArgs)
        RaiseEvent InvalidInput()
    End Sub
    Private Sub Tdbn_Click(ByVal sender As System.Object, ByVal eventArgs As System.EventArgs)
        RaiseEvent Click()
    End Sub
    Private Sub Tdbn_KeyPress(ByVal sender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
        ' Subscribers receive the character code of the pressed key, not the KeyPressEventArgs, so
        ' they cannot mark the key as handled.
        RaiseEvent KeyPress(Asc(eventArgs.KeyChar))
    End Sub
    Private Sub Tdbn_KeyDown(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs)
        ' Raised with Me as sender so subscribers see the wrapper, not tdbn.
        RaiseEvent KeyDown(Me, eventArgs)
    End Sub
    Private Sub Tdbn_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The range check runs on every value change, even while Change is suppressed during
        ' reformatting.
        EstaDentroDelRangoC1NumericEdit(tdbn, prvDblUltimoValorValidoIngresado)
        If Not prvBlnNoDispararChange Then RaiseEvent Change()
    End Sub
    Private Sub Tdbn_TextChanged(ByVal sender As System.Object, ByVal eventArgs As System.EventArgs)
        RaiseEvent TextChange(Me, eventArgs)
    End Sub
    Private Sub Tdbn_GotFocus(ByVal sender As System.Object, ByVal eventArgs As System.EventArgs)
        ' Brings the hosting form to the front before passing focus on to subscribers.
        ParentForm.BringToFront()
        RaiseEvent GotFocus(Me, eventArgs)
    End Sub
    Private Sub Tdbn_Leave(ByVal sender As Object, ByVal eventArgs As System.EventArgs)
        Dim RestoreDot As Boolean
        ' The inner control's InvalidRange flag is read on leaving, and the event is raised only
        ' when it is True, so subscribers always receive True.
        RestoreDot = tdbn.InvalidRange
        If RestoreDot Then
            RaiseEvent InvalidRange(RestoreDot)
        End If
    End Sub
    Public Sub ClearControl()
        ' Clearing happens only while the control is visible; a hidden control keeps its value.
        If Me.Visible Then
            tdbn.Clear()
        End If
    End Sub
    Public Function ObtenerVersion() As String
        On Error GoTo Err
        ObtenerVersion = My.Application.Info.Version.Major & "." & _
                         My.Application.Info.Version.Minor & "." & _
                         My.Application.Info.Version.Revision
Err:
    End Function
    ''' <summary>
    ''' Hands out the inner control itself, so callers can bypass the wrapper's cached colors, font
    ''' and range handling.
    ''' </summary>
    Public Function ObtenerControl() As Object
        ObtenerControl = tdbn
    End Function

    ''' <summary>
    ''' Undoes the TopMost set when the drop-down opened; both handlers skip the change when there
    ''' is no parent form.
    ''' </summary>
    Private Sub tdbn_DropDownClosed(sender As Object, e As C1.Win.C1Input.DropDownClosedEventArgs)
        If Me.ParentForm IsNot Nothing Then Me.ParentForm.TopMost = False
    End Sub

    Private Sub tdbn_DropDownOpened(sender As Object, e As System.EventArgs)
        If Me.ParentForm IsNot Nothing Then Me.ParentForm.TopMost = True
    End Sub
End Class
