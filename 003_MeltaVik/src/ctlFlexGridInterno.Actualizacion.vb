' Keeps two C1FlexGrid controls, flexConsulta holding the data and flexFiltro holding a one-row
' filter line, in step with the structure recordset pubRecEstructura, which describes each
' column's position, caption, format, width, visibility, grouping and totals. AsignarDataSource
' binds a copy of the data table and builds a string table for the filter grid. ConfigurarColumnas
' renumbers colindex in the structure, moves and formats the grid columns to match, and sets
' pubStrFiltroEstructura, which later structure filters prepend. ActualizarCtlFlexGrid moves group
' columns to the front, sorts, builds subtotal nodes and then calls SubTotales for aggregates and
' formula totals. Column moves and visibility changes are applied at the same index in both grids
' so the filter line stays aligned.
Option Strict Off

Imports System.Drawing.Font
Imports System.Math

Imports C1.Win.C1FlexGrid

Partial Public Class ctlFlexGridInterno
    Inherits System.Windows.Forms.UserControl

    'Sobrecarga de propiedades para setear el ancho predeterminado de las columnas

#Region "Public Sub ActualizarCtlFlexGrid (vpiINT_MMINCSCFLX_005)"
''' <summary>
''' For a non-tree view, group i (0-based) is moved to column i+1 and hidden, because its values
''' appear in the outline nodes instead. With 2 groups, the group columns land at 1 and 2 and data
''' starts at 3. After the loop, intAlignPosition keeps the last group position and is the sort
''' column used further down. With no groups it stays 0.
''' </summary>
Public Sub ActualizarCtlFlexGrid(Optional ByRef blnColSort As Boolean = True)

    Dim intTxt1 As Integer
    Dim intAlignPosition As Integer
    Dim intColIndex As Integer
    Dim intCont As Integer = 0

    If Not pubBlnTreeView Then
        If pubObjEstructuraConsulta.pubIntTotalGrupos = 0 Then
            flexConsulta.Tree.Show(-1)
        End If

        For intTxt1 = 0 To pubObjEstructuraConsulta.pubIntTotalGrupos - 1
            intAlignPosition = intTxt1 + 1

            ' BuscarColIndex finds the grid index of the group's column from its text in
            ' prvGroupInfo. The same index is moved in both grids.
            intColIndex = BuscarColIndex(prvGroupInfo(intTxt1).text)

            flexConsulta.Cols(intColIndex).Move(intAlignPosition)
            flexFiltro.Cols(intColIndex).Move(intAlignPosition)

            flexConsulta.Cols(intAlignPosition).Visible = False
            flexFiltro.Cols(intAlignPosition).Visible = False

            'El Autosort del flex por defecto deja como criterio ordenar por todas las columnas.
            'El sort es para ordenar solo por las columnas que van a ser Grupos
            If Not pubBlnTreeView Then
                ' Only a group column with no sort yet gets one through SortClick, so a direction
                ' already chosen by the user is kept.
                If flexConsulta.Cols(intAlignPosition).Sort = SortFlags.None Then
                    Call SortClick(intAlignPosition, 1)
                End If
            End If

        Next intTxt1

        If pubObjEstructuraConsulta.pubInt_Ind_Ocultar_Grupos = 1 Then
            flexConsulta.Cols(0).Visible = True
            flexFiltro.Cols(0).Visible = flexConsulta.Cols(0).Visible
            'No permite que borre la indentacion
            flexConsulta.Cols(0).Width = 1
        Else
            flexConsulta.Cols(0).Visible = False
            flexFiltro.Cols(0).Visible = flexConsulta.Cols(0).Visible
        End If
    End If

    ' Columns after the groups take their visibility from the structure, looked up by the alias
    ' that ConfigurarColumnas stored in UserData.
    For intTxt1 = pubObjEstructuraConsulta.pubIntTotalGrupos + 1 To flexConsulta.Cols.Count - 1
        flexConsulta.Cols(intTxt1).Visible = pubObjEstructuraConsulta.VisibleColumna(CStr(flexConsulta.Cols(intTxt1).UserData))
        flexFiltro.Cols(intTxt1).Visible = flexConsulta.Cols(intTxt1).Visible
    Next intTxt1

    ' Only the header row exists, so there is nothing to sort or total.
    If flexConsulta.Rows.Count = 1 Then Exit Sub

    If Not pubBlnTreeView Then
        ' Existing subtotal rows are cleared before rebuilding, so repeated calls do not stack
        ' nodes.
        flexConsulta.Subtotal(AggregateEnum.Clear)
        prvStrAliasTituloGrupo = ""

        ' The sort runs over all columns from Cols.Fixed to the last, using each column's Sort
        ' flags. Rows with equal group values therefore end up contiguous, which Subtotal needs to
        ' form one node per group.
        If blnColSort Then
            flexConsulta.Col = intAlignPosition

            Call BeforeSort(intAlignPosition)

            'Ordena por subtotales
            flexConsulta.Sort(SortFlags.UseColSort, flexConsulta.Cols.Fixed, flexConsulta.Cols.Count - 1)
            flexConsulta.ShowSortAt(flexConsulta.Cols(intAlignPosition).Sort, intAlignPosition)
        End If

        ' The outline is drawn in the first column after the groups. With Fixed=1 and 2 groups
        ' that is column 3. If that column is a visible Boolean at most 20 pixels wide (a
        ' checkbox), the tree moves to column 4.
        intCont = flexConsulta.Cols.Fixed + pubObjEstructuraConsulta.pubIntTotalGrupos
        If flexConsulta.Cols(intCont).DataType.Name = "Boolean" And flexConsulta.Cols(intCont).Visible And flexConsulta.Cols(intCont).Width <= 20 Then
            intCont = intCont + 1
        End If

        flexConsulta.Tree.Column = intCont

        ' Level i groups on column i+Fixed with AggregateEnum.None, which creates header nodes
        ' with no aggregate, captioned by the group value through "{0}". With Fixed=1 and 2
        ' groups, levels 0 and 1 group on columns 1 and 2.
        For intTxt1 = 0 To (pubObjEstructuraConsulta.pubIntTotalGrupos - 1)
            Dim intTxt2 As Integer = intTxt1 + flexConsulta.Cols.Fixed
            flexConsulta.Subtotal(AggregateEnum.None, intTxt1, intTxt2, 0, "{0}")
        Next

        If pubObjEstructuraConsulta.VisibleTotales() Then
            If pubObjEstructuraConsulta.pubInt_Ind_Gran_Total = 1 Then
                GranTotal("")
            End If
        Else
            pubObjEstructuraConsulta.pubInt_Ind_Gran_Total = 0
            ' When totals are hidden, the grand total flag is reset and the parent, which must be
            ' a ctlFlexConsulta for this cast, disables its grand total tool.
            CType(Me.Parent, ctlFlexConsulta).ToolHabilitar("bGranTotal", False, True, False, "")
        End If


        ' An empty alias makes SubTotales process every totalizable or group column.
        SubTotales("")
    End If

