' Declares the event signatures of the internal grid control and adds helpers around its
' C1FlexGrid: finding a row by a column value, handling a header click before sorting, and setting
' up styles for editable, check and button columns. BeforeSort works on the shared
' column-structure recordset and puts its filter and position back afterwards, so other readers of
' that cursor keep their place. Row searches start at row 1, so header row 0 is never matched.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Input
Imports System.Windows.Forms
Imports MeltaVik.ModFlexGrid
Imports UnoEE.Datos
Imports System.Math
Imports System.Data.SqlClient

Partial Public Class ctlFlexGridInterno
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Editing and click events share one argument shape: the row's rowid value, the column alias,
    ''' then grid row and column. A ByRef prBlnCancel lets a handler veto the action.
    ''' </summary>
    Public Delegate Sub AfterEditEventHandler(ByVal pvLngRowidFila As Long, ByVal pvStrAlias As String, ByVal pvlngFila As Long, ByVal pvLngCol As Long, ByVal pvObjValor As Object)
    Public Delegate Sub BeforeEditEventHandler(ByVal pvLngRowidFila As Long, ByVal pvStrAlias As String, ByVal pvlngFila As Long, ByVal pvLngCol As Long, ByRef prBlnCancel As Boolean)
    ''' <summary>
    ''' The handler picks a cell color from the column name, its data type, and its value as a
    ''' number and as text. The color comes back through prColor.
    ''' </summary>
    Public Delegate Sub CambiarColorColumnaEventHandler(ByVal pvStrNombreCol As String, ByVal pvIntTipoDato As clsColumnaCambioColor.PubEnumTipoDatoColumna, ByVal pvDecValueCol As Decimal, ByVal pvStrTextCol As String, ByRef prColor As Color)
    Public Delegate Sub CellButtonClickEventHandler(ByVal pvLngRowidFila As Long, ByVal pvStrAlias As String, ByVal pvlngFila As Long, ByVal pvLngCol As Long)
    Public Delegate Sub ClickDerechoEventHandler(ByVal sender As Object, ByVal e As MouseEventArgs)
    Public Delegate Sub DblClickEventHandler(ByVal Row As Long)
    Public Delegate Sub GridErrorEventHandler(ByVal sender As Object, ByVal e As GridErrorEventArgs)
    Public Delegate Sub HeadClickEventHandler(ByVal pvLngRowidFila As Long, ByVal pvStrAlias As String, ByVal pvlngFila As Long, ByVal pvLngCol As Long)
    Public Delegate Sub InicioEdicionCeldaEventHandler(ByVal pvLngRowidFila As Long, ByVal pvStrAlias As String, ByVal pvlngFila As Long, ByVal pvLngCol As Long)
    Public Delegate Sub KeyDownEventHandler(ByVal pvIntCodeKey As Integer, ByVal pvIntShift As Integer)
    Public Delegate Sub ObtuvoFocoEventHandler()
    Public Delegate Sub OrdenadoEventHandler()
    Public Delegate Sub ResizeEventHandler(ByVal Sender As Object, ByVal e As EventArgs)
    Public Delegate Sub RowColChangeEventHandler()
    Public Delegate Sub SelChangeEventHandler(ByVal Row As Long)
    Public Delegate Sub StartEditEventHandler(ByVal pvLngRowidFila As Long, ByVal pvStrAlias As String, ByVal pvlngFila As Long, ByVal pvLngCol As Long, ByRef prBlnCancel As Boolean)
    Public Delegate Sub ValidacionCheckEventHandler(ByVal pvIntFila As Integer, ByVal pvIntCol As Integer, ByRef prBlnCancel As Boolean, ByVal pvIntIndAccion As Integer)
    Public Delegate Sub ValidateEditEventHandler(ByVal pvLngRowidFila As Long, ByVal pvStrAlias As String, ByVal pvlngFila As Long, ByVal pvLngCol As Long, ByRef prBlnCancel As Boolean, ByVal pvObjValor As Object)

