' Wraps a money entry made of a typing box, tdbn, and a drop-down editor, tdbn2, which supplies
' the calculator, the range limits and the decimal and separator characters. The current number
' lives in prvCurValor. When tdbn gets focus it shows the bare number. When tdbn loses focus the
' number is checked against MinValue and MaxValue, redisplayed as symbol plus formatted text, and
' Change is raised if it differs. Opening the drop-down copies the typed number into tdbn2, and
' tdbn2's ValueChanged copies the result back and raises Change. Setters that reformat the control
' raise prvBlnNoDispararChange around FormatoControlTxt so that the reformatting does not raise
' Change.
Option Explicit On

Public Class ctlDineroMask
    Inherits System.Windows.Forms.UserControl

    Private Const const_Simbolo As String = "$"
    ''' <summary>
    ''' Bounds used by the MinValue and MaxValue setters; any limit beyond them is clamped to them.
    ''' </summary>
    Private Const prvConstVarMinValue As Double = -922337203685477
    Private Const prvConstVarMaxValue As Double = 922337203685477
    ''' <summary>
    ''' OLE colour passed to ColorTranslator.FromOle whenever the value turns negative; FromOle(0)
    ''' is used when it turns non-negative.
    ''' </summary>
    Private Const prvConstVarNegativeColor As Integer = 255

    ''' <summary>
    ''' Shadows the base Click so hosts get tdbn2's click as an event with no arguments, raised from
    ''' Tdbn2_Click.
    ''' </summary>
    Public Shadows Event Click As ClickEventHandler
    Public Delegate Sub ClickEventHandler()
    Public Event Change As ChangeEventHandler
    Public Delegate Sub ChangeEventHandler()
    ''' <summary>
    ''' Raised from Tdbn2_Leave only when tdbn2.InvalidRange is True, so handlers never receive
    ''' False.
    ''' </summary>
    Public Event InvalidRange As InvalidRangeEventHandler
    Public Delegate Sub InvalidRangeEventHandler(ByVal Restore As Boolean)
    Public Event InvalidInput As InvalidInputEventHandler
    Public Delegate Sub InvalidInputEventHandler()
    ''' <summary>
    ''' Raised from Tdbn2_KeyPress with only the character code; keys typed into tdbn do not raise
    ''' it.
    ''' </summary>
    Public Shadows Event KeyPress As KeyPressEventHandler
    Public Delegate Sub KeyPressEventHandler(ByVal KeyAscii As Integer)

    Dim prvStrSimbolo As String
    Dim prvStrFormat As String
    Dim prvStrDisplayFormat As String
    Dim prvIntNumeroDecimal As Integer
    ''' <summary>
    ''' True while FormatoControlTxt runs, so that any ValueChanged it causes skips RaiseEvent
    ''' Change.
    ''' </summary>
    Dim prvBlnNoDispararChange As Boolean
    ''' <summary>
    ''' Held as Object because it can hold a Decimal, an Integer 0 or, after Tdbn2_ValueChanged, a
    ''' formatted string; every reader converts it with CDec.
    ''' </summary>
    Dim prvCurValor As Object
    ''' <summary>
    ''' The MinValue and MaxValue getters read tdbn2 rather than these two copies.
    ''' </summary>
    Dim prvIntMinValue As Object
    Dim prvIntMaxValue As Object
    Dim prvBlnNegative As Boolean
    ''' <summary>
    ''' Set when the drop-down opens and cleared in Tdbn2_ValueChanged.
    ''' </summary>
    Dim prvBlnEjecutarCalculadora As Boolean
    Dim prvBlnValidaReEscrituraDec As Boolean
    Dim prvIntPosCursor As Integer
    ''' <summary>
    ''' Maximum number of digits the keyboard filter accepts after the decimal point; the Format
    ''' setter derives it, with a default of 2. It is separate from prvIntNumeroDecimal, which only
    ''' goes to FormatoControlTxt.
    ''' </summary>
    Dim prvIntNumValDecimal As Integer
    Dim prvDblUltimoValorValidoIngresado As Double

    Public Sub New()
        MyBase.New()
        InitializeComponent()

        ' The handlers are attached before InitProperties, so events raised while it sets the
        ' defaults already reach them.
        AddHandler tdbn.TextChanged, AddressOf Tdbn_TextChanged
        AddHandler tdbn.GotFocus, AddressOf Tdbn_GotFocus
        AddHandler tdbn.LostFocus, AddressOf Tdbn_LostFocus
        AddHandler tdbn.KeyPress, AddressOf Tdbn_KeyPress
        AddHandler tdbn.Validated, AddressOf Tdbn_Validated
        AddHandler tdbn2.ValueChanged, AddressOf Tdbn2_ValueChanged
        AddHandler tdbn2.BeforeDropDownOpen, AddressOf Tdbn2_BeforeDropDownOpen
        AddHandler tdbn2.LostFocus, AddressOf Tdbn2_LostFocus
        AddHandler GotFocus, AddressOf CtlDineroMask_GotFocus
        AddHandler Resize, AddressOf CtlDineroMask_Resize
        AddHandler tdbn2.Leave, AddressOf Tdbn2_Leave
        AddHandler tdbn2.InvalidInput, AddressOf Tdbn2_InvalidInput
        AddHandler tdbn2.Click, AddressOf Tdbn2_Click
        AddHandler tdbn2.KeyPress, AddressOf Tdbn2_KeyPress
        AddHandler tdbn2.GotFocus, AddressOf Tdbn2_GotFocus
        InitProperties()
    End Sub

    ''' <summary>
    ''' The order of steps matters: the format strings are set before FormatoControlTxt, and
    ''' MaxValue and MinValue (99999 and -99999) are set before Value = 0 because the Value setter
    ''' compares against them.
    ''' </summary>
    Private Sub InitProperties()
        tdbn2.DisplayFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        tdbn2.EditFormat.FormatType = C1.Win.C1Input.FormatTypeEnum.CustomFormat
        tdbn2.ValueChangedBehavior = C1.Win.C1Input.ValueChangedBehaviorEnum.FireOnAnyChange
        tdbn2.EmptyAsNull = True 'permitir valor nulo

        prvStrSimbolo = const_Simbolo
        prvStrFormat = "###,###,###,###,##0.00"
        prvIntNumValDecimal = 2
        prvStrDisplayFormat = "###,###,###,###,##0.00;;Null"
        prvBlnNoDispararChange = True
        FormatoControlTxt(tdbn, tdbn2, prvStrSimbolo, prvStrFormat, prvStrDisplayFormat, prvIntNumeroDecimal)
        prvBlnNoDispararChange = False


        Me.Enabled = True
        ' The limits are set first because the Value setter below reads MinValue and MaxValue from
        ' tdbn2.
        Me.MaxValue = 99999
        Me.MinValue = -99999
        Me.Value = 0
        Me.Font = New System.Windows.Forms.AmbientProperties().Font
        Me.Appearance = System.Windows.Forms.BorderStyle.Fixed3D
        prvBlnValidaReEscrituraDec = False
        prvBlnEjecutarCalculadora = False
        LocaleInfo(tdbn2)
        tdbn2.Increment = 0
        tdbn2.VisibleButtons = C1.Win.C1Input.DropDownControlButtonFlags.DropDown

    End Sub

    Public Property ToolTipText() As String
        Get
            ' The tooltip belongs to the typing box tdbn, not to tdbn2.
            Return ToolTipCtlDineroMask.GetToolTip(tdbn)
        End Get
        Set(ByVal Value As String)
            Me.ToolTipCtlDineroMask.SetToolTip(tdbn, Value)
        End Set
    End Property

    ''' <summary>
    ''' The setter writes the colour to both inner controls, while the getter reads only
    ''' tdbn.ForeColor. The code uses this property as the current text colour and sets it on every
    ''' sign change.
    ''' </summary>
    Public Property NegativeColor() As System.Drawing.Color
        Get
            Return tdbn.ForeColor
        End Get

        Set(ByVal Value As System.Drawing.Color)
            tdbn2.NegativeForeColor = Value
            tdbn.ForeColor = Value
        End Set
    End Property

    Public Property Appearance As System.Windows.Forms.BorderStyle
        Get
            Return tdbn2.Appearance
        End Get
        Set(value As System.Windows.Forms.BorderStyle)
            tdbn2.Appearance = value
        End Set
    End Property

    Public Property DropDown() As Object
        Get
            Return New Object
        End Get
        Set(ByVal value As Object)
            Dim tmp As Object = value
        End Set
    End Property

    Public Property Calculator() As C1.Win.C1Input.NumericEditCalculator
        Get
            Return tdbn2.Calculator
        End Get
        Set(ByVal value As C1.Win.C1Input.NumericEditCalculator)
        End Set
    End Property

    Public Property Key() As Object
        Get
            Return New Object
        End Get
        Set(ByVal Value As Object)
            Dim tmp As Object = Value
        End Set
    End Property

    Public Overloads Property Font() As System.Drawing.Font
        Get
            Return tdbn2.Font
        End Get
        Set(ByVal Value As System.Drawing.Font)
            ' Font is stored on the base control and on tdbn2; the getter returns tdbn2's font.
            MyBase.Font() = Value
            tdbn2.Font = Value
        End Set
    End Property

    Public ReadOnly Property Decimales() As Double
        Get
            Return CDbl(tdbn2.Decimales)
        End Get
    End Property

    Public Property Separator() As Char
        Get
            Return tdbn2.Separator
        End Get
        Set(ByVal value As Char)
        End Set
    End Property

    Public Property DecimalPoint() As Char
        Get
            Return tdbn2.DecimalPoint
        End Get
        Set(ByVal value As Char)
        End Set
    End Property

    ''' <summary>
    ''' Only feeds FormatoControlTxt; the typing limit on decimals comes from prvIntNumValDecimal,
    ''' which the Format setter sets.
    ''' </summary>
    Public Property NumeroDecimales() As Integer
        Get
            Return prvIntNumeroDecimal
        End Get
        Set(ByVal value As Integer)
            prvIntNumeroDecimal = value 'prop numero dec
            prvBlnNoDispararChange = True
            FormatoControlTxt(tdbn, tdbn2, prvStrSimbolo, prvStrFormat, prvStrDisplayFormat, prvIntNumeroDecimal)
            prvBlnNoDispararChange = False
        End Set
    End Property

    Public ReadOnly Property ValueIsNull() As Boolean
        Get
            Return tdbn2.ValueIsNull
        End Get
    End Property

    Public Property Spin() As Object
        Get
            Return New Object
        End Get
        Set(ByVal Value As Object)
            Dim tmp As Object = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns tdbn2.MaxValue, so it shows whatever tdbn2 keeps after the clamp. For
    ''' example, setting 1E15 stores 922337203685477.
    ''' </summary>
    Public Property MaxValue() As Decimal
        Get
            Return tdbn2.MaxValue
        End Get
        Set(ByVal Value As Decimal)
            If CDbl(Value) > prvConstVarMaxValue Then Value = 922337203685477
            prvIntMaxValue = Value
            tdbn2.MaxValue = Value
        End Set
    End Property

    ''' <summary>
    ''' Mirrors MaxValue: for example, -1E15 is raised to -922337203685477 before it is stored in
    ''' both places.
    ''' </summary>
    Public Property MinValue() As Decimal
        Get
            Return tdbn2.MinValue
        End Get
        Set(ByVal Value As Decimal)
            If CDbl(Value) < prvConstVarMinValue Then Value = -922337203685477
            prvIntMinValue = Value
            tdbn2.MinValue = Value
        End Set
    End Property

    Public Property Format() As String
        Get
            Return prvStrFormat
        End Get
        Set(ByVal value As String)
            Dim prtIntPos As Integer
            Dim prtIntPos2 As Integer
            Dim prtStrTMP As String
            If Not EsCadenaVacia(value) Then
                ' The decimal count is taken after the later of the last comma and the last
                ' period. This only happens when a period appears. Example: "###,##0.00" has the
                ' comma at 4 and the period at 8, so Mid from 9 gives "00" and 2 decimals. "##0.00"
                ' gives 2 decimals as well. "#,##0" has no period, so it gives 0 decimals. An empty
                ' value leaves the previous count unchanged.
                prtIntPos = InStrRev(value, ",", -1)
                prtIntPos2 = InStrRev(value, ".", -1)
                If prtIntPos2 <> 0 Then
                    ' Taking the later of the two marks handles formats such as "#.##0,00": the
                    ' period is at 2 and the comma at 6, so Mid from 7 gives "00", which is 2
                    ' decimals.
                    If prtIntPos < prtIntPos2 Then prtIntPos = prtIntPos2
                Else
                    prtIntPos = 0
                End If
                If prtIntPos > 0 Then
                    prtStrTMP = Mid(value, prtIntPos + 1)
                    prvIntNumValDecimal = Len(prtStrTMP)
                Else
                    prvIntNumValDecimal = 0
                End If
            End If
            ' The format is stored even when it is empty, and the control is reformatted with
            ' Change suppressed.
            prvStrFormat = value
            prvBlnNoDispararChange = True
            FormatoControlTxt(tdbn, tdbn2, prvStrSimbolo, prvStrFormat, prvStrDisplayFormat, prvIntNumeroDecimal)
            prvBlnNoDispararChange = False
        End Set
    End Property


    Public Property DisplayFormat() As String
        Get
            Return prvStrDisplayFormat
        End Get
        Set(ByVal value As String)
            prvStrDisplayFormat = value
            prvBlnNoDispararChange = True
            FormatoControlTxt(tdbn, tdbn2, prvStrSimbolo, prvStrFormat, prvStrDisplayFormat, prvIntNumeroDecimal)
            prvBlnNoDispararChange = False
        End Set
    End Property

    Public Property Value() As System.Decimal
        Get
            ' Rounds the stored value through prvStrFormat: 1234.567 with "###,##0.00" gives
            ' "1,234.57", which CDec reads back as 1234.57 under a culture that groups with
            ' commas.
            If Not EsCadenaVacia(prvCurValor) Then
                Return CDec(CDec(prvCurValor).ToString(prvStrFormat))
            Else
                Return CDec(prvCurValor)
            End If
        End Get
        Set(ByVal Value As System.Decimal)
            ' An out-of-range value is not rejected: it becomes 0 when the range spans zero,
            ' otherwise MinValue. For example, with limits 10..50, setting 5 or 80 stores 10.
            On Error GoTo L0
            If (Value >= MinValue And Value <= MaxValue) Then
                prvCurValor = Value
                tdbn.Text = prvStrSimbolo & CDec(prvCurValor).ToString(prvStrFormat)
            Else

                If MinValue <= 0 And MaxValue >= 0 Then
                    prvCurValor = 0
                    tdbn.Text = prvStrSimbolo & CDec(prvCurValor).ToString(prvStrFormat)
                Else
                    prvCurValor = MinValue
                    tdbn.Text = prvStrSimbolo & CDec(prvCurValor).ToString(prvStrFormat)
                End If
            End If

            ' Tag and the text colour follow the stored value, whichever branch above ran.
            tdbn.Tag = prvCurValor
            If (CDec(prvCurValor) < 0) Then
                NegativeColor = System.Drawing.ColorTranslator.FromOle(prvConstVarNegativeColor)
            Else
                NegativeColor = System.Drawing.ColorTranslator.FromOle(0)
            End If
            Exit Property
