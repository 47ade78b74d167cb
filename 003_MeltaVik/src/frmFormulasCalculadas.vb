' Lets the user create, edit and delete calculated formula columns in the query structure that the
' caller passes in through pubCtlFlexInterno, with pubCtlFlexConsulta used to save the report.
' Load fills the data type and total operation combos from in-memory tables, the field grid and
' function tree from shared recordsets, and the formula combo, whose first entry puts the form in
' add mode. The user builds the formula by typing, or by double-clicking fields and functions,
' which splice text in at the caret. Aceptar validates and parses the formula, then either updates
' the existing structure record or appends a new one, saves through Salvar and sets pubBlnAceptar.
' Lookups filter the shared recordsets or clones of them, and the filters are cleared afterward.
Option Strict Off
Option Explicit On
Imports C1.Win
Imports UnoEEGeneral
Imports UnoEEGeneral.clsGenerales
Imports C1.Win.C1FlexGrid

Public Class frmFormulasCalculadas
    'Descripcion:  Implementacion de las interface de este formulario
    '
    'Tipo:         Formulario VB.
    'Nombre:       frmFormulasCalculadas
    'Ubicacion:    Framework

    'Objetos Privados
    'Objetos Publicos
    Private Const prvConstStrAdicionarFormula As String = "Nueva formula"

    ''' <summary>
    ''' Data type code copied from cboTipoDato by its value-changed handler and written to
    ''' ind_TipoDato when an existing formula is updated; LimpiarForma sets it to -1 until the combo
    ''' reports a value.
    ''' </summary>
    Private prvIntIndTipoDato As Integer
    ''' <summary>
    ''' Total operation code, kept in step with cboIndTotalOperacion by the checkbox and combo
    ''' handlers.
    ''' </summary>
    Private prvIntIndTipoOperacion As Integer

    ''' <summary>
    ''' Replaced in Load by the parser from Application.CrearParser; cmdAceptar relies on its
    ''' StoreExpression result to refuse formulas that do not parse.
    ''' </summary>
    Private prvObjParser As New clsMathParser
    ''' <summary>
    ''' Both controls must be assigned by the caller before the form loads, because Load, the
    ''' handlers and Salvar dereference them without checks.
    ''' </summary>
    Public pubCtlFlexInterno As ctlFlexGridInterno
    Public pubCtlFlexConsulta As ctlFlexConsulta
    ''' <summary>
    ''' Read by the caller after the form closes; it keeps its default False when the user cancels.
    ''' </summary>
    Public pubBlnAceptar As Boolean

    'Enumeraciones Privadas
    Private Enum prvEnumCol
        prvEnumColCaption = 0
        prvEnumColAlias = 1
    End Enum


    Private Sub C1Sizer1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlElasticFlex.Click

    End Sub

    Private Sub ckhIndTotalizarFormula_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckhIndTotalizarFormula.CheckedChanged

        ' Checking enables the operation choice; unchecking disables it and forces row 0, code 0
        ' "Ninguno", so an untotaled formula is saved with operation 0.
        If ckhIndTotalizarFormula.Checked Then
            cboIndTotalOperacion.Enabled = True
            prvIntIndTipoOperacion = cboIndTotalOperacion.SelectedValue
        Else
            cboIndTotalOperacion.Enabled = False
            cboIndTotalOperacion.SelectedIndex = 0
            prvIntIndTipoOperacion = cboIndTotalOperacion.SelectedValue
        End If

    End Sub


    Private Sub ckhIndTotalizarFormula_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckhIndTotalizarFormula.Click

    End Sub


    Private Sub frmFormulasCalculadas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Any error during setup jumps to L0, shows the message and leaves the remaining setup
        ' undone.
        On Error GoTo L0
        Dim objParams As New Application
        prvObjParser = objParams.CrearParser
        objParams = Nothing
        ctlElasticFlex.Enabled = True
        ' Runs before the combos are bound; its own On Error Resume Next absorbs the index
        ' assignments that fail on the still-empty combos.
        LimpiarForma()

        ''-----------------Configurar flex de campos---------
        With fgCampos
            ' Read-only, whole-row selection: the grid only serves as a pick list whose
            ' double-click inserts an alias.
            .AllowEditing = False
            .SelectionMode = SelectionModeEnum.Row
            .DragMode = C1.Win.C1FlexGrid.DragModeEnum.Manual
            .DropMode = DropModeEnum.Manual
        End With
        ''---------------Colocar flex en el toobar
        Dim objLinkCampos As New C1Command.C1CommandLink()
        Dim objCommandCampos As New C1Command.C1CommandControl()

        objCommandCampos.Control = fgCampos
        objLinkCampos.Command = objCommandCampos
        C1ToolBar1.CommandLinks.Add(objLinkCampos)
        ''---------------Colocar arbol de funcion en el toobar
        Dim objLinkFunciones As New C1Command.C1CommandLink()
        Dim objCommandFunciones As New C1Command.C1CommandControl()

        objCommandFunciones.Control = treeView
        objLinkFunciones.Command = objCommandFunciones
        C1ToolBar2.CommandLinks.Add(objLinkFunciones)
        '-----------------------Crear tabla de tipos
        Dim dtTable As System.Data.DataTable
        Dim rowTabla As System.Data.DataRow
        dtTable = New System.Data.DataTable("tablaTipo")

        ' Columns are added without a type, so they hold strings and SelectedValue returns "6",
        ' "4" or "5", converted by late binding under Option Strict Off. Row order fixes the
        ' indices BuscarComboTipoDato returns: Cantidad 0, Dinero 1, Tasa 2.
        dtTable.Columns.Add("codigo")
        dtTable.Columns.Add("tipo")

        rowTabla = dtTable.NewRow
        rowTabla.Item("codigo") = 6
        rowTabla.Item("tipo") = "Cantidad"
        dtTable.Rows.Add(rowTabla)

        rowTabla = dtTable.NewRow
        rowTabla.Item("codigo") = 4
        rowTabla.Item("tipo") = "Dinero"
        dtTable.Rows.Add(rowTabla)

        rowTabla = dtTable.NewRow
        rowTabla.Item("codigo") = 5
        rowTabla.Item("tipo") = "Tasa"
        dtTable.Rows.Add(rowTabla)

        cboTipoDato.DropDownStyle = ComboBoxStyle.DropDownList
        cboTipoDato.DataSource = dtTable.DefaultView
        cboTipoDato.ValueMember = "codigo"
        cboTipoDato.DisplayMember = "tipo"
        ''----------------------Crear tabla de operacion -----------

        Dim dtTableOper As System.Data.DataTable

        dtTableOper = New System.Data.DataTable("tablaOperacion")

        ' Row order fixes the indices BuscarComboTipoOper returns: code 0 is index 0 and codes 2
        ' to 9 are indices 1 to 8; there is no code 1.
        dtTableOper.Columns.Add("codigo")
        dtTableOper.Columns.Add("operacion")

        rowTabla = dtTableOper.NewRow
        rowTabla.Item("codigo") = 0
        rowTabla.Item("operacion") = "Ninguno"
        dtTableOper.Rows.Add(rowTabla)

        rowTabla = dtTableOper.NewRow
        rowTabla.Item("codigo") = 2
        rowTabla.Item("operacion") = "Sum"
        dtTableOper.Rows.Add(rowTabla)

        rowTabla = dtTableOper.NewRow
        rowTabla.Item("codigo") = 3
        rowTabla.Item("operacion") = "Percent"
        dtTableOper.Rows.Add(rowTabla)

        rowTabla = dtTableOper.NewRow
        rowTabla.Item("codigo") = 4
        rowTabla.Item("operacion") = "Count"
        dtTableOper.Rows.Add(rowTabla)

        rowTabla = dtTableOper.NewRow
        rowTabla.Item("codigo") = 5
        rowTabla.Item("operacion") = "Average"
        dtTableOper.Rows.Add(rowTabla)

        rowTabla = dtTableOper.NewRow
        rowTabla.Item("codigo") = 6
        rowTabla.Item("operacion") = "Max"
        dtTableOper.Rows.Add(rowTabla)

        rowTabla = dtTableOper.NewRow
        rowTabla.Item("codigo") = 7
        rowTabla.Item("operacion") = "Min"
        dtTableOper.Rows.Add(rowTabla)

        rowTabla = dtTableOper.NewRow
        rowTabla.Item("codigo") = 8
        rowTabla.Item("operacion") = "Std deviation"
        dtTableOper.Rows.Add(rowTabla)

        rowTabla = dtTableOper.NewRow
        rowTabla.Item("codigo") = 9
        rowTabla.Item("operacion") = "Variance"
        dtTableOper.Rows.Add(rowTabla)

        cboIndTotalOperacion.DropDownStyle = ComboBoxStyle.DropDownList
        cboIndTotalOperacion.DataSource = dtTableOper.DefaultView
        cboIndTotalOperacion.ValueMember = "codigo"
        cboIndTotalOperacion.DisplayMember = "operacion"

        ' Clears the filter on the shared structure and fills fgCampos from a clone of it.
        LlenarFuenteDatos()
        ''----------------------Copiar los datos del recordset de funciones a las carpetas--
        If GblEsValidoRecordSet(pubCtlFlexInterno.pubObjEstructuraConsulta.pubRecFunciones) Then
            With pubCtlFlexInterno.pubObjEstructuraConsulta.pubRecFunciones
                Dim objNodo As TreeNode
                .MoveFirst()
                Do Until .EOF
                    If GblCadenasIguales(.Fields("f_nodo_funcion").Value, "") Then
                        objNodo = New TreeNode(.Fields("f_nodo_padre").Value)
                        objNodo.Name = .Fields("f_nodo_padre").Value
                        treeView.Nodes.Add(objNodo)
                    Else
                        Me.treeView.Nodes(.Fields("f_nodo_padre").Value).Nodes.Add(.Fields("f_nodo_funcion").Value)
                    End If
                    .MoveNext()
                Loop
            End With
        End If
        ''----------------------Colocar las formulas en el combo
        LLenarComboFormula()
        cboIndTotalOperacion.Enabled = False
        cboIndTotalOperacion.SelectedIndex = 0
        prvIntIndTipoOperacion = cboIndTotalOperacion.SelectedValue

        ' Sizes the hosted grid and tree once the outbar exists; the Resize handler repeats the
        ' same sizing later.
        Form_Resize()

        Exit Sub
