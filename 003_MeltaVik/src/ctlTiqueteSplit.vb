' A user control that shows one ticket's lines in a grid bound to a clsRecordset and lets the user
' mark lines to move, split or join. The host reads the choice through the events and the public
' counters. Assigning pubRstDatos counts the f_tipo_linea = 0 rows, rewrites each row's
' f_item_resumen into display text and then sizes the separate scrollbar. Clicks and the space key
' go through FilaSeleccionda, which toggles f_seleccionado, keeps the two selection counters and
' enables or disables the footer controls. The host should call MostrarCheck to pick which footer
' control is active, and must set the format and currency strings before assigning the recordset.
Imports UnoEEDatos
Imports UnoEEGeneral


Public Class ctlTiqueteSplit

#Region "Declaraciones"
    ''' <summary>
    ''' Counts selected rows. FilaSeleccionda raises and lowers it, and when it drops to 0 the split
    ''' check or the move button is enabled again.
    ''' </summary>
    Public pubIntContadorFilasNormales As Integer
    ''' <summary>
    ''' Counts selected split rows, but only while the join check is visible. While it is above 0,
    ''' rows with no split cannot be selected.
    ''' </summary>
    Public pubIntContadorFilasSplits As Integer
    Public pubGuidDocto As Guid
    Public pubDecTotalDocto As Decimal
    ''' <summary>
    ''' Record count taken under the f_tipo_linea = 0 filter when the recordset is assigned.
    ''' </summary>
    Private prvInttotalItems As Integer
    ''' <summary>
    ''' Read when pubRstDatos is assigned and when the total labels are set, so they must hold their
    ''' values before either happens.
    ''' </summary>
    Public pubStrFormatoCompraVenta, pubStrSimboloMoneda As String
    Public pubStrFormatoValorTiquete As String

    ''' <summary>
    ''' Mirrors chkSplitItem.Checked. MostrarCheck resets it to False.
    ''' </summary>
    Public pubBlnSelectedSplit As Boolean


    ''' <summary>
    ''' Footer modes for MostrarCheck: only the move button, only the split check, or only the join
    ''' check.
    ''' </summary>
    Enum pubEnumFooterVisible As Short
        footerMover = 0
        footerPartir = 1
        footerUnir = 2
    End Enum

    ''' <summary>
    ''' Values of f_ind_split. The code only tests sinSplit against any other value.
    ''' </summary>
    Private Enum prvEnumIndSplit As Short
        sinSplit = 0
        SplitBD = 1
        SplitMemoria = 2
    End Enum


#End Region


#Region "Propiedades"

    Public Property pubRstDatos() As clsRecordset
        Get
            Return grdTiquete.DataSourceExt
        End Get
        Set(ByVal Value As clsRecordset)
            grdTiquete.DataSourceExt = Value
            If GblEsValidoRecordSet(Value) Then
                ' The filter is used only to take the count and is cleared on the next line.
                ' AjustarValoresRst has to run after that, or only the filtered rows would be
                ' rewritten.
                Value.Filter(False) = "f_tipo_linea = 0"
                prvInttotalItems = Value.RecordCount
                Value.Filter(False) = String.Empty
                ' Text is changed in place in the recordset, so a recordset whose rows were
                ' already rewritten gets the extra text added again.
                AjustarValoresRst()
                AjustarValorScroll()
            End If
        End Set
    End Property


    ''' <summary>
    ''' Besides showing the close button, this sets header column 1 to width 15 or 0, so the column
    ''' collapses when the button is hidden.
    ''' </summary>
    Public Property PermiteCerrar() As Boolean
        Get
            Return btnCerrar.Visible
        End Get
        Set(ByVal Value As Boolean)
            btnCerrar.Visible = Value
            If Value = True Then
                tlpCabecera.ColumnStyles(1).Width = 15
            Else
                tlpCabecera.ColumnStyles(1).Width = 0
            End If
        End Set
    End Property

    ''' <summary>
    ''' Write-only: the value is only formatted into the label and is not kept.
    ''' </summary>
    Public WriteOnly Property pubDecValorCuenta As Decimal
        Set(ByVal Value As Decimal)
            lblTotalDocto.Text = "TOTAL" & Space(10) & GblFormatearLabelMonedaSimbolo(Value, pubStrFormatoCompraVenta, pubStrSimboloMoneda)
        End Set
    End Property

    Public WriteOnly Property pubDecValorPropinaCuenta As Decimal
        Set(ByVal Value As Decimal)
            lblPropinaDocto.Text = "PROPINA" & Space(6) & GblFormatearLabelMonedaSimbolo(Value, pubStrFormatoCompraVenta, pubStrSimboloMoneda)
        End Set
    End Property