' Any error shows its description in a critical message box; the steps that already ran are kept.
L0:
            MsgBox(Err.Description, MsgBoxStyle.Critical)
        End Set
    End Property

    Public Overloads Property Enabled() As Boolean
        Get
            Return tdbn2.Enabled
        End Get
        Set(value As Boolean)
            ' The base control and tdbn2 are enabled or disabled together; the getter reads tdbn2.
            MyBase.Enabled = value
            tdbn2.Enabled = value
        End Set
    End Property

    Public Property Simbolo() As String
        Get
            Return CType(prvStrSimbolo, String)
        End Get
        Set(ByVal value As String)
            ' Periods, commas and "#" are removed after trimming, so the symbol never holds format
            ' characters. For example, " US$. " becomes "US$".
            prvStrSimbolo = Trim(value)
            prvStrSimbolo = Replace(prvStrSimbolo, ".", "")
            prvStrSimbolo = Replace(prvStrSimbolo, ",", "")
            prvStrSimbolo = Replace(prvStrSimbolo, "#", "")
            prvBlnNoDispararChange = True
            FormatoControlTxt(tdbn, tdbn2, prvStrSimbolo, prvStrFormat, prvStrDisplayFormat, prvIntNumeroDecimal)
            prvBlnNoDispararChange = False
        End Set
    End Property

    Private Sub Tdbn_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
    End Sub


    ''' <summary>
    ''' Shows CStr of the stored value, with no symbol or grouping, and puts the caret at the end;
    ''' for example, the Decimal 1234.5 shows as "1234.5". Tdbn_KeyPress then works on this plain
    ''' text.
    ''' </summary>
    Private Sub Tdbn_GotFocus(ByVal sender As Object, ByVal e As EventArgs)
        tdbn.Text = CStr(prvCurValor)
        tdbn.Tag = prvCurValor
        tdbn.SelectionStart = Len(tdbn.Text)
    End Sub

    Private Sub Tdbn_LostFocus(ByVal sender As Object, ByVal e As EventArgs)
        Dim prvCurValTemp As Object
        Dim prtTmp As String
        Dim prtDecAnterior As Decimal


        If IsNumeric(tdbn.Text) Then
            ' Text longer than 29 characters is replaced by 0 before CDec is applied.
            If EsCadenaVacia(tdbn.Text) = False And Len(tdbn.Text) > 29 Then tdbn.Text = CStr(0)
            prtTmp = (tdbn.Text)
            If EsCadenaVacia(prtTmp) Then
                prvCurValTemp = 0
            Else
                prvCurValTemp = prtTmp
            End If
            NegativeColor = System.Drawing.ColorTranslator.FromHtml(CStr(0))
            ' Only an in-range entry replaces prvCurValor; out-of-range text is dropped and the
            ' previous value is redisplayed. Change fires only when the decimal differs, so typing
            ' 5.00 over 5 raises nothing.
            If CDec(prvCurValTemp) >= MinValue And CDec(prvCurValTemp) <= MaxValue Then
                prtDecAnterior = CDec(prvCurValor)
                If EsCadenaVacia(prtTmp) Then
                    prvCurValor = 0
                Else
                    prvCurValor = CDec(prtTmp)
                End If
                If CDec(prvCurValor) <> prtDecAnterior Then RaiseEvent Change()
            End If
            tdbn.Tag = prvCurValor
            tdbn.Text = prvStrSimbolo & CDec(prvCurValor).ToString(prvStrFormat)
            ' Moves the minus in front of the symbol. For example, -12 with "$" formats as
            ' "$-12.00", becomes "$12.00", then "-$12.00".
            If CDec(prvCurValor) < 0 Then
                tdbn.Text = Replace(tdbn.Text, "-", "")
                tdbn.SelectionStart = 0
                tdbn.Text = "-" & tdbn.Text
                NegativeColor = System.Drawing.ColorTranslator.FromOle(prvConstVarNegativeColor)
            End If
        Else
            prvCurValor = 0
            If InStr(tdbn.Text, "-") > 0 Or EsCadenaVacia(tdbn.Text) Then
                NegativeColor = System.Drawing.ColorTranslator.FromOle(0)
            End If
            tdbn.Text = prvStrSimbolo & CDec(prvCurValor).ToString(prvStrFormat)
        End If
    End Sub

    ''' <summary>
    ''' Filters keys by code: 8 backspace, 13 Enter, 44 comma, 45 minus, 46 period, 48–57 digits.
    ''' Any key left at 0 is swallowed through KeyChar = Chr(0). Minus never types a character; it
    ''' toggles a leading "-" on the text directly.
    ''' </summary>
    Private Sub Tdbn_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
        Dim prtIntPos As Integer
        Dim prtStrValor As String
        Dim prtIntKeyAscii As Integer
        prtIntKeyAscii = Asc(eventArgs.KeyChar)

        If IsNumeric(tdbn.Text) Then
            If EsCadenaVacia(tdbn.Text) = False Then
                ' A lone "0" is cleared so the next digit replaces it ("0" then 7 gives "7"). A
                ' period or comma keeps it, so the result becomes "0." with the decimal point.
                If (tdbn.Text = "0") And (prtIntKeyAscii <> 46) And (prtIntKeyAscii <> 44) Then
                    NegativeColor = System.Drawing.ColorTranslator.FromOle(0)
                    If prtIntKeyAscii <> 45 Then tdbn.Text = ""
                End If
            End If

            If prtIntKeyAscii = 8 Then
                ' Backspace with the whole text selected clears the text at once and sets the
                ' value to 0.
                If tdbn.Text = tdbn.SelectedText Then
                    NegativeColor = System.Drawing.ColorTranslator.FromOle(0)
                    prvCurValor = 0
                    tdbn.Text = ""
                End If
            End If

            If InStr(tdbn.Text, "-") > 0 Then
                If prtIntKeyAscii = 45 Then
                    NegativeColor = System.Drawing.ColorTranslator.FromOle(0)
                    tdbn.Text = Replace(tdbn.Text, "-", "")
                    tdbn.SelectionStart = Len(tdbn.Text)
                    prtIntKeyAscii = 0
                End If
            Else
                If EsCadenaVacia(tdbn.Text) = False Then
                    If prtIntKeyAscii = 45 Then
                        NegativeColor = System.Drawing.ColorTranslator.FromOle(prvConstVarNegativeColor)
                        tdbn.Text = "-" & tdbn.Text
                        tdbn.SelectionStart = Len(tdbn.Text)
                        prtIntKeyAscii = 0
                    End If
                Else
                    If prtIntKeyAscii = 46 Or prtIntKeyAscii = 45 Or prtIntKeyAscii = 44 Then
                        prtIntKeyAscii = 0
                    End If
                End If
            End If

            ' Enforces the decimal limit when the caret is after the point. With 2 decimals,
            ' "1.25" with the caret right after "." and key 3 first drops the last character to
            ' "1.2", and the key then gives "1.32". With the caret at the end, the same key is
            ' rejected.
            prtIntPos = InStr(tdbn.Text, CStr(tdbn2.DecimalPoint))
            If prtIntPos > 0 Then
                prtStrValor = Mid(tdbn.Text, prtIntPos + 1)
                If tdbn.SelectionStart >= prtIntPos Then
                    If prtIntKeyAscii <> 44 And prtIntKeyAscii <> 46 Then
                        If (tdbn.SelectionStart >= prtIntPos And tdbn.SelectionStart < Len(tdbn.Text)) Or Len(prtStrValor) < prvIntNumValDecimal _
                            Or prtIntKeyAscii = 8 Then
                            If prtIntPos <> Len(tdbn.Text) Then
                                prtStrValor = Mid(tdbn.Text, prtIntPos + 1)
                                If Len(prtStrValor) = prvIntNumValDecimal And prtIntKeyAscii <> 8 Then
                                    If prtIntKeyAscii >= 48 And prtIntKeyAscii <= 57 Then
                                        prvIntPosCursor = tdbn.SelectionStart
                                        prtStrValor = Mid(tdbn.Text, 1, Len(tdbn.Text) - 1)
                                        tdbn.Text = prtStrValor
                                        tdbn.SelectionStart = prvIntPosCursor
                                    End If
                                End If
                            End If
                        Else
                            ' The caret is at the end and every decimal place is already filled,
                            ' so the key is dropped.
                            prtIntKeyAscii = 0
                        End If
                    End If
                End If
            End If
            ' Last filter: any code outside the allowed set is zeroed and swallowed below.
            If (prtIntKeyAscii < 48 Or prtIntKeyAscii > 57) And prtIntKeyAscii <> 46 And prtIntKeyAscii <> 44 And prtIntKeyAscii <> 8 _
            And prtIntKeyAscii <> 13 And prtIntKeyAscii <> 45 Then
                prtIntKeyAscii = 0
            End If

            ' Either separator key acts as the decimal point. If a point already exists, the caret
            ' jumps just after it and nothing is typed. Otherwise the key becomes
            ' tdbn2.DecimalPoint at the end of the text, or it is dropped when no decimals are
            ' allowed.
            If prtIntKeyAscii = 44 Or prtIntKeyAscii = 46 Then
                prtIntPos = InStr(tdbn.Text, CStr(tdbn2.DecimalPoint))
                If prtIntPos > 0 Then
                    prtIntKeyAscii = 0
                    tdbn.SelectionStart = prtIntPos
                Else
                    tdbn.SelectionStart = Len(tdbn.Text)
                    If prvIntNumValDecimal > 0 Then
                        prtIntKeyAscii = Asc(tdbn2.DecimalPoint)
                    Else
                        prtIntKeyAscii = 0
                    End If
                End If
            End If

        Else

            ' Text is not a number here. Minus clears an existing "-", and a separator clears the
            ' text and is dropped.
            If InStr(tdbn.Text, "-") > 0 Then
                If prtIntKeyAscii = 45 Then
                    NegativeColor = System.Drawing.ColorTranslator.FromOle(0)
                    tdbn.Text = ""
                    tdbn.SelectionStart = Len(tdbn.Text)
                    prtIntKeyAscii = 0
                Else
                    If prtIntKeyAscii = 46 Or prtIntKeyAscii = 45 Or prtIntKeyAscii = 44 Then
                        tdbn.Text = ""
                        prtIntKeyAscii = 0
                    Else
                        ' A digit after a lone "-" is kept to build, for example, "-5"; any other
                        ' non-numeric text is cleared before the key goes in.
                        If tdbn.Text <> "-" Then
                            NegativeColor = System.Drawing.ColorTranslator.FromOle(0)
                            tdbn.Text = ""
                        End If
                    End If
                End If
            Else
                ' With no "-", minus starts a negative entry as "-". Any other key first clears
                ' the text, and a separator is dropped because it cannot start an entry.
                If prtIntKeyAscii = 45 Then
                    NegativeColor = System.Drawing.ColorTranslator.FromOle(prvConstVarNegativeColor)
                    tdbn.Text = "-"
                    tdbn.SelectionStart = Len(tdbn.Text)
                    prtIntKeyAscii = 0
                Else
                    tdbn.Text = ""
                    NegativeColor = System.Drawing.ColorTranslator.FromOle(0)
                    If prtIntKeyAscii = 46 Or prtIntKeyAscii = 44 Then
                        prtIntKeyAscii = 0
                    End If
                End If
            End If

            If (prtIntKeyAscii < 48 Or prtIntKeyAscii > 57) And prtIntKeyAscii <> 46 And prtIntKeyAscii <> 44 And prtIntKeyAscii <> 8 _
            And prtIntKeyAscii <> 13 And prtIntKeyAscii <> 45 Then
                prtIntKeyAscii = 0
            End If

        End If

        ' Setting KeyChar to Chr(0) stops the key from reaching the text box.
        If prtIntKeyAscii = 0 Then
            eventArgs.KeyChar = Chr(0)
        End If

    End Sub

    Private Sub Tdbn_Validated(ByVal sender As Object, ByVal e As EventArgs)
    End Sub


    Private Sub Tdbn2_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' After EstaDentroDelRangoC1NumericEdit runs, tdbn2's value is copied back and a null
        ' value becomes 0. prvCurValor stores the formatted string, for example "1,234.50", and
        ' later CDec calls read that string.
        Call EstaDentroDelRangoC1NumericEdit(tdbn2, prvDblUltimoValorValidoIngresado)
        If tdbn2.ValueIsNull = False Then
            tdbn.Text = CDec(tdbn2.Value).ToString(prvStrFormat)
            prvCurValor = CDec(tdbn2.Value).ToString(prvStrFormat)
        Else
            tdbn.Text = CDec(0).ToString(prvStrFormat)
            prvCurValor = CDec(0).ToString(prvStrFormat)
        End If

        If (CDec(prvCurValor) < 0) Then
            NegativeColor = System.Drawing.ColorTranslator.FromOle(prvConstVarNegativeColor)
        Else
            NegativeColor = System.Drawing.ColorTranslator.FromOle(0)
        End If
        prvBlnEjecutarCalculadora = False
        ' Change is suppressed while a setter reformats through FormatoControlTxt.
        If prvBlnNoDispararChange = False Then RaiseEvent Change()
    End Sub

    ''' <summary>
    ''' Pushes the typed text into tdbn2 before the drop-down opens, so the calculator starts from
    ''' it. Empty, non-numeric or over-29-character text gives 0, and so does any error, which jumps
    ''' to L0.
    ''' </summary>
    Private Sub Tdbn2_BeforeDropDownOpen(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        On Error GoTo L0

        If Not EsCadenaVacia(tdbn.Text) Then
            If IsNumeric(tdbn.Text) Then
                If Len(tdbn.Text) > 29 Then
                    tdbn2.Value = 0
                    prvCurValor = 0
                Else
                    prvCurValor = CDec(tdbn.Text)
                    tdbn2.Value = prvCurValor
                End If
            Else
                tdbn2.Value = 0
                prvCurValor = 0
            End If
        Else
            prvCurValor = 0
            tdbn2.Value = prvCurValor
        End If
        prvBlnEjecutarCalculadora = True
        Exit Sub
L0:
        tdbn2.Value = 0
        prvCurValor = 0
    End Sub

    Private Sub Tdbn2_LostFocus(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub CtlDineroMask_GotFocus(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    Private Sub CtlDineroMask_Resize(ByVal sender As Object, ByVal e As EventArgs)
        On Error GoTo L0
        ' tdbn2 spans the full width while tdbn is 22 narrower; any sizing error jumps to L0 and
        ' is ignored.
        tdbn.Height = Me.Height
        tdbn.Width = Me.Width - 22
        tdbn2.Height = Me.Height
        tdbn2.Width = Me.Width
L0:
    End Sub

    Private Sub Tdbn2_Leave(ByVal sender As Object, ByVal eventArgs As System.EventArgs)
        Dim Restore As Boolean
        Restore = tdbn2.InvalidRange
        If Restore Then RaiseEvent InvalidRange(Restore)
    End Sub

    Private Sub Tdbn2_InvalidInput(ByVal sender As Object, ByVal eventArgs As System.EventArgs)
        RaiseEvent InvalidInput()
    End Sub

    Private Sub Tdbn2_Click(ByVal sender As Object, ByVal eventArgs As System.EventArgs)
        RaiseEvent Click()
    End Sub

    Private Sub Tdbn2_KeyPress(ByVal sender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs)
        ' Forwards only the character code; the host cannot cancel or change the key.
        RaiseEvent KeyPress(Asc(eventArgs.KeyChar))
    End Sub

    Private Sub Tdbn2_GotFocus(ByVal sender As Object, ByVal e As EventArgs)
        If prvBlnEjecutarCalculadora = True Then
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Clears both inner controls, but prvCurValor is left as it was, so Value still returns the
    ''' previous number.
    ''' </summary>
    Public Sub ClearControl()
        tdbn2.Clear()
        tdbn.Text = ""
        tdbn.Tag = ""
    End Sub

    Public Function ObtenerVersion() As String
        On Error GoTo L0
        Dim app_version As String
        app_version = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision
        Return (app_version)
L0:

    End Function

    Public Function ObtenerControl() As Object
        ' Returns tdbn2 itself, so callers can set its properties directly, bypassing this
        ' control's setters.
        Return tdbn2
    End Function


End Class