L0:
        MsgBox(Err.Description, MsgBoxStyle.Critical)

    End Sub

    ''' <summary>
    ''' fgCampos takes page 0 and the tree page 1 of ActiveBar, each 2 pixels narrower than the bar
    ''' and 4 shorter than its page; errors such as a missing page are skipped.
    ''' </summary>
    Private Sub Form_Resize()
        On Error Resume Next
        'Ajustar la pagina del navbar
        Dim objBar As C1.Win.C1Command.C1OutBar
        objBar = ActiveBar

        fgCampos.Width = objBar.Width - 2
        fgCampos.Height = objBar.Pages(0).Height - 4

        treeView.Width = objBar.Width - 2
        treeView.Height = objBar.Pages(1).Height - 4

        objBar = Nothing

    End Sub

    ''' <summary>
    ''' Keeps the grid and tree fitted to their outbar pages on every resize, with the margins used
    ''' in Form_Resize; errors raised before the bar is laid out are skipped.
    ''' </summary>
    Private Sub frmFormulasCalculadas_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        On Error Resume Next
        'Ajustar la pagina del navbar
        Dim objBar As C1.Win.C1Command.C1OutBar
        objBar = ActiveBar

        fgCampos.Width = objBar.Width - 2
        fgCampos.Height = objBar.Pages(0).Height - 4

        treeView.Width = objBar.Width - 2
        treeView.Height = objBar.Pages(1).Height - 4

        objBar = Nothing
    End Sub


    Private Sub cmdCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancelar.Click
        Me.Close()
    End Sub

    Private Sub cmdEliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEliminar.Click

        On Error GoTo L0
        'pregunta si esta seguro
        If MsgBox("Desea eliminar " & cboFormulas.Text & "?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Eliminar...") <> MsgBoxResult.Yes Then
            Exit Sub
        End If
        ' Add mode has no record to delete; the selection handler also disables the button there.
        If Not GblCadenasIguales(cboFormulas.Text, prvConstStrAdicionarFormula) Then
            With Me.pubCtlFlexInterno
                ' BuscarEstructura positions pubRecEstructura on the record whose alias
                ' BuscarAlias gives for the selected caption. After Delete, the filter is cleared
                ' so other code sees every row again before the report is saved.
                If .pubObjEstructuraConsulta.BuscarEstructura(.BuscarAlias(cboFormulas.Text)) Then
                    .pubObjEstructuraConsulta.pubRecEstructura.Delete()
                    .pubObjEstructuraConsulta.pubRecEstructura.Filter = ""
                    Salvar(pubCtlFlexConsulta.ctlInfo.NombreReporte, True, False)
                End If
            End With
        End If
        ' A modal form's Close only hides it, so the caller can still read pubBlnAceptar. It is set
        ' only after a save or a delete.
        pubBlnAceptar = True
        Me.Close()
        Exit Sub