#Region "Eventos del control"

    ''' <summary>
    ''' Looks for the rowid in the column whose alias is prvStrAliasColumnaRowid. Under Option
    ''' Strict Off the Long is passed as text, and 0 comes back when no row holds it.
    ''' </summary>
    Public Function EncontrarFilaDelRowid(pvLngRowid As Long) As Long
        Return EncontrarValorEnColumna(pvLngRowid, BuscarColIndex(prvStrAliasColumnaRowid))
    End Function
    ''' <summary>
    ''' Scans the data rows from 1 to the last, comparing with GblCadenasIguales. The first match
    ''' wins, so duplicate values give the topmost row, and no match leaves the default result 0.
    ''' Any error is raised again with its number, source and description.
    ''' </summary>
    Public Function EncontrarValorEnColumna(ByVal pvStrText As String, ByVal pvLngColumna As Long) As Long
        On Error GoTo Err_EncontrarValor

        Dim lonRow As Integer
        For lonRow = 1 To flexConsulta.Rows.Count - 1
            If UnoEEGeneral.clsGenerales.GblCadenasIguales(pvStrText, flexConsulta.GetData(lonRow, pvLngColumna)) Then
                EncontrarValorEnColumna = lonRow
                Exit Function
            End If
        Next
        Exit Function
Err_EncontrarValor:
        Err.Raise(Err.Number, Err.Source, Err.Description, Nothing, Nothing)
    End Function

    ''' <summary>
    ''' Runs on a header click before sorting. It raises HeadClick only when a data row is selected
    ''' (RowSel above 0). For a column whose structure entry has ind_agrupable = 2, it turns sorting
    ''' off for that column. An editable check column in that case also gets SeleccionarTodo, unless
    ''' a check condition forbids it. Errors are shown in a message box rather than raised.
    ''' </summary>
    Private Sub BeforeSort(pvIntCol As Integer)
        On Error GoTo Err_BeforeSort

        Dim lonColOriginal As Integer
        Dim objTypeDato As ModFlexGrid.EnumTipoDato
        Dim strAlias As String
        Dim intFila As Integer
        Dim strFiltroConsulta As String
        Dim lngPosicionReal As Long

        lonColOriginal = pvIntCol

        intFila = flexConsulta.RowSel

        strAlias = CStr(flexConsulta.Cols(lonColOriginal).UserData)
        If intFila > 0 Then
            RaiseEvent HeadClick(flexConsulta.GetData(intFila, BuscarColIndex(prvStrAliasColumnaRowid)), strAlias, intFila, lonColOriginal)
        End If

        'Buscamos la columna a ordenar en la estructura
        strFiltroConsulta = pubObjEstructuraConsulta.pubRecEstructura.Filter
        lngPosicionReal = pubObjEstructuraConsulta.pubRecEstructura.AbsolutePosition
        ' The filter and position were captured just before this search on the shared structure
        ' recordset, and both are restored after the block.
        If pubObjEstructuraConsulta.BuscarEstructura(strAlias) Then
            If pubObjEstructuraConsulta.pubRecEstructura.Fields("ind_agrupable").Value = 2 Then
                flexConsulta.Cols(pvIntCol).Sort = SortFlags.None

                objTypeDato = pubObjEstructuraConsulta.pubRecEstructura.Fields("ind_TipoDato").Value
                If objTypeDato = EnumTipoDato.EnumTipoDatoCheckEditable Then
                    If Not ColCheckNoMarcarDesmarcarTodo(strAlias) Then
                        Call SeleccionarTodo(lonColOriginal)
                    End If
                End If
            End If
        End If

        ' Filter is restored before AbsolutePosition, so the saved position is the one that stays.
        pubObjEstructuraConsulta.pubRecEstructura.Filter = strFiltroConsulta
        pubObjEstructuraConsulta.pubRecEstructura.AbsolutePosition = lngPosicionReal
        Exit Sub
Err_BeforeSort:
        MessageBox.Show(Err.Description, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' Returns True when any entry of prvArrTypeCondicionCheck for this alias has
    ''' TypeBlnNoMarcarDesmarcarTodos set. The whole array is scanned, so several entries for one
    ''' alias all count. On error, the message is shown and the value found so far is returned.
    ''' </summary>
    Private Function ColCheckNoMarcarDesmarcarTodo(pvStrAliasColumna As String) As Boolean
        On Error GoTo Err_ColCheckNoMarcarDesmarcarTodo

        Dim pvObjTypeCondicionCheck As TypeCondicionCheck
        Dim lonPosCondicion As Integer
        Dim blnHayNoMarcarDesmarcarTodo As Boolean = False

        For lonPosCondicion = 0 To UBound(prvArrTypeCondicionCheck)
            pvObjTypeCondicionCheck = prvArrTypeCondicionCheck(lonPosCondicion)
            If UnoEEGeneral.clsGenerales.GblCadenasIguales(pvObjTypeCondicionCheck.TypeStrAliasColumnaCheck, pvStrAliasColumna) Then
                If pvObjTypeCondicionCheck.TypeBlnNoMarcarDesmarcarTodos Then
                    blnHayNoMarcarDesmarcarTodo = True
                End If
            End If
        Next
        Return blnHayNoMarcarDesmarcarTodo
