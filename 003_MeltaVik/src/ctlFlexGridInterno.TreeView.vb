' Builds and drives a grouped tree view over the flexConsulta grid, using the structure recordset
' (pubObjEstructuraConsulta.pubRecEstructura) to decide which columns become tree levels, which
' cells act as buttons, which columns get computed per-row formulas and which get value-based
' colours. Many routines here filter or reposition that shared structure recordset through
' BuscarEstructura and save and restore its Filter, and sometimes its AbsolutePosition, so that
' other code sees it unchanged. Button cells work as a pair: MouseDown shows the pressed image and
' hides the focus rectangle, and MouseUp restores both and raises CellButtonClick, using
' prvIntFilaMouse and prvIntColumnaMouse, which must already hold the cell under the mouse. Colour
' rules need AgregarColCambioColor to register columns before ColocarColorColumnaFlexGrid runs.
' ColocarColorColumnaFlexGrid then refreshes each column's type, visibility and index through
' CompletarDatosCollectionColumnas.
Imports C1.Win.C1FlexGrid
Imports UnoEEDatos
Imports UNOEEGeneral

Partial Public Class ctlFlexGridInterno
    Inherits System.Windows.Forms.UserControl

#Region "Declaración de Variables"

#End Region

#Region "Código del Formulario"


    ''' <summary>
    ''' Turns the flat grid into an outline. Grouping columns (grupo_nivel other than 0) are hidden,
    ''' and their values are joined into column 0 as each row's label. Then every non-node row is
    ''' replaced in place by a node whose level comes from the f_treeview_nivel column.
    ''' </summary>
    Private Sub TreeViewConfigurar()

        Dim recClone As clsRecordset = Nothing
        Dim strF_TreeView_Valor As String = String.Empty
        Dim strTreeView_Valor As String = String.Empty
        Dim blnTreeViewTieneEstructura As Boolean
        Dim aryIntColTreeView() As Int32 = New Int32() {}
        Dim intContador As Int32
        Dim intColF_TreeView As Int32 = BuscarColIndex("f_treeview_nivel")
        Dim intNumFilas As Int32

        If clsGenerales.GblEsValidoRecordSet(pubObjEstructuraConsulta.pubRecEstructura) = True Then
            ' Works on a read-only clone so the filter and sort below leave the shared structure
            ' recordset's own filter and position alone.
            recClone = pubObjEstructuraConsulta.pubRecEstructura.Clone(clsRecordset.pubEnumLockTypeEnum.enuReadOnly)

            ' The two strings are joined directly, so pubStrFiltroEstructura must be empty or end
            ' in a connector such as " and " for the filter to parse.
            recClone.Filter = pubStrFiltroEstructura & "grupo_nivel  <> -1"

        End If

        With flexConsulta
            .Redraw = False

            If clsGenerales.GblEsValidoRecordSet(recClone) = True Then
                ' Sorting by level makes the array, and so the joined label, run from the
                ' outermost group to the innermost one.
                recClone.Sort = "grupo_nivel"
                Do While recClone.EOF = False

                    If recClone.Fields("grupo_nivel").Value <> 0 Then
                        ReDim Preserve aryIntColTreeView(intContador)
                        aryIntColTreeView(intContador) = BuscarColIndex(CStr(recClone.Fields("alias").Value))
                        ' The column is hidden because its value is shown in the label built in
                        ' column 0.
                        .Cols(aryIntColTreeView(intContador)).Visible = False
                        intContador += 1
                        blnTreeViewTieneEstructura = True
                    End If
                    recClone.MoveNext()
                Loop
            End If


            ' Row 1 gets its label from the header of the level column. When there are no grouping
            ' columns, every later row keeps the label set for row 1.
            For intFila As Int32 = 1 To .Rows.Count - 1
                'Por cada fila
                If intFila <> 1 Then
                    If blnTreeViewTieneEstructura = True Then
                        strF_TreeView_Valor = ""
                        For Each intColG As Int32 In aryIntColTreeView
                            strTreeView_Valor = CStr(If(IsDBNull(.Item(intFila, intColG)), "",
                                    .Item(intFila, intColG)))
                            If clsGenerales.GblEsBlanco(strTreeView_Valor) = False Then
                                ' A separator is added only once the label is non-blank, so blank
                                ' group values leave no doubled separators. Example with separator
                                ' "-": "A", "", "C" gives "A", then "A", then "A-C".
                                strF_TreeView_Valor = CStr(IIf(clsGenerales.GblEsBlanco(strF_TreeView_Valor) = False, strF_TreeView_Valor & pubStrSeparadorConcatenacion, ""))
                            End If
                            strF_TreeView_Valor = strF_TreeView_Valor & strTreeView_Valor
                        Next
                    End If
                Else
                    ' If the header holds no "|", indexing (1) fails and the error is swallowed,
                    ' so row 1 keeps the previous label, which is empty at the start.
                    On Error Resume Next
                    strF_TreeView_Valor = CStr(Split(CStr(.Item(0, intColF_TreeView)), "|")(1))
                    On Error GoTo 0
                End If
                .Item(intFila, 0) = strF_TreeView_Valor
            Next

            ' The tree lines are drawn in the column just after the fixed columns plus one column
            ' for each group.
            .Tree.Column = .Cols.Fixed - 1 + pubObjEstructuraConsulta.pubIntTotalGrupos
            .Tree.Style = TreeStyleFlags.CompleteLeaf
            .Cols(0).Visible = True
            .Cols(0).TextAlign = TextAlignEnum.LeftCenter
            .Item(0, 0) = ""
            intNumFilas = .Rows.Count
            ' InsertNode adds one row and Remove takes one away, so the total row count stays the
            ' same for each converted row.
            For intFila As Int32 = .Rows.Fixed To intNumFilas - 1
                If .Rows(intFila).IsNode = False Then
                    Dim objNivel = .Item(intFila, intColF_TreeView)
                    Dim objTreeviewDat = .Item(If(.Rows.Count <= intFila + 1, intFila, intFila + 1), intColF_TreeView)
                    ' A missing level is treated as 0, which puts the node at the top level.
                    If IsNothing(objNivel) = True Or IsDBNull(objNivel) = True Then
                        objNivel = 0
                    End If
                    ' Inserting at intFila pushes the data row down to intFila + 1. Its cells are
                    ' copied up into the new node and the original row is removed, so the node
                    ' takes the row's place with the same data.
                    .Rows.InsertNode(intFila, CInt(objNivel))
                    For intCol As Integer = 0 To .Cols.Count - 1
                        .SetData(intFila, intCol, .Item(intFila + 1, intCol))
                    Next
                    .Rows.Remove(intFila + 1)
                    intNumFilas -= 1
                End If
            Next intFila

            ' The fixed area is painted with the grid's own back colour, so the label column does
            ' not stand out.
            .Styles.Fixed.BackColor = .BackColor
            .AutoSizeCol(0)
            .ScrollPosition = New Point(0, 0)
            .Redraw = True
        End With

        ' A value of 1 collapses or hides the groups straight after they are built.
        If pubObjEstructuraConsulta.pubInt_Ind_Ocultar_Grupos = 1 Then
            TreeViewOcultar()
        End If
    End Sub

    ''' <summary>
    ''' Sorts the children of every node at one level. intNivelNodo arrives 1-based and is turned
    ''' into the grid's 0-based node level; because it is ByRef, the caller's variable is
    ''' decremented too. AsDisplayed sorts by the formatted text. The current row index is put back
    ''' afterwards, but the same index may now show a different record. Passing blnRedraw False lets
    ''' a caller batch several sorts under one redraw.
    ''' </summary>
    Private Sub TreeViewOrdenarNodo(ByRef intNivelNodo As Int32,
                                    ByRef IntTreeViewPropiedades As ModFlexGrid.enumTreeViewPropiedades,
                                    Optional ByRef blnRedraw As Boolean = True)

        With flexConsulta
            If intNivelNodo > 0 Then
                intNivelNodo -= 1
            End If
            If blnRedraw = True Then
                .Redraw = False
            End If
            Dim intRowActual As Int32 = .Row
            For intCounter As Int32 = 1 To flexConsulta.Rows.Count - 1
                If .Nodes(intCounter).Level = intNivelNodo Then
                    If IntTreeViewPropiedades = ModFlexGrid.enumTreeViewPropiedades.enumTreeViewPropiedadesOrdenDescendente Then
                        .Nodes(intCounter).Sort(SortFlags.Descending Or SortFlags.AsDisplayed)

                    Else
                        .Nodes(intCounter).Sort(SortFlags.Ascending Or SortFlags.AsDisplayed)

                    End If
                End If
            Next intCounter
            .Row = intRowActual
            If blnRedraw = True Then
                .Redraw = True
            End If
        End With
    End Sub
    ''' <summary>
    ''' Finds the alias for a column caption. Quotes are doubled so that a caption like O'Neil
    ''' becomes 'O''Neil' in the filter. The caption filter is left applied to the shared structure
    ''' recordset on return. A blank caption, or one with no match, gives "".
    ''' </summary>
    Public Function BuscarAlias(ByVal pvStrCaption As String) As String

        If clsGenerales.GblEsBlanco(pvStrCaption) = False Then

            With pubObjEstructuraConsulta.pubRecEstructura
                ' The filter is cleared first so the caption filter is not combined with whatever
                ' was active before.
                .Filter = ""
                .Filter = "caption = '" & Replace(Trim(pvStrCaption), "'", "''") & "'"


                If clsGenerales.GblEsValidoRecordSet(pubObjEstructuraConsulta.pubRecEstructura) = True Then
                    BuscarAlias = CStr(.Fields("alias").Value)
                Else
                    BuscarAlias = ""
                End If

            End With
        Else
            BuscarAlias = ""
        End If


    End Function

#End Region

#Region "Código de los Eventos"

    ''' <summary>
    ''' Double-clicks on a column header are ignored, since header clicks drive sorting in MouseUp.
    ''' Only data or node rows raise DblClick with the current row.
    ''' </summary>
    Private Sub flexConsulta_DoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles flexConsulta.DoubleClick

        If flexConsulta.HitTest(e.X, e.Y).Type = HitTestTypeEnum.ColumnHeader Then
            Exit Sub
        End If

        RaiseEvent DblClick(flexConsulta.Row)


    End Sub

    Private Sub flexConsulta_SelChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexConsulta.SelChange


        ' While prvBlnIndCicloParaMove is True, selection changes are not passed on, so stepping
        ' through rows in code does not fire SelChange for each row.
        If prvBlnIndCicloParaMove = True Then
        Else
            RaiseEvent SelChange(flexConsulta.Row)
        End If

    End Sub

    ''' <summary>
    ''' The left button on a data cell in a button-type column saves the focus rectangle mode, hides
    ''' it and shows pressed image 1. MouseUp later undoes this. Row 0 (header) and node rows are
    ''' skipped. The right button always raises ClickDerecho.
    ''' </summary>
    Private Sub flexConsulta_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles flexConsulta.MouseDown

        On Error GoTo ErrorHandler
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If prvBlnHayColumnasBoton = True Then
                If prvBlnProcesarMouseDown = True Then

                    If prvIntColumnaMouse <> -1 And prvIntFilaMouse <> -1 Then
                        If prvIntFilaMouse <> 0 Then
                            If flexConsulta.Rows(prvIntFilaMouse).IsNode = False Then
                                Dim strAlias As String = CStr(flexConsulta.Cols(prvIntColumnaMouse).UserData)
                                ' BuscarEstructura moves the shared structure recordset, so its
                                ' filter and position are saved here and restored below.
                                Dim strFiltro As String = pubObjEstructuraConsulta.pubRecEstructura.Filter
                                Dim lngPosicion As Long = pubObjEstructuraConsulta.pubRecEstructura.AbsolutePosition
                                If pubObjEstructuraConsulta.BuscarEstructura(strAlias) = True Then
                                    Dim objTipoDato = pubObjEstructuraConsulta.pubRecEstructura.Fields("ind_TipoDato").Value
                                    If objTipoDato = ModFlexGrid.EnumTipoDato.EnumTipoDatoBoton Then
                                        prvIntFocusRect = CInt(flexConsulta.FocusRect)
                                        flexConsulta.FocusRect = FocusRectEnum.None
                                        flexConsulta.SetCellImage(prvIntFilaMouse, prvIntColumnaMouse, ImgList.Images(1))
                                    Else
                                        'Do nothing
                                    End If
                                Else
                                    'Do nothing
                                End If
                                pubObjEstructuraConsulta.pubRecEstructura.Filter = strFiltro
                                pubObjEstructuraConsulta.pubRecEstructura.AbsolutePosition = lngPosicion
                            End If
                        End If
                    End If
                Else
                    'Do nothing
                End If
            Else
                'Do nothing
            End If
        Else
            'Do nothing
        End If

        If e.Button = Windows.Forms.MouseButtons.Right Then
            RaiseEvent ClickDerecho(sender, e)
        Else
            'Do nothing
        End If

        Exit Sub