L0:
        MsgBox(Err.Description, MsgBoxStyle.Critical)

    End Sub

    Private Sub cboFormulas_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFormulas.SelectedIndexChanged
        Dim strAlias As String
        On Error GoTo L0

        ' LimpiarForma sets this combo back to index 0, which is already selected, so it raises no
        ' second event.
        If GblCadenasIguales(cboFormulas.Text, prvConstStrAdicionarFormula) Then
            LimpiarForma()
            cmdEliminar.Enabled = False
            Exit Sub
        End If

        ''--------Traer estructura de la formula

        With Me.pubCtlFlexInterno
            strAlias = .BuscarAlias(cboFormulas.Text)
            If .pubObjEstructuraConsulta.BuscarEstructura(strAlias) Then
                txtCaption.Text = .pubObjEstructuraConsulta.pubRecEstructura.Fields("caption").Value
                ' Tag keeps the caption as loaded, so cmdAceptar can still find the record after
                ' the user edits the caption. txtCaption_TextChanged left Tag alone because the
                ' combo index is not 0.
                txtCaption.Tag = txtCaption.Text
                cboTipoDato.SelectedIndex = BuscarComboTipoDato(.pubObjEstructuraConsulta.pubRecEstructura.Fields("ind_TipoDato").Value)
                ctlDecimales.Value = .pubObjEstructuraConsulta.pubRecEstructura.Fields("nro_decimal").Value
                ' The total flag is set before the operation index because its CheckedChanged
                ' handler resets the operation to row 0 on uncheck. Setting the operation
                ' afterward keeps the stored value.
                ckhIndTotalizarFormula.Value = .pubObjEstructuraConsulta.pubRecEstructura.Fields("ind_totalizable").Value
                cboIndTotalOperacion.SelectedIndex = BuscarComboTipoOper(.pubObjEstructuraConsulta.pubRecEstructura.Fields("ind_total_oper").Value)
                txtFormula.Text = .pubObjEstructuraConsulta.pubRecEstructura.Fields("formula_linea").Value
                cmdEliminar.Enabled = True

            End If
        End With
        Exit Sub
