' Handles cell edits, sorting and the draggable group labels of the query grid, and rebuilds the
' grid layout. The edit and drop handlers write changes back to the column-structure recordset
' held in pubObjEstructuraConsulta. Several handlers look up a column there, which moves that
' recordset's filter and position, so some callers save and restore them. Group labels live in
' prvPictureboxes, whose Tag indexes prvGroupInfo, and mouse handlers share the prvBlnCapture and
' prvBlnDragging flags. Most changes end in UpdateLayout, which resizes the control, refreshes the
' grid and filter grid and repaints every group label.
Imports UnoEEDatos.clsManejoDatos
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports System.ComponentModel
Imports UnoEEGeneral.clsGenerales
Imports UnoEEGeneral.Errores
Imports UnoEEDatos
Imports DevExpress.XtraBars

Partial Public Class ctlFlexGridInterno
    Inherits System.Windows.Forms.UserControl

#Region "Eventos"
#End Region

#Region "Eventos FlexGrid"
    ''' <summary>
    ''' Runs only when a rowid column alias is set, because the AfterEdit event it raises identifies
    ''' the row by that column's value. The column's type decides how the cell value is converted
    ''' before ActualizarValorEnRecordset stores it. While prvBlnPrimerCambio is True, only check
    ''' columns are written back.
    ''' </summary>
    Private Sub flexConsulta_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) _
        Handles flexConsulta.AfterEdit

        On Error GoTo Err_Proc

        Dim strTipoDato As EnumTipoDato
        Dim strAliasColumna As String
        Dim strValorActualizado As String
        Dim datValorActualizado As Date
        Dim curValorActualizado As Decimal
        Dim dblValorActualizado As Double
        Dim strFiltro As String
        Dim lngPosicion As Long

        If Not GblEsBlanco(prvStrAliasColumnaRowid) Then
            strAliasColumna = flexConsulta.Cols(e.Col).UserData

            ' BuscarEstructura can change the structure recordset's filter and position, so both
            ' are saved here and put back on the normal and error paths.
            strFiltro = pubObjEstructuraConsulta.pubRecEstructura.Filter
            lngPosicion = pubObjEstructuraConsulta.pubRecEstructura.AbsolutePosition

            If pubObjEstructuraConsulta.BuscarEstructura(strAliasColumna) Then
                strTipoDato = pubObjEstructuraConsulta.pubRecEstructura.Fields("ind_TipoDato").Value
                If prvBlnPrimerCambio = False Or strTipoDato = ModFlexGrid.EnumTipoDato.EnumTipoDatoCheckEditable Then
                    Select Case strTipoDato
                        Case ModFlexGrid.EnumTipoDato.EnumTipoDatoCheckEditable
                            ' A Boolean check cell is stored as the marked or unmarked state
                            ' value, not as True or False. This branch raises no AfterEdit event.
                            ActualizarValorEnRecordset(e.Row, e.Col,
                                                        IIf(flexConsulta.GetData(e.Row, e.Col),
                                                        pubEnumEstadoCheck.pubEnumEstadoCheckMarcado,
                                                        pubEnumEstadoCheck.pubEnumEstadoCheckDesmarcado))

                        Case ModFlexGrid.EnumTipoDato.EnumTipoDatoCadenaEditable
                            If IsDBNull(flexConsulta.GetData(e.Row, e.Col)) Then
                                ActualizarValorEnRecordset(e.Row, e.Col, flexConsulta.GetData(e.Row, e.Col))
                            Else
                                strValorActualizado = flexConsulta.GetData(e.Row, e.Col)
                                ActualizarValorEnRecordset(e.Row, e.Col, strValorActualizado)
                            End If

                            ' The first argument is the rowid read from the same grid row, found
                            ' through BuscarColIndex on the rowid alias.
                            RaiseEvent AfterEdit(flexConsulta.GetData(e.Row, BuscarColIndex(prvStrAliasColumnaRowid)), strAliasColumna, e.Row, e.Col, strValorActualizado)

                        Case ModFlexGrid.EnumTipoDato.EnumTipoDatoFechaEditable
                            If IsDBNull(flexConsulta.GetData(e.Row, e.Col)) Then
                                ActualizarValorEnRecordset(e.Row, e.Col, flexConsulta.GetData(e.Row, e.Col))
                            Else
                                datValorActualizado = flexConsulta.GetData(e.Row, e.Col)
                                ActualizarValorEnRecordset(e.Row, e.Col, datValorActualizado)
                            End If

                            RaiseEvent AfterEdit(flexConsulta.GetData(e.Row, BuscarColIndex(prvStrAliasColumnaRowid)), strAliasColumna, e.Row, e.Col, datValorActualizado)

                        Case ModFlexGrid.EnumTipoDato.EnumTipoDatoTasaEditable,
                            ModFlexGrid.EnumTipoDato.EnumTipoDatoMoneyEditable
                            ' A DBNull cell is passed on as DBNull, as in the branches above.
                            ' The numeric branch below works the same way with Double.
                            If IsDBNull(flexConsulta.GetData(e.Row, e.Col)) Then
                                ActualizarValorEnRecordset(e.Row, e.Col, flexConsulta.GetData(e.Row, e.Col))
                            Else
                                curValorActualizado = flexConsulta.GetData(e.Row, e.Col)
                                ActualizarValorEnRecordset(e.Row, e.Col, curValorActualizado)
                            End If
                            RaiseEvent AfterEdit(flexConsulta.GetData(e.Row, BuscarColIndex(prvStrAliasColumnaRowid)), strAliasColumna, e.Row, e.Col, curValorActualizado)

                        Case ModFlexGrid.EnumTipoDato.EnumTipoDatoNumericoEditable,
                            ModFlexGrid.EnumTipoDato.EnumTipoDatoCantidadEditable
                            If IsDBNull(flexConsulta.GetData(e.Row, e.Col)) Then
                                ActualizarValorEnRecordset(e.Row, e.Col, flexConsulta.GetData(e.Row, e.Col))
                            Else
                                dblValorActualizado = flexConsulta.GetData(e.Row, e.Col)
                                ActualizarValorEnRecordset(e.Row, e.Col, dblValorActualizado)
                            End If
                            RaiseEvent AfterEdit(flexConsulta.GetData(e.Row, BuscarColIndex(prvStrAliasColumnaRowid)), strAliasColumna, e.Row, e.Col, dblValorActualizado)

                    End Select
                    ' Recoloring runs after every written edit, but totals and subtotals are
                    ' recalculated only when prvBlnPrimerCambio is False.
                    ColocarColorColumnaFlexGrid(strAliasColumna, e.Row)

                    If prvBlnPrimerCambio = False Then
                        ActualizarGranTotalySubtotales(strAliasColumna)
                    End If
                End If
            End If
            pubObjEstructuraConsulta.pubRecEstructura.Filter = strFiltro
            pubObjEstructuraConsulta.pubRecEstructura.AbsolutePosition = lngPosicion
        End If
        Exit Sub