ErrorHandler:
        ' Re-raises the same error number, source and description, so the caller sees the original
        ' failure.
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Sub

    Private Sub flexConsulta_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles flexConsulta.MouseUp
        ' Errors are skipped statement by statement. For example, a click outside any column makes
        ' the column lookups fail, and the handler simply moves on.
        On Error Resume Next

        With flexConsulta
            Dim objHitInfo As HitTestInfo = .HitTest(e.X, e.Y)
            Dim objColumnas As ColumnCollection = .Cols
            Dim objColumna As Column = objColumnas.Item(objHitInfo.Column)

            If objHitInfo.Type <> HitTestTypeEnum.OutlineBar Then
                If prvBlnResizeCol = False Then
                    If e.Button = Windows.Forms.MouseButtons.Left Then
                        'Left
                        If e.Y > 1 And e.Y < 17 Then

                            ' A column sorted ascending becomes descending; an unsorted or
                            ' descending column becomes ascending. So the first click on an
                            ' unsorted column sorts ascending.
                            If (objColumna.Sort And SortFlags.Ascending) Then
                                objColumna.Sort = SortFlags.Descending
                            Else
                                objColumna.Sort = SortFlags.Ascending
                            End If

                            Dim colSorting As Int32 = objColumna.Index
                            Dim intCol As Int32
                            ' Columns before prvGroupInfo.Count keep their sort flags. Every later
                            ' column except the clicked one is reset so that only one sort arrow
                            ' shows.
                            For intCol = CInt(prvGroupInfo.Count) To objColumnas.Count - 1
                                If intCol <> colSorting Then
                                    .Cols(intCol).Sort = SortFlags.None
                                End If
                            Next intCol

                            ' In tree mode only the column flags change; the flat sort, refresh
                            ' and recolouring happen only for a plain grid. The colours are
                            ' reapplied because the cells move when the rows are re-sorted.
                            If pubBlnTreeView = False Then

                                .Col = colSorting
                                Call BeforeSort(colSorting)
                                .Sort(SortFlags.UseColSort, objColumnas.Fixed, objColumnas.Count - 1)        ' resort using only the selected column

                                .ShowSortAt(objColumna.Sort, colSorting)
                                .Redraw = False
                                Call ActualizarCtlFlexGrid(True)

                                Call ColocarColorColumnaFlexGrid()
                                .Redraw = True
                            End If

                            ' After a header click the structure recordset is left with no filter.
                            pubObjEstructuraConsulta.pubRecEstructura.Filter = ""
                        End If
                    End If
                End If

                ' Releasing a button cell puts back normal image 0 and raises CellButtonClick with
                ' the row id taken from the rowid alias column, plus the alias, row and column. It
                ' also restores the focus rectangle saved in MouseDown.
                If prvBlnHayColumnasBoton = True Then
                    If e.Button = Windows.Forms.MouseButtons.Left Then
                        If prvIntColumnaMouse <> -1 And prvIntFilaMouse <> -1 Then
                            If prvIntFilaMouse <> 0 Then
                                If flexConsulta.Rows(prvIntFilaMouse).IsNode = False Then
                                    Dim strAlias As String = CStr(flexConsulta.Cols(prvIntColumnaMouse).UserData)
                                    Dim strFiltro As String = pubObjEstructuraConsulta.pubRecEstructura.Filter
                                    Dim lngPosicion As Long = pubObjEstructuraConsulta.pubRecEstructura.AbsolutePosition
                                    If pubObjEstructuraConsulta.BuscarEstructura(strAlias) = True Then
                                        Dim objTipoDato = pubObjEstructuraConsulta.pubRecEstructura.Fields("ind_TipoDato").Value

                                        Select Case objTipoDato
                                            Case ModFlexGrid.EnumTipoDato.EnumTipoDatoBoton
                                                flexConsulta.SetCellImage(prvIntFilaMouse, prvIntColumnaMouse, ImgList.Images(0))
                                                RaiseEvent CellButtonClick(CLng(flexConsulta.GetData(prvIntFilaMouse, BuscarColIndex(prvStrAliasColumnaRowid))), strAlias, prvIntFilaMouse, prvIntColumnaMouse)
                                                flexConsulta.FocusRect = CType(prvIntFocusRect, FocusRectEnum)
                                        End Select
                                    Else
                                        'Do nothing
                                    End If
                                    pubObjEstructuraConsulta.pubRecEstructura.Filter = strFiltro
                                    pubObjEstructuraConsulta.pubRecEstructura.AbsolutePosition = lngPosicion
                                End If
                            End If
                        End If
                    End If
                End If

                ' Resets the mouse state. With the row set to 0, the button branches do nothing
                ' until the row and column are set again for a new cell.
                prvIntColumnaMouse = -1
                prvIntFilaMouse = 0
                prvBlnResizeCol = False

            End If
        End With
    End Sub
    ''' <summary>
    ''' Fills every visible structure column with plan_tipo 98 by evaluating its formula_linea
    ''' against each data record. The result is written with ValueWithoutAcceptChanges. Because
    ''' errors are skipped, a formula that fails on one record leaves that cell as it was, and the
    ''' loop carries on. The structure filter stays set to this query, and the data recordset is
    ''' returned to its first record.
    ''' </summary>
    Private Sub EjecutarFormulaXFila()

        On Error Resume Next

        pubObjEstructuraConsulta.pubRecEstructura.Filter = ""
        If clsGenerales.GblEsValidoRecordSet(pubObjEstructuraConsulta.pubRecEstructura) = True Then
            pubObjEstructuraConsulta.pubRecEstructura.Filter = "ind_visible = 1 and plan_tipo = " &
                                            CStr(98)
            If clsGenerales.GblEsValidoRecordSet(pubObjEstructuraConsulta.pubRecEstructura) = True Then
                pubObjEstructuraConsulta.pubRecEstructura.MoveFirst()
                Do While pubObjEstructuraConsulta.pubRecEstructura.EOF = False
                    Dim intCol As Int32 = BuscarColIndexDatos(CStr(pubObjEstructuraConsulta.pubRecEstructura.Fields("alias").Value))
                    ' Columns whose alias has no matching data field (-1) are skipped.
                    If intCol <> -1 Then
                        pubObjEstructuraConsulta.PubRecDatos.MoveFirst()
                        Do While pubObjEstructuraConsulta.PubRecDatos.EOF = False
                            pubObjEstructuraConsulta.PubRecDatos.Fields(intCol).ValueWithoutAcceptChanges =
                            CalcularFormulaLinea(CStr(pubObjEstructuraConsulta.pubRecEstructura.Fields("formula_linea").Value), pubObjEstructuraConsulta.PubRecDatos)
                            pubObjEstructuraConsulta.PubRecDatos.MoveNext()
                        Loop
                    End If
                    pubObjEstructuraConsulta.pubRecEstructura.MoveNext()
                Loop

                pubObjEstructuraConsulta.PubRecDatos.MoveFirst()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Returns the position of the first field in the data recordset whose name matches strCol
    ''' according to GblCadenasIguales, or -1. This is a recordset field index, not a grid column
    ''' index.
    ''' </summary>
    Public Function BuscarColIndexDatos(ByVal strCol As String) As Integer

        Dim intIndex As Integer

        For intIndex = 0 To pubObjEstructuraConsulta.PubRecDatos.Fields.Count - 1
            If clsGenerales.GblCadenasIguales(pubObjEstructuraConsulta.PubRecDatos.Fields(intIndex).Name, strCol) = True Then
                Return intIndex
            End If
        Next

        Return -1

    End Function
    ''' <summary>
    ''' Registers columns for value-based colouring from a comma list. Entries are trimmed, blank
    ''' ones are skipped, and the trimmed name is the collection key. For example, "Saldo, Total,,"
    ''' adds Saldo and Total. A name that is already registered makes Collection.Add raise an error.
    ''' </summary>
    Public Sub AgregarColCambioColor(pvStrColCambioColor As String)
        Dim objColumna As clsColumnaCambioColor
        Dim aryColumnas() As String = Split(pvStrColCambioColor, ",")
        Dim intCont As Int32
        Dim strNombreColumna As String


        If prvColColumnasCambioColor Is Nothing Then
            prvColColumnasCambioColor = New Collection
        End If

        For intCont = 0 To UBound(aryColumnas)
            strNombreColumna = aryColumnas(intCont)
            If clsGenerales.GblEsBlanco(strNombreColumna) = False Then
                objColumna = New clsColumnaCambioColor
                objColumna.pubStrNombreColumna = Trim(strNombreColumna)
                prvColColumnasCambioColor.Add(objColumna, Trim(strNombreColumna))
                objColumna = Nothing
            End If
        Next

        aryColumnas = Nothing
        objColumna = Nothing
    End Sub

    ''' <summary>
    ''' Colours cells by value. An empty alias covers every registered column; a given alias must be
    ''' registered, or nothing happens. pvlngFila limits the work to one row. The default colour is
    ''' the fore colour of format entry 3.
    ''' </summary>
    Public Sub ColocarColorColumnaFlexGrid(Optional ByVal pvStrAliasColumna As String = "", Optional ByVal pvlngFila As Long = -1)
        Dim objColumna As clsColumnaCambioColor
        Dim decValor As Decimal
        Dim strValor As String = String.Empty
        Dim intNumeroColumna As Int32
        Dim objTipoDatoColumna As clsColumnaCambioColor.PubEnumTipoDatoColumna
        Dim intCont As Int32
        Dim intFila As Int32
        Dim objColor As System.Drawing.Color
        Dim objColorBase As System.Drawing.Color
        Dim aryColumnas(15) As Int32
        Dim objCellStyle As C1.Win.C1FlexGrid.CellStyle
        Dim lngFilaDesde As Long = 1
        Dim lngFilaHasta As Long


        If clsGenerales.GblEsValidaColeccion(prvColColumnasCambioColor) = True Then
            If clsGenerales.GblCadenasIguales(pvStrAliasColumna, "") = True _
            Or (clsGenerales.GblCadenasIguales(pvStrAliasColumna, "") = False And ModFlexGrid.ExisteObjetoEnColeccion(prvColColumnasCambioColor, pvStrAliasColumna) = True) Then

                objColorBase = System.Drawing.ColorTranslator.FromOle(CInt(pubObjEstructuraConsulta.pubColFormatoFlex(3).ForeColor))
                lngFilaHasta = flexConsulta.Rows.Count - 1
                ' Refreshes each column's type, visibility and grid index before the visible ones
                ' are picked.
                CompletarDatosCollectionColumnas(pvStrAliasColumna)
                Dim intIndice As Int32 = 0
                For intCont = 1 To prvColColumnasCambioColor.Count
                    objColumna = CType(prvColColumnasCambioColor(intCont), clsColumnaCambioColor)
                    ' Keeps the collection positions of visible columns that match the alias
                    ' filter. aryColumnas has room for 16 of them (0 to 15).
                    If (objColumna.pubBlnVisible And IIf(clsGenerales.GblCadenasIguales(pvStrAliasColumna, ""), True, clsGenerales.GblCadenasIguales(objColumna.pubStrNombreColumna, pvStrAliasColumna))) = True Then
                        aryColumnas(intIndice) = intCont
                        intIndice += 1
                    End If
                Next

                If intIndice > 0 Then
                    If pvlngFila > -1 Then
                        lngFilaDesde = pvlngFila
                        lngFilaHasta = pvlngFila
                    End If


                    For intFila = CInt(lngFilaDesde) To CInt(lngFilaHasta)
                        ' Node rows are skipped, so only data rows are coloured.
                        If flexConsulta.Rows(intFila).IsNode = False Then
                            For intCont = 0 To intIndice - 1
                                objColumna = CType(prvColColumnasCambioColor(aryColumnas(intCont)), clsColumnaCambioColor)
                                intNumeroColumna = objColumna.pubIntNumeroColumna
                                objColor = objColorBase
                                objTipoDatoColumna = objColumna.PubIntTipoDatoColumna



                                ' Numbers use the default colour unless negative: -5 becomes red,
                                ' while 0 and DBNull (read as 0) keep the default. Text columns
                                ' start as red.
                                Select Case objTipoDatoColumna
                                    Case clsColumnaCambioColor.PubEnumTipoDatoColumna.PubEnumTipoDatoColumnaNumero
                                        decValor = CDec(If(IsDBNull(flexConsulta.GetData(intFila, intNumeroColumna)), 0, flexConsulta.GetData(intFila, intNumeroColumna)))
                                        strValor = String.Empty
                                        If decValor < 0 Then
                                            objColor = System.Drawing.Color.Red
                                        End If

                                    Case clsColumnaCambioColor.PubEnumTipoDatoColumna.PubEnumTipoDatoColumnaTexto
                                        decValor = 0
                                        strValor = CStr(If(IsDBNull(flexConsulta.GetData(intFila, intNumeroColumna)), "", flexConsulta.GetData(intFila, intNumeroColumna)))
                                        objColor = System.Drawing.Color.Red
                                End Select

                                ' Handlers receive the column name, type, value and proposed
                                ' colour; the style applied afterwards is built from objColor.
                                RaiseEvent CambiarColorColumna(objColumna.pubStrNombreColumna, objTipoDatoColumna, decValor, strValor, objColor)
                                ' Styles are named after the colour, so cells with the same colour
                                ' share one style.
                                objCellStyle = flexConsulta.Styles.Add(objColor.Name)
                                objCellStyle.ForeColor = objColor
                                flexConsulta.SetCellStyle(intFila, intNumeroColumna, objColor.Name)
                            Next
                        End If
                    Next
                Else
                    'Do nothing
                End If
            End If
        Else
            'Do nothing
        End If

        aryColumnas = Nothing
        objColumna = Nothing
    End Sub
    ''' <summary>
    ''' Copies the type, visibility and grid index from the structure recordset into the registered
    ''' colour columns, either all of them or only the named one. The named alias must exist in the
    ''' collection, or the key lookup fails. Only the filter is restored, not the record position.
    ''' </summary>
    Private Sub CompletarDatosCollectionColumnas(Optional ByVal pvStrAliasColumna As String = "")
        Dim objColumna As clsColumnaCambioColor
        Dim strAliasColumna As String
        Dim strFiltro As String

        strFiltro = pubObjEstructuraConsulta.pubRecEstructura.Filter
        If clsGenerales.GblCadenasIguales(pvStrAliasColumna, "") = True Then
            For Each objColumna In prvColColumnasCambioColor
                strAliasColumna = objColumna.pubStrNombreColumna
                If pubObjEstructuraConsulta.BuscarEstructura(strAliasColumna) = True Then
                    objColumna.AsignarTipoColumna(CType(pubObjEstructuraConsulta.pubRecEstructura.Fields("ind_TipoDato").Value, clsColumnaCambioColor.PubEnumTipoDatoColumna))
                    objColumna.pubBlnVisible = pubObjEstructuraConsulta.VisibleColumna(strAliasColumna)
                    objColumna.pubIntNumeroColumna = BuscarColIndex(strAliasColumna)
                Else
                    'Do nothing
                End If
            Next
        Else
            objColumna = CType(prvColColumnasCambioColor(pvStrAliasColumna), clsColumnaCambioColor)
            If pubObjEstructuraConsulta.BuscarEstructura(pvStrAliasColumna) = True Then
                objColumna.AsignarTipoColumna(CType(pubObjEstructuraConsulta.pubRecEstructura.Fields("ind_TipoDato").Value, clsColumnaCambioColor.PubEnumTipoDatoColumna))
                objColumna.pubBlnVisible = pubObjEstructuraConsulta.VisibleColumna(pvStrAliasColumna)
                objColumna.pubIntNumeroColumna = BuscarColIndex(pvStrAliasColumna)
            Else
                'Do nothing
            End If
        End If

        objColumna = Nothing
        pubObjEstructuraConsulta.pubRecEstructura.Filter = strFiltro
    End Sub

    ''' <summary>
    ''' Marks or unmarks every data row in a check column, depending on prvBlnMarcar. The flag is
    ''' flipped at the end, so successive calls alternate between marking and unmarking.
    ''' </summary>
    Private Sub SeleccionarTodo(pvIntCol As Int32)
        Dim intFila As Int32
        Dim intCheck As Int32 = CInt(IIf(prvBlnMarcar = True, pubEnumEstadoCheck.pubEnumEstadoCheckMarcado, pubEnumEstadoCheck.pubEnumEstadoCheckDesmarcado))
        Dim blnCancel As Boolean

        For intFila = 1 To flexConsulta.Rows.Count - 1
            If flexConsulta.Rows(intFila).IsNode = False Then
                ' Rows already in the target state are left alone and raise no validation.
                If flexConsulta.GetData(intFila, pvIntCol) <> intCheck Then
                    blnCancel = False
                    RaiseEvent ValidacionCheck(intFila, pvIntCol, blnCancel, CInt(IIf(prvBlnMarcar = True, ModFlexGrid.PubEnumTipoValidacion.PubEnumTipoValidacionMarcar, ModFlexGrid.PubEnumTipoValidacion.PubEnumTipoValidacionDesmarcar)))
                    ' A row changes only if no ValidacionCheck handler cancelled it and
                    ' ValidarCheck returns blank text. The grid cell and the recordset are then
                    ' updated together.
                    If clsGenerales.GblEsBlanco(ValidarCheck(intFila, pvIntCol)) = True And blnCancel = False Then
                        flexConsulta.SetData(intFila, pvIntCol, intCheck)
                        ActualizarValorEnRecordset(intFila, pvIntCol, intCheck)
                    End If
                End If
            End If
        Next intFila
        prvBlnMarcar = Not prvBlnMarcar
    End Sub
#End Region

End Class