L0:
        MsgBox(Err.Description, MsgBoxStyle.Critical)

    End Sub

    Private Sub cboFormulas_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFormulas.TextChanged

    End Sub

    Private Sub cboFormulas_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFormulas.SelectedValueChanged


    End Sub

    Private Sub cboFormulas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFormulas.Click

    End Sub

    Private Sub cboTipoDato_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTipoDato.SelectedValueChanged
        On Error Resume Next

        ' SelectedValue is a string code from the untyped table; errors while the combo is still
        ' being bound, before it reports a code, are skipped. Code 4, Dinero, disables the
        ' decimals control; Cantidad and Tasa enable it.
        prvIntIndTipoDato = cboTipoDato.SelectedValue
        If prvIntIndTipoDato = 4 Then
            ctlDecimales.Enabled = False
        Else
            ctlDecimales.Enabled = True
        End If

    End Sub

    Private Sub cboTipoDato_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTipoDato.Click

    End Sub

    Private Sub cboIndTotalOperacion_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboIndTotalOperacion.SelectedValueChanged
        On Error Resume Next

        prvIntIndTipoOperacion = cboIndTotalOperacion.SelectedValue

        ' Changing the operation also clears the function help text that the tree shows.
        txtAyuda.Text = ""

    End Sub

    Private Sub cboIndTotalOperacion_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboIndTotalOperacion.Click

    End Sub

    Private Sub cmdAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAceptar.Click

        On Error GoTo L0

        Dim strAlias As String

        ' Each check raises a numbered error that jumps to L0, which shows the message and leaves
        ' the form open with nothing saved.
        If GblEsBlanco(txtCaption.Text) Then
            Err.Raise(307, , "El titulo de la formula no puede estar vacio.")
        End If
        If cboTipoDato.SelectedIndex = -1 Then
            Err.Raise(305, , "El tipo de dato no puede estar vacio.")
        End If
        If ckhIndTotalizarFormula.Checked Then
            ' With totals on, row 0 "Ninguno" counts as no operation chosen.
            If cboIndTotalOperacion.SelectedIndex = 0 Then
                Err.Raise(306, , "La operacion no puede estar vacia.")
            End If
        End If

        If GblEsBlanco(txtFormula.Text) Then
            Err.Raise(301, , "La formula no puede estar vacia.")
        End If

        ' The formula text must be accepted by the parser, so a formula that fails to parse is
        ' refused before any record changes.
        If Not prvObjParser.StoreExpression(txtFormula.Text) Then
            Err.Raise(302, , "La formula no es valida.")
        End If

        If GblEsBlanco(txtFormula.Text) Then
            Err.Raise(303, , "La fuente de datos no puede estar vacia.")
        End If


        With Me.pubCtlFlexInterno
            ' Tag holds the caption of the loaded formula or, in add mode, the typed caption. A
            ' non-blank alias leads to an update in place; a blank one leads to a new record.
            strAlias = .BuscarAlias(txtCaption.Tag)
            If Not GblEsBlanco(strAlias) Then
                If .pubObjEstructuraConsulta.BuscarEstructura(strAlias) Then

                    ' An alias found while still in add mode means the typed caption already
                    ' belongs to a formula, so the save is refused.
                    If cboFormulas.SelectedIndex = 0 Then
                        Err.Raise(304, , "Nombre de la formula no puede estar vacia.")
                    End If
                    .pubObjEstructuraConsulta.pubRecEstructura.Fields("formula_linea").Value = txtFormula.Text
                    .pubObjEstructuraConsulta.pubRecEstructura.Fields("ind_totalizable").Value = ckhIndTotalizarFormula.Value
                    .pubObjEstructuraConsulta.pubRecEstructura.Fields("ind_TipoDato").Value = prvIntIndTipoDato
                    .pubObjEstructuraConsulta.pubRecEstructura.Fields("ind_total_oper").Value = cboIndTotalOperacion.SelectedValue
                    .pubObjEstructuraConsulta.pubRecEstructura.Fields("nro_decimal").Value = ctlDecimales.Value
                    .pubObjEstructuraConsulta.pubRecEstructura.Fields("caption").Value = txtCaption.Text
                    ' Clearing the filter left by BuscarEstructura restores the full structure
                    ' before the save.
                    .pubObjEstructuraConsulta.pubRecEstructura.Filter = ""

                End If
            Else
                ' The new alias is "f_mc_" plus the caption with spaces turned into underscores,
                ' so "Margen neto" gives "f_mc_Margen_neto". The formula text is passed as both
                ' the total and the line formula, with column index -1, orientation 1 and the
                ' calculated-formula plan type.
                AdicionarFormula("f_mc_" & Replace(txtCaption.Text, " ", "_", 1, -1, CompareMethod.Text), txtCaption.Text, -1, ModFlexGrid.EnumTipoOrigen.EnumTipoOrigenNinguno, ModGenerales.PubEnumPlanTipo.pubEnumPlanTipoHechoCalculados, ModFlexGrid.EnumVisible.EnumVisibleSi, 1, txtFormula.Text, cboIndTotalOperacion.SelectedValue, cboTipoDato.SelectedValue, ctlDecimales.Value, txtFormula.Text)

            End If
            ' Both paths save the report under its current name. Salvar raises any failure again,
            ' so control lands in L0 before pubBlnAceptar is set.
            Salvar(pubCtlFlexConsulta.ctlInfo.NombreReporte, True, False)

        End With
        pubBlnAceptar = True
        Me.Close()
        Exit Sub