' The saved filter and position are restored before the error is raised again, so the caller sees
' the original error with the structure recordset unchanged.
Err_Proc:
        pubObjEstructuraConsulta.pubRecEstructura.Filter = strFiltro
        pubObjEstructuraConsulta.pubRecEstructura.AbsolutePosition = lngPosicion

        Err.Raise(Err.Number, Err.Source, Err.Description)
    End Sub

    ''' <summary>
    ''' Stores the sort as the column alias plus " Asc" or " Desc", for example "valor Desc".
    ''' </summary>
    Private Sub flexConsulta_AfterSort(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.SortColEventArgs) _
        Handles flexConsulta.AfterSort
        ' If the column's UserData is Nothing, ToString throws, the exception is swallowed and
        ' pubStrSortColumn keeps its previous value.
        Try
            'No Borrar esta para recuperar el ordenamiento
            pubStrSortColumn = [flexConsulta].Cols(e.Col).UserData.ToString() &
                IIf(e.Order = SortFlags.Descending, " Desc", " Asc")

        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Metodo para Interfaz de usuario referente a los grupos"
    ''' <summary>
    ''' A click sorts by the group's column unless it ends a drag. The drag flag is reset at the
    ''' end so the next click sorts, unless a right-button drag is still captured: Mono raises the
    ''' label's Click before its MouseUp, which still has to end that drag.
    ''' </summary>
    Private Sub picGrupo_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        'Esta es la opcion de ordenamiento
        Dim lngCol As Integer
        Dim intIndexGrupo As Integer
        Dim strAliasColumna As String
        Dim lngColAux As ColumnCollection
        Dim lngColPas As Column
        Dim lngOrd As Integer
        Dim strOrdenActual As String

        If Not prvBlnDragging Then
            ' The label's own Tag indexes prvPictureboxes, and that entry's Tag indexes
            ' prvGroupInfo, which holds the column alias.
            intIndexGrupo = sender.Tag
            strAliasColumna = prvGroupInfo(prvPictureboxes(intIndexGrupo).Tag).text

            lngCol = BuscarColIndex(strAliasColumna)

            lngColAux = flexConsulta.Cols
            lngColPas = lngColAux(lngCol)

            GblIconWaitExt()

            lngOrd = -1

            SortClick(lngCol, lngOrd)

            ' Sorts every scrollable column from the first non-fixed one to the last, each by its
            ' own Sort setting, so columns that SortClick changed take part.
            flexConsulta.Sort(SortFlags.UseColSort, lngColAux.Fixed, lngColAux.Count - 1)

            flexConsulta.ShowSortAt(lngColPas.Sort, lngCol)


        End If
        ' Runs even when the click ended a drag, so the labels are laid out again either way.
        UpdateLayout(True)
        GblIconDefaultExt()

        prvBlnDragging = prvBlnCapture
    End Sub

    Private Sub picGrupo_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs)

    End Sub

    ''' <summary>
    ''' Only the right button starts a drag. The press point is kept in the label's own coordinates
    ''' and the label's start location in the parent's, and both are used by MouseMove.
    ''' </summary>
    Private Sub picGrupo_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        On Error Resume Next
        Dim lngPos As Integer
        Dim strAliasGrupo As String

        If e.Button = Windows.Forms.MouseButtons.Right Then
            prvBlnCapture = True
            prvBlnDragging = True
            prvPtDown.X = e.X
            prvPtDown.Y = e.Y

            lngPos = sender.Tag

            prvIntActualGrupo = lngPos

            ' Brought to the front so the label being dragged is drawn above the other group
            ' labels.
            prvGroupInfo(lngPos).ctl.BringToFront()
            prvPtControl.X = prvGroupInfo(lngPos).ctl.Left
            prvPtControl.Y = prvGroupInfo(lngPos).ctl.Top
        End If

    End Sub

    Private Sub picGrupo_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        On Error Resume Next
        Dim objGraphics As Graphics
        Dim objRect As Rectangle
        Dim objParent As Rectangle
        Dim lngPos As Integer


        lngPos = sender.Tag

        ' Only the label that received the MouseDown moves, even if the mouse passes over another
        ' label.
        If prvIntActualGrupo = lngPos Then
            If e.Button = Windows.Forms.MouseButtons.Right And prvBlnCapture Then
                objGraphics = CreateGraphics()

                lngPos = sender.Tag

                With prvGroupInfo(lngPos).ctl

                    If Not prvBlnDragging Then
                        ' The label is treated as dragged once the pointer has moved more than 100
                        ' pixels on either axis.
                        If Math.Abs(e.X - prvPtDown.X) > 100 Then
                            prvBlnDragging = True
                        End If

                        If Math.Abs(e.Y - prvPtDown.Y) > 100 Then
                            prvBlnDragging = True
                        End If
                    End If

                    ' Capturing the mouse keeps MouseMove and MouseUp coming to this label while
                    ' the pointer is outside it.
                    .Capture = True

                    If prvBlnDragging Then
                        objRect = .ClientRectangle
                        objParent = ClientRectangle
                        ' e.X is measured inside the label, which moves with the pointer, so
                        ' adding the offset to Left keeps the grab point under the cursor.
                        ' Example: Left 40, press X 10, e.X 25 gives a new X of 55.
                        objRect.X = .Left + (e.X - prvPtDown.X)
                        objRect.Y = .Top + (e.Y - prvPtDown.Y)

                        If objRect.X < 0 Then objRect.X = 0
                        If objRect.Y < 0 Then objRect.Y = 0

                        ' Keeps the label inside the control. With width 300 and label width 80, X
                        ' is held at 220 or less.
                        If objRect.X > (objParent.Width - .Width) Then objRect.X = (objParent.Width - .Width)
                        If objRect.Y > (objParent.Height - .Height) Then objRect.Y = objParent.Height - .Height

                        ' The label can go down only to the top of the grid, never into it, during
                        ' the move.
                        If objRect.Y > flexConsulta.Top Then objRect.Y = flexConsulta.Top

                        .Location = New Point(objRect.X, objRect.Y)

                    End If
                End With
                objGraphics.Dispose()
            End If
        End If
    End Sub

    Private Sub picGrupo_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        On Error Resume Next

        Dim lngCol As Integer
        Dim lngPos As Integer
        Dim strAliasColumna As String
        Dim lngColPos As Integer
        Dim objParent As Rectangle
        Dim strEstilo As String
        Dim curIncremento As Single
        Dim gGraphic As Graphics

        ' Only a right-button release after a drag is handled, but prvBlnCapture is cleared on
        ' every release.
        If e.Button = Windows.Forms.MouseButtons.Right And prvBlnDragging Then

            objParent = sender.ClientRectangle
            prvIntActualGrupo = 0

            GblIconWaitExt()
            lngPos = sender.Tag
            ' Moving the label down by e.Y lets a release below its top edge count as a drop on
            ' the grid. Example: a label held at grid top 60, released with e.Y 12, moves to 72,
            ' which is greater than 60.
            sender.Top = prvPictureboxes(lngPos).Top + e.Y
            strAliasColumna = prvGroupInfo(prvPictureboxes(lngPos).Tag).text

            lngCol = BuscarColIndex(strAliasColumna)

            If sender.Top > flexConsulta.Top Then
                Dim objHitTest As C1.Win.C1FlexGrid.HitTestInfo
                objHitTest = flexConsulta.HitTest(sender.left, sender.Top)

                lngColPos = objHitTest.Column

                ' A hit test that finds no column, or column 0, uses column 1 instead.
                If lngColPos <= 0 Then
                    lngColPos = 1
                End If
                'Este es el movimiento simple del grupo es decir si estoy agrupando por dos o mas columnas 
                'Antes de agrupar por la columna

                If lngColPos <> lngCol Then
                    ' The filter grid's columns are moved the same way as the grid's, so the two
                    ' stay aligned column by column.
                    flexConsulta.Cols.Move(lngCol, lngColPos)
                    flexFiltro.Cols.Move(lngCol, lngColPos)
                Else
                    ' When the column is dropped back on itself, the Sort setting of each column
                    ' between the remaining groups and this one is cleared before SortClick sorts
                    ' by it.
                    For lngCicloCol As Integer = pubObjEstructuraConsulta.pubIntTotalGrupos + 1 To lngCol - 1
                        flexConsulta.Cols(lngCicloCol).Sort = SortFlags.None
                    Next

                    Call SortClick(lngCol, -1)
                End If

                ' Dropping on the grid removes the group. Group count, structure level and label
                ' list are updated there.
                EliminarGrupo(lngPos, strAliasColumna)

                If pubObjEstructuraConsulta.pubIntTotalGrupos <= 0 Then
                    pubObjEstructuraConsulta.pubInt_Ind_Ocultar_Grupos = 0

                End If
            Else


                lngColPos = pubObjEstructuraConsulta.pubIntTotalGrupos

                gGraphic = CreateGraphics()
                ' A drop that stays in the group area only resizes the label to its header text
                ' width plus 20 pixels.
                curIncremento = gGraphic.MeasureString(flexConsulta.GetData(0, lngCol), Font).Width + 20
                gGraphic.Dispose()


                prvGroupInfo(lngPos).ctl.Width = curIncremento
            End If

            UpdateLayout(True)

            ' The ungroup tool and the grouped flag follow the number of groups left after the
            ' drop.
            If pubObjEstructuraConsulta.pubIntTotalGrupos > 0 Then
                CType(Parent, ctlFlexConsulta).ToolHabilitar("bDesagrupar", True, True, False, "")
                pubObjEstructuraConsulta.pubInt_Ind_Agrupado = 1
            Else
                CType(Parent, ctlFlexConsulta).ToolHabilitar("bDesagrupar", False, True, False, "")
                pubObjEstructuraConsulta.pubInt_Ind_Agrupado = 0
            End If

            ActualizarEstructura_ColIndex()
            GblIconDefaultExt()
        End If
        prvBlnCapture = False
    End Sub

    ''' <summary>
    ''' Errors are ignored. Each call replaces the group's filter marker label, and UpdateLayout
    ''' calls this for every group each time it runs.
    ''' </summary>
    Private Sub picGrupo_Paint(ByVal sender As Object)

        On Error GoTo Err_Proc

        Dim objSender As Object
        Dim objGraphics As Graphics

        objSender = sender

        ' Runs for a single label at a time, which prvGroupInfo finds through the label's Tag.
        objGraphics = prvGroupInfo(objSender.Tag).ctl.CreateGraphics

        If pubObjEstructuraConsulta.BuscarEstructura(prvGroupInfo(objSender.Tag).text) Then
            ' The caption comes from the structure record found for the group's alias, with a
            ' leading space.
            prvGroupInfo(objSender.Tag).ctl.Text = " " & pubObjEstructuraConsulta.CaptionDisplay(pubObjEstructuraConsulta.pubRecEstructura)
        End If

        ' Any old marker is disposed first, so repeated calls leave at most one marker on the
        ' label.
        If prvGroupInfo(objSender.Tag).ctl.Controls.ContainsKey("lblMarcaFiltro") Then
            prvGroupInfo(objSender.Tag).ctl.Controls("lblMarcaFiltro").Dispose()
        End If

        ' Reads the filter from the structure recordset's current record. When the alias is found,
        ' that is the group's own record.
        If Not GblEsBlanco(pubObjEstructuraConsulta.pubRecEstructura.Fields("filtro").Value) Then
            Dim lblLabel As New Label

            lblLabel.Name = "lblMarcaFiltro"
            ' A 5 by 5 pixel image at the label's top-left corner shows that this column has a
            ' filter.
            lblLabel.AutoSize = False
            lblLabel.Width = 5
            lblLabel.Height = 5

            lblLabel.Top = 0
            lblLabel.Left = 0
            lblLabel.Image = My.Resources.Recursos.flx027

            prvGroupInfo(objSender.Tag).ctl.Controls.Add(lblLabel)

        End If

        objSender = Nothing
