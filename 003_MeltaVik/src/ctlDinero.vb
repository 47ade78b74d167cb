' Wraps the numeric editor tdbn in a money-entry user control. Its click, key, value, text, leave
' and invalid-input events are re-raised as this control's own events, and its value, range,
' colors and formats are exposed as properties. Symbol, edit format, display format and decimal
' count are kept in fields and passed together to FormatoControlVb6 whenever any one of them
' changes. Each of those calls is wrapped in prvBlnNoDispararChange so value changes caused by
' reformatting do not raise Change. The constructor attaches the handlers before running both
' setup routines, so the Value set during setup already passes through Tdbn_ValueChanged.
Imports C1.Win.C1Input

Public Class ctlDinero
    Inherits System.Windows.Forms.UserControl

    Private Const const_Simbolo As String = "$"

    ''' <summary>
    ''' Clamping limits used by the Maxvalue and Minvalue setters; any requested bound beyond them
    ''' is cut back to them.
    ''' </summary>
    Const prvConstVarMinValue = -922337203685477.0#
    Const prvConstVarMaxValue = 922337203685477.0#

    Dim prvStrSimbolo As String
    Dim prvStrFormat As String
    Dim prvStrDisplayFormat As String
    Dim prvIntNumeroDecimal As Integer
    ''' <summary>
    ''' While True, Tdbn_ValueChanged still runs its range check but does not raise Change; it is
    ''' set only around FormatoControlVb6 calls.
    ''' </summary>
    Dim prvBlnNoDispararChange As Boolean
    Dim prvObjBackColor As Color
    Dim prvObjForeColor As Color
    Dim prvBlnEnabled As Boolean
    ''' <summary>
    ''' Handed to EstaDentroDelRangoC1NumericEdit on every value change; nothing else in this class
    ''' assigns it.
    ''' </summary>
    Dim prvDblUltimoValorValidoIngresado As Double

    Public Event Click()
    Public Event Change(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Public Event InvalidRange(ByVal Restore As Boolean)
    Public Event InvalidInput()
    Public Event KeyPress(ByVal KeyAscii As Integer)
    Public Event TextChange(ByVal Sender As System.Object, ByVal e As EventArgs)


    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        AddHandler Me.Resize, AddressOf CtlDinero_Resize
        AddHandler tdbn.Leave, AddressOf Tdbn_Leave
        AddHandler tdbn.InvalidInput, AddressOf Tdbn_InvalidInput
        AddHandler tdbn.Click, AddressOf Tdbn_Click
        AddHandler tdbn.KeyPress, AddressOf Tdbn_KeyPress
        AddHandler tdbn.ValueChanged, AddressOf Tdbn_ValueChanged
        AddHandler tdbn.TextChanged, AddressOf Tdbn_TextChanged
        AddHandler tdbn.GotFocus, AddressOf Tdbn_GotFocus
        AddHandler tdbn.BeforeDropDownOpen, AddressOf Me.tdbn_BeforeDropDownOpen
        AddHandler tdbn.DropDownClosed, AddressOf Me.tdbn_DropDownClosed

        'Setear propiedades generales
        UserControl_InitProperties()
        UserControl_ReadProperties()
    End Sub

    'Propiedades Generales

    Private Sub UserControl_InitProperties()

        ' Default symbol and patterns; every later FormatoControlVb6 call reuses whichever of
        ' these fields have not been replaced through the properties.
        prvStrSimbolo = const_Simbolo
        prvStrFormat = "####,###,###,##0.00"
        prvStrDisplayFormat = "####,###,###,##0.00;;Null"

        prvBlnNoDispararChange = True

        FormatoControlVb6(Me.tdbn, prvStrSimbolo, prvStrFormat, prvStrDisplayFormat, prvIntNumeroDecimal)
        prvBlnNoDispararChange = False


    End Sub

    Private Sub UserControl_ReadProperties()

        ' Both formats are switched to custom, and the Format and DisplayFormat getters read them
        ' back through CustomFormat.
        Me.tdbn.DisplayFormat.FormatType = FormatTypeEnum.CustomFormat
        Me.tdbn.EditFormat.FormatType = FormatTypeEnum.CustomFormat

        Enabled = True

        ' Value is set before the range is widened, so the Value setter checks 0 against tdbn's
        ' starting bounds. Example: 999999999999999 is above 922337203685477, so the Maxvalue
        ' setter stores 922337203685477; Minvalue likewise ends at -922337203685477.
        Me.Value = 0
        Maxvalue = 999999999999999D
        Minvalue = -999999999999999D
        NegativeColor = Color.Red
        ' Captures tdbn's starting colors so the BackColor and ForeColor getters have something to
        ' return before either property is set.
        prvObjBackColor = tdbn.BackColor
        prvObjForeColor = tdbn.ForeColor
        Me.Font = New AmbientProperties().Font
        Me.Appearance = BorderStyle.Fixed3D

        LocaleInfo(tdbn)


        Me.tdbn.Increment = 0
        Me.tdbn.VisibleButtons = DropDownControlButtonFlags.DropDown
        ' Leaves only the drop-down button visible and lets ValueChanged fire on any change, so
        ' Change is raised during typing as well as after it.
        Me.tdbn.ValueChangedBehavior = ValueChangedBehaviorEnum.FireOnAnyChange

        ' An empty editor then holds null, which the Value getter reports as zero and the Texto
        ' getter as "0".
        Me.tdbn.EmptyAsNull = True

    End Sub

    'ToolTipText
    Public Property ToolTipText() As String
        Get
            ' The tooltip is stored on the inner editor, not on this control.
            Return ToolTipCtlDinero.GetToolTip(Me.tdbn)
        End Get
        Set(ByVal Value As String)
            ToolTipCtlDinero.SetToolTip(Me.tdbn, Value)
        End Set
    End Property

    'BackColor
    Public Property BackColor() As Color
        Get
            ' Returns the cached color, which stays in step with tdbn only while colors are set
            ' through this property.
            BackColor = prvObjBackColor
        End Get

        Set(ByVal New_Value As Color)
            prvObjBackColor = New_Value
            Me.tdbn.BackColor = prvObjBackColor
        End Set
    End Property

    'ForeColor
    Public Property ForeColor() As Color
        Get
            ForeColor = prvObjForeColor
        End Get

        Set(ByVal New_Value As Color)
            prvObjForeColor = New_Value
            Me.tdbn.ForeColor = prvObjForeColor
        End Set
    End Property

    'DisplayFormat
    Public Property DisplayFormat() As String
        Get
            ' Reads the pattern actually held by tdbn rather than prvStrDisplayFormat.
            Return tdbn.DisplayFormat.CustomFormat
        End Get
        Set(ByVal Value As String)
            prvStrDisplayFormat = Value
            prvBlnNoDispararChange = True
            FormatoControlVb6(Me.tdbn, prvStrSimbolo, prvStrFormat, prvStrDisplayFormat, prvIntNumeroDecimal)
            prvBlnNoDispararChange = False
        End Set
    End Property

    'Enabled
    Public Property Enabled() As Boolean
        Get
            Return prvBlnEnabled
        End Get

        Set(ByVal New_Value As Boolean)
            prvBlnEnabled = New_Value
            Me.tdbn.Enabled = prvBlnEnabled
        End Set
    End Property

    'Simbolo

    Public Property Simbolo() As String
        Get
            Return prvStrSimbolo
        End Get
        Set(ByVal Value As String)

            ' Strips spaces and the pattern characters . , # from the symbol before it reaches
            ' FormatoControlVb6; for example " US$. " becomes "US$".
            prvStrSimbolo = Trim(Value)
            prvStrSimbolo = Replace(prvStrSimbolo, ".", "")
            prvStrSimbolo = Replace(prvStrSimbolo, ",", "")
            prvStrSimbolo = Replace(prvStrSimbolo, "#", "")

            prvBlnNoDispararChange = True
            FormatoControlVb6(Me.tdbn, prvStrSimbolo, prvStrFormat, prvStrDisplayFormat, prvIntNumeroDecimal)
            prvBlnNoDispararChange = False
        End Set
    End Property

    'Format

    Public Property Format() As String
        Get
            Return tdbn.EditFormat.CustomFormat
        End Get
        Set(ByVal Value As String)
            prvStrFormat = Value
            prvBlnNoDispararChange = True
            FormatoControlVb6(Me.tdbn, prvStrSimbolo, prvStrFormat, prvStrDisplayFormat, prvIntNumeroDecimal)
            prvBlnNoDispararChange = False
        End Set
    End Property

    'Value de c1numericedit
    Public Property Value() As Decimal
        Get
            ' Null reads as zero, so callers must check ValueIsNull to tell an empty entry from 0.
            If ValueIsNull Then
                Value = Decimal.Zero
            Else
                Value = CDec(Me.tdbn.Value)
            End If
        End Get
        Set(ByVal Value As Decimal)
            ' An out-of-range value is replaced rather than rejected: zero when the range contains
            ' zero, otherwise MinValue. With 10..100, setting 500 stores 10; with -5..5 it stores
            ' 0.
            If Value >= Me.tdbn.MinValue And Value <= Me.tdbn.MaxValue Then
                Me.tdbn.Value = Value
            ElseIf Me.tdbn.MinValue <= 0 And Me.tdbn.MaxValue >= 0 Then
                Me.tdbn.Value = 0
            Else
                Me.tdbn.Value = Me.tdbn.MinValue
            End If

        End Set
    End Property

    'Maxvalue
    Public Property Maxvalue() As Decimal
        Get
            Maxvalue = Me.tdbn.MaxValue
        End Get
        Set(ByVal Value As Decimal)

            ' Val turns the Decimal into a Double for comparison with the Double limits.
            If Val(Value) > prvConstVarMaxValue Then
                Value = 922337203685477D
            End If
            Me.tdbn.MaxValue = Value
        End Set
    End Property

    'Minvalue
    Public Property Minvalue() As Decimal
        Get
            Minvalue = Me.tdbn.MinValue
        End Get
        Set(ByVal Value As Decimal)

            ' Same clamping as Maxvalue, on the low side; no check keeps Minvalue below Maxvalue.
            If Val(Value) < prvConstVarMinValue Then
                Value = -922337203685477D
            End If

            Me.tdbn.MinValue = Value
        End Set
    End Property

    'NegativeColor
    Public Property NegativeColor() As System.Drawing.Color
        Get
            Return CType(Me.tdbn.NegativeForeColor, Color)
        End Get
        Set(ByVal Value As System.Drawing.Color)
            Me.tdbn.NegativeForeColor = Value
        End Set
    End Property

    'Font
    Public Overloads Property Font() As System.Drawing.Font
        Get
            Return Me.tdbn.Font
        End Get
        Set(ByVal Value As System.Drawing.Font)
            MyBase.Font = Value
            Me.tdbn.Font = Value
        End Set
    End Property



    'Decimales
    ReadOnly Property Decimales() As Decimal
        Get
            ' Exposes tdbn's Decimales as a Decimal; it is separate from NumeroDecimales, which
            ' returns the stored field.
            Decimales = Me.tdbn.Decimales
        End Get
    End Property

    'Separator
    Public Property Separator() As Char
        Get
            Separator = Me.tdbn.Separator
        End Get
        Set(ByVal Value As Char)
        End Set
    End Property

    'DecimalPoint
    Public Property DecimalPoint() As Char
        Get
            DecimalPoint = Me.tdbn.DecimalPoint
        End Get
        Set(ByVal Value As Char)
        End Set
    End Property

    'NumeroDecimales
    Public Property NumeroDecimales() As Integer
        Get
            ' Returns the stored count, which is the value passed to FormatoControlVb6, not a
            ' value read back from tdbn.
            Return prvIntNumeroDecimal
        End Get
        Set(ByVal Value As Integer)
            prvIntNumeroDecimal = Value
            prvBlnNoDispararChange = True
            FormatoControlVb6(Me.tdbn, prvStrSimbolo, prvStrFormat, prvStrDisplayFormat, prvIntNumeroDecimal)
            prvBlnNoDispararChange = False
        End Set
    End Property

    ReadOnly Property ValueIsNull() As Boolean
        Get
            ValueIsNull = Me.tdbn.ValueIsNull

        End Get
    End Property

    'Spin
    Public Property Spin() As Object
        Get
            Return New Object()
        End Get
        Set(ByVal Value As Object)
            Dim objValor As Object = Value
        End Set
    End Property

    'Appearance
    Public Property Appearance() As BorderStyle
        Get
            Return Me.tdbn.Appearance
        End Get
        Set(ByVal Value As BorderStyle)
            Me.tdbn.Appearance = Value
        End Set
    End Property

    'DropDown
    Public Property DropDown() As Object
        Get
            Return New Object()
        End Get
        Set(ByVal Value As Object)
            Dim objValor As Object = Value
        End Set
    End Property

    Public Property Calculator() As C1.Win.C1Input.NumericEditCalculator
        Get
            Return Me.tdbn.Calculator
        End Get
        Set(ByVal Value As C1.Win.C1Input.NumericEditCalculator)
        End Set
    End Property

    'Key
    Public Property Key() As Object
        Get
            Return New Object()
        End Get
        Set(ByVal Value As Object)
            Dim objValor As Object = Value
        End Set
    End Property

    'Propiedad texto para el retornado del valor contrario a utilizar de manera i
    'predeterminada la " value " y " . tabla
    Public Property Texto() As String
        Get
            ' An empty editor yields "0" rather than an empty string.
            If Me.tdbn.Text <> "" Then
                Return Me.tdbn.Text
            Else
                Return "0"
            End If
        End Get
        Set(ByVal Value As String)
            ' The string goes straight into tdbn.Value without the range handling of the Value
            ' setter.
            Me.tdbn.Value = Value
        End Set
    End Property

#Region "eventos"

    Private Sub CtlDinero_Resize(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Any sizing error skips the rest of the handler silently.
        On Error GoTo L0

        ' Keeps the inner editor covering the whole control.
        Me.tdbn.Height = Me.Height
        Me.tdbn.Width = Me.Width

L0:

    End Sub

    Private Sub Tdbn_Leave(ByVal sender As Object, ByVal eventArgs As System.EventArgs)

        Dim BlnOutOfRange As Boolean

        ' The event fires only when the range flag is set, so listeners always receive True.
        BlnOutOfRange = Me.tdbn.InvalidRange

        If BlnOutOfRange = True Then
            RaiseEvent InvalidRange(BlnOutOfRange)
        End If

    End Sub

    Private Sub Tdbn_InvalidInput(ByVal sender As Object, ByVal eventArgs As System.EventArgs)


        RaiseEvent InvalidInput()

    End Sub

    Private Sub Tdbn_Click(ByVal sender As Object, ByVal eventArgs As EventArgs)

        RaiseEvent Click()

    End Sub

    Private Sub Tdbn_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)


        ' Passes the character code of the key instead of the event arguments.
        RaiseEvent KeyPress(Asc(eventArgs.KeyChar))

    End Sub

    Private Sub Tdbn_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)

        ' The range check runs on every change, including those made during reformatting; only
        ' Change is suppressed.
        EstaDentroDelRangoC1NumericEdit(Me.tdbn, prvDblUltimoValorValidoIngresado)

        If prvBlnNoDispararChange = False Then
            RaiseEvent Change(Me, e)
        End If

    End Sub

    Private Sub Tdbn_TextChanged(ByVal sender As Object, ByVal eventArgs As EventArgs)

        ' Unlike Change, TextChange ignores prvBlnNoDispararChange and also fires during
        ' reformatting.
        RaiseEvent TextChange(Me, eventArgs)

    End Sub

    Private Sub Tdbn_GotFocus(ByVal sender As Object, ByVal eventArgs As System.EventArgs)

    End Sub

#End Region
    Public Sub ClearControl()

        ' Empties the inner editor directly, so the Value setter's range handling is not applied.
        Me.tdbn.Clear()

    End Sub
    Public Function ObtenerVersion() As String
        On Error GoTo L0

        ' Builds major.minor.build from the running application's version; on error the function
        ' returns Nothing.
        ObtenerVersion = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build

        Exit Function

L0:

    End Function
    Public Function ObtenerControl()

        ' Hands out the inner editor itself for settings this wrapper does not expose; with no As
        ' clause the result is typed Object.
        ObtenerControl = Me.tdbn

    End Function

    Private Sub tdbn_BeforeDropDownOpen(sender As Object, e As System.ComponentModel.CancelEventArgs)
        ' Raises the owning form to topmost just before the drop-down opens; a control not on a
        ' form is left alone.
        If Me.ParentForm IsNot Nothing Then Me.ParentForm.TopMost = True
    End Sub

    Private Sub tdbn_DropDownClosed(sender As Object, e As C1.Win.C1Input.DropDownClosedEventArgs)
        ' TopMost is held only while the drop-down is open, as in ctlCantidad.
        If Me.ParentForm IsNot Nothing Then Me.ParentForm.TopMost = False
    End Sub

End Class