End Sub
#End Region

#Region "Private Function SubTotales (vpiINT_MMINCSCFLX_002)"
''' <summary>
''' Works in two passes over copies of the structure. The first adds grid aggregates for records
''' with ind_total_oper &gt; 0, passing that value as the aggregate type, at each group level. The
''' second writes formula totals (ind_total_oper = -1) into node rows through CalcularFormula. An
''' empty alias covers all columns; otherwise only that alias is handled. An error jumps to the
''' final label, so the result stays False; it becomes True only when the end is reached.
''' </summary>
Private Function SubTotales(Optional ByVal pvStrAliasColumna As String = "") As Boolean

    Dim objResult As UnoEEDatos.clsRecordset
    Dim intTxt As Integer

    On Error GoTo GblClsBD_Err

    If pubObjEstructuraConsulta.pubIntTotalGrupos > 0 Then

        objResult = ModFlexGrid.Clonar(pubObjEstructuraConsulta.pubRecEstructura)

        'Para que sirva si solo se consulta una columna y tambien los totales del grupo
        If UnoEEGeneral.clsGenerales.GblEsBlanco(pvStrAliasColumna) Then
            ' pubStrFiltroEstructura is either empty or ends in " and " (set in
            ' ConfigurarColumnas), so it can be prefixed directly to each condition.
            objResult.Filter = pubStrFiltroEstructura & "ind_totalizable > 0 or grupo_nivel <> -1"
        Else
            objResult.Filter = pubStrFiltroEstructura & "alias = '" & LCase(Trim(pvStrAliasColumna)) & "'"
        End If

        If UnoEEGeneral.clsGenerales.GblEsValidoRecordSet(objResult) Then

            objResult.MoveFirst()

            'Para que sirva si solo se consulta una columna y tambien los totales del grupo
            If (UnoEEGeneral.clsGenerales.GblEsBlanco(pvStrAliasColumna) Or (objResult.Fields("ind_totalizable").Value > 0) Or (objResult.Fields("grupo_nivel").Value <> -1)) Then
                Do While Not objResult.EOF

                    If objResult.Fields("ind_total_oper").Value > 0 Then

                        ' Group level intTxt groups on column intTxt+1 and aggregates the grid
                        ' column found for the record's alias.
                        For intTxt = 0 To pubObjEstructuraConsulta.pubIntTotalGrupos - 1
                            'Check porque al entrar una columna booleana debe agarrar el checkbox
                            If Not ((pubObjEstructuraConsulta.pubIntTotalGrupos + 1) = BuscarColIndex(objResult.Fields("alias").Value)) Or pubObjEstructuraConsulta.pubIntTotalGrupos = 0 Then
                                flexConsulta.Subtotal(objResult.Fields("ind_total_oper").Value, intTxt, intTxt + 1, BuscarColIndex(objResult.Fields("alias").Value), "{0}")
                            End If
                        Next intTxt
                    End If

                    objResult.MoveNext()
                Loop
            End If
        End If

        objResult.Filter = ""
        objResult = Nothing

        objResult = ModFlexGrid.Clonar(pubObjEstructuraConsulta.pubRecEstructura)

        If UnoEEGeneral.clsGenerales.GblEsBlanco(pvStrAliasColumna) Then
            ' The second pass takes totalizable columns marked -1, whose totals come from a
            ' formula rather than a grid aggregate.
            objResult.Filter = pubStrFiltroEstructura & "ind_totalizable > 0 and ind_total_oper = -1"
        Else
            objResult.Filter = pubStrFiltroEstructura & "alias = '" & LCase(Trim(pvStrAliasColumna)) & "'"
        End If

        ' Within each node row, formulas are evaluated in formula_total_orden order.
        objResult.Sort = "formula_total_orden"

        If UnoEEGeneral.clsGenerales.GblEsValidoRecordSet(objResult) Then
            If UnoEEGeneral.clsGenerales.GblEsBlanco(pvStrAliasColumna) Or _
               (objResult.Fields("ind_totalizable").Value > 0 And objResult.Fields("ind_total_oper").Value = -1) Then

                Dim intFilaInicio As Integer
                Dim intTotalFilas As Integer
                Dim intFila As Integer

                ' With a grand total at the top, row 1 is the grand total node and gets no formula values.
                ' Data starts at row 2.
                intFilaInicio = IIf(pubObjEstructuraConsulta.pubInt_Ind_Gran_Total = 0 Or pubObjEstructuraConsulta.pubInt_Ind_PosicionTotal <> 0, 1, 2)
                ' The last row index is Count-1; only node rows in this range receive formula
                ' values.
                intTotalFilas = flexConsulta.Rows.Count() - 1

                For intFila = intFilaInicio To intTotalFilas

                    If flexConsulta.Rows(intFila).IsNode Then
                        objResult.MoveFirst()

                        Do While Not objResult.EOF

                            ' Each formula result is evaluated for that node row and stored as a
                            ' string in the alias's column.
                            flexConsulta.SetData(intFila, BuscarColIndex(objResult.Fields("alias").Value), _
                                                   CStr(CalcularFormula(objResult.Fields("formula_total").Value, intFila)))

                            objResult.MoveNext()
                        Loop
                    End If

                Next intFila

            End If
        End If

        objResult.Filter = ""

        ' The alias of column 1, the first group column, is kept as the group title alias before
        ' MoverTitulosGrupos runs.
        prvStrAliasTituloGrupo = CStr(flexConsulta.Cols(1).UserData)
        MoverTitulosGrupos(True)
    End If

    objResult = Nothing
    SubTotales = True

' Errors land here with the function value still False.
GblClsBD_Err:
End Function

#End Region

#Region "Private Sub ConfigurarColumnas (vpiINT_MMINCSCFLX_005)"
''' <summary>
''' Binds grid columns to structure records by alias, renumbers colindex, and then moves, captions,
''' formats, sizes and types each column in both grids. It also fills the filter line from the
''' stored filter values and formats the borders and rows. Any error re-raises with the same number
''' and description after the Graphics object is disposed.
''' </summary>
Private Sub ConfigurarColumnas()

    Dim intCont As Integer
    Dim g As Graphics = Me.CreateGraphics()

    On Error GoTo GblClsBD_Err

    Dim blnHayColumnasParaSetearAncho As Boolean = False

    ' These flags and the editable-column collection are reset on every call. The collection
    ' starts as Nothing and is passed to ConfigurarTipoDeDato for each column.
    prvBlnHayColumnasCheck = False
    prvBlnHayColumnasBoton = False
    prvBlnHayColumnasEditables = False
    prvColColumnasEditables = Nothing

    pubObjEstructuraConsulta.pubRecEstructura.Filter = ""

    If UnoEEGeneral.clsGenerales.GblEsValidoRecordSet(pubObjEstructuraConsulta.pubRecEstructura) Then

        ' Each column's Name is stored in UserData before any move, so the alias travels with the
        ' column wherever it ends up.
        For intCont = 1 To flexConsulta.Cols.Count - 1
            flexConsulta.Cols(intCont).UserData = flexConsulta.Cols(intCont).Name
        Next intCont

        ' The filter grid gets the same column count so indices match one to one.
        flexFiltro.Cols.Count = flexConsulta.Cols.Count

        If Not pubBlnTreeView Then
            If pubObjEstructuraConsulta.pubInt_Ind_Ocultar_Grupos = 1 Then
                flexConsulta.Cols(0).Visible = True
                flexFiltro.Cols(0).Visible = flexConsulta.Cols(0).Visible

            Else
                flexConsulta.Cols(0).Visible = False

                flexFiltro.Cols(0).Visible = flexConsulta.Cols(0).Visible

            End If

            ' The filter line shows only when pubInt_Ind_Filtro = 1, and never in tree view.
            flexFiltro.Visible = pubObjEstructuraConsulta.pubInt_Ind_Filtro = 1

        Else
            flexFiltro.Visible = False

        End If

        With pubObjEstructuraConsulta.pubRecEstructura

            .Filter = "ind_visible = 1"

            .Sort = "colindex"

            .MoveFirst()

            intCont = 0

            ' Visible records (ind_visible = 1) are numbered 1..n in their existing colindex
            ' order.
            Do While Not .EOF

                intCont = intCont + 1

                .Fields("colindex").Value = intCont

                .MoveNext()
            Loop

            .Filter = ""

            'Ordena todos los SinGrupos basados en el reporte antes de que se ordenen los grupos
            .Filter = "ind_visible = 3"

            ' Records with ind_visible = 3 continue the numbering in unsorted recordset order.
            ' With 4 visible and 2 such records, they get 5 and 6.
            .Sort = ""

            .MoveFirst()

            Do While Not .EOF

                intCont = intCont + 1

                .Fields("colindex").Value = intCont

                .MoveNext()
            Loop

            .Filter = ""

        End With

        ' In generator mode, every record except ind_visible = 2 is renumbered from 1, and later
        ' filters are prefixed with "ind_visible <> 2 and ".
        If PubBlnTipoGenerador Then

            With pubObjEstructuraConsulta.pubRecEstructura

                intCont = 0
                pubStrFiltroEstructura = "ind_visible <> 2"

                .Filter = pubStrFiltroEstructura
                .Sort = "colindex"
                .MoveFirst()
                intCont = 0

                Do While Not .EOF
                    intCont = intCont + 1
                    .Fields("colindex").Value = intCont
                    .MoveNext()
                Loop

                pubStrFiltroEstructura = pubStrFiltroEstructura & " and "
            End With

        Else
            With pubObjEstructuraConsulta.pubRecEstructura
                pubStrFiltroEstructura = ""
                .Sort = "colindex"
                ' Outside generator mode, a hidden plan_tipo 98 record triggers renumbering of all
                ' other records and the prefix "plan_tipo <> 98 and ". Otherwise the prefix stays
                ' empty.
                .Filter = "ind_visible = 2 and plan_tipo = 98"

                If UnoEEGeneral.clsGenerales.GblEsValidoRecordSet(pubObjEstructuraConsulta.pubRecEstructura) Then

                    pubStrFiltroEstructura = "plan_tipo <> 98"
                    .Filter = pubStrFiltroEstructura
                    .Sort = "colindex"
                    .MoveFirst()
                    intCont = 0

                    Do While Not .EOF
                        intCont = intCont + 1
                        .Fields("colindex").Value = intCont
                        .MoveNext()
                    Loop

                    pubStrFiltroEstructura = pubStrFiltroEstructura & " and "
                Else

                    .Filter = ""
                    pubStrFiltroEstructura = ""

                    .Sort = "colindex"
                End If
            End With

        End If

        flexConsulta.HighLight = HighLightEnum.Always
        flexConsulta.FocusRect = FocusRectEnum.Light

        With pubObjEstructuraConsulta.pubRecEstructura
            .MoveFirst()

            Dim intNuevoColIndex As Integer

            Do While Not .EOF

                intCont = BuscarColIndex(.Fields("alias").GetValue)

                ' A structure record with no grid column is skipped. MoveNext must come before
                ' Continue Do, or the loop would not advance.
                If intCont = -1 Then
                    .MoveNext()
                    Continue Do
                End If

                intNuevoColIndex = .Fields("colindex").GetValue

                ' The flag is True for every move in this loop and is cleared once it ends.
                prvBlnIndCicloParaMove = True

                flexConsulta.Cols.Move(intCont, intNuevoColIndex)
                flexFiltro.Cols.Move(intCont, intNuevoColIndex)

                flexConsulta.Cols(intNuevoColIndex).TextAlign = .Fields("ind_alinear").GetValue
                flexFiltro.Cols(intNuevoColIndex).TextAlign = flexConsulta.Cols(intNuevoColIndex).TextAlign

                flexConsulta.Cols(intNuevoColIndex).TextAlignFixed = flexConsulta.Cols(intNuevoColIndex).TextAlign

                flexConsulta.Cols(intNuevoColIndex).Caption = pubObjEstructuraConsulta.CaptionDisplay(pubObjEstructuraConsulta.pubRecEstructura)

                flexConsulta.Cols(intNuevoColIndex).Format = ModFlexGrid.FormatoColumna(pubObjEstructuraConsulta.pubRecEstructura, CStr(.Fields("alias").GetValue), ObtenerCollectionColumnaEditable(intNuevoColIndex, ""), blnHayColumnasParaSetearAncho)

                flexFiltro.Cols(intNuevoColIndex).Format = flexConsulta.Cols(intNuevoColIndex).Format

                ' Structures not named "<Predeterminado>" apply their stored width, converted from
                ' twips to pixels, when it is positive. For the default structure, a stored width
                ' is used only when prvBlnAjustarAnchoColsPred is set. Otherwise the column is
                ' auto-sized and the result is saved back in twips.
                If Not UnoEEGeneral.clsGenerales.GblCadenasIguales(CStr(.Fields("nombre").GetValue), "<Predeterminado>") Then

                    If .Fields("ancho_col").GetValue > 0 Then
                        flexConsulta.Cols(intNuevoColIndex).Width = ModFlexGrid.ConvertTwipsToXPixels(Me, .Fields("ancho_col").GetValue)
                        SincronizarGrillaFiltro(intNuevoColIndex)
                    End If

                Else

                    blnHayColumnasParaSetearAncho = True

                    If prvBlnAjustarAnchoColsPred And .Fields("ancho_col").GetValue > 0 Then
                        flexConsulta.Cols(intNuevoColIndex).Width = ModFlexGrid.ConvertTwipsToXPixels(Me, .Fields("ancho_col").GetValue)
                        SincronizarGrillaFiltro(intNuevoColIndex)
                    Else
                        'Actualiza la estructura
                        flexConsulta.AutoSizeCol(intNuevoColIndex)
                        .Fields("ancho_col").Value = ModFlexGrid.ConvertPixelsToXTwips(Me, flexConsulta.Cols(intNuevoColIndex).Width)
                    End If

                End If


                ConfigurarTipoDeDato(intNuevoColIndex, .Fields("ind_tipodato").GetValue, prvColColumnasEditables)

                ' Pone el filtro en las columnas permitidas
                If flexFiltro.Cols(intNuevoColIndex).Format <> "" And IsNumeric(.Fields("filtro").GetValue) Then
                    flexFiltro.SetData(0, intNuevoColIndex, CStr(Format(CDec(.Fields("filtro").GetValue), flexFiltro.Cols(intNuevoColIndex).Format)))

                Else
                    flexFiltro.SetData(0, intNuevoColIndex, .Fields("filtro").GetValue)
                End If

                .MoveNext()
            Loop

        End With
        prvBlnIndCicloParaMove = False

        If PubBlnTipoGenerador Then
            pubObjEstructuraConsulta.pubRecEstructura.Filter = ""
        End If

        FormatoBordeFlexGrid()

        FormatoFilaFlexGrid(1, 0, False, False, False)

        If Not prvColColumnasEditables Is Nothing Then
            If UnoEEGeneral.clsGenerales.GblEsValidaColeccion(prvColColumnasEditables) Then
                ' Si la grilla no tiene ninguna columna editable no pinta
                ' la primera fila como editable.
                FormatoFilaFlexGrid(3, 1, True, blnHayColumnasParaSetearAncho, IIf(prvColColumnasEditables.Count = 0, False, True))
            End If
        Else
            FormatoFilaFlexGrid(3, 1, True, False, False)
        End If

    End If

    g.Dispose()
    Exit Sub

GblClsBD_Err:
    g.Dispose()
    Err.Raise(Err.Number, "", Err.Description)

End Sub
#End Region

#Region "Private Sub SortColumnas (vpiINT_MMINCSCFLX_006)"
''' <summary>
''' Sorts by the column under the mouse using that column's Sort flags. It first selects the current
''' row (0 if none) across columns 1 to the last. Errors are ignored.
''' </summary>
Private Sub SortColumnas()
    On Error Resume Next
    Dim intTxt1 As Integer
    Dim intTxt2 As Integer

    With flexConsulta
        intTxt1 = .MouseCol
        intTxt2 = IIf(.Row > 0, .Row, 0)
        .Select(intTxt2, 1, intTxt2, .Cols.Count - 1)
        .Sort(SortFlags.UseColSort, intTxt1)
    End With
End Sub
#End Region

#Region "Private Sub AsignarDataSource (vpiINT_MMINCSCFLX_007)"
''' <summary>
''' Binds a copy of the data, taken from table 0 of the DataSet when one exists and from
''' pubObjDtTabla otherwise. The filter grid is bound to a one-row table with the same column names,
''' all String and empty, so both grids get the same columns in the same order.
''' </summary>
Private Sub AsignarDataSource()

    Dim datColumn As System.Data.DataColumn
    Dim datRow As System.Data.DataRow
    Dim dtaTabla As System.Data.DataTable
    Dim dtaTablaFiltro As System.Data.DataTable
    Dim intCont As Integer

    If Not IsNothing(pubObjEstructuraConsulta.PubRecDatos.GetDataSet) Then
        dtaTabla = pubObjEstructuraConsulta.PubRecDatos.GetDataSet.Tables(0).Copy
    Else
        dtaTabla = pubObjEstructuraConsulta.PubRecDatos.pubObjDtTabla.Copy
    End If

    With flexConsulta
        ' Unbinding first lets the row and column counts be reset before the new table is bound.
        .DataSource = Nothing
        .Rows.Count = 1
        .Cols.Count = 1
        .DataSource = dtaTabla
    End With

    dtaTablaFiltro = New System.Data.DataTable("filtro")

    datRow = dtaTablaFiltro.NewRow
    dtaTablaFiltro.Rows.Add(datRow)

    For intCont = 0 To dtaTabla.Columns.Count - 1

        datColumn = New System.Data.DataColumn(dtaTabla.Columns(intCont).ColumnName)
        datColumn.DataType = Type.GetType("System.String")

        dtaTablaFiltro.Columns.Add(datColumn)

        datRow(dtaTabla.Columns(intCont).ColumnName) = ""

    Next intCont

    With flexFiltro
        .DataSource = Nothing
        .Rows.Count = 1
        .DataSource = dtaTablaFiltro
    End With
