Imports System.Globalization
Imports System.Threading
Imports MeltaVik
Imports WinApp = System.Windows.Forms.Application

' Jobs 1-9 (numeric entry and number helpers) and 88-91 (drawing, version/parser, VB6 and entity helpers).
' Job 87 and more of job 3 are in UtilidadesTests.
Public Class EntradaNumericaTests
    Implements IDisposable

    ''' <summary>
    ''' Field initializers run before the constructor body, so this keeps the thread's culture from
    ''' before the switch to en-US; Dispose puts it back even after a test such as the es-CO one
    ''' changes the culture again.
    ''' </summary>
    Private ReadOnly prvObjCultura As CultureInfo = Thread.CurrentThread.CurrentCulture
    ''' <summary>
    ''' Every form shown through Forma lands here, so Dispose can release all of them whether the
    ''' test passes or fails.
    ''' </summary>
    Private ReadOnly prvLstFormas As New List(Of Form)

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test starts in en-US and its Dispose
    ''' restores the earlier culture.
    ''' </summary>
    Public Sub New()
        ' The editors take their separators from the culture; the examples assume en-US.
        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Thread.CurrentThread.CurrentCulture = prvObjCultura
        ' Disposing a form also disposes the controls it holds, so the controls under test go with
        ' it.
        prvLstFormas.ForEach(Sub(f) f.Dispose())
    End Sub

    ' Puts ctl on a shown form beside a text box that takes the focus when the user leaves ctl.
    Private Function Salida(ctl As Control) As TextBox
        ' Top = 60 places the box below ctl, so the two do not overlap on the form.
        Dim txt As New TextBox With {.Top = 60}
        ' Forma shows ctl first; the box is then added to that same form, so focus can move
        ' between the two.
        Forma(ctl).Controls.Add(txt)
        Return txt
    End Function

    Private Function Forma(ctl As Control) As Form
        ' Mostrar returns the form that holds ctl; it is recorded before being returned so Dispose
        ' can release it.
        prvLstFormas.Add(Mostrar(ctl))
        Return prvLstFormas.Last()
    End Function

    Private Shared Sub Enfocar(ctl As Object)
        ' Callers pass the late-bound result of ObtenerControl, which is why the parameter is
        ' Object.
        DirectCast(ctl, Control).Focus()
        ' DoEvents runs the pending focus messages now, so Enter, Leave and the validation they
        ' trigger have finished before the next assertion.
        WinApp.DoEvents()
    End Sub

    <Fact> ' Job 1
    Public Sub Dinero_ValorFueraDeRangoSeReemplazaYSeAvisaAlSalir()
        ' With min 10 and max 50, 70 is expected to become 10; with -5 to 5, 9 is expected to
        ' become 0.
        Dim ctl As New ctlDinero()
        Dim txt = Salida(ctl)
        Dim lstRango As New List(Of Boolean), intInvalidos As Integer
        AddHandler ctl.InvalidRange, Sub(r) lstRango.Add(r)
        AddHandler ctl.InvalidInput, Sub() intInvalidos += 1
        ctl.Format = "#,##0.00" : ctl.DisplayFormat = "#,##0.00"
        ' The format shows 1234.5 as 1,234.50 with the currency symbol added in front.
        ctl.Value = 1234.5D
        Assert.Equal("$1,234.50", ctl.Texto)
        ctl.Maxvalue = 50 : ctl.Minvalue = 10
        ctl.Value = 70
        Assert.Equal(10D, ctl.Value)
        ctl.Minvalue = -5 : ctl.Maxvalue = 5
        ctl.Value = 9
        Assert.Equal(0D, ctl.Value)
        ' After clearing, Value reads as 0 and ValueIsNull tells an empty box apart from a real
        ' zero.
        ctl.ClearControl()
        Assert.True(ctl.ValueIsNull)
        Assert.Equal(0D, ctl.Value)

        ' Lowering Maxvalue below the current 3 raises nothing at once; InvalidRange comes once,
        ' with True, when the focus leaves.
        ctl.Value = 3 : ctl.Maxvalue = 2
        Enfocar(ctl.ObtenerControl()) : Enfocar(txt)
        Assert.Equal({True}, lstRango)
        ctl.Maxvalue = 5
        Enfocar(ctl.ObtenerControl())
        ' Letters on leaving raise InvalidInput once, and the value stays at the last valid 3.
        ctl.ObtenerControl().Text = "abc"
        Enfocar(txt)
        Assert.Equal(1, intInvalidos)
        Assert.Equal(3D, ctl.Value)
    End Sub

    <Fact> ' Job 2
    Public Sub DineroMask_ValorSeRedondeaAlFormatoYRangoAlSalir()
        Dim ctl As New ctlDineroMask()
        Dim txt = Salida(ctl)
        Dim lstRango As New List(Of Boolean)
        AddHandler ctl.InvalidRange, Sub(r) lstRango.Add(r)
        ctl.Format = "##0.00"
        ' The "##0.00" format rounds 12.347 to two decimals, giving 12.35.
        ctl.Value = 12.347D
        Assert.Equal(12.35D, ctl.Value)
        ' 200000 does not fit the format, and the value is expected to drop to 0.
        ctl.Value = 200000
        Assert.Equal(0D, ctl.Value)

        ' The inner editor is used directly, so its own Value and range checks are tested apart
        ' from the wrapper's.
        Dim tdbn2 As UnoEEC1NumericEdit = ctl.ObtenerControl()
        tdbn2.Value = 500
        ctl.MaxValue = 100
        Enfocar(tdbn2) : Enfocar(txt)
        Assert.Equal({True}, lstRango)
        ' -50 lies inside -100 to 10, so the editor's InvalidRange flag is expected to be False.
        tdbn2.MinValue = -100 : tdbn2.MaxValue = 10 : tdbn2.Value = -50
        Assert.False(tdbn2.InvalidRange)
    End Sub

    <Fact> ' Job 2 (issue 22): typing in the visible box keeps the range and raises Change
    Public Sub DineroMask_TecleadoEnLaCajaRevierteFueraDeRangoYAvisaCambio()
        Dim ctl As New ctlDineroMask With {.Format = "#,##0.00", .MaxValue = 1000}
        Dim txt = Salida(ctl)
        Dim lstCambios As New List(Of Decimal)
        AddHandler ctl.Change, Sub() lstCambios.Add(ctl.Value)
        ' Hallar finds the inner TextBox named "tdbn", so SendKeys types into the box the user
        ' sees.
        Dim tdbn = Hallar(Of TextBox)(ctl, "tdbn")
        Enfocar(tdbn) : tdbn.SelectAll()
        ' SendKeys goes to the control with the focus, so Enfocar and SelectAll must come first to
        ' replace the whole text.
        SendKeys.SendWait("5000")
        Enfocar(txt)
        ' 5000 is above MaxValue 1000, so the entry is undone and Value stays at its starting 0;
        ' lstCambios shows this raised no Change.
        Assert.Equal(0D, ctl.Value)
        Enfocar(tdbn) : tdbn.SelectAll()
        SendKeys.SendWait("987.65")
        Enfocar(txt)
        Assert.Equal(987.65D, ctl.Value)
        Assert.Equal({987.65D}, lstCambios)
    End Sub

    <Fact> ' Job 2: the decimals of the format are typed in the visible box
    Public Sub DineroMask_DecimalesDelFormatoSeTeclean()
        Dim ctl As New ctlDineroMask()
        Dim txt = Salida(ctl)
        Dim tdbn = Hallar(Of TextBox)(ctl, "tdbn")
        Enfocar(tdbn) : tdbn.SelectAll()
        SendKeys.SendWait("12.34")
        Enfocar(txt)
        Assert.Equal(12.34D, ctl.Value)
        ' The same typing is checked before and after Format is set, so both the default and
        ' "##0.00" accept two typed decimals.
        ctl.Format = "##0.00"
        Enfocar(tdbn) : tdbn.SelectAll()
        SendKeys.SendWait("56.78")
        Enfocar(txt)
        Assert.Equal(56.78D, ctl.Value)
    End Sub

    ' Delete reaches ProcessCmdKey through the key-down preprocessing of the message loop, as a key press does.
    Private Shared Sub Suprimir(ctl As Control)
        ' &H100 is the Win32 WM_KEYDOWN message, with the key code in wParam, posted to the box's
        ' own handle.
        ctl.PreProcessMessage(Message.Create(ctl.Handle, &H100, New IntPtr(Keys.Delete), IntPtr.Zero))
    End Sub

    ' Job 3 (issues 22, 30, 33): Backspace at the end of a whole-number mask leaves the caret at the end; Delete before
    ' the last digit, or where a group separator goes, keeps the caret before the digits that follow; Delete in the
    ' decimals removes the digit after the caret, pads a zero at the end, and the next digit lands at the caret
    <Fact>
    Public Sub ValorTextBox_RetrocesoAlFinalDejaElCursorAlFinal()
        Dim ctl As New ctlValorTextBox()
        Forma(ctl)
        ctl.Mascara = "###,###,##0"
        ctl.SetValor = "56789"
        Enfocar(ctl)
        ' The mask shows 56789 as "56,789"; Backspace at the end drops the 9, and the 1 then lands
        ' at the end: "5,678" becomes "56,781".
        ctl.SelectionStart = ctl.Text.Length
        SendKeys.SendWait("{BACKSPACE}1")
        Assert.Equal("56,781", ctl.Text)
        ' On "1,234" caret 4 sits before the 4, so Delete leaves "123" with the caret at 3; caret
        ' 3 sits before the 3, giving "124" with the caret at 2.
        For Each caso In {({"1234", 4, "123", 3}), ({"1234", 3, "124", 2})}
            ctl.SetValor = caso(0)
            ctl.SelectionStart = caso(1)
            Suprimir(ctl)
            Assert.Equal({caso(2), caso(3)}, {ctl.Text, ctl.SelectionStart})
        Next
        ctl.Mascara = "###,###,##0.00"
        ctl.SetValor = "1234.56"
        ' In "1,234.56", caret 4 is before the 4; deleting it leaves "123.56" with the caret at 3,
        ' just before the decimal point.
        ctl.SelectionStart = 4
        Suprimir(ctl)
        Assert.Equal({"123.56", 3}, {ctl.Text, ctl.SelectionStart})
        ' In "12.34", Delete at 3 removes the 3 and pads a zero ("12.40"), so the 5 typed next
        ' fills that place: "12.54".
        For Each caso In {({3, "12.40", "12.54"}), ({4, "12.30", "12.35"})}
            ctl.SetValor = "12.34"
            ctl.SelectionStart = caso(0)
            Suprimir(ctl)
            Assert.Equal({caso(1), caso(0)}, {ctl.Text, ctl.SelectionStart})
            SendKeys.SendWait("5")
            Assert.Equal(caso(2), ctl.Text)
        Next
        ' A shortcut of the form's menu works while the box has the focus.
        Assert.True(AtajoDeMenu(ctl))
    End Sub

    ' Job 3 (issues 22, 30, 33): a selection replaced by a digit, or removed with Backspace or Delete, pads the decimals
    ' with zeros and leaves no selection, with the caret after the digit or where the selection began, so the next digit
    ' lands there
    <Fact>
    Public Sub ValorTextBox_SeleccionReemplazadaRellenaDecimalesConCeros()
        Dim ctl As New ctlValorTextBox()
        Forma(ctl)
        ctl.Mascara = "###,###,##0.00"
        Enfocar(ctl)
        ' Decimals in the mask, value, selection start and length, key ("{DEL}" is Delete), text and caret after it, and
        ' the text after one more digit
        For Each caso In {({True, "1.25", 0, 4, "8", "8.00", 1, "3", "83.00"}),
                          ({True, "1.25", 0, 4, "{DEL}", "0.00", 1, "5", "5.00"}),
                          ({True, "1.25", 0, 4, "{BACKSPACE}", "0.00", 1, "5", "5.00"}),
                          ({False, "1234567", 4, 5, "{BACKSPACE}", "123", 3, "8", "1,238"}),
                          ({False, "1234567", 4, 5, "{DEL}", "123", 3, "8", "1,238"}),
                          ({False, "1234567", 2, 4, "9", "19,567", 3, "8", "198,567"}),
                          ({False, "123", 1, 1, "9", "193", 2, "8", "1,983"}),
                          ({True, "1234.56", 0, 3, "9", "934.56", 1, "8", "9,834.56"}),
                          ({True, "1234.56", 2, 2, "9", "194.56", 2, "8", "1,984.56"}),
                          ({True, "1234.56", 4, 3, "9", "1,239.60", 5, "8", "12,398.60"}),
                          ({True, "123.45", 3, 2, "9", "1,239.50", 5, "8", "12,398.50"}),
                          ({True, "12.34", 3, 2, "{BACKSPACE}", "12.00", 3, "5", "12.50"}),
                          ({True, "12.34", 3, 2, "{DEL}", "12.00", 3, "5", "12.50"}),
                          ({True, "1234.56", 4, 3, "{BACKSPACE}", "123.60", 3, "8", "1,238.60"}),
                          ({True, "1234.56", 4, 3, "{DEL}", "123.60", 3, "8", "1,238.60"}),
                          ({True, "1234.56", 6, 1, "{BACKSPACE}", "1,234.60", 6, "8", "1,234.86"}),
                          ({True, "12.34", 3, 2, "9", "12.90", 4, "1", "12.91"}),
                          ({True, "12.34", 3, 1, "5", "12.54", 4, "1", "12.54"}),
                          ({True, "12.34", 4, 1, "5", "12.35", 5, "1", "12.35"}),
                          ({True, "12.34", 4, 1, "{DEL}", "12.30", 4, "5", "12.35"}),
                          ({True, "12.34", 4, 1, "{BACKSPACE}", "12.30", 4, "5", "12.35"})}
            ' One case worked through: in "1,234.56", the selection from 4 with length 3 covers
            ' "4.5"; typing 9 leaves "1,239.60" with the caret at 5, after the 9, and an 8 then
            ' gives "12,398.60".
            ctl.Mascara = If(caso(0), "###,###,##0.00", "###,###,##0")
            ctl.SetValor = caso(1)
            ctl.Select(caso(2), caso(3))
            ' Delete goes through Suprimir because it has to reach ProcessCmdKey; other keys are
            ' typed with SendKeys.
            If caso(4) = "{DEL}" Then Suprimir(ctl) Else SendKeys.SendWait(caso(4))
            Assert.Equal({caso(5), caso(6), 0}, {ctl.Text, ctl.SelectionStart, ctl.SelectionLength})
            SendKeys.SendWait(caso(7))
            Assert.Equal(caso(8), ctl.Text)
        Next
    End Sub

    <Fact> ' Job 4
    Public Sub Cantidad_DecimalesTecleadosSeMuestranConFormato()
        Dim ctl As New ctlCantidad()
        Dim txt = Salida(ctl)
        Dim lstRango As New List(Of Boolean)
        AddHandler ctl.InvalidRange, Sub(r) lstRango.Add(r)
        ctl.MinValue = 0 : ctl.MaxValue = 100
        ' 250 is outside 0 to 100, so Value is expected to become 0.
        ctl.Value = 250
        Assert.Equal(0D, ctl.Value)
        ctl.NumeroDecimales = 2
        Enfocar(ctl.ObtenerControl())
        ' Value keeps all three typed decimals (3.456); only Texto is rounded to NumeroDecimales,
        ' giving "3.46".
        ctl.ObtenerControl().Text = "3.456"
        Enfocar(txt)
        Assert.Equal(3.456D, ctl.Value)
        Assert.Equal("3.46", ctl.Texto)

        ' 3.456 is above the new MaxValue 3, so leaving raises InvalidRange once, with True.
        ctl.MaxValue = 3
        Enfocar(ctl.ObtenerControl()) : Enfocar(txt)
        Assert.Equal({True}, lstRango)
    End Sub

    <Fact> ' Job 5
    Public Sub Tasa_FormatoDeEdicionYRangoAlSalir()
        Dim ctl As New ctlTasa()
        Dim txt = Salida(ctl)
        Dim lstRango As New List(Of Boolean)
        AddHandler ctl.InvalidRange, Sub(r) lstRango.Add(r)
        ctl.Format = "##0.0000"
        ctl.Value = 1.5D
        ' While editing, the text follows Format with four decimals ("1.5000"); after leaving it
        ' shows "1.50".
        Enfocar(ctl.ObtenerControl())
        Assert.Equal("1.5000", ctl.Texto)
        Enfocar(txt)
        Assert.Equal("1.50", ctl.Texto)

        ctl.MaxValue = 1
        Enfocar(ctl.ObtenerControl()) : Enfocar(txt)
        Assert.Equal({True}, lstRango)
    End Sub

    <Fact> ' Jobs 4 and 5 (issue 22): the Vb6 twins pass their base's InvalidRange and InvalidInput to the host
    Public Sub CantidadYTasaVb6_AvisanRangoYEntradaInvalidos()
        Dim cant As New ctlCantidadVb6(), tasa As New ctlTasaVb6()
        Dim intRango, intInvalidos As Integer
        ' The Vb6 quantity's InvalidRange takes its argument ByRef, so the handler's signature has
        ' to match it; the rate's handler takes it by value.
        AddHandler cant.InvalidRange, Sub(ByRef r As Boolean) intRango += 1
        AddHandler cant.InvalidInput, Sub() intInvalidos += 1
        AddHandler tasa.InvalidRange, Sub(r) intRango += 1
        AddHandler tasa.InvalidInput, Sub() intInvalidos += 1
        ' The loop variable is Object, so Value, MaxValue and ObtenerControl are bound late and
        ' work for both twins.
        For Each ctl In {CObj(cant), CObj(tasa)}
            Dim txt = Salida(ctl)
            ' 90 above MaxValue 50 raises one range event per control on leaving, and "abc" raises
            ' one invalid-input event, so each counter should reach 2.
            ctl.Value = 90 : ctl.MaxValue = 50
            Enfocar(ctl.ObtenerControl()) : Enfocar(txt)
            Enfocar(ctl.ObtenerControl())
            SendKeys.SendWait("abc")
            Enfocar(txt)
        Next
        Assert.Equal(2, intRango)
        Assert.Equal(2, intInvalidos)
    End Sub

    <Fact> ' Job 6
    Public Sub Spin_FlechaArribaSumaElIncrementoDentroDelRango()
        Dim ctl As New ctlSpin()
        Dim txt = Salida(ctl)
        Dim lstRango As New List(Of Boolean)
        AddHandler ctl.InvalidRange, Sub(r) lstRango.Add(r)
        ctl.Incremento = 5
        ctl.Value = 10
        ' The form has to be active for SendKeys to reach the spin's inner control.
        Activar(txt.FindForm())
        Enfocar(ctl.ObtenerControl())
        SendKeys.SendWait("{UP}")
        Assert.Equal(15D, ctl.Value)
        ' Past Maxvalue the spin is undone to the last valid value.
        ctl.Maxvalue = 18
        SendKeys.SendWait("{UP}")
        Assert.Equal(15D, ctl.Value)

        ' 15 is above the new Maxvalue 12, so leaving raises InvalidRange once.
        ctl.Maxvalue = 12
        Enfocar(txt)
        Assert.Equal({True}, lstRango)
    End Sub

    <Fact> ' Job 7
    Public Sub NumericEdit_DecimalesYRangoDelTextoRegional()
        Dim ctl As New UnoEEC1NumericEdit()
        ' A new editor is expected not to read as null.
        Assert.False(ctl.ValueIsNull)
        ctl.Value = -3.75D
        ' Decimales keeps the sign of the value: -3.75 gives -0.75.
        Assert.Equal(-0.75D, ctl.Decimales)

        Thread.CurrentThread.CurrentCulture = New CultureInfo("es-CO")
        Dim ctlCo As New UnoEEC1NumericEdit With {.MinValue = 0, .MaxValue = 2000}
        ' In es-CO the dot groups digits and the comma marks decimals, so the text reads as
        ' 1234.5, inside 0 to 2000.
        ctlCo.Text = "1.234,50"
        Assert.False(ctlCo.InvalidRange)
        ' The text is not set again; InvalidRange is checked against the current value once
        ' MaxValue is lowered.
        ctlCo.MaxValue = 1000
        Assert.True(ctlCo.InvalidRange)
    End Sub

    <Fact> ' Job 7 (Vb6 twin)
    Public Sub NumericEditVb6_ValorTecleadoSeConfirmaYValidateCancela()
        Dim ctl As New UnoEEC1NumericEditVb6 With {.MinValue = 0, .MaxValue = 100}
        Dim txt = Salida(ctl)
        Dim intCambios As Integer
        AddHandler ctl.Change_Vb6, Sub() intCambios += 1
        ' The handler sets the cancel flag on every validation, so the focus cannot leave ctl, as
        ' the final assertion checks.
        AddHandler ctl.Validate_Vb6, Sub(ByRef blnCancelar As Boolean) blnCancelar = True
        Enfocar(ctl)
        ' The text is set through the TextBox base class; Value and Change_Vb6 are expected to
        ' follow the typed text.
        CType(ctl, TextBox).Text = "42"
        Assert.Equal(42D, ctl.Value)
        Assert.Equal(1, intCambios)
        ' Out of range the typed value is undone to the last valid one.
        CType(ctl, TextBox).Text = "150"
        Assert.Equal(42D, ctl.Value)
        Enfocar(txt)
        Assert.True(ctl.Focused)
    End Sub

    <Fact> ' Job 8
    Public Sub TextNumerico_RellenaConCerosYDescartaLetras()
        Dim ctl As New ctlTextNumerico()
        Dim txt = Salida(ctl)
        Dim txtInterno As TextBox = ctl.ObtenerControl()
        Enfocar(txtInterno)
        ' "123a" is expected to be rejected, with the box keeping the previous "123".
        txtInterno.Text = "123"
        txtInterno.Text = "123a"
        Assert.Equal("123", txtInterno.Text)
        Enfocar(txt)
        ' On leaving, the value is padded with zeros to 18 digits; on entering again, the zeros
        ' are gone.
        Assert.Equal("000000000000000123", ctl.Text)
        Enfocar(txtInterno)
        Assert.Equal("123", ctl.Text)

        Dim lstMensajes As New List(Of String)
        ' The list goes to CerrarMensaje before the over-long entry; exactly one message
        ' containing "Error" is expected.
        CerrarMensaje(lstMensajes)
        txtInterno.Text = "99999999999999999999"
        Enfocar(txt)
        Assert.Single(lstMensajes)
        Assert.Contains("Error", lstMensajes(0))
    End Sub

    <Fact> ' Job 9
    Public Sub Formatos_DecimalesSimboloTamanoYRedondeo()
        Dim tdbn As New UnoEEC1NumericEdit()
        ' With 3 decimals, the edit format gets ".000" after its "$"; in the display format only
        ' the positive part gets them, and the negative part keeps "(#,##0)".
        FormatoControlVb6(tdbn, "$", "$#,##0.00", "#,##0.00;(#,##0.00)", 3S)
        Assert.Equal("$#,##0.000", tdbn.EditFormat.CustomFormat)
        Assert.Equal("$#,##0.000;(#,##0)", tdbn.DisplayFormat.CustomFormat)
        Assert.Equal("512 bytes", FormatoTamano(512))
        ' 1536 bytes is 1.5 KB and is shown rounded to "2 KB"; 1572864 is 1.5 × 1048576 and is
        ' shown as "1.5 MB".
        Assert.Equal("2 KB", FormatoTamano(1536))
        Assert.Equal("1.5 MB", FormatoTamano(1572864))
        ' Modulo calls a member of a module by the names it is given, so helpers in other modules
        ' are reached by name.
        Assert.Equal(1234.57, CDbl(Modulo("ModEntidad", "RoundUnoEE", 1234.5678, 2)))
        Assert.Equal(",", Modulo("ModFlexGrid", "SeparadorLista", 0))
        Dim rec As New UnoEEDatos.clsRecordset()
        rec.Fields.Append("ind_tipodato", DbType.Int32) : rec.Fields.Append("nro_decimal", DbType.Int32)
        rec.Open() : rec.AddNew()
        ' A field type of 5 is the rate type, and the pattern gets a percent sign; nro_decimal
        ' sets the decimals, two here and none after the second update.
        rec.Fields("ind_tipodato").Value = 5 : rec.Fields("nro_decimal").Value = 2 ' tasa
        rec.Update()
        Assert.Equal("#,##0.00%", Modulo("ModFlexGrid", "FormatoColumna", rec, "tasa", Type.Missing, Type.Missing))
        rec.Fields("nro_decimal").Value = 0 : rec.Update()
        Assert.Equal("#,##0%", Modulo("ModFlexGrid", "FormatoColumna", rec, "tasa", Type.Missing, Type.Missing))

        Dim ctlCant As New ctlCantidad()
        ' The format "###0.00" and 2 decimals make 5.5 read as "5.50" in Texto, while Value stays
        ' 5.5.
        Modulo("ModEntidad", "FormatearCtlCantidad", ctlCant, "###0.00", 2S, 5.5, "")
        Assert.Equal(5.5D, ctlCant.Value)
        Assert.Equal("5.50", ctlCant.Texto)

        Dim objFuente As New Font("Arial", 9, FontStyle.Bold Or FontStyle.Underline)
        ' Turning Italic on keeps the font's Bold and Underline, so all three flags are expected.
        Assert.Equal(FontStyle.Bold Or FontStyle.Italic Or FontStyle.Underline,
                     ModificarFontStyle(New Label With {.Font = objFuente}, pubEnumFontStyle.Italic, True))
        ' LocaleInfo writes Separator/DecimalPoint late-bound: a plain TextBox has neither.
        Assert.ThrowsAny(Of MissingMemberException)(Sub() LocaleInfo(New TextBox()))
    End Sub

    <Fact> ' Job 88
    Public Sub Grafico_DibujaEnPantallaAlActualizar()
        Dim pnl As New Panel With {.Width = 200, .Height = 50, .BackColor = Color.White}
        Forma(pnl)
        Dim g As New Grafico(pnl)
        g.DibujarLinea(0, 10, 100, 10, 2, Color.Red)
        g.Actualizar()
        Using bmp As New Bitmap(1, 1)
            Using gr = Graphics.FromImage(bmp)
                ' Reading from the screen needs the panel to be shown and uncovered, which Forma
                ' takes care of.
                gr.CopyFromScreen(pnl.PointToScreen(New Point(50, 10)), Point.Empty, New Size(1, 1))
            End Using
            Assert.Equal(Color.Red.ToArgb(), bmp.GetPixel(0, 0).ToArgb())
        End Using
        g.Dispose()
        ' After Dispose, Actualizar is expected to throw NullReferenceException.
        Assert.Throws(Of NullReferenceException)(Sub() g.Actualizar())
    End Sub

    <Fact> ' Job 89
    Public Sub Aplicacion_VersionYParserDeFormulas()
        Dim objVer = GetType(MeltaVik.Application).Assembly.GetName().Version
        ' The expected version has three parts, Major.Minor.Build, with no revision.
        Assert.Equal(objVer.Major & "." & objVer.Minor & "." & objVer.Build, MeltaVik.Application.ObtenerVersion())

        Dim objParser As clsMathParser = New MeltaVik.Application().CrearParser()
        Assert.True(objParser.StoreExpression("[ventas]-[costo]*2"))
        ' Variables are numbered from 1 in order of appearance: ventas is 1 and costo is 2.
        Assert.Equal(2, objParser.VarTop)
        Assert.Equal("costo", objParser.VarName(2))
        objParser.VarValue(1) = 100
        objParser.VarValue(2) = 30
        ' 100 - 30 * 2 = 40, since multiplication binds before subtraction.
        Assert.Equal(40.0, objParser.Eval())
        ' An unbalanced parenthesis is rejected, so StoreExpression returns False.
        Assert.False(objParser.StoreExpression("([ventas]-[costo]"))
    End Sub

    <Fact> ' Job 90
    Public Sub Vb6_TwipsColoresYTeclas()
        Dim pnl As New Panel()
        Forma(pnl)
        ' At 96 DPI one pixel is 1440 / 96 = 15 twips, so 375 twips is 25 pixels.
        Assert.Equal(25, TwipsToPixelsXVb6(pnl, 375))
        Assert.Equal(375, PixelsToTwipsYVb6(pnl, 25))
        ' For a negative twip value with the Width selector, the last argument, 77, is what comes
        ' back.
        Assert.Equal(77, TwipsToPixelsXVb6(pnl, -10, pubEnumPropiedadControl.pubEnumPropiedadControlWidth, 77))
        ' VB6 colours are stored as &HBBGGRR, so 255 is pure red.
        Assert.Equal(Color.Red.ToArgb(), ColorTranslatorVB6(255).ToArgb())
        ' Above Int32 the value is read as the same 32 bits: 4294967295 is -1, white.
        Assert.Equal(Color.White.ToArgb(), ColorTranslatorVB6(4294967295L).ToArgb())
        Assert.Equal(ShiftConstantsVb6.vbAltCtrlMask, EquivShiftConstants(Keys.Control Or Keys.Alt))
        ' Left and Right together are expected to map to None, not to either button.
        Assert.Equal(MouseButtonConstantsVb6.None, EquivMouseButton(MouseButtons.Left Or MouseButtons.Right))
        Assert.Equal(Left(Environment.UserName, 32), LeerNombreUsuario())
        ' A combo's ItemData is found at its index; one that no item has gives -1, not the first item.
        Dim cbo As New ComboBox With {.DisplayMember = "Key", .ValueMember = "Value"}
        Forma(cbo)
        cbo.DataSource = New List(Of KeyValuePair(Of String, Integer)) From {New KeyValuePair(Of String, Integer)("Uno", 10), New KeyValuePair(Of String, Integer)("Dos", 20)}
        ' Item "Dos", at index 1, carries ItemData 20.
        Assert.Equal(1, BuscarComboItemData(cbo, 20))
        Assert.Equal(-1, BuscarComboItemData(cbo, 99))
    End Sub

    <Fact> ' Job 90 (issue 4): CloneManual copies the structure and the rows into a new recordset.
    Public Sub Vb6_CloneManualCopiaEstructuraYFilas()
        Dim rs As New UnoEEDatos.clsRecordset()
        rs.Fields.Append("id", DbType.String, 10)
        rs.Fields.Append("valor", DbType.Decimal, 8)
        rs.Open()
        rs.AddNew({"id", "valor"}, {"A1", 1.5D})
        rs.AddNew({"id", "valor"}, {"B2", 7D})
        Dim clon As UnoEEDatos.clsRecordset = Modulo("ModFlexGrid", "CloneManual", rs)
        ' Making the clone walks the source through to EOF.
        Assert.True(rs.EOF)
        Assert.Equal(2, clon.RecordCount)
        clon.MoveLast()
        Assert.Equal("B2", clon.Fields("id").Value)
        Assert.Equal(7D, clon.Fields("valor").Value)
        ' Changing the clone leaves the source at 7, so the clone holds its own copy of the rows.
        clon.Fields("valor").Value = 9D
        rs.MoveLast()
        Assert.Equal(7D, rs.Fields("valor").Value)
    End Sub

    <Fact> ' Job 91
    Public Sub Entidad_EnvioDeTabMueveElFocoYSoloNumeros()
        Dim txt1 As New TextBox(), txt2 As New TextBox With {.Top = 30}
        Dim frm As New Form With {.ShowInTaskbar = False}
        frm.Controls.AddRange({txt1, txt2})
        Dim blnFoco As Boolean
        ' Tab is a dialog key: it moves the focus inside a message loop, as in a host program.
        AlAbrir(Of Form)(Sub(f)
                             Activar(f)
                             Enfocar(txt1)
                             Modulo("ModEntidad", "NuestroSendKeys", "{TAB}", False)
                             ' The timer waits 200 ms for the Tab to be handled, reads the focus
                             ' inside the loop, then closes the form so ShowDialog returns.
                             Dim tmr As New System.Windows.Forms.Timer With {.Interval = 200}
                             AddHandler tmr.Tick, Sub()
                                                      tmr.Stop()
                                                      blnFoco = txt2.Focused
                                                      f.Close()
                                                  End Sub
                             tmr.Start()
                         End Sub, Function(f) f Is frm)
        frm.ShowDialog()
        frm.Dispose()
        Assert.True(blnFoco)

        ' A character that is not a digit becomes ChrW(0); a digit comes back unchanged.
        Assert.Equal(ChrW(0), Modulo("ModEntidad", "EsNumero", "a"c))
        Assert.Equal("5"c, Modulo("ModEntidad", "EsNumero", "5"c))
        ' The access-key "&" and the trailing "..." are removed from the title.
        Assert.Equal("Guardar como", Modulo("ModEntidad", "TituloForma", "&Guardar como..."))
    End Sub
End Class
