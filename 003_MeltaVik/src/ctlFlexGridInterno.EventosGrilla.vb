' Wires two C1FlexGrid controls together: flexFiltro, whose row 0 holds one filter value per
' column, and flexConsulta, which shows the queried data. A filter cell change goes into the query
' structure with ActualizarEstructura_Filtro, re-runs the filter, rebinds and re-sorts the groups.
' Scrolling, freezing, resizing and dragging columns in flexConsulta are copied to flexFiltro so
' the two stay aligned. The editing handlers find a column's structure record by the alias kept in
' the column's UserData and then put back the recordset's Filter and AbsolutePosition, because
' BuscarEstructura moves that shared recordset. A right-click on a column header starts dragging a
' new group box.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Input
Imports System.ComponentModel
Imports DevExpress.Utils

Partial Public Class ctlFlexGridInterno
    Inherits System.Windows.Forms.UserControl

#Region "Declaraciones"

    ''' <summary>
    ''' Hides the UserControl's own KeyDown; flexConsulta_KeyDown raises it with the key code and
    ''' the Shift flag.
    ''' </summary>
    Public Shadows Event KeyDown As KeyDownEventHandler

#End Region

    ''' <summary>
    ''' Takes the filter cell that changed, applies it to the query structure, and rebuilds the grid
    ''' only when FiltrarConsulta returns True.
    ''' </summary>
    Private Sub flexFiltro_CellChanged(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexFiltro.CellChanged
        Dim intFilaAct As Integer = e.Row
        Dim intColAct As Integer = e.Col
        ' With Resume Next a failing step is skipped, so SincronizarGrillaFiltro and the cursor
        ' reset at the end still run.
        On Error Resume Next

        Dim intGrupoR As Integer
        Dim intActualGrupo As Integer
        Dim intdir As Integer
        Dim intGrupos As Integer
        ' prvNoEventos stays True while AsignarDataSource and ConfigurarColumnas rebind the grid,
        ' so the cell changes they cause don't re-enter this handler.
        If prvNoEventos = False Then
            UnoEEGeneral.clsGenerales.GblIconWaitExt()
            ActualizarEstructura_Filtro(intColAct)
            If pubObjEstructuraConsulta.FiltrarConsulta = True Then
                prvNoEventos = True
                AsignarDataSource()
                ConfigurarColumnas()
                prvNoEventos = False
                ' Each group picture box's Tag, plus one, gives the column passed to SortClick
                ' with direction -1; for example a Tag of "2" calls SortClick(3, -1). When there
                ' are no groups, intGrupos is -1 and the loop doesn't run.
                intGrupos = pubObjEstructuraConsulta.pubIntTotalGrupos - 1
                For intGrupoR = 0 To intGrupos
                    intActualGrupo = Val(prvPictureboxes.Item(intGrupoR).Tag) + 1
                    intdir = -1
                    SortClick(intActualGrupo, intdir)
                Next intGrupoR
                UpdateLayout(True)
                ColocarColorColumnaFlexGrid("", -1)

                ' Clears the mouse-down that flexConsulta_BeforeMouseDown recorded for button
                ' columns, so it isn't processed after the grid has been rebound.
                If prvBlnHayColumnasBoton Then
                    prvBlnProcesarMouseDown = False
                End If
            End If
            UnoEEGeneral.clsGenerales.GblIconDefaultExt()
        End If

        ' Runs on every change, even when events are suppressed, and passes -1 instead of the
        ' single column index that flexConsulta_AfterResizeColumn passes.
        SincronizarGrillaFiltro(-1)
        ' Resets the cursor again on every path, including the one where the wait cursor was never
        ' shown.
        UnoEEGeneral.clsGenerales.GblIconDefaultExt()
    End Sub

    Private Sub flexFiltro_AfterRowColChange(sender As Object, e As C1.Win.C1FlexGrid.RangeEventArgs) Handles flexFiltro.AfterRowColChange
        On Error Resume Next

        ' Any filter cell except column 0 goes straight into edit mode, with prvBlnDblClick set
        ' first.
        If e.NewRange.c1 > 0 Then
            prvBlnDblClick = True
            flexFiltro.StartEditing()
        End If

    End Sub

    Private Sub flexFiltro_Click(sender As Object, e As System.EventArgs) Handles flexFiltro.Click
        Dim Linea As Integer

        On Error GoTo DescError

        ' A click on column 0 clears every filter: for example, with 5 columns, row 0 of columns 1
        ' to 4 is emptied and written to the structure. The result of FiltrarConsulta is ignored
        ' here, and the grid is refreshed with ActualizarCtlFlexGrid(True).
        If flexFiltro.MouseCol = 0 Then
            For Linea = 1 To flexFiltro.Cols.Count - 1
                flexFiltro.SetData(0, Linea, "")
                ActualizarEstructura_Filtro(Linea)
            Next Linea
            pubObjEstructuraConsulta.FiltrarConsulta()

            prvNoEventos = True
            ConfigurarColumnas()
            prvNoEventos = False
            ActualizarCtlFlexGrid(True)
            ColocarColorColumnaFlexGrid("", -1)
        End If

        ' Unless the click came from entering the cell, the column's ComboList is emptied so the
        ' editor is a plain text box. sender.Col is resolved at run time under Option Strict Off.
        ' The flag is then reset, so it covers only one click.
        If prvBlnEnterCell = False Then
            flexFiltro.Cols.Item(sender.Col).ComboList = ""
            flexFiltro.StartEditing()
        End If

        prvBlnEnterCell = False

        Exit Sub
' Any error shows its description in a critical message box and the handler ends.
DescError:
        MsgBox(Err.Description, MsgBoxStyle.Critical)

    End Sub

    Private Sub flexConsulta_BeforeCollapse(eventSender As System.Object, eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexConsulta.BeforeCollapse

    End Sub

    ''' <summary>
    ''' Repeats the column drag in flexFiltro after the structure's column indexes are updated. With
    ''' groups present, the group titles move when the dragged column was the first visible one or
    ''' lands at or before it. For example, with the first visible column at 2, moving column 5 to
    ''' position 1 gives 1 &lt;= 2, so the titles move.
    ''' </summary>
    Private Sub flexConsulta_AfterDragColumn(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.DragRowColEventArgs) Handles flexConsulta.AfterDragColumn
        Dim colIndex As Integer = e.Col
        Dim intCol1 As Long
        Dim newPos As Integer
        On Error Resume Next

        newPos = e.Position
        ActualizarEstructura_ColIndex()
        flexFiltro.Cols(colIndex).Move(newPos)
        intCol1 = BuscarColumnaVisible()
        If pubObjEstructuraConsulta.pubIntTotalGrupos > 0 Then
            If intCol1 = colIndex Or newPos <= intCol1 Then
                MoverTitulosGrupos(True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Update makes the grid finish painting before its ScrollPosition is read. Only the X offset
    ''' is copied, and flexFiltro keeps its own Y.
    ''' </summary>
    Private Sub flexConsulta_AfterScroll(sender As Object, e As RangeEventArgs) Handles flexConsulta.AfterScroll
        Dim flex As C1FlexGrid = DirectCast(sender, C1FlexGrid)
        flex.Update()
        Dim p As Point = flex.ScrollPosition
        flexFiltro.ScrollPosition = New Point(p.X, flexFiltro.ScrollPosition.Y)
    End Sub

    ''' <summary>
    ''' Keeps the same number of frozen columns in both grids so the filter cells stay above their
    ''' data columns.
    ''' </summary>
    Private Sub flexConsulta_AfterFreezeColumn(sender As Object, e As RowColEventArgs) Handles flexConsulta.AfterFreezeColumn
        flexFiltro.Cols.Frozen = flexConsulta.Cols.Frozen
    End Sub

    ''' <summary>
    ''' A column index of -1 skips the width sync. prvBlnResizeCol is set either way.
    ''' </summary>
    Private Sub flexConsulta_AfterResizeColumn(eventSender As System.Object, eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles flexConsulta.AfterResizeColumn
        Dim ColAct As Integer = eventArgs.Col
        On Error Resume Next

        If Not ColAct = -1 Then
            SincronizarGrillaFiltro(ColAct)
            ActualizarEstructura_Ancho_Col(ColAct)
        End If
        prvBlnResizeCol = True
    End Sub

    ''' <summary>
    ''' Records the cell under the mouse for button columns. When the control isn't in tree view, a
    ''' right-click on a header cell of a column that can be grouped starts dragging a new group box
    ''' instead of the grid's normal mouse handling.
    ''' </summary>
    Private Sub flexConsulta_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles flexConsulta.BeforeMouseDown
        On Error Resume Next

        If prvBlnHayColumnasBoton = True Then
            prvIntColumnaMouse = flexConsulta.MouseCol
            prvIntFilaMouse = flexConsulta.MouseRow
            prvBlnProcesarMouseDown = True
        End If

        If pubBlnTreeView = False Then
            If e.Button = MouseButtons.Right Then
                Dim ht As HitTestInfo
                Dim intGpo As Integer
                Dim cols As ColumnCollection
                ' If the group count has reached the column count, no column is left to group.
                If pubObjEstructuraConsulta.pubIntTotalGrupos >= flexConsulta.Cols.Count Then
                    Exit Sub
                End If
                ht = flexConsulta.HitTest(e.X, e.Y)

                ' Only header cells in row 0 that are past the fixed columns qualify, and column 0
                ' is also rejected.
                If ht.Type = HitTestTypeEnum.ColumnHeader Then
                    cols = flexConsulta.Cols
                    If ht.Column < cols.Fixed Then
                        Exit Sub
                    End If
                    If ht.Row > 0 Then
                        Exit Sub
                    End If
                    intGpo = ht.Column
                    If intGpo = 0 Then
                        Exit Sub
                    End If
                    ' A structure record whose ind_agrupable isn't 1 blocks grouping; an alias
                    ' with no structure record is still allowed.
                    If pubObjEstructuraConsulta.BuscarEstructura(flexConsulta.Cols(intGpo).ToString) Then
                        If pubObjEstructuraConsulta.pubRecEstructura.Fields("ind_agrupable").Value <> 1 Then
                            Exit Sub
                        End If
                    End If
                    Dim intGrupos As Integer = pubObjEstructuraConsulta.pubIntTotalGrupos - 1
                    Dim i As Integer
                    ' A column whose UserData matches an existing group's text is already grouped.
                    For i = 0 To intGrupos
                        If prvGroupInfo(i).text = flexConsulta.Cols(intGpo).UserData Then
                            Exit Sub
                        End If
                    Next i
                    ' The newest box is the item at prvIntNewCtl - 1. prvPtDown keeps the click's
                    ' offset inside it, with Y moved into control coordinates by adding
                    ' flexConsulta.Top; for example, a click at X=50 with the box's Left at 20
                    ' stores 30.
                    CrearControlGrupo(intGpo, False)

                    prvPtControl.X = -1
                    prvPtControl.Y = -1
                    prvBlnCapture = True
                    prvBlnDragging = True
                    prvPtDown.X = e.X - prvPictureboxes.Item(prvIntNewCtl - 1).Left
                    prvPtDown.Y = flexConsulta.Top + e.Y - prvPictureboxes.Item(prvIntNewCtl - 1).Top
                    picGrupo_Paint(prvPictureboxes.Item(prvIntNewCtl - 1))
                    prvIntActualGrupo = prvIntNewCtl - 1
                    ' Cancelling the grid's mouse-down and releasing its capture hand the drag
                    ' over to the group box.
                    e.Cancel = True
                    With prvPictureboxes.Item(prvIntNewCtl - 1)
                        .Visible = True
                        .Focus()
                        .BringToFront()
                    End With

                    flexConsulta.Capture = False
                End If
            End If
        End If
    End Sub

    Private Sub flexConsulta_AfterDataRefresh(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles flexConsulta.AfterDataRefresh

    End Sub

    ''' <summary>
    ''' Raises InicioEdicionCelda only on the first change after flexConsulta_StartEdit arms
    ''' prvBlnPrimerCambio. It passes the row's rowid value, which is read from the column
    ''' BuscarColIndex finds for the rowid alias. Nothing happens when there is no rowid alias.
    ''' </summary>
    Private Sub flexConsulta_ChangeEdit(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexConsulta.ChangeEdit
        Dim strAlias As String
        Dim intCol As Integer
        Dim intRow As Integer

        If Not UnoEEGeneral.clsGenerales.GblEsBlanco(prvStrAliasColumnaRowid) Then
            If prvBlnPrimerCambio = True Then
                intRow = flexConsulta.RowSel
                intCol = flexConsulta.ColSel
                strAlias = CStr(flexConsulta.Cols.Item(intCol).UserData)
                RaiseEvent InicioEdicionCelda(flexConsulta.GetData(intRow, BuscarColIndex(prvStrAliasColumnaRowid)), strAlias, intRow, intCol)
                prvBlnPrimerCambio = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' In editable-string columns whose properties don't allow spaces, the space key is discarded.
    ''' The recordset's Filter and position are saved first, because BuscarEstructura changes them.
    ''' </summary>
    Private Sub flexConsulta_KeyPressEdit(sender As Object, e As C1.Win.C1FlexGrid.KeyPressEditEventArgs) Handles flexConsulta.KeyPressEdit
        Dim strAlias As String
        Dim strFiltroActual As String
        Dim lngfilaactual As Long
        Dim objPropColCadenaEditable As clsPropColCadenaEditable

        strAlias = CStr(flexConsulta.Cols.Item(e.Col).UserData)
        strFiltroActual = pubObjEstructuraConsulta.pubRecEstructura.Filter
        lngfilaactual = pubObjEstructuraConsulta.pubRecEstructura.AbsolutePosition

        If pubObjEstructuraConsulta.BuscarEstructura(strAlias) = True Then
            Select Case pubObjEstructuraConsulta.pubRecEstructura.Fields("ind_TipoDato").Value
                Case EnumTipoDato.EnumTipoDatoCadenaEditable
                    objPropColCadenaEditable = CType(prvColPropColCadenaEditable.Item(strAlias), clsPropColCadenaEditable)
                    If objPropColCadenaEditable.pubBlnPermiteEspacios = False Then
                        If e.KeyChar = (Chr(32)) Then 'BARRA ESPACIADORA
                            e.Handled = True
                        End If
                    End If
            End Select
        End If
        ' Puts back the filter and row position for any code that reads pubRecEstructura after
        ' this handler.
        pubObjEstructuraConsulta.pubRecEstructura.Filter = strFiltroActual
        pubObjEstructuraConsulta.pubRecEstructura.AbsolutePosition = lngfilaactual

    End Sub

    Private Sub flexConsulta_GridError(sender As Object, e As C1.Win.C1FlexGrid.GridErrorEventArgs) Handles flexConsulta.GridError
        RaiseEvent GridError(sender, e)
    End Sub

    Private Sub flexConsulta_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexConsulta.GotFocus
        RaiseEvent ObtuvoFoco()
    End Sub

    ''' <summary>
    ''' The KeyDown event is raised before the copy. Key code 67 with Control is Ctrl+C, which
    ''' copies the cell at RowSel in the current column.
    ''' </summary>
    Private Sub flexConsulta_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles flexConsulta.KeyDown
        On Error GoTo Err_Renamed
        RaiseEvent KeyDown(e.KeyCode, e.Shift)

        If e.Control = True And e.KeyCode = 67 Then
            Clipboard.Clear()
            ' Clipboard.SetText throws on an empty or null value, so such a cell only clears the
            ' clipboard.
            Dim objValor As Object = flexConsulta.GetData(flexConsulta.RowSel, flexConsulta.Col)
            If Not IsDBNull(objValor) AndAlso CStr(objValor) <> "" Then
                Clipboard.SetText(objValor, TextDataFormat.Text)
            End If
        End If

        Exit Sub
' Raises the error again so it reaches whoever handles the grid's key event.
Err_Renamed:
        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Sub

    ''' <summary>
    ''' Sets the focus cell colours before the selection moves. For a button column, a non-node row
    ''' gets black on white, while node rows and all other columns use the saved selected style.
    ''' This runs only when button columns, a data source and that style all exist.
    ''' </summary>
    Private Sub flexConsulta_BeforeRowColChange(sender As Object, e As C1.Win.C1FlexGrid.RangeEventArgs) Handles flexConsulta.BeforeRowColChange
        Dim lngFilaActual As Long
        Dim strFiltroActual As String
        Dim objtipoDato As Object

        On Error GoTo DescError

        If prvBlnHayColumnasBoton = True And Not IsNothing(flexConsulta.DataSource) And Not IsNothing(prvCellStyleSeleccionada) Then
            strFiltroActual = pubObjEstructuraConsulta.pubRecEstructura.Filter
            lngFilaActual = pubObjEstructuraConsulta.pubRecEstructura.AbsolutePosition
            If pubObjEstructuraConsulta.BuscarEstructura(CType(flexConsulta.Cols(e.NewRange.c1).UserData, String)) Then
                objtipoDato = pubObjEstructuraConsulta.pubRecEstructura.Fields("ind_TipoDato").Value
                Select Case objtipoDato
                    Case EnumTipoDato.EnumTipoDatoBoton
                        If flexConsulta.Rows.Item(e.NewRange.r1).IsNode = False Then
                            flexConsulta.Styles.Focus.ForeColor = Color.Black
                            flexConsulta.Styles.Focus.BackColor = Color.White
                        Else
                            flexConsulta.Styles.Focus.ForeColor = prvCellStyleSeleccionada.ForeColor
                            flexConsulta.Styles.Focus.BackColor = prvCellStyleSeleccionada.BackColor
                        End If
                    Case Else
                        flexConsulta.Styles.Focus.ForeColor = prvCellStyleSeleccionada.ForeColor
                        flexConsulta.Styles.Focus.BackColor = prvCellStyleSeleccionada.BackColor
                End Select
            End If
            ' Restores the structure recordset, because BuscarEstructura moved it to the target
            ' column's record.
            pubObjEstructuraConsulta.pubRecEstructura.Filter = strFiltroActual
            pubObjEstructuraConsulta.pubRecEstructura.AbsolutePosition = lngFilaActual
        End If

        Exit Sub

DescError:
        MsgBox(Err.Description, MsgBoxStyle.Critical)

    End Sub

    Private Sub flexConsulta_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles flexConsulta.RowColChange
        RaiseEvent RowColChange()
    End Sub

    ''' <summary>
    ''' Cancels editing on node rows, on row 0 and on the listed read-only data types. Column types
    ''' that EsTipoDatoEditable accepts then raise BeforeEdit with the rowid value, alias, cell and
    ''' cancel flag.
    ''' </summary>
    Private Sub flexConsulta_BeforeEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flexConsulta.BeforeEdit
        Dim strAlias As String
        Dim strFiltroActual As String
        Dim lngFilaActual As Long
        Dim valRetorno As Boolean
        Dim objTipoDato As EnumTipoDato

        On Error GoTo DescError

        If Not UnoEEGeneral.clsGenerales.GblEsBlanco(prvStrAliasColumnaRowid) Then
            strFiltroActual = pubObjEstructuraConsulta.pubRecEstructura.Filter
            lngFilaActual = pubObjEstructuraConsulta.pubRecEstructura.AbsolutePosition

            strAlias = CStr(flexConsulta.Cols.Item(e.Col).UserData)
            If pubObjEstructuraConsulta.BuscarEstructura(strAlias) = True Then
                If flexConsulta.Rows.Item(e.Row).IsNode = True Or e.Row = 0 Then
                    e.Cancel = True
                Else
                    objTipoDato = CType(pubObjEstructuraConsulta.pubRecEstructura.Fields("ind_TipoDato").Value, EnumTipoDato)

                    Select Case objTipoDato
                        Case EnumTipoDato.EnumTipoDatoCadena, _
                            EnumTipoDato.EnumTipoDatoFecha, _
                            EnumTipoDato.EnumTipoDatoNumerico, _
                            EnumTipoDato.EnumTipoDatoMoney, _
                            EnumTipoDato.EnumTipoDatoTasa, _
                            EnumTipoDato.EnumTipoDatoCantidad, _
                            EnumTipoDato.EnumTipoDatoNro_Consecutivo, _
                            EnumTipoDato.EnumTipoDatoFechaHora, _
                            EnumTipoDato.EnumTipoDatoCheckNoEditable, _
                            EnumTipoDato.EnumTipoDatoBoton
                            e.Cancel = True
                    End Select

                    If EsTipoDatoEditable(objTipoDato) = True Then
                        RaiseEvent BeforeEdit(flexConsulta.GetData(e.Row, BuscarColIndex(prvStrAliasColumnaRowid)), strAlias, e.Row, e.Col, e.Cancel)
                    End If

                    ' A cancelled edit leaves AutoSearch on from the cursor, so typing searches
                    ' the column; an edit that goes ahead turns AutoSearch off so keystrokes go to
                    ' the editor.
                    If e.Cancel = True Then
                        flexConsulta.AutoSearch = AutoSearchEnum.FromCursor
                    Else
                        flexConsulta.AutoSearch = AutoSearchEnum.None
                    End If
                End If
            End If
            pubObjEstructuraConsulta.pubRecEstructura.Filter = strFiltroActual
            pubObjEstructuraConsulta.pubRecEstructura.AbsolutePosition = lngFilaActual
        End If

        Exit Sub
' Keeps e.Cancel the same across the message box so the error doesn't change whether the edit is
' cancelled.
DescError:
        valRetorno = e.Cancel
        MsgBox(Err.Description, MsgBoxStyle.Critical)
        e.Cancel = valRetorno

    End Sub

    ''' <summary>
    ''' For editable column types, raises StartEdit with the rowid value. It also sets
    ''' prvBlnPrimerCambio for every column that has a structure record, so the next ChangeEdit
    ''' raises InicioEdicionCelda once.
    ''' </summary>
    Private Sub flexConsulta_StartEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flexConsulta.StartEdit
        Dim strAlias As String
        Dim strFiltroActual As String
        Dim lngFilaActual As Long
        Dim objTipoDato As EnumTipoDato

        On Error GoTo DescError

        If Not UnoEEGeneral.clsGenerales.GblEsBlanco(prvStrAliasColumnaRowid) Then
            strFiltroActual = pubObjEstructuraConsulta.pubRecEstructura.Filter
            lngFilaActual = pubObjEstructuraConsulta.pubRecEstructura.AbsolutePosition

            strAlias = CStr(flexConsulta.Cols.Item(e.Col).UserData)
            If pubObjEstructuraConsulta.BuscarEstructura(strAlias) = True Then
                objTipoDato = CType(pubObjEstructuraConsulta.pubRecEstructura.Fields("ind_TipoDato").Value, EnumTipoDato)
                If EsTipoDatoEditable(objTipoDato) = True Then
                    RaiseEvent StartEdit(flexConsulta.GetData(e.Row, BuscarColIndex(prvStrAliasColumnaRowid)), strAlias, e.Row, e.Col, e.Cancel)
                End If
                prvBlnPrimerCambio = True
            End If
            pubObjEstructuraConsulta.pubRecEstructura.Filter = strFiltroActual
            pubObjEstructuraConsulta.pubRecEstructura.AbsolutePosition = lngFilaActual
        End If

        Exit Sub

' Puts back the filter and position before showing the message, so an error doesn't leave the
' structure recordset moved.
DescError:
        pubObjEstructuraConsulta.pubRecEstructura.Filter = strFiltroActual
        pubObjEstructuraConsulta.pubRecEstructura.AbsolutePosition = lngFilaActual

        MsgBox(Err.Description, MsgBoxStyle.Critical)

    End Sub

End Class
