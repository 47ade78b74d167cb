' Provides up and down buttons that scroll whichever control is assigned to pubCtlControl,
' choosing the action by the control's runtime type. UnoeeDataGridView moves one row through
' FirstDisplayedScrollingRowIndex, ctlGridMatriz uses ScrollUP and ScrollDown, and
' ctlGridTiqueteLite uses its own move methods. Button enabling is updated from each result.
Imports System.Windows.Forms

Public Class ctlVScrollPDV

    ''Propiedades Privadas
    Private prvCtlControlado As Control

    ''Propiedades Publicas
    Public Property pubCtlControl() As Control
        Get
            Return prvCtlControlado
        End Get
        Set(ByVal value As Control)
            prvCtlControlado = value
            ' Assigning a control re-enables the down button so the new control can be scrolled.
            btnDown.Enabled = True
        End Set
    End Property

    Private Sub btnUp_Click(sender As Object, e As EventArgs) Handles btnUp.Click
        If TypeOf (prvCtlControlado) Is UnoeeDataGridView Then
            ' At index 0 the click does nothing, so the index never goes negative.
            If CType(prvCtlControlado, UnoeeDataGridView).FirstDisplayedScrollingRowIndex > 0 Then
                CType(prvCtlControlado, UnoeeDataGridView).FirstDisplayedScrollingRowIndex -= 1
            End If
        ElseIf TypeOf (prvCtlControlado) Is ctlGridMatriz Then
            ' False means no further upward scroll, so up is disabled while down stays enabled.
            If CType(prvCtlControlado, ctlGridMatriz).ScrollUP() Then
                btnDown.Enabled = True
            Else
                btnUp.Enabled = False
                btnDown.Enabled = True
            End If
        ElseIf TypeOf (prvCtlControlado) Is ctlGridTiqueteLite Then
            CType(prvCtlControlado, ctlGridTiqueteLite).moverHaciaAbajo()
        End If
    End Sub

    Private Sub btnDown_Click(sender As Object, e As EventArgs) Handles btnDown.Click
        If TypeOf (prvCtlControlado) Is UnoeeDataGridView Then
            ' With 10 rows, index 9 is the last one allowed, so the index stays within 0 to
            ' RowCount-1.
            If CType(prvCtlControlado, UnoeeDataGridView).FirstDisplayedScrollingRowIndex < CType(prvCtlControlado, UnoeeDataGridView).RowCount - 1 Then
                CType(prvCtlControlado, UnoeeDataGridView).FirstDisplayedScrollingRowIndex += 1
                btnUp.Enabled = True
            End If
        ElseIf TypeOf (prvCtlControlado) Is ctlGridMatriz Then
            If CType(prvCtlControlado, ctlGridMatriz).ScrollDown() Then
                btnUp.Enabled = True
            Else
                btnDown.Enabled = False
                ' Up stays enabled only if the items panel is shifted above its container (Top
                ' below 0).
                btnUp.Enabled = CType(prvCtlControlado, ctlGridMatriz).pubPnlItems.Top < 0
            End If
        ElseIf TypeOf (prvCtlControlado) Is ctlGridTiqueteLite Then
            CType(prvCtlControlado, ctlGridTiqueteLite).moverHaciaArriba()
            btnUp.Enabled = True
        End If
    End Sub

End Class
