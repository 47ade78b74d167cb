Imports MeltaVik
Imports UnoEEDatos

' Jobs 10-16: entity lookups that the host answers through ConsultarEntidad.
Public Class EntidadesTests

    ' Rows (rowid, code, description) as a host loads them into AdoRecordset.
    Private Shared Function Registros(ParamArray filas As Object()) As clsRecordset
        ' Reads filas in triples of rowid, code and description, so Registros(7, "A1", "Main", 9,
        ' "B2", "Bogotá") adds two rows (intI is 0, then 3). With no arguments the loop never runs
        ' and an open, empty recordset comes back, which the not-found cases use. The count of
        ' values must be a multiple of three.
        Dim rs As New clsRecordset()
        ' Column positions 0, 1 and 2 are the ones each control is pointed at through
        ' NumParametroRowid, NumParametroId and NumParametroDesc, so this order must match those
        ' settings.
        rs.Fields.Append("f_rowid", DbType.Int32)
        rs.Fields.Append("f_id", DbType.String, 20)
        rs.Fields.Append("f_descripcion", DbType.String, 40)
        ' Open has to come after the fields are appended and before AddNew; each row is then
        ' written by position through Fields(0) to Fields(2) and stored by Update.
        rs.Open()
        For intI As Integer = 0 To filas.Length - 1 Step 3
            rs.AddNew()
            rs.Fields(0).Value = filas(intI) : rs.Fields(1).Value = filas(intI + 1) : rs.Fields(2).Value = filas(intI + 2)
            rs.Update()
        Next
        ' Leaves the cursor on the first row rather than on the last one the loop added, so a
        ' control reading the answer starts at the top.
        rs.MoveFirst()
        Return rs
    End Function

    ' Shows the control with a second box to move the focus to, as leaving the control does.
    Private Shared Function MostrarConSalida(ctl As Control, ByRef txtOtro As TextBox) As Form
        ' The form comes back as the result and the extra box through txtOtro. Moving focus to
        ' that box is how the tests leave the entity control and run its leave path.
        Dim frm = Mostrar(ctl)
        ' Top 400 keeps the box apart from the entity control on the form.
        txtOtro = New TextBox With {.Top = 400}
        frm.Controls.Add(txtOtro)
        Return frm
    End Function

    Private Shared Sub Eventos()
        ' Pumps pending window messages so the Enter, Leave and validation events caused by
        ' Focus() run before the next line or assertion.
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ' Keys on a control of a dialog the library opens (SendKeys reaches no window under Xvfb):
    ' its OnKeyDown, as a key press runs it.
    Private Shared Sub Teclas(ctl As Control, ParamArray teclas As Keys())
        For Each tecla In teclas
            ' OnKeyDown is protected, so it is fetched from Control with NonPublic and Instance
            ' and invoked on ctl. Invoking a virtual method this way still runs the control's own
            ' override. The keys go one after another, so B then Enter first searches and then
            ' accepts.
            GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ctl, {New KeyEventArgs(tecla)})
        Next
    End Sub

    ' Answers each frmEntidadEstandar that opens (a second one too) with Enter; lstFormas counts them.
    Private Shared Sub AceptarCadaForma(lstFormas As List(Of Form))
        ' Two waits are registered so that a second frmEntidadEstandar would also be answered and
        ' counted. The filter Not lstFormas.Contains(f) stops the second wait from taking a form
        ' the first already handled, so two entries would mean two distinct dialogs.
        For intI = 1 To 2
            AlAbrir(Of frmEntidadEstandar)(Sub(f)
                                               lstFormas.Add(f)
                                               ' Find with True searches nested controls and (0)
                                               ' takes the first grid found. With nothing typed,
                                               ' Enter accepts the grid's current row, which is why
                                               ' the callers expect the first row's code ("A1" or
                                               ' "202401").
                                               Teclas(f.Controls.Find("TDBGrid", True)(0), Keys.Enter)
                                           End Sub, Function(f) Not lstFormas.Contains(f))
        Next
    End Sub

    ' Job 10
    <Fact>
    Public Sub Entidad_CodigoTecleadoSeConsultaYLlena()
        ' DispararEntidadSeleccionada is set here so that EntidadSeleccionada can be counted.
        ' Entidad_CodigoInexistenteYEdicionQueLimpia leaves it unset and reads it back as False
        ' after a fill.
        Dim ctl As New ctlEntidad With {.NumParametroRowid = 0, .NumParametroId = 1, .NumParametroDesc = 2, .DispararEntidadSeleccionada = True}
        Dim lstTipos As New List(Of Integer), intSel As Integer
        ' Records the type argument the control passes, then answers by assigning a one-row
        ' recordset. The control reads its code, description and rowid from that recordset by the
        ' column numbers set above.
        AddHandler ctl.ConsultarEntidad, Sub(t)
                                            lstTipos.Add(t)
                                            ctl.AdoRecordset = Registros(7, "A1", "Main")
                                        End Sub
        AddHandler ctl.EntidadSeleccionada, Sub() intSel += 1
        ' The host's ControlActivo answer decides whether leaving the code looks it up.
        Dim blnValidar As Boolean
        ' c is ByRef, so the host's answer is whatever blnValidar holds at the moment the control
        ' asks. Changing blnValidar between the two focus moves changes the outcome without
        ' subscribing again.
        AddHandler ctl.ControlActivo, Sub(ByRef c As Boolean) c = blnValidar
        Dim frm = Mostrar(ctl)
        Dim txt As Control = ctl.ObtenerControl(ctlEntidad.EnumControlEntidad.EnumControlEntidadTextID)
        ' First pass with blnValidar False: the code is typed and focus moves to the description
        ' box, and no lookup may be raised.
        txt.Focus() : Eventos()
        txt.Text = "A1"
        ctl.ObtenerControl(ctlEntidad.EnumControlEntidad.EnumControlEntidadTextDesc).Focus() : Eventos()
        Assert.Empty(lstTipos)
        blnValidar = True
        ' The text is not edited again. Since the first pass filled nothing, leaving now with the
        ' host answering True raises the one lookup.
        txt.Focus() : Eventos()
        ctl.ObtenerControl(ctlEntidad.EnumControlEntidad.EnumControlEntidadTextDesc).Focus() : Eventos()
        ' Type 1 is what leaving a typed code sends. The button paths in
        ' EntidadEstandar_UnClicUnaConsulta and EntidadPeriodo_UnClicUnaConsulta see 0 instead.
        Assert.Equal({1}, lstTipos.ToArray())
        Assert.Equal("A1", ctl.ID) : Assert.Equal("Main", ctl.Desc) : Assert.Equal(7, ctl.Rowid)
        ' One fill from a one-row answer raises EntidadSeleccionada exactly once.
        Assert.Equal(1, intSel)
        frm.Close()
    End Sub

    ' Job 10
    <Fact>
    Public Sub Entidad_VariasFilasSeEligenEnLaForma()
        Dim ctl As New ctlEntidad With {.NumParametroRowid = 0, .NumParametroId = 1, .NumParametroDesc = 2}
        ' Two rows come back, so the control cannot fill itself directly and opens frmEntidadPDV
        ' for the choice.
        AddHandler ctl.ConsultarEntidad, Sub(t) ctl.AdoRecordset = Registros(7, "A1", "Main", 9, "B2", "Bogotá")
        Dim frm = Mostrar(ctl)
        ' Keys go to the dialog form itself. B moves to the row whose code starts with B ("B2")
        ' and Enter accepts it. The returned object is stopped once the click has returned.
        Dim tmr = AlAbrir(Of frmEntidadPDV)(Sub(f)
                                                Teclas(f, Keys.B, Keys.Enter)
                                            End Sub)
        ' The assertions right after read the chosen row, so the click returns only after the
        ' dialog has been answered and closed.
        ctl.ObtenerControl(ctlEntidad.EnumControlEntidad.EnumControlEntidadBoton).PerformClick()
        tmr.Stop()
        Assert.Equal("B2", ctl.ID) : Assert.Equal("Bogotá", ctl.Desc) : Assert.Equal(9, ctl.Rowid)
        frm.Close()
    End Sub
    ' Job 10 (issue 21): the dialog lists only the rows left by the host's filter.
    <Fact>
    Public Sub Entidad_FormaMuestraSoloLasFilasFiltradas()
        Dim ctl As New ctlEntidad With {.NumParametroRowid = 0, .NumParametroId = 1, .NumParametroDesc = 2, .DispararEntidadSeleccionada = True}
        AddHandler ctl.ConsultarEntidad, Sub(t)
                                            ctl.AdoRecordset = Registros(7, "A1", "Main", 8, "A2", "Annex", 9, "B1", "Bogotá")
                                            ' The filter keeps A1 and A2 out of three rows. The
                                            ' dialog must therefore list 2 rows, not 3.
                                            ctl.AdoRecordset.Filter = "f_id like 'A%'"
                                        End Sub
        Dim strSel As String = ""
        AddHandler ctl.EntidadSeleccionada, Sub() strSel = ctl.ID & "/" & ctl.Desc & "/" & ctl.Rowid
        Dim txtOtro As TextBox = Nothing
        Dim frm = MostrarConSalida(ctl, txtOtro)
        Dim intFilas As Integer = -1
        Dim tmr = AlAbrir(Of frmEntidadPDV)(Sub(f)
                                                Dim grd As Object = Hallar(f, "TDBGrid")
                                                ' grd is typed Object, so MainView.RowCount is read
                                                ' late-bound. A count of 2 shows that the host's
                                                ' filter reached the dialog.
                                                intFilas = grd.MainView.RowCount
                                                ' Keys.D2 is the digit 2, so the search reads "A2"
                                                ' and Enter takes the row with rowid 8.
                                                Teclas(f, Keys.A, Keys.D2, Keys.Enter)
                                            End Sub)
        Dim txtId As Control = ctl.ObtenerControl(ctlEntidad.EnumControlEntidad.EnumControlEntidadTextID)
        txtId.Focus() : Eventos()
        ' "A" matches both filtered rows, so leaving the box opens the dialog instead of filling
        ' at once.
        txtId.Text = "A"
        txtOtro.Focus() : Eventos()
        Assert.Equal(2, intFilas)
        ' The EntidadSeleccionada handler joins ID, Desc and Rowid with "/", so the A2 row gives
        ' "A2/Annex/8".
        Assert.Equal("A2/Annex/8", strSel)
        ' The host form is enabled once the dialog has closed.
        Assert.True(frm.Enabled)
        frm.Close()
    End Sub
    ' Jobs 10 and 14: the list button opens the grid on the host's form just below the code box, and
    ' filtering by description keeps it there.
    <Fact>
    Public Sub Entidad_ListaSeAbreBajoElCodigo()
        ' Top = 100 gives a nonzero offset, so the expected grid Top of 100 plus the code box
        ' height cannot match by chance.
        Dim ctl As New ctlEntidad With {.NumParametroRowid = 0, .NumParametroId = 1, .NumParametroDesc = 2, .Top = 100}
        AddHandler ctl.ConsultarEntidad, Sub(t) ctl.AdoRecordset = Registros(7, "A1", "Main", 9, "B2", "Bogotá", 11, "B3", "Barranquilla")
        Dim frm = Mostrar(ctl)
        ' With VisibleLista set and pubParent pointing at frm, the list opens as a
        ' UnoeeDataGridView added to frm. Single() then fails if none or more than one was added.
        ctl.VisibleLista = True : ctl.pubParent = frm
        Dim txtId As Control = ctl.ObtenerControl(ctlEntidad.EnumControlEntidad.EnumControlEntidadTextID)
        ctl.ObtenerControl(ctlEntidad.EnumControlEntidad.EnumControlEntidadCmdLista).PerformClick()
        Dim grd = frm.Controls.OfType(Of UnoeeDataGridView)().Single()
        ' Worked case: if the code box is 20 pixels high, the grid's Top must be 100 + 20 = 120,
        ' flush under the box.
        Assert.Equal(ctl.Top + txtId.Height, grd.Top)
        ' Typing in the description filters the open list, and the grid must not move.
        ctl.ObtenerControl(ctlEntidad.EnumControlEntidad.EnumControlEntidadTextDesc).Text = "B"
        Assert.Equal(ctl.Top + txtId.Height, grd.Top)
        frm.Close()
        ' Job 14: the combo entity's list opens below its code box the same way.
        Dim cbo As New ctlEntidadCombo With {.NumParametroRowid = 0, .NumParametroId = 1, .NumParametroDesc = 2, .Top = 100}
        ' ctlEntidadCombo passes the lookup type ByRef as Short, so the handler is declared with
        ' that signature.
        AddHandler cbo.ConsultarEntidad, Sub(ByRef t As Short) cbo.AdoRecordset = Registros(7, "A1", "Main", 9, "B2", "Bogotá")
        frm = Mostrar(cbo)
        cbo.VisibleLista = True : cbo.pubParent = frm
        cbo.ObtenerControl(ctlEntidadCombo.EnumControlEntidadCombo.EnumControlEntidadComboCmdLista).PerformClick()
        txtId = cbo.ObtenerControl(ctlEntidadCombo.EnumControlEntidadCombo.EnumControlEntidadComboTextID)
        Assert.Equal(cbo.Top + txtId.Height, frm.Controls.OfType(Of UnoeeDataGridView)().Single().Top)
        frm.Close()
    End Sub

    ' Job 11
    <Fact>
    Public Sub EntidadVb6_ListaSeFiltraAlTeclearYEnterElige()
        ' VisibleLista is set from the start, so the list opens as a grid on the host form.
        Dim ctl As New ctlEntidadVb6 With {.NumParametroRowid = 0, .NumParametroId = 1, .NumParametroDesc = 2, .VisibleLista = True}
        Dim lstTipos As New List(Of Short)
        AddHandler ctl.ConsultarEntidad, Sub(ByRef t As Short)
                                            lstTipos.Add(t)
                                            ctl.AdoRecordset = Registros(7, "A1", "Main", 9, "B2", "Bogotá", 11, "B3", "Barranquilla")
                                        End Sub
        Dim frm = Mostrar(ctl)
        Dim txtId As Control = ctl.ObtenerControl(ctlEntidadVb6.EnumControlEntidad.EnumControlEntidadTextID)
        Dim txtDesc As Control = ctl.ObtenerControl(ctlEntidadVb6.EnumControlEntidad.EnumControlEntidadTextDesc)
        txtId.Focus() : Eventos()
        txtId.Text = "B"
        txtDesc.Focus() : Eventos()
        Dim grd = frm.Controls.OfType(Of UnoeeDataGridView)().Single()
        ' "B" matches B2 and B3, so the grid holds 2 of the 3 rows.
        Assert.Equal(2, grd.Rows.Count)
        txtId.Text = ""
        ' With the code cleared and "Bar" in the description, only Barranquilla is left. The grid
        ' follows the text as it changes, with no focus move.
        txtDesc.Text = "Bar"
        Assert.Equal(1, grd.Rows.Count)
        ' Enter on the grid takes its only row, fills the control and removes the grid from the
        ' form.
        Teclas(grd, Keys.Enter)
        ' Only one lookup, of type 0, is raised even though the list was filtered twice.
        Assert.Equal({0S}, lstTipos.ToArray())
        Assert.Equal("B3", ctl.ID) : Assert.Equal("Barranquilla", ctl.Desc) : Assert.Equal(11, ctl.Rowid)
        Assert.Empty(frm.Controls.OfType(Of UnoeeDataGridView)())
        ' The list button takes the row left in the filtered list too.
        ctl.Clear() : txtId.Focus() : Eventos()
        txtId.Text = "B"
        txtDesc.Focus() : Eventos()
        txtId.Text = ""
        txtDesc.Text = "Bar"
        ' Here the list button, not Enter, ends the choice, and the same row is expected.
        DirectCast(ctl.ObtenerControl(ctlEntidadVb6.EnumControlEntidad.EnumControlEntidadCmdLista), Button).PerformClick()
        Assert.Equal("B3", ctl.ID) : Assert.Equal("Barranquilla", ctl.Desc) : Assert.Equal(11, ctl.Rowid)
        frm.Close()
    End Sub
    ' Job 12
    <Fact>
    Public Sub EntidadEstandar_BuscarAbreLaFormaYTeclearElige()
        Dim ctl As New ctlEntidadEstandar With {.NumParametroRowid = 0, .NumParametroId = 1, .NumParametroDesc = 2}
        ' Three rows, so the search dialog is needed to choose one.
        AddHandler ctl.ConsultarEntidad, Sub(t) ctl.AdoRecordset = Registros(7, "A1", "Main", 9, "B2", "Bogotá", 11, "C3", "Cali")
        Dim frm = Mostrar(ctl)
        Dim tmr = AlAbrir(Of frmEntidadEstandar)(Sub(f)
                                                     Dim grd = f.Controls.Find("TDBGrid", True)(0)
                                                     Teclas(grd, Keys.B, Keys.Enter)
                                                 End Sub)
        ' btnBuscar is called directly; the waiting callback answers the dialog while this call is
        ' running.
        ctl.btnBuscar()
        tmr.Stop()
        Assert.Equal("B2", ctl.ID) : Assert.Equal("Bogotá", ctl.Desc) : Assert.Equal(9, ctl.Rowid)
        frm.Close()
    End Sub
    ' Job 12 (issue 21): one click on the caption button, one lookup and one dialog.
    <Fact>
    Public Sub EntidadEstandar_UnClicUnaConsulta()
        Dim ctl As New ctlEntidadEstandar With {.NumParametroRowid = 0, .NumParametroId = 1, .NumParametroDesc = 2}
        Dim lstTipos As New List(Of Integer), lstFormas As New List(Of Form)
        AddHandler ctl.ConsultarEntidad, Sub(t)
                                            lstTipos.Add(t)
                                            ctl.AdoRecordset = Registros(7, "A1", "Main", 9, "B2", "Bogotá")
                                        End Sub
        Dim frm = Mostrar(ctl)
        AceptarCadaForma(lstFormas)
        ' Both waits from AceptarCadaForma are pending, so any second dialog raised by this one
        ' click would be answered and counted.
        DirectCast(Hallar(ctl, "cmdEntidad"), Button).PerformClick()
        ' One lookup of type 0 for the button path.
        Assert.Equal({0}, lstTipos.ToArray())
        Assert.Single(lstFormas)
        ' With no typing, Enter accepted the first row, "A1".
        Assert.Equal("A1", ctl.ID) : Assert.True(frm.Enabled)
        frm.Close()
    End Sub
    ' Jobs 12 and 15: leaving a typed code or period looks it up only when the host's ControlActivo answer allows it.
    <Fact>
    Public Sub EntidadEstandarYPeriodo_ControlActivoDecideLaConsulta()
        Dim blnValidar As Boolean, lstTipos As New List(Of Integer)
        Dim ctl As New ctlEntidadEstandar With {.NumParametroRowid = 0, .NumParametroId = 1, .NumParametroDesc = 2}
        AddHandler ctl.ControlActivo, Sub(ByRef c As Boolean) c = blnValidar
        AddHandler ctl.ConsultarEntidad, Sub(t)
                                            lstTipos.Add(t)
                                            ctl.AdoRecordset = Registros(7, "A1", "Main")
                                        End Sub
        Dim per As New ctlEntidadPeriodo
        AddHandler per.ControlActivo, Sub(ByRef c As Boolean) c = blnValidar
        AddHandler per.ConsultarEntidad, Sub(t)
                                            lstTipos.Add(t)
                                            ' ctlEntidadPeriodo takes its answer through
                                            ' pubRecEntidad rather than AdoRecordset.
                                            per.pubRecEntidad = Registros(5, "202401", "Enero 2024")
                                        End Sub
        ' Each tuple pairs a control with the name of its input box and the text to type, so both
        ' controls go through the same steps.
        For Each caso In New(Entidad As Control, Caja As String, Texto As String)() {(ctl, "txtID", "A1"), (per, "mskPeriodo", "202401")}
            ' blnValidar and lstTipos are shared by both controls' handlers, so they are reset at
            ' the start of each case.
            blnValidar = False : lstTipos.Clear()
            Dim txtOtro As TextBox = Nothing
            ' Each case gets its own form and exit box, closed at the end of the iteration.
            Dim frm = MostrarConSalida(caso.Entidad, txtOtro)
            Dim txtId = Hallar(caso.Entidad, caso.Caja)
            txtId.Focus() : Eventos()
            txtId.Text = caso.Texto
            txtOtro.Focus() : Eventos()
            Assert.Empty(lstTipos)
            blnValidar = True
            txtId.Focus() : Eventos()
            txtOtro.Focus() : Eventos()
            ' Once the answer is True, leaving the same text raises exactly one lookup, of type 1.
            Assert.Equal({1}, lstTipos.ToArray())
            ' Leaving the filled value again, unedited, looks nothing up.
            txtId.Focus() : Eventos()
            txtOtro.Focus() : Eventos()
            Assert.Equal({1}, lstTipos.ToArray())
            frm.Close()
        Next
        ' After the loop, the entity control still holds the description from its one-row answer.
        Assert.Equal("Main", ctl.Desc)
    End Sub
    ' Job 12 (issue 13): the dialog's timer (Elapsed, on the UI thread) empties the type-ahead
    ' buffers 2 s after a key; Escape cancels and leaves the control as it was.
    <Fact>
    Public Sub EntidadEstandar_ElTemporizadorVaciaLaBusquedaYEscapeCancela()
        Dim ctl As New ctlEntidadEstandar With {.NumParametroRowid = 0, .NumParametroId = 1, .NumParametroDesc = 2}
        AddHandler ctl.ConsultarEntidad, Sub(t) ctl.AdoRecordset = Registros(7, "A1", "Main", 9, "B2", "Bogotá", 11, "C3", "Cali")
        Dim intCancelar As Integer
        AddHandler ctl.Cancelar, Sub() intCancelar += 1
        ' The type-ahead buffer is the shared field pubStrBusca of ModEntidad, found by name
        ' through reflection. Module fields are shared, so GetValue and SetValue take Nothing as
        ' the target.
        Dim fldBusca = GetType(ctlEntidad).Assembly.GetType("MeltaVik.ModEntidad").GetField("pubStrBusca")
        Dim frm = Mostrar(ctl)
        Dim intFila As Integer = -1
        Dim tmr = AlAbrir(Of frmEntidadEstandar)(Sub(f)
                                                     Dim grd = DirectCast(f.Controls.Find("TDBGrid", True)(0), DataGridView)
                                                     Teclas(grd, Keys.B)
                                                     ' "X" is written straight into the buffer after B,
                                                     ' so an empty value later can only come from the
                                                     ' timer emptying it.
                                                     fldBusca.SetValue(Nothing, "X")
                                                     Dim dtmHasta = Now.AddMilliseconds(2500)
                                                     ' Waits 2.5 s, past the 2 s limit, while pumping
                                                     ' messages every 10 ms. Elapsed runs on the UI
                                                     ' thread, so a Sleep alone would keep it from
                                                     ' firing.
                                                     Do While Now < dtmHasta : Eventos() : Threading.Thread.Sleep(10) : Loop
                                                     Teclas(grd, Keys.C)
                                                     ' With the buffer emptied, C starts a new search for
                                                     ' "C" rather than "BC", so the current row is index
                                                     ' 2 (C3, Cali).
                                                     intFila = grd.CurrentCell.RowIndex
                                                     ' Escape closes the dialog without taking the row,
                                                     ' which is why ID stays "" and Rowid 0.
                                                     Teclas(grd, Keys.Escape)
                                                 End Sub)
        ctl.btnBuscar()
        tmr.Stop()
        Assert.Equal(2, intFila)
        Assert.Equal("", fldBusca.GetValue(Nothing))
        ' Escape raises Cancelar exactly once.
        Assert.Equal(1, intCancelar)
        Assert.Equal("", ctl.ID) : Assert.Equal(0, ctl.Rowid)
        frm.Close()
    End Sub
    ' Job 13
    <Fact>
    Public Sub EntidadItem_BotonCambiaModoYCodigoDeBarrasLlena()
        ' With EnabledModoSerial set, the mode cycle includes EnumSerial.
        Dim ctl As New ctlEntidadItemVb6 With {.EnabledModoSerial = True}
        Dim lstModos As New List(Of ctlEntidadItem.EnumEntidad), lstConsultas As New List(Of String)
        ' Records the second argument. Four clicks produce four modes ending at EnumItem, so the
        ' cycle has four modes and wraps.
        AddHandler ctl.CambioModoEntidad, Sub(ByRef a As ctlEntidadItem.EnumEntidad, ByRef b As ctlEntidadItem.EnumEntidad) lstModos.Add(b)
        AddHandler ctl.ConsultarEntidad, Sub(ByRef t As Short, ByRef m As ctlEntidadItem.EnumEntidad)
                                            lstConsultas.Add(t & ":" & m.ToString())
                                            ' Code "999" is answered with Nothing, a not-found
                                            ' case; any other code gets one row.
                                            ctl.pubRecEntidad = If(ctl.ID = "999", Nothing, Registros(31, "IT-9", "Arroz"))
                                        End Sub
        Dim txtOtro As TextBox = Nothing
        Dim frm = MostrarConSalida(ctl, txtOtro)
        Dim btnModo = DirectCast(ctl.Controls.Find("cmdCambiarEntidad", True)(0), Button)
        For intI = 1 To 4
            btnModo.PerformClick()
        Next
        Assert.Equal({ctlEntidadItem.EnumEntidad.EnumReferencia, ctlEntidadItem.EnumEntidad.EnumCodBarras, ctlEntidadItem.EnumEntidad.EnumSerial, ctlEntidadItem.EnumEntidad.EnumItem}, lstModos.ToArray())
        ' Two more clicks from EnumItem go through EnumReferencia to EnumCodBarras, the mode the
        ' typed codes are looked up in.
        btnModo.PerformClick() : btnModo.PerformClick()
        Assert.Equal(ctlEntidadItem.EnumEntidad.EnumCodBarras, ctl.ModoEntidad())
        ' The code box of ctlEntidadItemVb6 is fetched with ctlEntidadVb6's enum.
        Dim txtId As Control = ctl.ObtenerControl(ctlEntidadVb6.EnumControlEntidad.EnumControlEntidadTextID)
        ' Issue 21: a code not found first does not stop the next one's lookup.
        For Each strCodigo In {"999", "7701234"}
            txtId.Focus() : Eventos()
            txtId.Text = strCodigo
            txtOtro.Focus() : Eventos()
        Next
        ' Both codes are looked up with type 1 in barcode mode; the first, not-found lookup does
        ' not suppress the second.
        Assert.Equal({"1:EnumCodBarras", "1:EnumCodBarras"}, lstConsultas.ToArray())
        Assert.Equal("IT-9", ctl.ID) : Assert.Equal("Arroz", ctl.Desc) : Assert.Equal(31, ctl.Rowid)
        ' Tab in the box keeps the mode and the code; Ctrl+I still picks item mode.
        RatonReal(txtId, 5, 5, True, MouseButtons.Left) : RatonReal(txtId, 5, 5, False, MouseButtons.Left)
        TeclasReales("key Tab")
        Assert.Equal(ctlEntidadItem.EnumEntidad.EnumCodBarras, ctl.ModoEntidad()) : Assert.Equal("IT-9", ctl.ID)
        TeclasReales("key ctrl+i")
        Assert.Equal(ctlEntidadItem.EnumEntidad.EnumItem, ctl.ModoEntidad())
        frm.Close()
    End Sub
    ' Jobs 13 and 11 (frmEntidadVb6): several rows open the list, typing finds a row and Enter takes
    ' it; a caption that is no mode reads EnumNinguno, and an empty control is not looked up.
    <Fact>
    Public Sub EntidadItem_ListaVb6EligeYCasosSinConsulta()
        ' UsarFormaExterna is False, and the choice dialog this test waits for is frmEntidadVb6.
        Dim ctl As New ctlEntidadItem With {.UsarFormaExterna = False}
        Dim intConsultas As Integer
        AddHandler ctl.ConsultarEntidad, Sub(ByRef t As Short, ByRef m As ctlEntidadItem.EnumEntidad)
                                            intConsultas += 1
                                            ctl.pubRecEntidad = Registros(7, "A1", "Main", 9, "B2", "Bogotá", 11, "C3", "Cali")
                                        End Sub
        Dim frm = Mostrar(ctl)
        ' On an empty control, LlenarAutomaticamente raises no lookup, so the count stays 0.
        ctl.LlenarAutomaticamente()
        Assert.Equal(0, intConsultas)
        Dim tmr = AlAbrir(Of frmEntidadVb6)(Sub(f) Teclas(f.Controls.Find("TDBGrid", True)(0), Keys.B, Keys.Enter))
        ' The button path raises one lookup. Its three rows open the dialog, where B then Enter
        ' takes B2.
        DirectCast(ctl.ObtenerControl(ctlEntidadVb6.EnumControlEntidad.EnumControlEntidadBoton), Button).PerformClick()
        tmr.Stop()
        Assert.Equal(1, intConsultas)
        Assert.Equal("B2", ctl.ID) : Assert.Equal("Bogotá", ctl.Desc) : Assert.Equal(9, ctl.Rowid)
        ctl.CaptionCommand = "Otro"
        ' A caption matching no mode makes ModoEntidad report EnumNinguno.
        Assert.Equal(ctlEntidadItem.EnumEntidad.EnumNinguno, ctl.ModoEntidad())
        frm.Close()
    End Sub
    ' Job 16 (issue 13: ControlActivo reaches the host, whose answer decides the lookup)
    <Fact>
    Public Sub EntidadMoneda_MonedaElegidaPideTasasYControlActivoDecide()
        Dim ctl As New ctlEntidadMoneda
        Dim txtOtro As TextBox = Nothing
        Dim frm = MostrarConSalida(ctl, txtOtro)
        ' Two currencies, each given as code, symbol, number format and decimal count. The later
        ' steps treat USD as the base currency.
        ctl.Inicializar(frm, "COP", "$", "#,##0", 0, "USD", "US$", "#,##0.00", 2)
        ' Both flags are set before chkTasas is checked for Enabled.
        ctl.EditarTasas = True : ctl.HabilitarTasas = True
        Dim blnValidar As Boolean, intActivo As Integer, lstTipos As New List(Of Short), intTasas As Integer
        AddHandler ctl.ControlActivo, Sub(ByRef c As Boolean)
                                          intActivo += 1
                                          c = blnValidar
                                      End Sub
        AddHandler ctl.ConsultarEntidad, Sub(ByRef t As Short, ByRef o As Object)
                                            lstTipos.Add(t)
                                            ' The answer depends on IdMoneda, so the same handler
                                            ' serves the EUR pass and the USD pass.
                                            ctl.AdoRecordset = If(ctl.IdMoneda = "USD", Registros(2, "USD", "Dólar"), Registros(3, "EUR", "Euro"))
                                        End Sub
        AddHandler ctl.LeerTasas, Sub()
                                      intTasas += 1
                                      ctl.TasaBase = 1.08 : ctl.TasaLocal = 4321.5
                                  End Sub
        ' The currency code lives in an inner ctlEntidadVb6, so its code box is reached through
        ' that inner control.
        Dim ent As ctlEntidadVb6 = ctl.ObtenerControl(ctlEntidadMoneda.EnumControlEntidadMoneda.EnumControlEntidadMonedaEntidad)
        Dim txtId As Control = ent.ObtenerControl(ctlEntidadVb6.EnumControlEntidad.EnumControlEntidadTextID)
        txtId.Focus() : Eventos()
        txtId.Text = "EUR"
        txtOtro.Focus() : Eventos()
        ' ControlActivo was asked at least once, and with the answer False no lookup ran.
        Assert.NotEqual(0, intActivo) : Assert.Empty(lstTipos)
        blnValidar = True
        txtId.Focus() : Eventos()
        txtOtro.Focus() : Eventos()
        ' This typed currency code is looked up with type 0.
        Assert.Equal({0S}, lstTipos.ToArray())
        Assert.Equal("EUR", ctl.IdMoneda)
        Dim chk = ctl.Controls.Find("chkTasas", True)(0)
        Assert.True(chk.Enabled)
        ' The box starts checked: the first click clears the rates, the second asks the host for them.
        For intI = 1 To 2
            ' CheckBox has no PerformClick, so the protected OnClick is invoked. With the default
            ' AutoCheck, that toggles the check state as a click would.
            GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(chk, {EventArgs.Empty})
        Next
        ' LeerTasas runs once, on the second click only.
        Assert.Equal(1, intTasas)
        ' ValorBase and ValorLocal report the TasaBase and TasaLocal the handler set, compared as
        ' Decimal.
        Assert.Equal(1.08D, ctl.ValorBase) : Assert.Equal(4321.5D, ctl.ValorLocal)
        ' The host reads the currency to suggest; choosing the base currency then asks no base rate.
        Dim strSugerida = ctl.IdMonedaASugerir
        txtId.Focus() : Eventos()
        txtId.Text = "USD"
        txtOtro.Focus() : Eventos()
        Assert.Equal("USD", ctl.IdMoneda)
        ' With USD, the base currency, chosen, the base rate box is disabled.
        Assert.False(ctl.ObtenerControl(ctlEntidadMoneda.EnumControlEntidadMoneda.EnumControlEntidadMonedaGTBase).Enabled)
        frm.Close()
    End Sub
    ' Job 10: a code the host does not find raises EntidadNoExiste and keeps the focus on the code;
    ' editing the description of a loaded entity clears its code and Rowid.
    <Fact>
    Public Sub Entidad_CodigoInexistenteYEdicionQueLimpia()
        Dim ctl As New ctlEntidad With {.NumParametroRowid = 0, .NumParametroId = 1, .NumParametroDesc = 2}
        Dim intNoExiste As Integer
        ' Only "A1" is found; any other code gets Registros() with no rows.
        AddHandler ctl.ConsultarEntidad, Sub(t) ctl.AdoRecordset = If(ctl.ID = "A1", Registros(7, "A1", "Main"), Registros())
        AddHandler ctl.EntidadNoExiste, Sub() intNoExiste += 1
        Dim txtOtro As TextBox = Nothing
        Dim frm = MostrarConSalida(ctl, txtOtro)
        Dim txtId As Control = ctl.ObtenerControl(ctlEntidad.EnumControlEntidad.EnumControlEntidadTextID)
        txtId.Focus() : Eventos()
        txtId.Text = "ZZ"
        txtOtro.Focus() : Eventos()
        ' The empty answer raises EntidadNoExiste once.
        Assert.Equal(1, intNoExiste)
        ' Focus stays on the code box even though the test moved it to txtOtro.
        Assert.True(txtId.Focused)
        txtId.Text = "A1"
        ' The code is changed while the box keeps focus, then leaving it fills the control from
        ' the A1 row.
        txtOtro.Focus() : Eventos()
        Assert.Equal(7, ctl.Rowid)
        ' The flag was never set, and the fill does not set it.
        Assert.False(ctl.DispararEntidadSeleccionada)
        ctl.ObtenerControl(ctlEntidad.EnumControlEntidad.EnumControlEntidadTextDesc).Text = "Otra"
        ' Editing the description clears ID and Rowid at once, without leaving the box.
        Assert.Equal("", ctl.ID) : Assert.Equal(0, ctl.Rowid)
        frm.Close()
    End Sub

    ' Job 14
    <Fact>
    Public Sub EntidadCombo_LlenarYBuscarPlan()
        Dim ctl As New ctlEntidadComboVb6
        Dim intClick As Integer
        AddHandler ctl.ClickCombo, Sub() intClick += 1
        Dim frm = Mostrar(ctl)
        ' Items show as rowid-code, so rows (1, "P1") and (2, "P2") give "1-P1" and "2-P2".
        ctl.LlenarCombo(Registros(1, "P1", "Uno", 2, "P2", "Dos"), False)
        Dim cbo As ComboBox = ctl.pubCombo()
        Assert.Equal({"1-P1", "2-P2"}, cbo.Items.Cast(Of String)().ToArray())
        ctl.ID = "X9"
        ' "2" matches the row whose rowid is 2, at index 1. Choosing it sets IdPlan to "2",
        ' empties the ID set just before and raises ClickCombo once.
        Assert.Equal(1S, ctl.BuscarCombo("2"))
        Assert.Equal("2", ctl.IdPlan) : Assert.Equal("", ctl.ID) : Assert.Equal(1, intClick)
        ' An unknown plan returns -1 and leaves nothing selected.
        Assert.Equal(-1S, ctl.BuscarCombo("ZZ"))
        Assert.Equal(-1, cbo.SelectedIndex)
        ' The list button opens the grid on the host's form; a second click takes the row and closes it.
        ctl.VisibleLista = True : ctl.pubParent = frm
        AddHandler ctl.ConsultarEntidad, Sub(ByRef t As Short) ctl.AdoRecordset = Registros(5, "D01", "Uno", 6, "D02", "Dos")
        Dim cmdLista = DirectCast(Hallar(ctl, "cmdLista"), Button)
        ' The first click adds the grid to the form; the second takes its row and removes it.
        cmdLista.PerformClick()
        Assert.Single(frm.Controls.OfType(Of UnoeeDataGridView)())
        cmdLista.PerformClick()
        Assert.Empty(frm.Controls.OfType(Of UnoeeDataGridView)())
        frm.Close()
    End Sub

    ' Job 14 (issue 21): loading the only entity keeps the plan list and its choice.
    <Fact>
    Public Sub EntidadCombo_CargarUnicaEntidadConservaLosPlanes()
        Dim ctl As New ctlEntidadComboVb6
        AddHandler ctl.ConsultarEntidad, Sub(ByRef t As Short) ctl.AdoRecordset = Registros(5, "D01", "Distributor")
        Dim frm = Mostrar(ctl)
        ctl.LlenarCombo(Registros(1, "P1", "Uno", 2, "P2", "Dos"), False)
        ' Plan "2" is chosen first, so the assertions can show that CargarUnicaEntidad keeps both
        ' items, index 1 and IdPlan "2".
        ctl.BuscarCombo("2")
        ctl.CargarUnicaEntidad()
        Assert.Equal("D01", ctl.ID) : Assert.Equal("Distributor", ctl.Desc)
        Dim cbo As ComboBox = ctl.pubCombo()
        Assert.Equal(2, cbo.Items.Count) : Assert.Equal(1, cbo.SelectedIndex) : Assert.Equal("2", ctl.IdPlan)
        frm.Close()
    End Sub

    ' Job 15 (issue 21): a host places ctlEntidadPeriodo; one click on its button, one lookup.
    <Fact>
    Public Sub EntidadPeriodo_UnClicUnaConsulta()
        ' Two periods come back, so the button opens the dialog, and Enter with no typing takes
        ' the first, "202401".
        Dim ctl As New ctlEntidadPeriodo
        Dim lstTipos As New List(Of Integer), lstFormas As New List(Of Form)
        AddHandler ctl.ConsultarEntidad, Sub(t)
                                            lstTipos.Add(t)
                                            ctl.pubRecEntidad = Registros(5, "202401", "Enero 2024", 6, "202402", "Febrero 2024")
                                        End Sub
        Dim frm = Mostrar(ctl)
        AceptarCadaForma(lstFormas)
        DirectCast(Hallar(ctl, "cmdEntidad"), Button).PerformClick()
        Assert.Equal({0}, lstTipos.ToArray())
        Assert.Single(lstFormas)
        Assert.Equal("202401", ctl.ID) : Assert.True(frm.Enabled)
        frm.Close()
    End Sub

    ' Job 15
    <Fact>
    Public Sub EntidadPeriodo_PeriodoTecleadoSeLlenaOInexistente()
        Dim ctl As New ctlEntidadPeriodoVb6
        Dim intNoExiste As Integer, intConsultas As Integer
        AddHandler ctl.ConsultarEntidad, Sub(ByRef t As Short)
                                            intConsultas += 1
                                            ' Only periods starting with "2024" are answered;
                                            ' "209913" gets Nothing, which raises EntidadNoExiste.
                                            ctl.pubRecEntidad = If(ctl.ID.StartsWith("2024"), Registros(5, "202401", "Enero 2024"), Nothing)
                                        End Sub
        AddHandler ctl.EntidadNoExiste, Sub() intNoExiste += 1
        Dim txtOtro As TextBox = Nothing
        Dim frm = MostrarConSalida(ctl, txtOtro)
        ' The period box is fetched with ctlEntidadVb6's enum.
        Dim msk As Control = ctl.ObtenerControl(ctlEntidadVb6.EnumControlEntidad.EnumControlEntidadTextID)
        For Each strPeriodo In {"209913", "202401"}
            msk.Focus() : Eventos()
            msk.Text = strPeriodo
            txtOtro.Focus() : Eventos()
        Next
        Assert.Equal(1, intNoExiste)
        Assert.Equal("202401", ctl.ID)
        ' Leaving the filled period again, unedited, looks nothing up.
        msk.Focus() : Eventos()
        txtOtro.Focus() : Eventos()
        ' One lookup for each typed period; leaving the filled period again adds none.
        Assert.Equal(2, intConsultas)
        frm.Close()
    End Sub
End Class