L0:
        MsgBox(Err.Description, MsgBoxStyle.Critical)
    End Sub

    Private Sub fgCampos_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgCampos.DoubleClick
        On Error GoTo L0
        Dim intPosicion As Integer
        Dim strTexto1, strTexto2 As String

        ' A row with a blank alias is ignored. Otherwise the alias is spliced in at the caret: for
        ' "A+B" with the caret at 2, strTexto1 is "A+" and Mid gives "B", so an alias X yields
        ' "A+XB". The caret then moves to the end.
        If Not GblEsBlanco(fgCampos.GetData(fgCampos.RowSel, prvEnumCol.prvEnumColAlias)) Then
            intPosicion = txtFormula.SelectionStart
            strTexto1 = txtFormula.Text.Substring(0, intPosicion)
            strTexto2 = Mid(txtFormula.Text, intPosicion + 1, Len(txtFormula.Text) - intPosicion)

            txtFormula.Text = strTexto1 & fgCampos.GetData(fgCampos.Row, prvEnumCol.prvEnumColAlias) & strTexto2
            txtFormula.SelectionStart = Len(txtFormula.Text)
            txtFormula.Focus()
        End If
        Exit Sub
L0:
        MsgBox(Err.Description, MsgBoxStyle.Critical)
    End Sub

    Private Sub ctlElasticFlex_ResizeChildren() Handles ctlElasticFlex.Resize
        On Error Resume Next
    End Sub

    Private Sub frmFormulasCalculadas_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        On Error Resume Next
        ' Drops the parser reference when the form closes.
        prvObjParser = Nothing
    End Sub


    Private Sub treeView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles treeView.Click

    End Sub


    Private Sub treeView_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles treeView.DoubleClick
        On Error GoTo L0
        Dim intPosicion As Integer
        Dim strTexto1, strTexto2 As String

        ' The shared function recordset is filtered to the double-clicked node, and its f_sintaxis
        ' is spliced in at the caret the same way as a field alias. A node with no matching row,
        ' or with blank syntax, inserts nothing.
        If GblEsValidoRecordSet(pubCtlFlexInterno.pubObjEstructuraConsulta.pubRecFunciones) Then
            pubCtlFlexInterno.pubObjEstructuraConsulta.pubRecFunciones.Filter = "f_nodo_funcion = '" & treeView.SelectedNode.Text & "'"

            If GblEsValidoRecordSet(pubCtlFlexInterno.pubObjEstructuraConsulta.pubRecFunciones) Then
                If Not GblEsBlanco(pubCtlFlexInterno.pubObjEstructuraConsulta.pubRecFunciones.Fields("f_sintaxis").Value) Then
                    intPosicion = txtFormula.SelectionStart
                    strTexto1 = txtFormula.Text.Substring(0, intPosicion)
                    strTexto2 = Mid(txtFormula.Text, intPosicion + 1, Len(txtFormula.Text) - intPosicion)
                    txtFormula.Text = strTexto1 & pubCtlFlexInterno.pubObjEstructuraConsulta.pubRecFunciones.Fields("f_sintaxis").Value & strTexto2
                    txtFormula.SelectionStart = Len(txtFormula.Text)
                    txtFormula.Focus()
                End If
            End If
            ' Clearing the filter lets later lookups see the whole function list again.
            pubCtlFlexInterno.pubObjEstructuraConsulta.pubRecFunciones.Filter = ""
        End If
        Exit Sub