Err_ColCheckNoMarcarDesmarcarTodo:
        ColCheckNoMarcarDesmarcarTodo = blnHayNoMarcarDesmarcarTodo
        MessageBox.Show(Err.Description, "", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Function

    ''' <summary>
    ''' Adds styles only for the column kinds flagged as present. Every branch assigns
    ''' prvCellStyleFilaSubtotal from a style named Estilo_fila_seleccionada. Button columns also
    ''' get a selected-cell style that copies the Focus colors, and the subtotal style's background
    ''' image is cleared.
    ''' </summary>
    Private Sub RealizarConfiguracionesGeneralesParaColEditables()
        If prvBlnHayColumnasEditables Then
            flexConsulta.Styles.Editor.ForeColor = Color.Black
            flexConsulta.Styles.Editor.BackColor = Color.White
            prvCellStyleFilaSubtotal = flexConsulta.Styles.Add("Estilo_fila_seleccionada")
        End If

        If prvBlnHayColumnasCheck Then
            prvCellStyleFilaSubtotal = flexConsulta.Styles.Add("Estilo_fila_seleccionada")
        End If

        If prvBlnHayColumnasBoton Then
            prvCellStyleSeleccionada = flexConsulta.Styles.Add("Estilo_celda_seleccionada")
            prvCellStyleSeleccionada.ForeColor = flexConsulta.Styles.Focus.ForeColor
            prvCellStyleSeleccionada.BackColor = flexConsulta.Styles.Focus.BackColor


            prvCellStyleFilaSubtotal = flexConsulta.Styles.Add("Estilo_fila_seleccionada")
            prvCellStyleFilaSubtotal.BackgroundImage = Nothing
            prvCellStyleFilaSubtotal.BackgroundImageLayout = ImageAlignEnum.Hide
        End If
    End Sub

    ''' <summary>
    ''' Drops the references to the editable-column collections, so code that reads them afterwards
    ''' finds Nothing.
    ''' </summary>
    Public Sub FinalizarColeccionesColumnas()
        prvColPropColCadenaEditable = Nothing
        prvColPropColFechaEditable = Nothing
        prvColPropColNumeroEditable = Nothing
        prvColPropColDineroEditable = Nothing
        prvColPropColTasaEditable = Nothing
        prvColPropColCantidadEditable = Nothing
        prvColColumnasEditables = Nothing
    End Sub
#End Region

#Region "Procedimientos generales"
    Private Enum prvEnumImagen
        prvEnumImagenBoton = 0
        prvEnumImagenBotonPresionado = 1
    End Enum

    Public Enum pubEnumEstadoCheck
        pubEnumEstadoCheckDesmarcado
        pubEnumEstadoCheckMarcado
    End Enum
#End Region

End Class
