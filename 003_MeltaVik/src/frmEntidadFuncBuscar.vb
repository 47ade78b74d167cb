' A lookup dialog that shows a caller-supplied recordset of people in a grid, jumps to the first
' row whose name contains the typed text, and on accept moves the recordset's cursor onto the
' record of the chosen row. The caller must set pubRecFuncionarios before the form loads. Load
' binds it and caches three column indexes, which the search and accept handlers reuse.
Imports UnoEEGeneral
Imports UnoEEDatos
Public Class frmEntidadFuncBuscar
    Private prvIntIndexCol_nombre_tercero As Short
    Private prvIntIndexCol_ID As Short
    Private prvIntIndexCol_rowID_Tercero As Short
    Private prvRowDataGrid As System.Windows.Forms.DataGridViewRow
    Public pubRecFuncionarios As clsRecordset
    Private Sub frmEntidadFuncBuscarVb6_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            clsGenerales.GblIconWaitExt()
            LeerYLlenarForma()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            clsGenerales.GblIconDefaultExt()
        End Try
    End Sub

    ''' <summary>
    ''' Binds only a valid recordset. Otherwise the cached indexes stay 0, and search and accept
    ''' then read the first column.
    ''' </summary>
    Public Function LeerYLlenarForma()
        If clsGenerales.GblEsValidoRecordSet(pubRecFuncionarios) Then
            grdFuncionarios.DataSourceExt = pubRecFuncionarios
            prvIntIndexCol_nombre_tercero = grdFuncionarios.Columns("Col_f_nombre_tercero").Index
            prvIntIndexCol_ID = grdFuncionarios.Columns("Col_f_id").Index
            prvIntIndexCol_rowID_Tercero = grdFuncionarios.Columns("Col_f_rowid_tercero").Index
        End If
    End Function

    Private Sub frmEntidadFuncBuscarVb6_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        Me.Close()
    End Sub

    Private Sub btnCerrar_Click(sender As Object, e As EventArgs) Handles btnCerrar.Click
        Me.Close()
    End Sub

    Private Sub txtBuscarFunc_KeyUp(sender As Object, e As KeyEventArgs) Handles txtBuscarFunc.KeyUp
        ' The match is a case-insensitive substring test, so "ana" finds "Juliana". Trimming
        ' applies only to the emptiness check, not to the compared text.
        If Not String.IsNullOrEmpty(txtBuscarFunc.Text.Trim) Then
            For Each dtgRow As DataGridViewRow In grdFuncionarios.Rows
                If Not IsDBNull(dtgRow.Cells(prvIntIndexCol_nombre_tercero).Value) AndAlso CStr(dtgRow.Cells(prvIntIndexCol_nombre_tercero).Value).ToLower.Contains(txtBuscarFunc.Text.ToLower) Then
                    grdFuncionarios.CurrentCell = dtgRow.Cells(prvIntIndexCol_nombre_tercero)
                    grdFuncionarios.Rows(dtgRow.Index).Selected = True
                    grdFuncionarios.FirstDisplayedScrollingRowIndex = dtgRow.Index
                    ' The search also makes this row the current one, which Aceptar reads.
                    prvRowDataGrid = dtgRow
                    Exit For
                End If
            Next
        End If

    End Sub

    Private Sub btnAceptar_Click(sender As Object, e As EventArgs) Handles btnAceptar.Click
        ' The grid's current row takes precedence over the row remembered by the last search.
        If grdFuncionarios.CurrentRow IsNot Nothing Then prvRowDataGrid = grdFuncionarios.CurrentRow
        If prvRowDataGrid Is Nothing Then Exit Sub
        ' AbsolutePosition is 1-based, hence intIndex + 1. The grid column indexes are used as
        ' field positions, so the grid columns must follow the recordset's field order. If no
        ' record matches, the cursor ends on the last record.
        For intIndex As Integer = 0 To pubRecFuncionarios.pubOjbDtView.Count - 1
            pubRecFuncionarios.AbsolutePosition = intIndex + 1

            If pubRecFuncionarios.getFields.ElementAt(prvIntIndexCol_rowID_Tercero).Equals(prvRowDataGrid.Cells(prvIntIndexCol_rowID_Tercero).Value) And _
                pubRecFuncionarios.getFields.ElementAt(prvIntIndexCol_ID).Equals(prvRowDataGrid.Cells(prvIntIndexCol_ID).Value) Then
                Exit Sub
            End If
        Next
    End Sub
End Class
