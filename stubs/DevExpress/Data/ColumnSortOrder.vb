' Stand-in for DevExpress.Data.ColumnSortOrder (third-party suite, not available here): sort order of a grid column.
Namespace DevExpress.Data

    Public Enum ColumnSortOrder
        None = 0
        Ascending = 1
        Descending = 2
    End Enum

End Namespace
