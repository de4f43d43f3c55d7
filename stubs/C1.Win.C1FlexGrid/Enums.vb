' Stand-in for the enums of the ComponentOne grid assembly C1.Win.C1FlexGrid (and the C1.Util
' localization enum its Language property takes): only the members the project's code uses.
Namespace C1.Win.C1FlexGrid
    Public Enum SelectionModeEnum
        [Default] = 0
        Cell = 1
        CellRange = 2
        Row = 3
        RowRange = 4
        Column = 5
        ColumnRange = 6
        ListBox = 7
        MultiRange = 8
    End Enum

    Public Enum KeyActionEnum
        None = 0
        MoveDown = 1
        MoveAcross = 2
        MoveAcrossOut = 3
    End Enum

    Public Enum FocusRectEnum
        None = 0
        Light = 1
        Heavy = 2
        Solid = 3
        Inset = 4
        Raised = 5
    End Enum

    Public Enum AllowDraggingEnum
        None = 0
        Columns = 1
        Rows = 2
        Both = 3
    End Enum

    Public Enum AllowSortingEnum
        None = 0
        SingleColumn = 1
        MultiColumn = 2
        [Default] = 1
    End Enum

    Public Enum AllowResizingEnum
        None = 0
        Columns = 1
        Rows = 2
        Both = 3
    End Enum

    Public Enum AllowMergingEnum
        None = 0
        Free = 1
        RestrictRows = 2
        RestrictCols = 3
        RestrictAll = 4
        FixedOnly = 5
    End Enum

    Public Enum ShowButtonsEnum
        [Default] = 0
        WhenEditing = 1
        WithFocus = 2
        WhenFocused = 2
        Always = 3
        MultipleCellOnly = 4
    End Enum

    Public Enum HighLightEnum
        Never = 0
        Always = 1
        WithFocus = 2
    End Enum

    <Flags()>
    Public Enum ScrollFlags
        None = 0
        DelayedScroll = 1
        ScrollByRowColumn = 2
    End Enum

    <Flags()>
    Public Enum SortFlags
        None = 0
        Ascending = 1
        Descending = 2
        AsDisplayed = 4
        IgnoreCase = 8
        UseColSort = 16
    End Enum

    Public Enum TextDirectionEnum
        Normal = 0
        Up = 1
        Down = 2
    End Enum

    Public Enum SubtotalPositionEnum
        AboveData = 0
        BelowData = 1
    End Enum

    Public Enum ShowSortPositionEnum
        None = 0
        [Default] = 1
    End Enum

    Public Enum AggregateEnum
        None = 0
        Clear = 1
        Sum = 2
        Percent = 3
        Count = 4
        Average = 5
        Max = 6
        Min = 7
    End Enum

    <Flags()>
    Public Enum TreeStyleFlags
        None = 0
        Lines = 1
        Symbols = 2
        ButtonBar = 4
        Leaf = 8
        Simple = 3
        Complete = 7
    End Enum

    Public Enum TextAlignEnum
        LeftTop = 0
        LeftCenter = 1
        LeftBottom = 2
        CenterTop = 3
        CenterCenter = 4
        CenterBottom = 5
        RightTop = 6
        RightCenter = 7
        RightBottom = 8
        GeneralTop = 9
        GeneralCenter = 10
        GeneralBottom = 11
    End Enum

    Public Enum ImageAlignEnum
        LeftTop = 0
        LeftCenter = 1
        LeftBottom = 2
        CenterTop = 3
        CenterCenter = 4
        CenterBottom = 5
        RightTop = 6
        RightCenter = 7
        RightBottom = 8
        Scale = 9
        Stretch = 10
        Tile = 11
        Hide = 12
    End Enum

    Public Enum CheckEnum
        None = 0
        Checked = 1
        Unchecked = 2
    End Enum
End Namespace

Namespace C1.Win.C1FlexGrid.Util.BaseControls
    Public Enum BorderStyleEnum
        None = 0
        FixedSingle = 1
        Fixed3D = 2
        Light3D = 3
        XpThemes = 4
        Solid = 5
    End Enum
End Namespace

Namespace C1.Util.Localization
    Public Enum Language
        [Default] = 0
        English = 1
        German = 2
    End Enum
End Namespace
