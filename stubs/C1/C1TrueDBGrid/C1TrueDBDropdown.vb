' Stand-in for C1.Win.C1TrueDBGrid.C1TrueDBDropdown (third-party drop-down list grid, not available
' here): a C1TrueDBGrid of read-only rows, hidden until a grid column that uses it opens it under the
' current cell; choosing a row (double click or Enter) writes that row's first column into the cell.
' Raises DropDownOpen and DropDownClose.
Namespace C1.Win.C1TrueDBGrid

    Public Class C1TrueDBDropdown
        Inherits C1TrueDBGrid

        Public Event DropDownOpen(ByVal sender As Object, ByVal e As EventArgs)
        Public Event DropDownClose(ByVal sender As Object, ByVal e As EventArgs)

        Private prvGrilla As C1TrueDBGrid
        Private prvColumna As C1DataColumn

        Public Sub New()
            Visible = False
            [ReadOnly] = True
            RowHeadersVisible = False
            SelectionMode = DataGridViewSelectionMode.FullRowSelect
        End Sub

        ''' <summary>Index of the highlighted row.</summary>
        Public Function GetCurrentSelIndex() As Integer
            Return Row
        End Function

        ''' <summary>Shows the list under the current cell of pvGrilla, on the row holding the cell's value.</summary>
        Friend Sub Abrir(ByVal pvGrilla As C1TrueDBGrid, ByVal pvColumna As C1DataColumn)
            prvGrilla = pvGrilla
            prvColumna = pvColumna
            Dim vContenedor As Control = If(Parent, If(pvGrilla.FindForm, If(pvGrilla.Parent, CType(pvGrilla, Control))))
            If Parent Is Nothing Then vContenedor.Controls.Add(Me)
            Dim vRect As Rectangle = pvGrilla.GetCellDisplayRectangle(pvColumna.prvDgv.Index, pvGrilla.Row, False)
            Location = vContenedor.PointToClient(pvGrilla.PointToScreen(New Point(vRect.Left, vRect.Bottom)))
            Dim vStrValor As String = pvColumna.Text
            For vIntFila As Integer = 0 To RowCount - 1
                If Columns.Count > 0 AndAlso Columns(0).CellText(vIntFila) = vStrValor Then
                    Row = vIntFila
                    Exit For
                End If
            Next
            Visible = True
            BringToFront()
            Focus()
            RaiseEvent DropDownOpen(Me, EventArgs.Empty)
        End Sub

        Private Sub Cerrar(ByVal pvBlnAceptar As Boolean)
            If prvGrilla Is Nothing Then Exit Sub
            Dim vGrilla As C1TrueDBGrid = prvGrilla
            prvGrilla = Nothing
            Visible = False
            If pvBlnAceptar AndAlso Row >= 0 AndAlso Columns.Count > 0 AndAlso vGrilla.BeginEdit(False) Then prvColumna.Value = Columns(0).CellValue(Row)
            vGrilla.Focus()
            RaiseEvent DropDownClose(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnCellDoubleClick(ByVal e As DataGridViewCellEventArgs)
            MyBase.OnCellDoubleClick(e)
            If e.RowIndex >= 0 Then Cerrar(True)
        End Sub

        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
            If prvGrilla IsNot Nothing AndAlso (keyData = Keys.Enter OrElse keyData = Keys.Escape) Then
                Cerrar(keyData = Keys.Enter)
                Return True
            End If
            Return MyBase.ProcessCmdKey(msg, keyData)
        End Function

        Protected Overrides Sub OnLeave(ByVal e As EventArgs)
            MyBase.OnLeave(e)
            Cerrar(False)
        End Sub
    End Class

End Namespace