' The normal path also falls through to this label, so the Graphics object is disposed on both
' paths.
Err_Proc:
        If objGraphics IsNot Nothing Then objGraphics.Dispose()

    End Sub

#End Region

#Region " Métodos Generales para Interfaz de Usuario"

    Private Sub UpdateLayout(ByRef dogrid As Boolean)
        ' Redraw stays off during all steps, so the grid is repainted once at the end.
        flexConsulta.Redraw = False
        ResizeUserControl()
        ActualizarCtlFlexGrid(dogrid)
        If Not pubBlnTreeView Then
            ' The filter grid and the group labels are refreshed only outside tree-view mode.
            SincronizarGrillaFiltro(-1)
            For intCiclo As Integer = 0 To pubObjEstructuraConsulta.pubIntTotalGrupos - 1
                picGrupo_Paint(prvGroupInfo(intCiclo).ctl)
            Next
        End If
        ActualizarEstructura_ColIndex()
        flexConsulta.Redraw = True
    End Sub

    ''' <summary>
    ''' Must run with the control placed directly inside a ctlFlexConsulta, because the toolbar
    ''' calls cast Parent to that type. Any error restores Redraw and shows the message.
    ''' </summary>
    Public Sub InicializarControl(ByRef blnPredeterminado As Boolean)

        On Error GoTo Err_InicializarControl

        GblIconWaitExt()
        LiberarMemoria()

        flexConsulta.Redraw = False

        flexFiltro.ExtendLastCol = False
        flexConsulta.ExtendLastCol = False

        prvBlnMarcar = True

        prvStrAliasTituloGrupo = ""

        If Not pubBlnTreeView Then
            ' The query is filtered, then the formulas run, before AsignarDataSource binds the
            ' data, so the grid receives the filtered and computed rows.
            pubObjEstructuraConsulta.FiltrarConsulta()
        End If

        'Ejecturar las Formulas
        EjecutarFormulaXFila()

        AsignarDataSource()
        ' prvNoEventos is True only while the columns are being configured.
        prvNoEventos = True
        ConfigurarColumnas()
        RealizarConfiguracionesGeneralesParaColEditables()
        prvNoEventos = False

        If Not pubBlnTreeView Then
            'Configuarar Grupos 
            Dim blnTotalArriba As Boolean
            Dim blnTotalAbajo As Boolean
            ' Visible totals call PosicionTotales with both flags False. Otherwise a position
            ' setting of 1 calls it with True then False.
            If pubObjEstructuraConsulta.VisibleTotales Then
                blnTotalArriba = False
                blnTotalAbajo = False
                PosicionTotales(blnTotalArriba, blnTotalAbajo)
            Else
                If pubObjEstructuraConsulta.pubInt_Ind_PosicionTotal = 1 Then
                    blnTotalAbajo = True
                    blnTotalArriba = False
                    PosicionTotales(blnTotalAbajo, blnTotalArriba)
                End If
            End If
            CrearGruposManualmente()
        End If

        ' UpdateLayout is asked to rebuild the grid groups only when CrearGruposManualmente left
        ' at least one group.
        UpdateLayout(pubObjEstructuraConsulta.pubIntTotalGrupos > 0)

        ColocarColorColumnaFlexGrid("", -1)

        If pubBlnTreeView = False Then
            ' Outside tree-view mode Hacer_Spill runs with False, and in tree-view mode the tree
            ' is configured.
            Hacer_Spill(False)
        Else
            TreeViewConfigurar()
        End If

        CType(Parent, ctlFlexConsulta).ConfigurarToolBar(False)
        CType(Parent, ctlFlexConsulta).ToolHabilitar("bCtlInforme", True, True, False, "")
        flexConsulta.Redraw = True

        LiberarMemoria()
        GblIconDefaultExt()
        Exit Sub

