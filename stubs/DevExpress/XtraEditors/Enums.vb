' Stand-in for the enumerations of DevExpress.XtraEditors and DevExpress.XtraEditors.Controls (third-party
' suite, not available here): only the values the library uses.
Namespace DevExpress.XtraEditors

    Public Enum ImageAlignToText
        None = 0
        LeftTop = 1
        LeftCenter = 2
        LeftBottom = 3
        RightTop = 4
        RightCenter = 5
        RightBottom = 6
        TopLeft = 7
        TopCenter = 8
        TopRight = 9
        BottomLeft = 10
        BottomCenter = 11
        BottomRight = 12
    End Enum

    Public Enum ImageLocation
        [Default] = 0
        TopLeft = 1
        TopCenter = 2
        TopRight = 3
        MiddleLeft = 4
        MiddleCenter = 5
        MiddleRight = 6
        BottomLeft = 7
        BottomCenter = 8
        BottomRight = 9
    End Enum

    Public Enum LabelAutoSizeMode
        [Default] = 0
        None = 1
        Horizontal = 2
        Vertical = 3
    End Enum

    Public Enum TileControlScrollMode
        [Default] = 0
        None = 1
        ScrollBar = 2
    End Enum

    Public Enum TileItemContentAlignment
        [Default] = 0
        TopLeft = 1
        TopCenter = 2
        TopRight = 3
        MiddleLeft = 4
        MiddleCenter = 5
        MiddleRight = 6
        BottomLeft = 7
        BottomCenter = 8
        BottomRight = 9
    End Enum

    Public Enum TileItemElementImageBorderMode
        None = 0
        SingleBorder = 1
    End Enum

End Namespace

Namespace DevExpress.XtraEditors.Controls

    ''' <summary>Border of an editor or container; NoBorder is 0 (the library tests "BorderStyle &lt;&gt; 0").</summary>
    Public Enum BorderStyles
        NoBorder = 0
        Simple = 1
        Flat = 2
        HotFlat = 3
        UltraFlat = 4
        Style3D = 5
        Office2003 = 6
        [Default] = 7
    End Enum

    ''' <summary>
    ''' Only Standard and Radio are declared here, whereas the DevExpress enumeration also lists
    ''' numbered check styles and a user-defined style.
    ''' </summary>
    Public Enum CheckStyles
        Standard = 0
        Radio = 1
    End Enum

    Public Enum StyleIndeterminate
        Checked = 0
        Unchecked = 1
        Inactive = 2
    End Enum

    Public Enum TextEditStyles
        Standard = 0
        DisableTextEditor = 1
        HideTextEditor = 2
    End Enum

End Namespace