End Sub
#End Region

#Region "Private Sub ActualizarEstructura_Ancho_Col (vpiINT_MMINCSCFLX_008)"
''' <summary>
''' Saves the column's current width in twips to the structure record found through its alias. The
''' structure filter is cleared afterwards whether or not a record matched.
''' </summary>
Private Sub ActualizarEstructura_Ancho_Col(ByVal IntColIndex As Integer)

    If pubObjEstructuraConsulta.BuscarEstructura(CStr(flexConsulta.Cols(IntColIndex).UserData)) Then
        pubObjEstructuraConsulta.pubRecEstructura.Fields("ancho_col").Value = ModFlexGrid.ConvertPixelsToXTwips(Me, flexConsulta.Cols(IntColIndex).Width)
    End If

    pubObjEstructuraConsulta.pubRecEstructura.Filter = ""

End Sub
#End Region

#Region "Private Sub ActualizarEstructura_ColIndex (vpiINT_MMINCSCFLX_009)"
''' <summary>
''' Writes each grid column's current index, including column 0, into the matching record's
''' colindex. This lets a later ConfigurarColumnas reproduce the order the user left.
''' </summary>
Private Sub ActualizarEstructura_ColIndex()

    Dim intCont As Integer

    For intCont = 0 To flexConsulta.Cols.Count - 1
        If pubObjEstructuraConsulta.BuscarEstructura(CStr(flexConsulta.Cols(intCont).UserData)) Then
            pubObjEstructuraConsulta.pubRecEstructura.Fields("colindex").Value = intCont
        End If
    Next
    pubObjEstructuraConsulta.pubRecEstructura.Filter = ""
End Sub
#End Region

End Class
