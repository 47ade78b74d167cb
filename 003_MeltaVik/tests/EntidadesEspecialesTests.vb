Imports MeltaVik
Imports UnoEEDatos

' Jobs 17-24: special entity lookups, the lookup button and its dialogs, the Properties smart tag.
Public Class EntidadesEspecialesTests

    ' A host's recordset: columns named in campos (f_rowid* are Int32, the rest text), rows in order.
    Private Shared Function Registros(campos As String(), ParamArray filas As Object()) As clsRecordset
        Dim rs As New clsRecordset()
        For Each strCampo In campos
            ' Any column whose name begins with "f_rowid" becomes Int32, so both "f_rowid" in
            ' CamposExt and "f_rowid_tercero" in the staff lists hold numbers; every other column
            ' is text, and each field is given size 40.
            rs.Fields.Append(strCampo, If(strCampo.StartsWith("f_rowid"), DbType.Int32, DbType.String), 40)
        Next
        rs.Open()
        ' The flat filas array is read in chunks of campos.Length, one chunk per row: with the
        ' four CamposExt columns and eight values, intI takes 0 and 4, giving two rows.
        For intI As Integer = 0 To filas.Length - 1 Step campos.Length
            rs.AddNew()
            For intJ As Integer = 0 To campos.Length - 1
                ' Values are placed by position, so each chunk must list its values in the same
                ' order as campos.
                rs.Fields(intJ).Value = filas(intI + intJ)
            Next
            rs.Update()
        Next
        ' Puts the cursor back on the first row before the recordset is handed to the code under
        ' test.
        rs.MoveFirst()
        Return rs
    End Function

    ' Keys pressed on a control of a dialog the library opens (SendKeys does not reach it under
    ' Xvfb): its OnKeyDown and OnKeyUp, as a key press runs them.
    Private Shared Sub Teclas(ctl As Control, ParamArray teclas As Keys())
        ' Each key runs OnKeyDown and then OnKeyUp before the next key starts. OnKeyPress is never
        ' called, so only code that reacts to KeyDown or KeyUp sees these keys.
        For Each tecla In teclas
            For Each strMetodo In {"OnKeyDown", "OnKeyUp"}
                ' The method is looked up on Control but invoked on ctl, so an override in the
                ' dialog or grid is the one that runs.
                GetType(Control).GetMethod(strMetodo, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ctl, {New KeyEventArgs(tecla)})
            Next
        Next
    End Sub

    ' The smart tag's "Properties" action, as the designer runs it (late bound: the tests do not
    ' reference System.Design).
    Private Shared Sub AccionPropiedades(componente As Object)
        ' CtlEntidadActionList is found by name in the assembly that holds frmProperties and is
        ' built with the component as its only constructor argument.
        Dim lista As Object = Activator.CreateInstance(GetType(frmProperties).Assembly.GetType("MeltaVik.CtlEntidadActionList"), componente)
        ' This is a late-bound call through Object, so the method name is only resolved at run
        ' time.
        lista.PropertiesControl()
    End Sub

    ''' <summary>
    ''' The order is rowid, code, detail, description, and the value lists given to Registros in the
    ''' tests follow it.
    ''' </summary>
    Private Shared ReadOnly CamposExt As String() = {"f_rowid", "f_id", "f_detalle", "f_descripcion"}

    ' Job 24
    <Fact>
    Public Sub Propiedades_MuestraValoresYSoloLasPestanasDelTipo()
        Dim ctl As New ctlEntidadVb6()
        ' The width is set before the dialog opens so the test can check that the dialog shows the
        ' current value.
        ctl.WidthtxtId = 80
        Dim lstPestanas As New List(Of String), strAncho As String = Nothing
        ' The callback only records what it reads into the locals. The assertions run after
        ' AccionPropiedades returns, once the dialog has been handled.
        Dim tmr = AlAbrir(Of frmProperties)(Sub(f)
                                                For Each pag As TabPage In DirectCast(Hallar(f, "UnoEETabControl1"), TabControl).TabPages
                                                    lstPestanas.Add(pag.Text)
                                                Next
                                                strAncho = Hallar(f, "txtWidthId").Text
                                                Hallar(f, "txtWidthId").Text = "95"
                                                DirectCast(Hallar(f, "cmdOk"), Button).PerformClick()
                                            End Sub)
        AccionPropiedades(ctl)
        Assert.Equal("80", strAncho)
        Assert.Equal({"Command", "Id", "Lista", "Descripcíon"}, lstPestanas.ToArray())
        Assert.Equal(95, ctl.WidthtxtId)
    End Sub

    ' Job 24: a control of no entity type gets no tab, and OK closes although the write fails.
    <Fact>
    Public Sub Propiedades_TipoAjenoSinPestanasYOkCierra()
        ' Starting at -1 means that if the callback never runs, the test fails instead of passing
        ' on a default of 0.
        Dim intPestanas As Integer = -1
        Dim tmr = AlAbrir(Of frmProperties)(Sub(f)
                                                intPestanas = DirectCast(Hallar(f, "UnoEETabControl1"), TabControl).TabPages.Count
                                                DirectCast(Hallar(f, "cmdOk"), Button).PerformClick()
                                            End Sub)
        ' A plain Button stands in for a component of no entity type.
        AccionPropiedades(New Button())
        Assert.Equal(0, intPestanas)
    End Sub

    ' Job 18
    <Fact>
    Public Sub EntidadExt_ModoFijadoSeLeeYElBotonConsulta()
        Dim ctl As New ctlEntidadExt With {.ForzarExista = False}
        ctl.ModoEntidadExt = ctlEntidadExt.pubEnumEntidadExt.EnumEntidadRef
        ' Reading the mode back confirms that the setter stored the value.
        Assert.Equal(ctlEntidadExt.pubEnumEntidadExt.EnumEntidadRef, ctl.ModoEntidadExt)
        Dim lstTipos As New List(Of Short), intPerdio As Integer
        ' The type arrives ByRef and is recorded. The handler then assigns pubRecEntidad, which
        ' the control reads once the event returns: rowid 5, code "T1", detail "02", description
        ' "Tienda".
        AddHandler ctl.ConsultarEntidad, Sub(ByRef t As Short)
                                             lstTipos.Add(t)
                                             ctl.pubRecEntidad = Registros(CamposExt, 5, "T1", "02", "Tienda")
                                         End Sub
        AddHandler ctl.LostFocusId, Sub() intPerdio += 1
        Dim frm = Mostrar(ctl)
        Dim cmd = DirectCast(Hallar(ctl, "cmdEntidad"), Button)
        cmd.PerformClick()
        ' One button click raises exactly one lookup, and in EnumEntidadRef mode its type argument
        ' is 1.
        Assert.Equal({1S}, lstTipos.ToArray())
        Assert.Equal("T1", ctl.ID) : Assert.Equal("02", ctl.Id_DetalleExt) : Assert.Equal("Tienda", ctl.Desc) : Assert.Equal(5, ctl.Rowid)
        ' Leaving the button tells the host, as leaving the code box does.
        cmd.Focus() : System.Windows.Forms.Application.DoEvents()
        ' The count is taken after focus reaches the button, so only the move from the button to
        ' txtDesc is measured.
        Dim intAntes = intPerdio
        Hallar(ctl, "txtDesc").Focus() : System.Windows.Forms.Application.DoEvents()
        Assert.Equal(intAntes + 1, intPerdio)
        frm.Close()
    End Sub

    ' Job 18: a code the host does not find.
    <Fact>
    Public Sub EntidadExt_NoEncontradaAvisaEntidadNoExiste()
        Dim ctl As New ctlEntidadExt With {.ForzarExista = False}
        Dim intNoExiste As Integer
        ' Assigning Nothing is how a host reports that no entity was found.
        AddHandler ctl.ConsultarEntidad, Sub(ByRef t As Short) ctl.pubRecEntidad = Nothing
        AddHandler ctl.EntidadNoExiste, Sub() intNoExiste += 1
        Dim frm = Mostrar(ctl)
        DirectCast(Hallar(ctl, "cmdEntidad"), Button).PerformClick()
        Assert.Equal(1, intNoExiste)
        ' After a failed lookup the code stays empty.
        Assert.Equal("", ctl.ID)
        frm.Close()
    End Sub

    ' Job 18 (issue 21): leaving the control drops the pending lookup, so going back into the
    ' code box neither repeats the lookup nor sends the focus to the description.
    <Fact>
    Public Sub EntidadExt_VolverAlCodigoNoRepiteLaConsulta()
        Dim ctl As New ctlEntidadExt
        Dim lstTipos As New List(Of Short)
        AddHandler ctl.ConsultarEntidad, Sub(ByRef t As Short)
                                             lstTipos.Add(t)
                                             ctl.pubRecEntidad = Registros(CamposExt, 5, "T1", "02", "Tienda")
                                         End Sub
        Dim frm = Mostrar(ctl)
        ' The extra box sits at Top 400, outside the entity control, so focusing it leaves the
        ' control.
        Dim txtOtro As New TextBox With {.Top = 400}
        frm.Controls.Add(txtOtro)
        Dim txtId = Hallar(ctl, "txtID")
        txtId.Focus() : System.Windows.Forms.Application.DoEvents()
        ' The code is typed while the code box has focus, so leaving the box (next line) is what
        ' starts the lookup.
        txtId.Text = "T1"
        txtOtro.Focus() : System.Windows.Forms.Application.DoEvents()
        txtId.Focus() : System.Windows.Forms.Application.DoEvents()
        ' Only the first exit ran a lookup; coming back into the box did not add a second entry.
        Assert.Equal({1S}, lstTipos.ToArray())
        Assert.True(txtId.Focused)
        frm.Close()
    End Sub

    ' Job 18 (issue 21): the only entity loads with its detail code and keeps its Rowid.
    <Fact>
    Public Sub EntidadExt_CargarUnicaEntidadLlenaDetalleYRowid()
        Dim ctl As New ctlEntidadExt
        AddHandler ctl.ConsultarEntidad, Sub(ByRef t As Short) ctl.pubRecEntidad = Registros(CamposExt, 7, "T2", "01", "Bodega")
        Dim frm = Mostrar(ctl)
        ' The single row filled by the handler is loaded without any click.
        ctl.CargarUnicaEntidad()
        Assert.Equal("T2", ctl.ID) : Assert.Equal("01", ctl.Id_DetalleExt) : Assert.Equal("Bodega", ctl.Desc) : Assert.Equal(7, ctl.Rowid)
        frm.Close()
    End Sub

    ' Job 17: the only asset loads with its sub-code and keeps its Rowid.
    <Fact>
    Public Sub EntidadAF_CargarUnicaEntidadLlenaSubcodigoYRowid()
        Dim ctl As New ctlEntidadAF
        AddHandler ctl.ConsultarEntidad, Sub(ByRef t As Short) ctl.pubRecEntidad = Registros(CamposExt, 4, "AF-11", "2", "Prensa")
        Dim frm = Mostrar(ctl)
        ctl.CargarUnicaEntidad()
        Assert.Equal("AF-11", ctl.ID) : Assert.Equal("002", ctl.Id_Adicion) : Assert.Equal("Prensa", ctl.Desc) : Assert.Equal(4, ctl.Rowid)
        frm.Close()
    End Sub

    ' Jobs 17 and 22 (frmEntidadVb6): several assets, the second row is picked in the dialog.
    <Fact>
    Public Sub EntidadAF_VariasFilasSeEligenEnElDialogo()
        Dim ctl As New ctlEntidadAF With {.ForzarExista = False}
        Dim intSel As Integer
        ' There are two rows of four values: rowid 1 "AF-09" and rowid 2 "AF-10".
        AddHandler ctl.ConsultarEntidad, Sub(ByRef t As Short) ctl.pubRecEntidad = Registros(CamposExt, 1, "AF-09", "0", "Torno", 2, "AF-10", "1", "Fresadora")
        AddHandler ctl.EntidadSeleccionada, Sub() intSel += 1
        Dim frm = Mostrar(ctl)
        Dim tmr = AlAbrir(Of frmEntidadVb6)(Sub(f)
                                                Dim grd = DirectCast(Hallar(f, "TDBGrid"), DataGridView)
                                                ' Rows(1) is the second row, so the picked asset is
                                                ' "AF-10" with rowid 2.
                                                grd.CurrentCell = grd.Rows(1).Cells(1)
                                                DirectCast(Hallar(f, "cmdAceptar"), Button).PerformClick()
                                            End Sub)
        DirectCast(Hallar(ctl, "cmdEntidad"), Button).PerformClick()
        Assert.Equal("AF-10", ctl.ID) : Assert.Equal("001", ctl.Id_Adicion) : Assert.Equal("Fresadora", ctl.Desc) : Assert.Equal(2, ctl.Rowid)
        ' EntidadSeleccionada is raised once for the pick made in the dialog.
        Assert.Equal(1, intSel)
        Assert.Equal(ctlEntidadAF.pubEnumEntidadAF.EnumEntidadAF, ctl.ModoEntidad())
        frm.Close()
    End Sub

    ' Job 17 (issue 21): after a loaded asset, a second ID typed and left is looked up.
    <Fact>
    Public Sub EntidadAF_SegundoIdTecleadoSeConsulta()
        Dim ctl As New ctlEntidadAF
        Dim lstIds As New List(Of String), lstRowids As New List(Of Integer), intNoExiste As Integer
        ' The handler records the ID at the moment of each lookup. "ZZ-99" returns Nothing.
        ' "AF-20" returns rowid 20, and any other ID, including the empty one from the button,
        ' returns "AF-10" with rowid 10.
        AddHandler ctl.ConsultarEntidad, Sub(ByRef t As Short)
                                             lstIds.Add(ctl.ID)
                                             ctl.pubRecEntidad = If(ctl.ID = "ZZ-99", Nothing, Registros(CamposExt, If(ctl.ID = "AF-20", 20, 10), If(ctl.ID = "AF-20", "AF-20", "AF-10"), "1", "Truck"))
                                         End Sub
        AddHandler ctl.EntidadNoExiste, Sub() intNoExiste += 1
        Dim frm = Mostrar(ctl)
        Dim txtOtro As New TextBox With {.Top = 400}
        frm.Controls.Add(txtOtro)
        ' The button lookup runs with an empty ID, which gives the first entry "" and rowid 10.
        DirectCast(Hallar(ctl, "cmdEntidad"), Button).PerformClick()
        lstRowids.Add(ctl.Rowid)
        Dim txtId = Hallar(ctl, "txtID")
        For Each strId In {"AF-20", "ZZ-99"}
            txtId.Focus() : System.Windows.Forms.Application.DoEvents()
            txtId.Text = strId
            ' Moving focus to txtOtro leaves the code box, which starts the lookup for the typed
            ' ID.
            txtOtro.Focus() : System.Windows.Forms.Application.DoEvents()
            lstRowids.Add(ctl.Rowid)
        Next
        Assert.Equal({"", "AF-20", "ZZ-99"}, lstIds.ToArray())
        ' A code that is not found resets Rowid to 0.
        Assert.Equal({10, 20, 0}, lstRowids.ToArray())
        Assert.Equal(1, intNoExiste)
        frm.Close()
    End Sub

    ' Jobs 21 and 22 (frmConsultaUnoee): typing "BO" finds the row, Aceptar returns it.
    <Fact>
    Public Sub Consulta_EstiloUnoEEBuscaYDevuelveLaFila()
        Dim ctl As New cmdConsulta()
        ' There are two rows; typing "BO" in the dialog has to reach the second one, "BOG".
        ctl.AdoRecordset = Registros({"f_tag", "f_codigo", "f_desc"}, "t1", "MED", "Medellín", "t2", "BOG", "Bogotá")
        Dim intPost As Integer
        AddHandler ctl.PostSet, Sub() intPost += 1
        Dim frm = Mostrar(ctl)
        Dim tmr = AlAbrir(Of frmConsultaUnoee)(Sub(f)
                                                   ' The keys go to the dialog form itself, not to a
                                                   ' child control.
                                                   Teclas(f, Keys.B, Keys.O)
                                                   DirectCast(Hallar(f, "Command1"), Button).PerformClick()
                                               End Sub)
        DirectCast(Hallar(ctl, "command1"), Button).PerformClick()
        Assert.Equal("t2", ctl.Tag) : Assert.Equal("BOG", ctl.Codigo) : Assert.Equal("Bogotá", ctl.Descripcion)
        ' PostSet is raised once, after the returned row is set.
        Assert.Equal(1, intPost)
        frm.Close()
    End Sub

    ' Jobs 21 and 23 (frmConsultaPDV): the typed code picks the row; Escape cancels with empty values.
    <Fact>
    Public Sub Consulta_EstiloPDVBuscaYEscapeCancela()
        Dim ctl As New cmdConsulta() With {.Estilo = clsGeneral.pubEnumEstilo.PDV}
        Dim frm = Mostrar(ctl)
        Dim tmr = AlAbrir(Of frmConsultaPDV)(Sub(f)
                                                 Teclas(f, Keys.B, Keys.O)
                                                 Teclas(f, Keys.Enter)
                                             End Sub)
        ctl.AdoRecordset = Registros({"f_tag", "f_codigo", "f_desc"}, "t1", "MED", "Medellín", "t2", "BOG", "Bogotá")
        DirectCast(Hallar(ctl, "command1"), Button).PerformClick()
        Assert.Equal("t2", ctl.Tag) : Assert.Equal("BOG", ctl.Codigo) : Assert.Equal("Bogotá", ctl.Descripcion)
        ' ProcessCmdKey is resolved on the dialog's own type and called with an empty Message,
        ' because Teclas only reaches OnKeyDown and OnKeyUp.
        tmr = AlAbrir(Of frmConsultaPDV)(Sub(f) f.GetType().GetMethod("ProcessCmdKey", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {New Message(), Keys.Escape}))
        ' The same two rows are given again for the second dialog.
        ctl.AdoRecordset = Registros({"f_tag", "f_codigo", "f_desc"}, "t1", "MED", "Medellín", "t2", "BOG", "Bogotá")
        DirectCast(Hallar(ctl, "command1"), Button).PerformClick()
        ' A cancel leaves all three values as empty strings rather than keeping the previous pick.
        Assert.Equal("", ctl.Tag) : Assert.Equal("", ctl.Codigo) : Assert.Equal("", ctl.Descripcion)
        frm.Close()
    End Sub

    ' Jobs 21 and 22 (frmConsulta): keys typed in the grid, Enter returns the row and leaves the
    ' recordset on it.
    <Fact>
    Public Sub Consulta_EstiloVB6BuscaEnLaGrillaYEnterDevuelve()
        Dim ctl As New cmdConsulta() With {.Estilo = clsGeneral.pubEnumEstilo.VB6}
        Dim rs = Registros({"f_tag", "f_codigo", "f_desc"}, "t1", "MED", "Medellín", "t2", "BOG", "Bogotá", "t3", "CAL", "Cali")
        ctl.AdoRecordset = rs
        Dim frm = Mostrar(ctl)
        ' The keys go to the grid grdConsulta1: "C" matches "CAL", and Enter returns that row.
        Dim tmr = AlAbrir(Of frmConsulta)(Sub(f) Teclas(Hallar(f, "grdConsulta1"), Keys.C, Keys.Enter))
        DirectCast(Hallar(ctl, "command1"), Button).PerformClick()
        Assert.Equal("t3", ctl.Tag) : Assert.Equal("CAL", ctl.Codigo) : Assert.Equal("Cali", ctl.Descripcion)
        ' AbsolutePosition counts from 1, so 3 means the recordset is left on the third row,
        ' "CAL".
        Assert.Equal(3, rs.AbsolutePosition)
        ' A row with no code before the match does not stop the search.
        ctl.AdoRecordset = Registros({"f_tag", "f_codigo", "f_desc"}, "t0", Nothing, "Sin código", "t3", "CAL", "Cali")
        tmr = AlAbrir(Of frmConsulta)(Sub(f) Teclas(Hallar(f, "grdConsulta1"), Keys.C, Keys.Enter))
        DirectCast(Hallar(ctl, "command1"), Button).PerformClick()
        Assert.Equal("t3", ctl.Tag)
        frm.Close()
    End Sub

    ' Job 23 (frmEntidadPDV, frmHerencia): Escape closes the touch dialog as a cancel.
    <Fact>
    Public Sub EntidadPDV_EscapeCierraComoCancelar()
        ' This recordset has no detail column, only rowid, code and description.
        Dim frmPdv As New frmEntidadPDV With {.pubAdoRecordset = Registros({"f_rowid", "f_id", "f_descripcion"}, 7, "A1", "Main", 9, "B2", "Bogotá")}
        Dim intFilas As Integer = -1
        Dim tmr = AlAbrir(Of frmEntidadPDV)(Sub(f)
                                                ' The grid is used late bound through Object, and
                                                ' its row count is read from MainView.
                                                Dim grd As Object = Hallar(f, "TDBGrid")
                                                intFilas = grd.MainView.RowCount
                                                f.GetType().GetMethod("ProcessCmdKey", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {New Message(), Keys.Escape})
                                            End Sub)
        ' ShowDialog blocks until the Escape handled in the callback closes the form.
        frmPdv.ShowDialog()
        Assert.Equal(2, intFilas)
        Assert.False(frmPdv.pubBlnAceptarCancelar)
    End Sub

    ' Job 19: plate mode, a typed plate is looked up on leaving the box.
    <Fact>
    Public Sub EntidadVehiculo_MatriculaTecleadaSeConsulta()
        Dim ctl As New ctlEntidadVehiculo With {.ForzarExista = False}
        Dim lstModos As New List(Of ctlEntidadVehiculo.EnumVehiculoEntidad), intNoExiste As Integer
        ' This event's signature differs from the other entity controls: the type is an Integer
        ' and the mode is also passed ByRef.
        AddHandler ctl.ConsultarEntidad, Sub(ByRef t As Integer, ByRef modo As ctlEntidadVehiculo.EnumVehiculoEntidad)
                                             lstModos.Add(modo)
                                             ' Only "ABC123" is found, with rowid 31; any other
                                             ' plate returns Nothing.
                                             ctl.pubRecEntidad = If(ctl.ID = "ABC123", Registros({"f_rowid", "f_id", "f_descripcion"}, 31, "ABC123", "Camión"), Nothing)
                                         End Sub
        AddHandler ctl.EntidadNoExiste, Sub() intNoExiste += 1
        Dim frm = Mostrar(ctl)
        DirectCast(Hallar(ctl, "cmdCambiarEntidad"), Button).PerformClick()
        Assert.Equal(ctlEntidadVehiculo.EnumVehiculoEntidad.EnumMatricula, ctl.ModoEntidad())
        For Each strPlaca In {"XYZ999", "ABC123"}
            Hallar(ctl, "txtID").Focus() : System.Windows.Forms.Application.DoEvents()
            Hallar(ctl, "txtID").Text = strPlaca
            ' Moving focus to cmdEntidad leaves the code box and runs the lookup for the typed
            ' plate: "XYZ999" fails and "ABC123" is found.
            Hallar(ctl, "cmdEntidad").Focus() : System.Windows.Forms.Application.DoEvents()
        Next
        Assert.Equal({ctlEntidadVehiculo.EnumVehiculoEntidad.EnumMatricula, ctlEntidadVehiculo.EnumVehiculoEntidad.EnumMatricula}, lstModos.ToArray())
        Assert.Equal(1, intNoExiste)
        Assert.Equal("ABC123", ctl.ID) : Assert.Equal("Camión", ctl.Desc) : Assert.Equal(31, ctl.Rowid)
        ' After an automatic fill that finds nothing, an edit still raises LimpioEntidad.
        Dim intLimpio As Integer
        AddHandler ctl.LimpioEntidad, Sub() intLimpio += 1
        Hallar(ctl, "txtID").Text = "XYZ999"
        ctl.LlenarAutomaticamente()
        Hallar(ctl, "txtID").Text = "XYZ99"
        ' The count of 2 covers both edits, the one before the automatic fill and the one after
        ' it.
        Assert.Equal(2, intLimpio)
        ' Enter in the box keeps the mode and the typed serial; Ctrl+M still picks plate mode.
        DirectCast(Hallar(ctl, "cmdCambiarEntidad"), Button).PerformClick()
        ' A mouse press followed by a release at (5,5) focuses the box through real input, unlike
        ' the direct method calls made by Teclas.
        RatonReal(Hallar(ctl, "txtID"), 5, 5, True, MouseButtons.Left) : RatonReal(Hallar(ctl, "txtID"), 5, 5, False, MouseButtons.Left)
        TeclasReales("type S1", "key Return")
        ' Only the prefix "S1" is asserted for the typed serial.
        Assert.Equal(ctlEntidadVehiculo.EnumVehiculoEntidad.EnumSerie, ctl.ModoEntidad()) : Assert.StartsWith("S1", ctl.ID)
        TeclasReales("key ctrl+m")
        Assert.Equal(ctlEntidadVehiculo.EnumVehiculoEntidad.EnumMatricula, ctl.ModoEntidad())
        frm.Close()
    End Sub

    ' Job 20: two staff members added through the search window, the first removed through the
    ' removal window; the three lists keep the same positions.
    <Fact>
    Public Sub EntidadFuncionario_AgregaYQuitaFuncionarios()
        Dim ctl As New ctlEntidadFuncionario()
        ' The rowid column is "f_rowid_tercero", which Registros makes Int32 because of its
        ' prefix.
        ctl.pubRecEntidad = Registros({"f_rowid_tercero", "f_id", "f_nombre_tercero"}, 11, "F1", "Ana Gómez", 17, "F7", "Luis Pérez", 23, "F9", "Marta Ríos")
        Dim frm = Mostrar(ctl)
        For Each strBusca In {"luis", "ana", "luis"}
            DirectCast(Hallar(ctl, "btnMas"), Button).PerformClick()
            ' The newest open search window is taken, the one just opened by btnMas.
            Dim frmBuscar = System.Windows.Forms.Application.OpenForms.OfType(Of frmEntidadFuncBuscar)().Last()
            Hallar(frmBuscar, "txtBuscarFunc").Text = strBusca
            Teclas(Hallar(frmBuscar, "txtBuscarFunc"), Keys.S)
            DirectCast(Hallar(frmBuscar, "btnAceptar"), Button).PerformClick()
        Next
        ' Names appear in the order they were added, joined by ";", and the rowids and codes on
        ' the next line keep the same positions.
        Assert.Equal("Luis Pérez;Ana Gómez", Hallar(ctl, "txtFunc").Text)
        Assert.Equal("17;11", ctl.pubStrRowidTercero) : Assert.Equal("F7;F1", ctl.pubStrIdFuncionarios)
        DirectCast(Hallar(ctl, "btnMenos"), Button).PerformClick()
        Dim frmQuitar = System.Windows.Forms.Application.OpenForms.OfType(Of frmEntidadFuncEliminar)().Last()
        Dim grd = DirectCast(Hallar(frmQuitar, "grdFuncionarios"), DataGridView)
        ' Setting cell 0 of row 0 to 1 marks the first listed member, Luis Pérez, for removal.
        grd.Rows(0).Cells(0).Value = 1
        DirectCast(Hallar(frmQuitar, "btnAceptar"), Button).PerformClick()
        Assert.Equal("Ana Gómez", Hallar(ctl, "txtFunc").Text)
        ' After Luis Pérez is removed, the rowid and code lists drop the same position as the name
        ' list.
        Assert.Equal("11", ctl.pubStrRowidTercero) : Assert.Equal("F1", ctl.pubStrIdFuncionarios)
        ' A row picked in the grid after a search is the one added.
        DirectCast(Hallar(ctl, "btnMas"), Button).PerformClick()
        Dim frmElegir = System.Windows.Forms.Application.OpenForms.OfType(Of frmEntidadFuncBuscar)().Last()
        Hallar(frmElegir, "txtBuscarFunc").Text = "luis"
        Teclas(Hallar(frmElegir, "txtBuscarFunc"), Keys.S)
        Dim grdElegir = DirectCast(Hallar(frmElegir, "grdFuncionarios"), DataGridView)
        ' Rows(2) is Marta Ríos even though "luis" was typed, so the row picked in the grid takes
        ' precedence over the search text. The column is found by its name,
        ' "Col_f_nombre_tercero".
        grdElegir.CurrentCell = grdElegir.Rows(2).Cells(grdElegir.Columns("Col_f_nombre_tercero").Index)
        DirectCast(Hallar(frmElegir, "btnAceptar"), Button).PerformClick()
        Assert.Equal("Ana Gómez;Marta Ríos", Hallar(ctl, "txtFunc").Text)
        Assert.Equal("11;23", ctl.pubStrRowidTercero) : Assert.Equal("F1;F9", ctl.pubStrIdFuncionarios)
        frm.Close()
    End Sub

    ' Job 20 (issue 21): each list a host assigns starts the lists anew.
    <Fact>
    Public Sub EntidadFuncionario_ListaAsignadaEmpiezaDeNuevo()
        Dim ctl As New ctlEntidadFuncionario()
        ctl.pubRecEntidad = Registros({"f_rowid_tercero", "f_id", "f_nombre_tercero"}, 11, "F1", "Ana Gómez", 13, "F3", "Luis Pérez", 17, "F7", "Marta Ruiz")
        Dim frm = Mostrar(ctl)
        ctl.pubStrIdFuncionarios = "F3;F1"
        ' This assignment replaces the list set just before: rowid "17" alone gives Marta Ruiz
        ' with code "F7", and "F3;F1" is dropped.
        ctl.pubStrRowidTercero = "17"
        Assert.Equal("Marta Ruiz", Hallar(ctl, "txtFunc").Text)
        Assert.Equal("17", ctl.pubStrRowidTercero) : Assert.Equal("F7", ctl.pubStrIdFuncionarios)
        ' Assigning the codes rebuilds the rowid list too: "F1" gives rowid "11".
        ctl.pubStrIdFuncionarios = "F1"
        Assert.Equal("11", ctl.pubStrRowidTercero) : Assert.Equal("F1", ctl.pubStrIdFuncionarios)
        frm.Close()
    End Sub
End Class