Err_InicializarControl:
        flexConsulta.Redraw = True
        MessageBox.Show(Err.Description, "", MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Sub

    ''' <summary>
    ''' Toggles the filter grid, stores the new state as 1 or 0 and returns True when the filter
    ''' grid is now shown.
    ''' </summary>
    Public Function MostrarFiltro() As Boolean

        GblIconWaitExt()

        flexFiltro.Visible = (Not flexFiltro.Visible)
        If flexFiltro.Visible Then
            pubObjEstructuraConsulta.pubInt_Ind_Filtro = 1
        Else
            pubObjEstructuraConsulta.pubInt_Ind_Filtro = 0
        End If

        UpdateLayout(False)
        SincronizarGrillaFiltro(-1)
        MostrarFiltro = flexFiltro.Visible

        GblIconDefaultExt()
    End Function

    ''' <summary>
    ''' Index is the label's position in prvPictureboxes, while the label's Tag is the group's slot
    ''' in prvGroupInfo. Errors end the method with no message.
    ''' </summary>
    Private Sub EliminarGrupo(ByVal Index As Integer,
                              ByVal strAlias As String,
                              Optional ByVal blnMoverCtl As Boolean = True,
                              Optional ByVal blnCambiarGrupoNivel As Boolean = True)
        'strAlias es el Alias que se le asigna a la columna

        On Error GoTo Err_Proc
        Dim intIndx0 As Integer

        If blnCambiarGrupoNivel Then
            'Eliminar Grupo en la estrucutra
            If pubObjEstructuraConsulta.BuscarEstructura(strAlias) Then
                pubObjEstructuraConsulta.pubRecEstructura.Fields("grupo_nivel").Value = -1
            End If

            ' The filter is cleared so later code sees every structure row.
            pubObjEstructuraConsulta.pubRecEstructura.Filter = ""
        End If

        If blnMoverCtl Then
            ' Later groups are shifted down one slot to close the gap. With three groups, removing
            ' slot 0 copies slot 1 into 0 and slot 2 into 1.
            For intIndx0 = Val(prvPictureboxes(Index).Tag) To pubObjEstructuraConsulta.pubIntTotalGrupos - 2
                prvGroupInfo(intIndx0) = prvGroupInfo(intIndx0 + 1)
            Next
        End If

        ' The group count is never lowered below 0, and the grouped flag is 1 only while groups
        ' remain.
        pubObjEstructuraConsulta.pubIntTotalGrupos = IIf(pubObjEstructuraConsulta.pubIntTotalGrupos <= 0, 0, pubObjEstructuraConsulta.pubIntTotalGrupos - 1)
        pubObjEstructuraConsulta.pubInt_Ind_Agrupado = IIf(pubObjEstructuraConsulta.pubIntTotalGrupos = 0, 0, 1)

        prvPictureboxes(Index).Visible = False

        If Index >= 0 Then
            prvPictureboxes(Index).Dispose()
            prvPictureboxes.RemoveAt(Index)
            ' prvIntNewCtl counts the labels that exist, so it goes down with each one removed,
            ' never below 0.
            If prvIntNewCtl > 0 Then
                prvIntNewCtl -= 1
            End If
        End If

        If pubObjEstructuraConsulta.pubIntTotalGrupos <= 0 Then
            ' With no groups left, the tree-view hide tool is reset using the current
            ' TreeViewOcultar result.
            CType(Parent, ctlFlexConsulta).ToolHabilitar("bOcultarTreeView", True, True, TreeViewOcultar(), "")
        End If

        Exit Sub
Err_Proc:

    End Sub

    Public Function Desagrupar(Optional ByRef blnCambiarGrupoNivel As Boolean = True) As Boolean

        'Este modulo Elimina el Objeto Picture

        Dim intCiclo As Integer
        Dim objpictures As UnoEELabel
        Dim strAlias As String

        On Error GoTo Err_Proc
        Desagrupar = True

        ' Labels are removed from last to first, so RemoveAt never shifts an entry not yet
        ' visited. Group slots are not shifted because every group is being removed.
        For intCiclo = prvPictureboxes.Count() - 1 To 0 Step -1
            If Not prvPictureboxes(intCiclo) Is Nothing Then
                EliminarGrupo(prvPictureboxes(intCiclo).Tag, prvGroupInfo(prvPictureboxes(intCiclo).Tag).text, False, blnCambiarGrupoNivel)
            End If
        Next
' Reached by fall-through as well as by errors, so the layout is always rebuilt.
Err_Proc:
        UpdateLayout(True)

        Desagrupar = False

        objpictures = Nothing

    End Function

    ''' <summary>
    ''' Rebuilds the group labels from the structure's grupo_nivel values, creating them in level
    ''' order.
    ''' </summary>
    Private Sub CrearGruposManualmente()

        On Error GoTo Err_Proc
        Dim objRecordset As clsRecordset
        Dim strFiltroOriginal As String

        If GblEsValidoRecordSet(pubObjEstructuraConsulta.pubRecEstructura) Then
            prvIntNewCtl = 0

            pubObjEstructuraConsulta.pubRecEstructura.Filter = ""
            ' The structure filter is cleared before cloning. The clone is then filtered to
            ' grouped columns, with pubStrFiltroEstructura put directly in front of the condition,
            ' so a non-empty prefix must end with its own connector.
            objRecordset = Clonar(pubObjEstructuraConsulta.pubRecEstructura)
            objRecordset.Filter = pubStrFiltroEstructura & "grupo_nivel  <> -1"

            ' Existing labels are removed without changing grupo_nivel, so the saved levels remain
            ' the source for the new labels.
            Desagrupar(False)

            If GblEsValidoRecordSet(objRecordset) Then
                objRecordset.Sort = "grupo_nivel"
                While objRecordset.EOF = False
                    ' Level 0 rows are skipped. Grouping stops once the group count reaches the
                    ' grid's column count minus 1, or at a row whose colindex is 0.
                    If objRecordset.Fields("grupo_nivel").Value <> 0 Then
                        If pubObjEstructuraConsulta.pubIntTotalGrupos >= flexConsulta.Cols.Count - 1 Then
                            Exit Sub
                        Else
                            If objRecordset.Fields("colindex").Value = 0 Then
                                Exit Sub
                            Else
                                CrearControlGrupo(objRecordset.Fields("colindex").Value, True)
                                ' The label at prvIntNewCtl - 1, the newest entry in the list, is
                                ' made visible.
                                prvPictureboxes(prvIntNewCtl - 1).Visible = True
                            End If
                        End If
                    End If
                    objRecordset.MoveNext()
                End While

            End If
        End If

        objRecordset = Nothing
        Exit Sub
Err_Proc:
        ' Errors are raised again with no source, so the caller receives the original number and
        ' description.
        Err.Raise(Err.Number, Nothing, Err.Description)
        Err.Raise(Err.Number, Nothing, Err.Description)
    End Sub

#End Region

End Class
