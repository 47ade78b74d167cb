Imports MeltaVik
Imports UnoEEDatos
Imports WinApp = System.Windows.Forms.Application

' Jobs 34-45: the query grid's dialogs (formulas, decimals, zoom, save as, title), the formula editor,
' navigators, report selector, query monitor, print document and the "preparing" notice; issue 11 resources.
Public Class ConsultaDialogosTests

    ' Clicks a button and hands back the text of any message box it opened (closed, so the test never blocks).
    Private Shared Function Clic(padre As Control, strNombre As String) As List(Of String)
        Dim msgs As New List(Of String), tm = CerrarMensaje(msgs)
        DirectCast(Hallar(padre, strNombre), Button).PerformClick()
        WinApp.DoEvents()
        tm.Stop()
        Return msgs
    End Function

    Private Shared Function Recordset(campos As String(), ParamArray filas As Object()()) As clsRecordset
        Dim rs As New clsRecordset
        For Each strCampo In campos
            Dim tipo = If(strCampo.StartsWith("s_"), DbType.String, If(strCampo.StartsWith("t_"), DbType.Date, DbType.Int32))
            rs.Fields.Append(strCampo.Replace("s_", "").Replace("t_", ""), tipo, 40)
        Next
        rs.Open()
        For Each fila In filas
            rs.AddNew(campos.Select(Function(c) c.Replace("s_", "").Replace("t_", "")).ToArray(), fila)
        Next
        rs.MoveFirst()
        Return rs
    End Function

    ' Job 39: F4 on a detail row of the field selector opens the title dialog: Aceptar renames the row (a blank
    ' title falls back to the default), Cerrar keeps it. Each gives the selector back, and the selector's Cerrar
    ' gives the host form back (issue 18).
    <Fact>
    Public Sub EditarTitulo_TituloEnBlancoVuelveAlPredeterminado()
        Dim ctl = Consulta()
        Dim lstTitulos As New List(Of String), lstSelectorHabilitado As New List(Of Boolean)
        AlAbrir(Of frmSelectorCampos)(Sub(sel)
                                          Dim fgDetalle As C1.Win.C1FlexGrid.C1FlexGrid = Hallar(sel, "fgDetalle")
                                          fgDetalle.Row = Enumerable.Range(1, fgDetalle.Rows.Count - 1).Single(Function(r) CStr(fgDetalle.GetData(r, 0)) = "cant")
                                          For Each strEscrito In {"   ", "Total COP", Nothing}
                                              AlAbrir(Of frmEditarTitulo)(Sub(f)
                                                                              If strEscrito Is Nothing Then
                                                                                  Hallar(Of Button)(f, "cmdCerrar").PerformClick()
                                                                              Else
                                                                                  Hallar(f, "txtTituloActual").Text = strEscrito
                                                                                  Hallar(Of Button)(f, "cmdAceptar").PerformClick()
                                                                              End If
                                                                          End Sub)
                                              GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(fgDetalle, {New KeyEventArgs(Keys.F4)})
                                              lstTitulos.Add(CStr(fgDetalle.GetData(fgDetalle.Row, 4)))
                                              lstSelectorHabilitado.Add(sel.Enabled)
                                          Next
                                          Hallar(Of Button)(sel, "cmdCerrar").PerformClick()
                                      End Sub)
        Herramienta(ctl, "tool", "bSelectorCampo")
        Assert.Equal({"Cantidad", "Total COP", "Total COP"}, lstTitulos)
        Assert.Equal({True, True}, lstSelectorHabilitado.Take(2))
        Assert.True(lstSelectorHabilitado(2))
        Assert.True(ctl.FindForm().Enabled)
    End Sub

    ' Job 38: "Salvar como" in the field selector: a blank name keeps Aceptar off; a save the host refuses
    ' keeps the dialog open; Cerrar closes it and gives the selector back, whose Cerrar gives the host form
    ' back (issue 18).
    <Fact>
    Public Sub SalvarComo_NombreEnBlancoYSalvarFallido()
        Dim ctl = Consulta()
        AddHandler ctl.Salvar, Sub() If ctl.ctlInfo.PubBlnValidarNombreConsulta Then ctl.ctlInfo.PubBlnSalvarValido = False
        Dim lstAceptar As New List(Of Boolean), lstMensajes As List(Of String) = Nothing, blnAbiertoTrasFallo As Boolean
        Dim frmSalvar As frmSalvarComo = Nothing, blnSelectorHabilitado As Boolean, blnSelectorAbierto As Boolean
        AlAbrir(Of frmSelectorCampos)(Sub(sel)
                                          AlAbrir(Of frmSalvarComo)(Sub(frm)
                                                                        frmSalvar = frm
                                                                        Dim txt = Hallar(frm, "txtNombreConsulta"), cmd = Hallar(frm, "cmdAceptar")
                                                                        lstAceptar.Add(cmd.Enabled)
                                                                        txt.Text = "  " : lstAceptar.Add(cmd.Enabled)
                                                                        txt.Text = "Ventas Q1" : lstAceptar.Add(cmd.Enabled)
                                                                        lstMensajes = Clic(frm, "cmdAceptar")
                                                                        blnAbiertoTrasFallo = frm.Visible
                                                                        Hallar(Of Button)(frm, "cmdCerrar").PerformClick()
                                                                    End Sub)
                                          Hallar(Of Button)(sel, "cmdSalvarComo").PerformClick()
                                          blnSelectorHabilitado = sel.Enabled AndAlso sel.Visible
                                          ' A failed save closed from the title bar leaves the selector open with its edits.
                                          AlAbrir(Of frmSalvarComo)(Sub(frm)
                                                                        Hallar(frm, "txtNombreConsulta").Text = "Ventas Q2"
                                                                        Clic(frm, "cmdAceptar")
                                                                        frm.Close()
                                                                    End Sub)
                                          Hallar(Of Button)(sel, "cmdSalvarComo").PerformClick()
                                          blnSelectorAbierto = Not sel.IsDisposed
                                          If blnSelectorAbierto Then Hallar(Of Button)(sel, "cmdCerrar").PerformClick()
                                      End Sub)
        Herramienta(ctl, "tool", "bSelectorCampo")
        Assert.Equal({False, False, True}, lstAceptar)
        Assert.Empty(lstMensajes)
        Assert.True(blnAbiertoTrasFallo)
        Assert.False(frmSalvar.pubBlnSalvar)
        Assert.True(frmSalvar.IsDisposed)
        Assert.True(blnSelectorHabilitado)
        Assert.True(blnSelectorAbierto)
        Assert.True(ctl.FindForm().Enabled)
    End Sub

    ' Job 45
    <Fact>
    Public Sub Preparando_SeMuestraYSeOculta()
        Dim Abierto = Function() WinApp.OpenForms.OfType(Of frmPreparando)().FirstOrDefault()
        ModGenerales.OcultarPreparando()   ' nothing open: nothing happens
        ModGenerales.MostrarPreparando("Generando informe")
        Dim frm = Abierto()
        Assert.True(frm.Visible)
        Assert.Equal("Generando informe", frm.Caption)
        Assert.Equal("Generando informe", frm.lblMensaje.Text)
        ModGenerales.OcultarPreparando()
        Assert.Null(Abierto())
    End Sub

    ' Job 44 (issue 4): the data control moves a 3-record recordset and refreshes a bound box; a WillMove
    ' handler that cancels stops the move. Null fields empty the check box, masked box and date picker.
    <Fact>
    Public Sub Adodc_NavegaYWillMoveCancela()
        Dim ado As New ctlAdodcVb6 With {.Name = "adoDatos"}
        Dim txt As New UnoEETextBoxVb6 With {.Name = "txtNombre", .DataSourceVb6 = "adoDatos", .DataField = "nombre", .Top = 40}
        Dim chk As New UnoEECheckBoxVb6 With {.Name = "chkActivo", .DataSourceVb6 = "adoDatos", .DataField = "activo"}
        Dim msk As New UnoEEMaskedTextBoxVb6 With {.Name = "mskCodigo", .DataSourceVb6 = "adoDatos", .DataField = "codigo"}
        Dim dtp As New UnoEEDateTimePickerVb6 With {.Name = "dtpFecha", .DataSourceVb6 = "adoDatos", .DataField = "fecha"}
        Dim frm = Mostrar(ado)
        frm.Controls.AddRange({chk, msk, dtp, txt})
        Dim lstEventos As New List(Of String), blnCancelar As Boolean
        AddHandler ado.WillMove, Sub(r, ByRef s, rs)
                                     lstEventos.Add("Will" & r)
                                     If blnCancelar Then s = ctlAdodc.EventStatusEnum.adStatusCancel
                                 End Sub
        AddHandler ado.MoveComplete, Sub(r, er, ByRef s, rs) lstEventos.Add("Complete" & r)
        AddHandler ado.IrASiguiente, Sub(s, e) lstEventos.Add("Siguiente")
        txt.DataSource = Recordset({"id", "s_nombre", "activo", "s_codigo", "t_fecha"}, {1, "Café", 1, "A1", #1/2/2024#}, {2, "Pan", 1, "B2", #1/3/2024#}, {3, "Sal", Nothing, Nothing, Nothing})
        ModGenerales.AsignaRecordsetAdodc(ado, CObj(txt), True)
        Assert.Equal("Café", txt.Text)
        Clic(ado, "btnSiguiente")
        Assert.Equal("Pan", txt.Text)
        Assert.Equal(#1/3/2024#, DirectCast(dtp, DateTimePicker).Value)
        Assert.Equal(2, ado.Recordset.AbsolutePosition)
        Assert.Equal({"Will" & ctlAdodc.EventReasonEnum.adRsnMoveNext, "Siguiente", "Complete" & ctlAdodc.EventReasonEnum.adRsnMoveNext}, lstEventos.ToArray())
        blnCancelar = True : lstEventos.Clear()
        Clic(ado, "btnUltimo")
        Assert.Equal("Pan", txt.Text)
        Assert.Equal({"Will" & ctlAdodc.EventReasonEnum.adRsnMoveLast}, lstEventos.ToArray())
        blnCancelar = False
        Clic(ado, "btnUltimo")
        Assert.Equal("Sal", txt.Text)
        Assert.False(chk.Checked)
        Assert.Equal("", msk.Text)
        Assert.Equal(Today, DirectCast(dtp, DateTimePicker).Value)
        frm.Close()
    End Sub

    ' Job 43 (issue 8): the header holds its text and what was queued before it; what comes after goes
    ' into the body, which grows to a second page.
    <Fact>
    Public Sub Print_DocumentoDeUnaPaginaConEncabezadoYParrafo()
        Dim ctl As New ctlPrint
        Dim intTrasEncabezado As Integer
        AddHandler ctl.AfterHeader_vb6, Sub() intTrasEncabezado += 1
        ctl.StartDoc()
        ctl.Paragraph = ""          ' empty: stored, nothing queued
        ctl.Paragraph = "Informe mensual"
        ctl.Header = "Ventas"
        ctl.Paragraph = "Línea 1"
        ctl.Footer = "Informe mensual de ventas por bodega - Mi Empresa S.A.S. - NIT 900.123.456-7 - Calle 10 # 20-30"
        ctl.EndDoc()
        Assert.Equal(1, ctl.PageCount)
        Assert.Equal(1, intTrasEncabezado)
        Dim doc As C1.C1Preview.C1PrintDocument = DirectCast(Hallar(ctl, "printViewer"), C1.Win.C1Preview.C1PrintPreviewControl).Document
        Dim textos = DirectCast(doc.PageLayout.PageHeader, C1.C1Preview.RenderArea).Children.OfType(Of C1.C1Preview.RenderText).Select(Function(r) r.Text)
        Assert.Equal({"Ventas", "Informe mensual", vbCr}, textos.ToArray())
        For i = 1 To 80
            ctl.Paragraph = "Línea " & i
        Next
        ctl.EndDoc()
        Assert.True(ctl.PageCount > 1)
    End Sub

    ' Job 35: a formula kept by rowid shows by name and number, converts back and validates; modify mode replaces whole tokens.
    <Fact>
    Public Sub Formula_ConvierteYValida()
        Dim filas = Recordset({"rowid", "numero", "s_nombre", "tipo"}, {42, 12, "Ventas", 1}, {43, 3, "Costo", 1}, {50, 20, "Margen", 1})
        filas.MoveLast()
        Dim ctl As New ctlFormulaVb6
        Dim frm = Mostrar(ctl)
        Dim lstErrores As New List(Of String)
        AddHandler ctl.Error_vb6, Sub(ByRef n, ByRef d) lstErrores.Add(n & " " & d)
        ctl.Iniciar("", "[Rowid42]-[Rowid43]", filas, "nombre", "numero", "tipo", "rowid")
        Assert.Equal("[F12 Ventas]-[F3 Costo]", ctl.Formula("nombre"))
        Assert.Equal("[Fila12]-[Fila3]", ctl.Formula("NUMERO"))
        Assert.Equal("[Rowid42]*[2.5]", ctl.Convertir("[F12 Ventas]*[2.5]", "NOMBRE", "ROWID"))
        Assert.Equal("[Rowid0]", ctl.Convertir("[F9 Nadie]", "NOMBRE", "ROWID"))
        Dim lngNumero As Long, strMensaje As String = ""
        Assert.True(ctl.ValidacionOK(lngNumero, strMensaje))
        Assert.Equal(108, lngNumero)
        Assert.Equal(Modulo("ModFormula", "LeerRecursoCadena", 108L), strMensaje)
        Clic(ctl, "cmdValidar")
        Assert.Equal({"108 " & strMensaje}, lstErrores.ToArray())
        ' Mistakes: an unclosed parenthesis, then two operands with no operator.
        ctl.Iniciar("", "([Rowid42]-[Rowid43]", filas, "nombre", "numero", "tipo", "rowid")
        Assert.False(ctl.ValidacionOK(lngNumero, strMensaje))
        Assert.Equal(107, lngNumero)
        Clic(ctl, "cmdValidar")
        ' A ')' left over after a complete expression.
        ctl.Iniciar("", "[Rowid42]-[Rowid43])", filas, "nombre", "numero", "tipo", "rowid")
        Assert.False(ctl.ValidacionOK(lngNumero, strMensaje))
        Assert.Equal(109, lngNumero)
        ctl.Iniciar("", "[Rowid42][Rowid43]", filas, "nombre", "numero", "tipo", "rowid")
        Assert.False(ctl.ValidacionOK(lngNumero, strMensaje))
        Assert.Equal(103, lngNumero)
        Assert.Contains("[F3 Costo]", strMensaje)
        Assert.StartsWith("109 ", lstErrores(1))
        ' Modify mode: the '(' clicked is replaced by "[F3 Costo]", and that whole operand then by "[F12 Ventas]".
        ctl.Iniciar("", "([Rowid42])-[Rowid43]", filas, "nombre", "numero", "tipo", "rowid")
        Dim txt As TextBox = Hallar(ctl, "txtFormula"), lst As ListBox = Hallar(ctl, "lstOpera")
        RatonReal(txt, txt.GetPositionFromCharIndex(0).X + 1, txt.Height \ 2, True, MouseButtons.Left, True)
        DirectCast(Hallar(ctl, "optModo_1"), RadioButton).PerformClick()
        For Each i In {4, 3}
            Dim rc = lst.GetItemRectangle(i)
            RatonReal(lst, rc.X + 10, rc.Y + rc.Height \ 2, True, MouseButtons.Left, True)
            RatonReal(lst, rc.X + 10, rc.Y + rc.Height \ 2, True, MouseButtons.Left, True)
        Next
        Assert.Equal("[F12 Ventas][F12 Ventas])-[F3 Costo]", txt.Text)
        frm.Close()
    End Sub
    ' A query grid as ctlFlexConsulta shows it: header row 0, column 0 unused, data from row 1.
    Private Shared Function Grilla(intFilas As Integer) As C1.Win.C1FlexGrid.C1FlexGrid
        Dim flex As New C1.Win.C1FlexGrid.C1FlexGrid
        flex.Cols.Count = 4 : flex.Rows.Count = intFilas + 1
        flex.SetData(0, 1, "Código") : flex.SetData(0, 2, "Oculta") : flex.SetData(0, 3, "Valor")
        flex.Cols(2).Visible = False
        For r = 1 To intFilas
            flex.SetData(r, 1, "C" & r) : flex.SetData(r, 3, r * 10)
        Next
        Return flex
    End Function

    ' A click on a toolbar button, which a user can give only to an enabled button.
    Private Shared Sub Herramienta(ctl As Control, strBarra As String, strBoton As String)
        Dim objBoton = DirectCast(Hallar(ctl, strBarra), ToolStrip).Items(strBoton)
        Assert.True(objBoton.Enabled, strBoton)
        objBoton.PerformClick()
        WinApp.DoEvents()
    End Sub

    ' Job 40: Next from row 3 selects 4; a group node is skipped; at the last row nothing moves.
    <Fact>
    Public Sub FlexNavegar_SiguienteSaltaNodosYSeDetieneAlFinal()
        Dim flex = Grilla(9)
        flex.Rows(5).IsNode = True
        Dim nav As New ctlFlexNavegar With {.pubFlexConsulta = flex}
        Dim lstFilas As New List(Of Long)
        AddHandler nav.LlenarControles, Sub(ByRef r As Long) lstFilas.Add(r)
        Dim frm = Mostrar(nav)
        flex.Row = 3
        Dim blnMovio As Boolean
        nav.MoveNext(blnMovio)
        Assert.True(blnMovio)
        Assert.Equal(4, flex.Row)
        Herramienta(nav, "Tool", "btnTool_2")
        Assert.Equal(6, flex.Row)
        Herramienta(nav, "Tool", "btnTool_3")
        nav.MoveNext(blnMovio)
        Assert.False(blnMovio)
        Assert.Equal(9, flex.Row)
        Herramienta(nav, "Tool", "btnTool_0")
        nav.MovePrevious(blnMovio)
        Assert.False(blnMovio)
        Assert.Equal({4L, 6L, 9L, 1L}, lstFilas.ToArray())
        frm.Close()
    End Sub

    ' Job 37: the current row as a list of its visible columns; the navigator steps to the next row. Opened
    ' from the toolbar, Cerrar gives the host form back (issue 18).
    <Fact>
    Public Sub Zoom_MuestraLaFilaYNavega()
        Dim ctl = Consulta()
        ctl.pubVSFlexConsulta.Row = 1
        Dim lstVistas As New List(Of String()), intAlto As Integer
        AlAbrir(Of frmZoom)(Sub(frm)
                                Dim zoom As C1.Win.C1FlexGrid.C1FlexGrid = Hallar(frm, "fgZoom")
                                Dim Filas = Function() Enumerable.Range(1, zoom.Rows.Count - 1).Select(Function(r) CStr(zoom.GetData(r, 0) & zoom.GetData(r, 1))).ToArray()
                                lstVistas.Add(Filas())
                                intAlto = frm.Height - zoom.Rows.Count * zoom.Rows(1).HeightDisplay
                                Herramienta(Hallar(frm, "ctlFlexNavegar"), "Tool", "btnTool_2")
                                lstVistas.Add(Filas())
                                Hallar(Of Button)(frm, "cmdCerrar").PerformClick()
                            End Sub)
        Herramienta(ctl, "tool", "bZoom")
        Assert.Equal(77, intAlto)
        Assert.Equal({"Código :A1", "Cantidad :5", "Tasa :3"}, lstVistas(0))
        Assert.Equal({"Código :B2", "Cantidad :7", "Tasa :1"}, lstVistas(1))
        Assert.True(ctl.FindForm().Enabled)
    End Sub
    ' Job 41 (issue 13): the host lists three saved reports and the last used one is preselected; picking
    ' another loads it; a blank title falls back to "Reporte #<TipoReporte>"; the combo's focus sets its help id.
    <Fact>
    Public Sub Informe_ListaReportesYTituloPredeterminado()
        Dim ctl As New ctlInforme With {.HelpContexIdCboReporte = 55}
        Dim frm = Mostrar(ctl)
        Dim lst As New List(Of String)
        AddHandler ctl.LeerTodosReportes, Sub() ctl.AdoRecordset = Recordset({"s_nombre", "s_parametros"}, {"<Predeterminado>", ""}, {"Ventas Q1", "a"}, {"Costos", "b"})
        AddHandler ctl.LeerUltimoUsado, Sub(intTipo, ByRef strNombre, strUsuario, ByRef strCreador) If strNombre = "" Then strNombre = "Costos"
        AddHandler ctl.LeerYLlenarForma, Sub() lst.Add(ctl.NombreReporte)
        AddHandler ctl.ClickCombo, Sub(c) lst.Add("Click")
        ctl.TipoReporte = 7
        Assert.Equal("Reporte #7", ctl.TituloLbl)
        ctl.LlenarComboReportes()
        Dim cbo As ComboBox = Hallar(ctl, "cboReporte")
        Assert.Equal({"<Predeterminado>", "Ventas Q1", "Costos"}, cbo.Items.Cast(Of String)().ToArray())
        Assert.Equal("Costos", ctl.NombreReporte)
        Assert.True(ctl.EnabledSalvar)
        cbo.SelectedIndex = 1
        Assert.Equal({"<Predeterminado>", "Costos", "Click", "Ventas Q1"}, lst.ToArray())
        ctl.TituloLbl = ""
        Assert.Equal("Reporte #7", ctl.TituloLbl)
        Dim txt As New TextBox With {.Top = 100}
        frm.Controls.Add(txt)
        txt.Focus() : WinApp.DoEvents()
        cbo.Focus() : WinApp.DoEvents()
        Assert.Equal(55L, GetType(ctlInforme).GetField("priLng_UltimoHelpContextId", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(ctl))
        frm.Close()
    End Sub

    ' The control a host names in f_monitor_control ("assembly.class") for a node of the monitor.
    Public Class NodoMonitor
        Inherits UserControl
    End Class

    ' Job 42: the structure builds the tree (a node whose permission the host refuses stays out); the
    ' default node opens in a tab with the host's control; an unknown saved id opens nothing.
    <Fact>
    Public Sub Monitor_ArbolPermisosYPestanas()
        Dim ctl As New ctlMonitorConsultas
        Dim frm = Mostrar(ctl, 800, 600)
        Dim lst As New List(Of String)
        AddHandler ctl.LeerPermisoLocalExt, Sub(id, ByRef blnCancelar) blnCancelar = (id = 9)
        AddHandler ctl.InicializarInternoCtl, Sub(c, id) lst.Add(id & ":" & c.GetType().Name)
        AddHandler ctl.ClickRefrescar, Sub(c, id) lst.Add("Refrescar " & id)
        ctl.InicializarInterno()
        ctl.PubRecEstructura = Recordset({"s_f_monitor_id", "f_monitor_id_seguridad", "s_f_monitor_nodo", "s_f_monitor_nodo_padre", "s_f_monitor_nodo_alias", "s_f_monitor_control", "f_monitor_nodo_default"},
                                         {"01", 0, "ventas", "", "Ventas", "", 0},
                                         {"02", 0, "ventas_dia", "ventas", "Ventas del día", "Tests.NodoMonitor", 1},
                                         {"03", 9, "costos", "", "Costos", "Tests.NodoMonitor", 0})
        Dim tree As TreeView = Hallar(ctl, "trePrincipal")
        Assert.Equal({"Ventas"}, tree.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToArray())
        Assert.Equal("Ventas del día", tree.Nodes(0).Nodes(0).Text)
        ctl.pubStrParametrosMonitor = ""
        Assert.Equal({"02:NodoMonitor", "Refrescar 02"}, lst.ToArray())
        Assert.Equal("02", ctl.pubStrParametrosMonitor)
        ctl.pubStrParametrosMonitor = "03"
        Assert.Equal(2, lst.Count)
        frm.Close()
    End Sub
    ' A query grid filled as a host fills it: its structure (one row per column: alias, caption, data type,
    ' decimals) and its data.
    Private Shared Function Consulta() As ctlFlexConsulta
        Dim campos = {"s_nombre", "s_alias", "s_caption", "s_filtro", "s_formula_total", "s_formula_linea", "s_f_caption_usuario", "colindex", "plan_tipo",
                      "plan_columna", "ind_visible", "ind_alinear", "ind_tipodato", "ind_totalizable", "ind_total_oper", "ind_agrupable", "grupo_nivel",
                      "nro_decimal", "nro_consecutivo", "ancho_col", "formula_total_orden", "ind_tipo_origen", "ind_usuario", "formula_linea_orden"}
        Dim Col = Function(i As Integer, strAlias As String, strCaption As String, intTipo As Integer) New Object() {"<Predeterminado>", strAlias, strCaption, "", "", "", "", i, 0, 0, 1, 0, intTipo, 0, 0, 1, -1, 0, 0, 0, 0, 0, 0, 0}
        Dim ctl As New ctlFlexConsulta With {.Width = 600, .Height = 400}
        Dim msgs As New List(Of String), tm = CerrarMensaje(msgs)
        Mostrar(ctl)
        ' The host keeps the settings string that Salvar hands it and gives it back on LeerYLlenarForma.
        Dim strParametros As String = ""
        AddHandler ctl.Salvar, Sub() strParametros = ctl.ctlInfo.Parametro
        AddHandler ctl.LeerYLlenarForma, Sub() ctl.PubParametros = strParametros
        ctl.PubTipoConsulta = 7
        ctl.InicializarInterno()
        ctl.PubRecEstructuraConsulta = Recordset(campos, Col(1, "codigo", "Código", 1), Col(2, "cant", "Cantidad", 6), Col(3, "tasa", "Tasa", 5))
        ctl.PubRecConsulta = Recordset({"s_codigo", "cant", "tasa"}, {"A1", 5, 3}, {"B2", 7, 1})
        WinApp.DoEvents()
        tm.Stop()
        Assert.Empty(msgs)
        Return ctl
    End Function

    Private Shared Function Estructura(ctl As ctlFlexConsulta, strAlias As String, strCampo As String) As Object
        Dim rs = ModFlexGrid_Clonar(ctl.PubRecEstructuraConsulta)
        rs.Filter = "alias = '" & strAlias & "'"
        Return If(rs.EOF, Nothing, rs.Fields(strCampo).Value)
    End Function

    Private Shared Function ModFlexGrid_Clonar(rs As clsRecordset) As clsRecordset
        Return Modulo("ModFlexGrid", "Clonar", rs)
    End Function

    ' Job 36: quantity 0 -> 2 decimals and Aplicar update the structure and the grid's format; a rate given
    ' 9 is held to 4; Cerrar drops what was not applied; Aceptar applies. Opened from the toolbar, each close
    ' gives the host form back (issue 18).
    <Fact>
    Public Sub SelectorDecimales_AplicarCambiaEstructuraYFormato()
        Dim ctl = Consulta()
        Dim lstFilas As String() = Nothing, intTasa As Integer, lstMensajes As List(Of String) = Nothing
        Dim Editar = Sub(fg As C1.Win.C1FlexGrid.C1FlexGrid, intFila As Integer, strValor As String)
                         fg.Row = intFila : fg.Col = 1
                         fg.StartEditing() : fg.Editor.Text = strValor : fg.FinishEditing(False)
                     End Sub
        AlAbrir(Of frmSelectorDecimales)(Sub(frm)
                                             Dim fg As C1.Win.C1FlexGrid.C1FlexGrid = Hallar(frm, "fgSelectorDecimal")
                                             lstFilas = Enumerable.Range(1, fg.Rows.Count - 1).Select(Function(r) CStr(fg.GetData(r, 0))).ToArray()
                                             Editar(fg, 1, "2") : Editar(fg, 2, "9")
                                             intTasa = CInt(fg.GetData(2, 1))
                                             lstMensajes = Clic(frm, "cmdAplicar")
                                             Editar(fg, 1, "0")
                                             Hallar(Of Button)(frm, "cmdCerrar").PerformClick()
                                         End Sub)
        Herramienta(ctl, "tool", "bSelectorDecimales")
        Assert.Equal({"Cantidad", "Tasa"}, lstFilas)
        Assert.Equal(4, intTasa)
        Assert.Empty(lstMensajes)
        Assert.True(ctl.FindForm().Enabled)
        Assert.Equal(2, CInt(Estructura(ctl, "cant", "nro_decimal")))
        Assert.Equal(4, CInt(Estructura(ctl, "tasa", "nro_decimal")))
        Dim flex = ctl.pubVSFlexConsulta
        Assert.Equal(Format(5, flex.Cols(ctl.BuscarColIndex("cant")).Format), flex.GetDataDisplay(1, ctl.BuscarColIndex("cant")))
        Assert.Contains("00", flex.Cols(ctl.BuscarColIndex("cant")).Format)
        AlAbrir(Of frmSelectorDecimales)(Sub(frm)
                                             Editar(Hallar(frm, "fgSelectorDecimal"), 1, "1")
                                             Hallar(Of Button)(frm, "cmdAceptar").PerformClick()
                                         End Sub)
        Herramienta(ctl, "tool", "bSelectorDecimales")
        Assert.True(ctl.FindForm().Enabled)
        Assert.Equal(1, CInt(Estructura(ctl, "cant", "nro_decimal")))
    End Sub

    ' Job 34 (issue 13): a new formula "Margen" over two columns, money, totalled by Sum, is saved in the
    ' structure; unchecking the total resets the operation; delete asks first. Opened from the toolbar, each
    ' close gives the host form back (issue 18).
    <Fact>
    Public Sub FormulasCalculadas_NuevaFormulaSeGuardaEnLaEstructura()
        Dim ctl = Consulta()
        ' Formulas belong to a saved report: the host lists "Ventas" beside the default one, as the last one used.
        AddHandler ctl.LeerTodosReportes, Sub() ctl.ctlInfo.AdoRecordset = Recordset({"s_nombre", "s_parametros"}, {"<Predeterminado>", ""}, {"Ventas", ""})
        AddHandler ctl.LeerUltimoUsado, Sub(intTipo As Integer, ByRef strNombre As String, ByRef strUsuario As String, ByRef strCreador As String) strNombre = "Ventas"
        ctl.ctlInfo.LlenarComboReportes()
        Dim intSalvar As Integer, lstCampos As String() = Nothing, lstMensajes As List(Of String) = Nothing, frmAbierto As frmFormulasCalculadas = Nothing
        AddHandler ctl.Salvar, Sub() intSalvar += 1
        AlAbrir(Of frmFormulasCalculadas)(Sub(frm)
                                              frmAbierto = frm
                                              frm.Width += 40 : WinApp.DoEvents()     ' the sizer's resize runs its handler
                                              Dim fg As C1.Win.C1FlexGrid.C1FlexGrid = Hallar(frm, "fgCampos")
                                              lstCampos = Enumerable.Range(1, fg.Rows.Count - 1).Select(Function(r) CStr(fg.GetData(r, 0))).ToArray()
                                              Hallar(frm, "txtCaption").Text = "Margen"
                                              Hallar(Of ComboBox)(frm, "cboTipoDato").SelectedIndex = 1
                                              Hallar(Of CheckBox)(frm, "ckhIndTotalizarFormula").Checked = True
                                              Hallar(Of ComboBox)(frm, "cboIndTotalOperacion").SelectedIndex = 1
                                              Hallar(frm, "txtFormula").Text = "[cant]-[tasa]"
                                              lstMensajes = Clic(frm, "cmdAceptar")
                                          End Sub)
        Herramienta(ctl, "tool", "bFormula")
        Assert.Equal({"Cantidad", "Tasa"}, lstCampos)
        Assert.Empty(lstMensajes)
        Assert.True(frmAbierto.pubBlnAceptar)
        Assert.True(ctl.FindForm().Enabled)
        Assert.Equal("Margen", Estructura(ctl, "f_mc_Margen", "caption"))
        Assert.Equal("[cant]-[tasa]", Estructura(ctl, "f_mc_Margen", "formula_linea"))
        Assert.Equal(4, CInt(Estructura(ctl, "f_mc_Margen", "ind_TipoDato")))
        Assert.Equal(2, CInt(Estructura(ctl, "f_mc_Margen", "ind_total_oper")))
        Assert.Equal("Código", Estructura(ctl, "codigo", "caption"))
        Assert.True(intSalvar > 0)
        ' Opened again, the form lists the formula and loads it; unchecking the total puts the operation back
        ' to "Ninguno"; delete asks first, and answering with anything but Yes keeps the formula; Cancelar closes.
        Dim strCaption As String = Nothing, blnTotal As Boolean, intOper As Integer, blnOperTrasDesmarcar As Boolean?
        AlAbrir(Of frmFormulasCalculadas)(Sub(frm)
                                              Hallar(Of ComboBox)(frm, "cboFormulas").SelectedIndex = 1
                                              strCaption = Hallar(frm, "txtCaption").Text
                                              Dim chk As CheckBox = Hallar(frm, "ckhIndTotalizarFormula"), cboOper As ComboBox = Hallar(frm, "cboIndTotalOperacion")
                                              blnTotal = chk.Checked : intOper = cboOper.SelectedIndex
                                              chk.Checked = False
                                              blnOperTrasDesmarcar = cboOper.SelectedIndex = 0 AndAlso Not cboOper.Enabled
                                              lstMensajes = Clic(frm, "cmdEliminar")
                                              Hallar(Of Button)(frm, "cmdCancelar").PerformClick()
                                          End Sub)
        Herramienta(ctl, "tool", "bFormula")
        Assert.Equal("Margen", strCaption)
        Assert.True(blnTotal)
        Assert.Equal(1, intOper)
        Assert.True(blnOperTrasDesmarcar)
        Assert.Contains("Desea eliminar Margen?", lstMensajes.Single())
        Assert.Equal("Margen", Estructura(ctl, "f_mc_Margen", "caption"))
        Assert.True(ctl.FindForm().Enabled)
    End Sub
    ' Issue 11: every dialog that reads its own resources opens (and closes); an image and strings come back
    ' through the library's code.
    <Fact>
    Public Sub Recursos_DialogosAbrenYSeLeenImagenYCadena()
        For Each strForma In {"frmConsulta", "frmEntidadEstandar", "frmFiltro", "frmSelectorCampos", "frmZoom", "frmSelectorDecimales",
                              "frmFormulasCalculadas", "frmConsultaPDV", "frmEntidadVb6"}
            Dim frm As Form = Activator.CreateInstance(GetType(ctlFormula).Assembly.GetType("MeltaVik." & strForma))
            Dim msgs As New List(Of String), tm = CerrarMensaje(msgs)
            Try
                frm.Show()      ' without host data some Load handlers stop early; none may miss a resource
                WinApp.DoEvents()
            Catch ex As Exception When Not TypeOf ex Is Resources.MissingManifestResourceException
            End Try
            tm.Stop()
            Assert.DoesNotContain(msgs, Function(m) m.Contains("resource"))
            frm.Dispose()
        Next
        Dim ctl As New ctlInforme
        Dim frmInforme = Mostrar(ctl)
        Dim img = DirectCast(Hallar(ctl, "toolInforme"), ToolStrip).Items("cmdUsuarios").Image
        Assert.True(img IsNot Nothing AndAlso img.Width > 0)
        frmInforme.Close()
        Assert.Equal("Se canceló el cuadro de diálogo.", ModGenerales.GblLeerRecursoCadenaControles(100))
        Assert.Equal("La fórmula es correcta.", Modulo("ModFormula", "LeerRecursoCadena", 108L))
    End Sub
End Class
