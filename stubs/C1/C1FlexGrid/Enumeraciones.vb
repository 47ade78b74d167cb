' Stand-in for the enumerations of C1.Win.C1FlexGrid (third-party grid, not available here): only the
' values the library names or stores as numbers (ind_total_oper, ind_alinear, VB6 sort settings).
Namespace C1.Win.C1FlexGrid

    ' ind_total_oper keeps these numbers: 0 none, 2 sum, 3 percent, 4 count, 5 average, 6 max, 7 min, 8 std, 9 var.
    Public Enum AggregateEnum
        None = 0
        Clear = 1
        Sum = 2
        Percent = 3
        Count = 4
        Average = 5
        Max = 6
        Min = 7
        Std = 8
        Var = 9
    End Enum

    Public Enum AllowDraggingEnum
        None
        Columns
        Rows
        Both
    End Enum

    Public Enum AllowMergingEnum
        None
        Free
        RestrictRows
        RestrictCols
        RestrictAll
        FixedOnly
        Spill
        Nodes
    End Enum

    Public Enum AllowResizingEnum
        None
        Columns
        Rows
        Both
    End Enum

    Public Enum AllowSortingEnum
        None
        SingleColumn
    End Enum

    Public Enum AutoSearchEnum
        None
        FromTop
        FromCursor
    End Enum

    Public Enum BorderDirEnum
        Both
        Horizontal
        Vertical
    End Enum

    Public Enum BorderStyleEnum
        None
        Flat
        Inset
        Raised
    End Enum

    ''' <summary>
    ''' The library's CheckEnum also has a Grayed state and tri-state values. This stub keeps only
    ''' None, Checked and Unchecked, so code that uses the other states does not compile against it.
    ''' </summary>
    Public Enum CheckEnum
        None = 0
        Checked = 1
        Unchecked = 2
    End Enum

    <Flags()> Public Enum ClearFlags
        Content = 1
        Style = 2
        All = 3
    End Enum

    Public Enum DragModeEnum
        Manual
        Automatic
    End Enum

    Public Enum DropModeEnum
        None
        Manual
    End Enum

    <Flags()> Public Enum FileFlags
        None = 0
        IncludeFixedCells = 1
        VisibleOnly = 2
        IncludeMergedRanges = 4
    End Enum

    Public Enum FocusRectEnum
        None
        Light
        Solid
    End Enum

    Public Enum HighLightEnum
        Never
        Always
        WithFocus
    End Enum

    Public Enum HitTestTypeEnum
        None
        Cell
        ColumnHeader
        RowHeader
        OutlineBar
    End Enum

    Public Enum ImageAlignEnum
        Hide
        LeftCenter
        CenterCenter
        Stretch
    End Enum

    ' GetNode directions of the outline.
    Public Enum NodeTypeEnum
        Root
        Parent
        FirstChild
        LastChild
        FirstSibling
        LastSibling
        NextSibling
        PreviousSibling
    End Enum

    Public Enum SelectionModeEnum
        [Default]
        Cell
        CellRange
        Row
        RowRange
        Column
        ColumnRange
        ListBox
    End Enum

    Public Enum ShowSortPositionEnum
        None
        Column
    End Enum

    <Flags()> Public Enum SortFlags
        None = 0
        Ascending = 1
        Descending = 2
        AsDisplayed = 4
        IgnoreCase = 8
        UseColSort = 16
    End Enum

    Public Enum SubtotalPositionEnum
        AboveData
        BelowData
    End Enum

    ' Numbers as the VB6 grids kept them (ind_alinear): 0 left-top ... 8 right-bottom, 9 general.
    Public Enum TextAlignEnum
        LeftTop
        LeftCenter
        LeftBottom
        CenterTop
        CenterCenter
        CenterBottom
        RightTop
        RightCenter
        RightBottom
        GeneralCenter
    End Enum

    <Flags()> Public Enum TreeStyleFlags
        None = 0
        Lines = 1
        Symbols = 2
        Leaf = 4
        Simple = 3
        Complete = 7
        CompleteLeaf = 15
    End Enum

End Namespace