#End Region

    Private Sub grdMovtosArreglos_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdTiquete.CellMouseClick
        ' Column 0 toggles any row, and column 1 toggles any row except a type 3 line; header
        ' clicks (row -1) are skipped. AbsolutePosition is 1-based, so grid row 0 becomes position
        ' 1. Cell 0 holds the current selection state (1 means selected).
        If (e.ColumnIndex = 0 Or (e.ColumnIndex = 1 And grdTiquete.DataSourceExt.GetField(e.RowIndex, "f_tipo_linea") <> 3)) And e.RowIndex >= 0 Then
            grdTiquete.DataSourceExt.AbsolutePosition = e.RowIndex + 1
            FilaSeleccionda(grdTiquete.Rows(e.RowIndex).Cells(0).Value)
        End If
    End Sub

    Private Sub grdMovtosArreglos_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdTiquete.KeyDown
        If e.KeyCode = Keys.Space Then
            ' Same positioning as the mouse click, so FilaSeleccionda reads the fields of the
            ' current row.
            grdTiquete.DataSourceExt.AbsolutePosition = grdTiquete.CurrentRow.Index + 1
            FilaSeleccionda(grdTiquete.CurrentRow.Cells(0).Value)
        ElseIf e.KeyCode = Keys.Enter Then
        End If
    End Sub

    ''' <summary>
    ''' Maximum is the record count plus one and LargeChange is the number of fully shown rows.
    ''' Value then puts the thumb at the end: 20 records with 8 shown gives Maximum 21 and Value 13.
    ''' Any error is ignored.
    ''' </summary>
    Private Sub AjustarValorScroll()
        Try
            If grdTiquete.DataSourceExt.RecordCount = 0 Then
                UnoeeCtmScrollBar1.Maximum = 1
                UnoeeCtmScrollBar1.LargeChange = grdTiquete.DisplayedRowCount(False)
            Else
                UnoeeCtmScrollBar1.Maximum = (grdTiquete.DataSourceExt.RecordCount + 1)
                UnoeeCtmScrollBar1.LargeChange = grdTiquete.DisplayedRowCount(False)
            End If

            ' Before the grid is laid out DisplayedRowCount can be 0, so it is forced to 1.
            If UnoeeCtmScrollBar1.LargeChange = 0 Then UnoeeCtmScrollBar1.LargeChange = 1

            UnoeeCtmScrollBar1.Value = UnoeeCtmScrollBar1.Maximum - UnoeeCtmScrollBar1.LargeChange

            UnoeeCtmScrollBar1.Refresh()
            UnoeeCtmScrollBar1.Update()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub scrllTiquete_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles UnoeeCtmScrollBar1.Scroll
        Try
            ' The scrollbar value is used directly as the first shown row. Values outside the row
            ' range throw and are ignored.
            grdTiquete.FirstDisplayedScrollingRowIndex = UnoeeCtmScrollBar1.Value
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Expects the recordset to be on the clicked row already. A value of 1 deselects and any other
    ''' value selects. Type 3 lines are never toggled. Once a split row is selected, rows with no
    ''' split are refused until the split counter is back to 0.
    ''' </summary>
    Private Sub FilaSeleccionda(ByVal pvShtEstadoFila As Int16)
        Try
            If grdTiquete.DataSourceExt.Fields("f_tipo_linea").value = 3 Then
                Exit Sub
            End If
            If pvShtEstadoFila = 1 Then
                If grdTiquete.DataSourceExt.Fields("f_ind_split").value = prvEnumIndSplit.sinSplit Then
                    ' Deselecting the last normal row restores the split check with its unchecked
                    ' image, or, in move mode, enables the move button.
                    pubIntContadorFilasNormales -= 1
                    If pubIntContadorFilasNormales = 0 Then
                        If chkSplitItem.Visible And chkSplitItem.Enabled = False Then
                            chkSplitItem.Image = My.Resources.unCheckboxRecog
                            chkSplitItem.Enabled = True
                        ElseIf btnAcceptMover.Visible Then
                            btnAcceptMover.Enabled = True
                        End If
                    End If
                ElseIf grdTiquete.DataSourceExt.Fields("f_ind_split").value <> prvEnumIndSplit.sinSplit Then
                    If chkUnirItem.Visible Then
                        pubIntContadorFilasSplits -= 1
                    Else
                        pubIntContadorFilasNormales -= 1
                        If pubIntContadorFilasNormales = 0 Then
                            btnAcceptMover.Enabled = True
                        End If
                    End If
                End If
                ' Cleared even when neither counter branch matched.
                grdTiquete.DataSourceExt.Fields("f_seleccionado").value = 0
            Else
                ' Split rows are selectable only when the split check is hidden. In join mode they
                ' count as splits; in other modes they count as normal rows and disable the move
                ' button.
                If grdTiquete.DataSourceExt.Fields("f_ind_split").value <> prvEnumIndSplit.sinSplit And chkSplitItem.Visible = False Then
                    If chkUnirItem.Visible Then
                        pubIntContadorFilasSplits += 1
                    Else
                        pubIntContadorFilasNormales += 1
                        btnAcceptMover.Enabled = False
                    End If
                    grdTiquete.DataSourceExt.Fields("f_seleccionado").value = 1
                ElseIf grdTiquete.DataSourceExt.Fields("f_ind_split").value = prvEnumIndSplit.sinSplit And pubIntContadorFilasSplits = 0 And chkUnirItem.Visible = False Then
                    grdTiquete.DataSourceExt.Fields("f_seleccionado").value = 1
                    pubIntContadorFilasNormales += 1

                    ' The first selected row disables the split check and shows the checked image;
                    ' the Checked property is not changed.
                    If chkSplitItem.Visible And chkSplitItem.Enabled Then
                        chkSplitItem.Enabled = False
                        chkSplitItem.Image = My.Resources.checkRecogida
                    ElseIf btnAcceptMover.Visible Then
                        btnAcceptMover.Enabled = False
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' For type 3 lines only the background of column 0 is painted, so no selection mark appears.
    ''' Handled stops the default painting. Errors, such as a header row with index -1, are ignored.
    ''' </summary>
    Private Sub grdTiquete_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles grdTiquete.CellPainting
        Try
            If grdTiquete.DataSourceExt.GetField(e.RowIndex, "f_tipo_linea") = 3 And e.ColumnIndex = 0 Then
                e.Paint(e.CellBounds, DataGridViewPaintParts.Background)
                e.Handled = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Raised by the move button with this control's document id.
    ''' </summary>
    Public Event TiqueteSplitMover(ByVal pvGuidDocto As Guid)

    Public Event TiqueteFinalizar(ByVal pvGuidDocto As Guid)

    ''' <summary>
    ''' Raised by the close button only when there is no valid recordset or it has no rows.
    ''' </summary>
    Public Event CloseTiqueteSplit(ByVal pvCtlTiquete As ctlTiqueteSplit)

    Public Event TiqueteSplitUnir(ByVal pvCtlTiquete As ctlTiqueteSplit)

    ''' <summary>
    ''' Unchecking raises nothing. When checked, the image is repainted and the thread pauses 100 ms
    ''' so the change shows before the host handles TiqueteSplitUnir.
    ''' </summary>
    Private Sub chkUnirItem_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUnirItem.CheckedChanged
        If chkUnirItem.Checked Then
            chkUnirItem.Image = My.Resources.checkRecogida
            chkUnirItem.Update()
            chkUnirItem.Refresh()
            Threading.Thread.Sleep(100)

            RaiseEvent TiqueteSplitUnir(Me)
        End If
    End Sub

    ''' <summary>
    ''' Only keeps the image and pubBlnSelectedSplit in step with Checked; no event is raised.
    ''' </summary>
    Private Sub chkSplitItem_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSplitItem.CheckedChanged
        If chkSplitItem.Checked Then
            chkSplitItem.Image = My.Resources.checkRecogida
            pubBlnSelectedSplit = True
        Else
            chkSplitItem.Image = My.Resources.unCheckboxRecog
            pubBlnSelectedSplit = False
        End If
    End Sub

    ''' <summary>
    ''' Showing sets footer row 2 to 52 high and leaves one control visible and enabled. The
    ''' visibility set here decides which branches FilaSeleccionda takes. Hiding sets the row height
    ''' to 0 and re-enables both checks but leaves their Visible state unchanged.
    ''' </summary>
    Public Sub MostrarCheck(ByVal pvBlnMostrar As Boolean, pvShtIndFooter As pubEnumFooterVisible)
        If pvBlnMostrar Then
            tlpanelContPrincipal.RowStyles(2).Height = 52
            Select Case pvShtIndFooter
                Case pubEnumFooterVisible.footerPartir
                    chkSplitItem.BringToFront()
                    chkSplitItem.Enabled = True
                    chkSplitItem.Visible = True
                    chkUnirItem.Enabled = False
                    chkUnirItem.Visible = False
                    btnAcceptMover.Enabled = False
                    btnAcceptMover.Visible = False
                    ' Unchecking here also runs chkSplitItem_CheckedChanged when the box was
                    ' checked.
                    chkSplitItem.Checked = False
                    chkSplitItem.Image = My.Resources.unCheckboxRecog
                Case pubEnumFooterVisible.footerUnir
                    chkUnirItem.BringToFront()
                    chkUnirItem.Enabled = True
                    chkUnirItem.Visible = True
                    chkSplitItem.Enabled = False
                    chkSplitItem.Visible = False
                    btnAcceptMover.Enabled = False
                    btnAcceptMover.Visible = False
                    chkUnirItem.Checked = False
                    chkUnirItem.Image = My.Resources.unCheckboxRecog
                Case pubEnumFooterVisible.footerMover
                    btnAcceptMover.BringToFront()
                    btnAcceptMover.Enabled = True
                    btnAcceptMover.Visible = True
                    chkSplitItem.Enabled = False
                    chkSplitItem.Visible = False
                    chkUnirItem.Enabled = False
                    chkUnirItem.Visible = False


            End Select
            pubBlnSelectedSplit = False
        Else
            tlpanelContPrincipal.RowStyles(2).Height = 0
            chkUnirItem.Enabled = True
            chkSplitItem.Enabled = True
        End If
    End Sub




    Public Sub New()
        ' Llamada necesaria para el diseñador.
        InitializeComponent()

        ' Columns come from the designer, so fields of the recordset do not add columns.
        grdTiquete.AutoGenerateColumns = False

        ' Agregue cualquier inicialización después de la llamada a InitializeComponent()
    End Sub

    ''' <summary>
    ''' Walks every row and rebuilds f_item_resumen, then returns to the first row. Type 3 lines are
    ''' indented by 2 spaces when f_decimales_um is 1 and by 4 otherwise. Lines with f_tipo_item 3
    ''' or 4 are prefixed by quantity: "Sin" below 0, "Con" up to 1, and "Extra ... X n" above 1. A
    ''' price in parentheses is added only when f_precio_uni is above 0.
    ''' </summary>
    Private Sub AjustarValoresRst()
        Dim prvStrPre As String
        Dim prvStrPost As String

        prvStrPre = String.Empty
        prvStrPost = String.Empty


        grdTiquete.DataSourceExt.MoveFirst()
        While grdTiquete.DataSourceExt.EOF = False
            If grdTiquete.DataSourceExt.Fields("f_tipo_linea").value = 3 Then
                If grdTiquete.DataSourceExt.Fields("f_decimales_um").value = 1 Then
                    prvStrPost = New String(Chr(32), 2)
                Else
                    prvStrPost = New String(Chr(32), 4)
                End If
                ' prvStrPre starts from the indent on each row, so no text carries over from the
                ' previous row.
                prvStrPre = prvStrPost

                If grdTiquete.DataSourceExt.Fields("f_tipo_item").value = 3 Or grdTiquete.DataSourceExt.Fields("f_tipo_item").value = 4 Then
                    If (grdTiquete.DataSourceExt.Fields("f_cant_base").value) < 0 Then
                        prvStrPre &= "Sin " & grdTiquete.DataSourceExt.Fields("f_item_resumen").value & IIf(grdTiquete.DataSourceExt.Fields("f_precio_uni").value > 0, " (" & GblFormatearLabelMonedaSimbolo(grdTiquete.DataSourceExt.Fields("f_precio_uni").value, pubStrFormatoCompraVenta, pubStrSimboloMoneda) & ") ", String.Empty)
                    ElseIf (grdTiquete.DataSourceExt.Fields("f_cant_base").value) <= 1 Then
                        prvStrPre &= "Con " & grdTiquete.DataSourceExt.Fields("f_item_resumen").value & IIf(grdTiquete.DataSourceExt.Fields("f_precio_uni").value > 0, " (" & GblFormatearLabelMonedaSimbolo(grdTiquete.DataSourceExt.Fields("f_precio_uni").value, pubStrFormatoCompraVenta, pubStrSimboloMoneda) & ") ", String.Empty)
                    ElseIf (grdTiquete.DataSourceExt.Fields("f_cant_base").value) > 1 Then
                        prvStrPre &= "Extra " & grdTiquete.DataSourceExt.Fields("f_item_resumen").value & " X " & GblFormat(grdTiquete.DataSourceExt.Fields("f_cant_base").value, "###,###,###,##0") & IIf(grdTiquete.DataSourceExt.Fields("f_precio_uni").value > 0, " (" & GblFormatearLabelMonedaSimbolo(grdTiquete.DataSourceExt.Fields("f_precio_uni").value, pubStrFormatoCompraVenta, pubStrSimboloMoneda) & ") ", String.Empty)
                    End If
                Else
                    ' This branch formats the price with pubStrFormatoValorTiquete; the other
                    ' branches use pubStrFormatoCompraVenta.
                    prvStrPre = prvStrPost & grdTiquete.DataSourceExt.Fields("f_item_resumen").value & IIf(grdTiquete.DataSourceExt.Fields("f_precio_uni").value > 0, " (" & GblFormatearLabelMonedaSimbolo(grdTiquete.DataSourceExt.Fields("f_precio_uni").value, pubStrFormatoValorTiquete, pubStrSimboloMoneda) & ") ", String.Empty)
                End If
                grdTiquete.DataSourceExt.Fields("f_item_resumen").value = prvStrPre
            Else
                ' Other lines get a second text line with quantity and value. The decimals come
                ' from f_decimales_um: for 2, the format ends in ".00", so 2.5 shows as "2.50",
                ' followed by ":  " and the currency symbol with the formatted f_valor.
                grdTiquete.DataSourceExt.Fields("f_item_resumen").value = _
                  (grdTiquete.DataSourceExt.Fields("f_item_resumen").value & vbCrLf & _
                  "   " & GblFormat(grdTiquete.DataSourceExt.Fields("f_cant_base").value, "###,###,###,##0" & _
                                               IIf(grdTiquete.DataSourceExt.Fields("f_decimales_um").value > 0, "." & _
                                               StrDup(CInt(grdTiquete.DataSourceExt.Fields("f_decimales_um").value), "0"), ""))) & _
                   ":  " & pubStrSimboloMoneda & GblFormatearLabelMoneda(grdTiquete.DataSourceExt.Fields("f_valor").value, pubStrFormatoCompraVenta)

            End If
            grdTiquete.DataSourceExt.MoveNext()
        End While

        grdTiquete.DataSourceExt.MoveFirst()

    End Sub

    Private Sub btnAcceptMover_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAcceptMover.Click
        RaiseEvent TiqueteSplitMover(pubGuidDocto)
    End Sub

    Private Sub btnCerrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCerrar.Click

        ' With rows present the click does nothing.
        If Not GblEsValidoRecordSet(grdTiquete.DataSourceExt) OrElse Not grdTiquete.DataSourceExt.RecordCount > 0 Then
            RaiseEvent CloseTiqueteSplit(Me)
        End If
    End Sub

    ''' <summary>
    ''' The control starts in move mode with both checks disabled. The scrollbar is recomputed now
    ''' because the number of shown rows is known at this point.
    ''' </summary>
    Private Sub ctlTiqueteSplit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        btnAcceptMover.BringToFront()
        btnAcceptMover.Enabled = True
        chkSplitItem.Enabled = False
        chkUnirItem.Enabled = False

        AjustarValorScroll()
    End Sub

    ''' <summary>
    ''' Raised by the accept button with this control's document id.
    ''' </summary>
    Private Sub btnAcceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAcceptar.Click
        RaiseEvent TiqueteFinalizar(pubGuidDocto)
    End Sub
End Class