L0:
        MsgBox(Err.Description, MsgBoxStyle.Critical)

    End Sub

    Private Sub treeView_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles treeView.NodeMouseClick

        ' A single click shows the node's f_ayuda in the read-only help box, or blank when no
        ' function row matches. The filter is cleared afterward, as in the double-click handler.
        If GblEsValidoRecordSet(pubCtlFlexInterno.pubObjEstructuraConsulta.pubRecFunciones) Then

            pubCtlFlexInterno.pubObjEstructuraConsulta.pubRecFunciones.Filter = "f_nodo_funcion = '" & e.Node.Text & "'"
            If GblEsValidoRecordSet(pubCtlFlexInterno.pubObjEstructuraConsulta.pubRecFunciones) Then
                txtAyuda.Text = pubCtlFlexInterno.pubObjEstructuraConsulta.pubRecFunciones.Fields("f_ayuda").Value
            Else
                txtAyuda.Text = ""
            End If
            pubCtlFlexInterno.pubObjEstructuraConsulta.pubRecFunciones.Filter = ""
        End If

    End Sub

    Private Sub txtAyuda_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAyuda.KeyDown

    End Sub


    ''' <summary>
    ''' Every character typed into the help box is blocked.
    ''' </summary>
    Private Sub txtAyuda_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAyuda.KeyPress
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Row 0 is "Nueva formula" with code 0, followed by one row for each structure record whose
    ''' plan_tipo is the calculated-formula type, numbered 1, 2, 3 in recordset order. Filtering a
    ''' clone leaves the shared recordset's filter and position untouched.
    ''' </summary>
    Private Sub LLenarComboFormula()
        On Error GoTo L0
        Dim rowTabla As System.Data.DataRow
        Dim dtTable As System.Data.DataTable
        Dim rsTemp As UnoEEDatos.clsRecordset
        Dim intCont As Integer
        dtTable = New System.Data.DataTable("tablaFormulas")
        intCont = 1
        dtTable.Columns.Add("codigo")
        dtTable.Columns.Add("formula")

        rowTabla = dtTable.NewRow
        rowTabla.Item("codigo") = 0
        rowTabla.Item("formula") = prvConstStrAdicionarFormula
        dtTable.Rows.Add(rowTabla)

        rsTemp = ModFlexGrid.Clonar(pubCtlFlexInterno.pubObjEstructuraConsulta.pubRecEstructura)
        If GblEsValidoRecordSet(rsTemp) Then
            rsTemp.Filter = "plan_tipo = " & ModGenerales.PubEnumPlanTipo.pubEnumPlanTipoHechoCalculados
            If GblEsValidoRecordSet(rsTemp) Then
                rsTemp.MoveFirst()
                Do Until rsTemp.EOF
                    rowTabla = dtTable.NewRow
                    rowTabla.Item("codigo") = intCont
                    rowTabla.Item("formula") = rsTemp.Fields("caption").Value
                    dtTable.Rows.Add(rowTabla)
                    intCont = intCont + 1
                    rsTemp.MoveNext()
                Loop
            End If
        End If

        cboFormulas.DropDownStyle = ComboBoxStyle.DropDownList
        cboFormulas.DataSource = dtTable.DefaultView
        cboFormulas.ValueMember = "codigo"
        cboFormulas.DisplayMember = "formula"

        ' Selecting row 0 enters add mode, so the comparison is False and Eliminar starts
        ' disabled.
        cboFormulas.SelectedIndex = 0
        cmdEliminar.Enabled = (cboFormulas.SelectedIndex > 0)
        rsTemp = Nothing
        Exit Sub
