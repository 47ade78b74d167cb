' Stand-in for DevExpress.XtraGrid.Views.Grid.ViewInfo.GridHitInfo (third-party data grid, not available
' here): what GridView.CalcHitInfo found under a point (the column and whether it is a data row or cell).
Imports DevExpress.XtraGrid.Columns

Namespace DevExpress.XtraGrid.Views.Grid.ViewInfo

    Public Class GridHitInfo

        Friend Sub New(column As GridColumn, rowHandle As Integer, inCell As Boolean)
            Me.Column = column
            Me.RowHandle = rowHandle
            InRowCell = inCell
        End Sub

        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property InRowCell As Boolean

        Public ReadOnly Property InRow As Boolean
            Get
                Return RowHandle >= 0
            End Get
        End Property

        Public ReadOnly Property InDataRow As Boolean
            Get
                Return RowHandle >= 0
            End Get
        End Property

    End Class

End Namespace