L0:
        MsgBox(Err.Description, MsgBoxStyle.Critical)

    End Sub


    ''' <summary>
    ''' Lists each visible field that is neither date-time nor string, taking caption and alias from
    ''' a clone of the unfiltered structure.
    ''' </summary>
    Private Sub LlenarFuenteDatos()

        Dim objRecTemp As UnoEEDatos.clsRecordset

        'Actualizar el recordset
        pubCtlFlexInterno.pubObjEstructuraConsulta.pubRecEstructura.Filter = ""

        objRecTemp = ModFlexGrid.Clonar(pubCtlFlexInterno.pubObjEstructuraConsulta.pubRecEstructura)
        If GblEsValidoRecordSet(objRecTemp) Then
            If GblEsValidoRecordSet(objRecTemp) Then
                fgCampos.Clear()
                ' Only the fixed header row is kept; each new row is appended after it, so
                ' Rows.Count - 1 is the row just added.
                fgCampos.Rows.Count = 1
                objRecTemp.MoveFirst()
                Do While Not objRecTemp.EOF
                    If objRecTemp.Fields("ind_visible").Value = ModFlexGrid.EnumVisible.EnumVisibleSi And objRecTemp.Fields("ind_tipodato").Value <> ModFlexGrid.EnumTipoDato.EnumTipoDatoFechaHora And objRecTemp.Fields("ind_tipodato").Value <> ModFlexGrid.EnumTipoDato.EnumTipoDatoCadena Then
                        fgCampos.AddItem(" ", fgCampos.Rows.Count)
                        fgCampos.SetData(fgCampos.Rows.Count - 1, prvEnumCol.prvEnumColCaption, objRecTemp.Fields("caption").Value)
                        fgCampos.SetData(fgCampos.Rows.Count - 1, prvEnumCol.prvEnumColAlias, objRecTemp.Fields("alias").Value)
                    End If

                    objRecTemp.MoveNext()

                Loop
            End If
        End If
        objRecTemp = Nothing

    End Sub

    Private Sub LimpiarForma()
        ' limpia el formulario

        On Error Resume Next
        ' Every editor control returns to its first row or zero, and the operation combo is
        ' disabled, leaving prvIntIndTipoOperacion at the row-0 code. Errors are ignored so this
        ' can run before the combos are bound.
        prvIntIndTipoDato = -1
        txtCaption.Text = ""
        txtCaption.Tag = ""
        txtFormula.Text = ""
        cboTipoDato.SelectedIndex = 0
        ctlDecimales.Value = 0
        ckhIndTotalizarFormula.Value = 0
        cboIndTotalOperacion.SelectedIndex = 0
        cboFormulas.SelectedIndex = 0

        cboIndTotalOperacion.Enabled = False
        prvIntIndTipoOperacion = cboIndTotalOperacion.SelectedValue

    End Sub
    Private Sub txtCaption_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCaption.TextChanged
        ' In add mode Tag mirrors the typed caption, so cmdAceptar looks up the new name; a loaded
        ' formula keeps its original caption in Tag.
        If cboFormulas.SelectedIndex = 0 Then
            txtCaption.Tag = txtCaption.Text
        End If
    End Sub

    ''' <summary>
    ''' Maps a stored data type to its row in cboTipoDato: Cantidad 0, Dinero 1, Tasa 2. A value
    ''' matching no case leaves through Exit Function with the Integer default, so the result is 0;
    ''' -1 comes only from a runtime error.
    ''' </summary>
    Public Function BuscarComboTipoDato(ByVal ItemData As Integer) As Integer
        On Error GoTo LError

        Select Case ItemData
            Case EnumTipoDato.EnumTipoDatoCantidad
                Return 0
            Case EnumTipoDato.EnumTipoDatoMoney
                Return 1
            Case EnumTipoDato.EnumTipoDatoTasa
                Return 2
        End Select
        Exit Function
LError:
        Return -1

    End Function
    ''' <summary>
    ''' Maps a stored operation code to its row in cboIndTotalOperacion: 0 gives 0, and each code
    ''' from 2 to 9 gives the code minus one, so 5 (Average) gives 4. An unlisted code such as 1
    ''' returns the Integer default 0, the Ninguno row.
    ''' </summary>
    Public Function BuscarComboTipoOper(ByVal ItemData As Integer) As Integer
        On Error GoTo LError

        Select Case ItemData
            Case 0
                Return 0
            Case 2
                Return 1
            Case 3
                Return 2
            Case 4
                Return 3
            Case 5
                Return 4
            Case 6
                Return 5
            Case 7
                Return 6
            Case 8
                Return 7
            Case 9
                Return 8
        End Select
        Exit Function
LError:
        Return -1

    End Function
    ''' <summary>
    ''' Shows the wait cursor and, when blnHayCambio is set, saves the report through the consult
    ''' control's SalvarAutomaticamenteExt. On failure the cursor is restored first and the error is
    ''' raised again with its number, source and description, so the caller's handler reports it.
    ''' </summary>
    Public Function Salvar(ByVal strNombreConsulta As String, ByVal blnHayCambio As Boolean, ByVal blnValidarNombreConsulta As Boolean) As Boolean
        On Error GoTo L0

        Dim blnRet As Boolean = False


        GblIconWaitExt()

        If blnHayCambio Then
            With pubCtlFlexConsulta.ctlInfo

                If True Then
                    Call .SalvarAutomaticamenteExt(strNombreConsulta, True)
                End If

            End With
        End If

        blnRet = True
        Salvar = blnRet

        GblIconDefaultExt()

        Exit Function

L0:
        Dim intErrNumero As Integer = Err.Number
        Dim strErrFuente As String = Err.Source
        Dim strErrDescripcion As String = Err.Description
        GblIconDefaultExt()
        Err.Raise(intErrNumero, strErrFuente, strErrDescripcion)
        Salvar = blnRet

    End Function

    Private Sub ActualizarEstructuraConsulta()

    End Sub

    ''' <summary>
    ''' Clears the filter on the shared structure recordset and appends a row. The row takes alias,
    ''' caption, origin, plan type, visibility and line formula from the arguments; position, width,
    ''' order and user fields are set to zero or blank.
    ''' </summary>
    Private Sub AdicionarFormula(ByVal pvStrAlias As String, ByVal pvStrCaption As String, _
                           ByVal pvIntColIndex As Integer, ByVal pvIntTipoOrigen As Integer, _
                           Optional ByVal pvIntTipoPlan As ModGenerales.PubEnumPlanTipo = ModGenerales.PubEnumPlanTipo.pubEnumPlanTipoNinguno, _
                           Optional ByVal pvIndVisible As ModFlexGrid.EnumVisible = ModFlexGrid.EnumVisible.EnumVisibleSi, _
                           Optional ByVal pvIntIndOrientacion As Integer = ModFlexGrid.EnumOrientacion.EnumOrientacionColumna, _
                           Optional ByVal pvStrFormulaTotal As String = "", _
                           Optional ByVal pvIntIndTotalOperacion As Integer = ModFlexGrid.EnumTotalOperacion.EnumTotalOperacionNinguno, _
                           Optional ByVal pvIntIndTipoDato As Integer = 1, _
                           Optional ByVal pvIntNroDecimales As Integer = -1, _
                           Optional ByVal pvStrFormulaLinea As String = "")


        ''-------------Actualizar informacion en la estructura de la consulta
        With pubCtlFlexInterno.pubObjEstructuraConsulta.pubRecEstructura
            .Filter = ""
            .AddNew()
            .Fields("alias").Value = pvStrAlias
            .Fields("caption").Value = pvStrCaption
            .Fields("ind_tipo_origen").Value = pvIntTipoOrigen
            .Fields("plan_tipo").Value = pvIntTipoPlan

            .Fields("ind_visible").Value = pvIndVisible
            ' The orientation argument is what fills ind_agrupable.
            .Fields("ind_agrupable").Value = pvIntIndOrientacion

            .Fields("ind_alinear").Value = ModFlexGrid.EnumAlinear.EnumAlinearCentroInferior
            .Fields("ind_TipoDato").Value = pvIntIndTipoDato
            .Fields("grupo_nivel").Value = -1
            .Fields("formula_linea").Value = pvStrFormulaLinea
            ' A value of -1 means no decimals were given, so nro_decimal is left as AddNew created
            ' it.
            If pvIntNroDecimales <> -1 Then
                .Fields("nro_decimal").Value = pvIntNroDecimales
            End If
            ' The totals flag comes from the checkbox, not from an argument. formula_total gets
            ' pvStrFormulaTotal only when totals are on and the operation code is 0; otherwise it
            ' is blank.
            .Fields("ind_totalizable").Value = ckhIndTotalizarFormula.Value
            If ckhIndTotalizarFormula.Value = 1 And pvIntIndTotalOperacion = 0 Then

                .Fields("formula_total").Value = pvStrFormulaTotal
            Else
                .Fields("formula_total").Value = ""

            End If


            .Fields("ind_total_oper").Value = pvIntIndTotalOperacion
            .Fields("plan_columna").Value = 0
            .Fields("nro_consecutivo").Value = 0
            .Fields("ancho_col").Value = 0
            .Fields("ind_usuario").Value = 0
            .Fields("formula_linea_orden").Value = 0
            .Fields("formula_total_orden").Value = 0
            .Fields("filtro").Value = ""
            .Fields("f_caption_usuario").Value = ""
            .Fields("colindex").Value = .FieldsCount + 1
        End With

    End Sub


End Class
