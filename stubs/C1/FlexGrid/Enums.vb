' Stand-in for the enumerations of ComponentOne FlexGrid for WinForms (C1.Win.C1FlexGrid) that the
' program's grids use. Values are this stand-in's own except where the
' callers compare against numbers (CheckEnum 4 = TSChecked, 5 = TSUnchecked, 6 = TSGrayed).
Namespace C1.Win.C1FlexGrid

    Public Enum AllowDraggingEnum
        None = 0
        Columns = 1
        Rows = 2
    End Enum

    ' Free, FixedOnly, Spill and Outline carry the merge modes that the Classic grid's MergeCells sets.
    Public Enum AllowMergingEnum
        None = 0
        Free = 1
        FixedOnly = 2
        Spill = 3
        Outline = 4
    End Enum

    Public Enum AllowResizingEnum
        None = 0
        Columns = 1
        Rows = 2
        Both = 3
    End Enum

    Public Enum AllowSortingEnum
        None = 0
    End Enum

    <Flags>
    Public Enum AutoSizeFlags
        None = 0
    End Enum

    Public Enum CheckEnum
        None = 0
        Checked = 1
        Unchecked = 2
        Grayed = 3
        TSChecked = 4
        TSUnchecked = 5
        TSGrayed = 6
    End Enum

    <Flags>
    Public Enum ClearFlags
        Content = 1
        Style = 2
        UserData = 4
        All = 7
    End Enum

    Public Enum DragModeEnum
        Manual = 0
        Automatic = 1
    End Enum

    <Flags>
    Public Enum DrawCellFlags
        Background = 1
        Border = 2
        Content = 4
        All = 7
    End Enum

    Public Enum DrawModeEnum
        Normal = 0
        OwnerDraw = 1
    End Enum

    <Flags>
    Public Enum EditFlags
        None = 0
        AutoSearch = 1
        CycleOnDoubleClick = 2
        MultiCheck = 4
        UseMnemonic = 8
        ExitOnLeftRightKeys = 16
        DelayedCommit = 32
        UseNumericEditor = 64
        NoF2Edit = 128
        [Default] = AutoSearch Or CycleOnDoubleClick Or MultiCheck Or UseMnemonic
    End Enum

    <Flags>
    Public Enum FileFlags
        None = 0
        VisibleOnly = 1
    End Enum

    ' flexFocusNone is the VB6-style spelling some files use for None.
    Public Enum FocusRectEnum
        None = 0
        Light = 1
        Heavy = 2
        flexFocusNone = None
    End Enum

    ' flexHighlightNever is the VB6-style spelling some files use for Never.
    Public Enum HighLightEnum
        Never = 0
        Always = 1
        WithFocus = 2
        flexHighlightNever = Never
    End Enum

    Public Enum ImageAlignEnum
        LeftCenter = 0
        CenterCenter = 1
    End Enum

    <Flags>
    Public Enum ScrollFlags
        None = 0
        AlwaysVisible = 1
        DelayedScroll = 2
        ShowFocusCell = 4
    End Enum

    Public Enum ShowButtonsEnum
        WhenEditing = 0
        Never = 1
        Always = 2
        FixedOnly = 3
        Cell = 4
        AbsolutePosition = 5
    End Enum

    ' flexSortPositionNone and flexSortShowNone are VB6-style spellings some files use for None.
    Public Enum ShowSortPositionEnum
        None = 0
        Free = 1
        flexSortPositionNone = None
        flexSortShowNone = None
    End Enum

    Public Enum ShowThemedHeadersEnum
        None = 0
        Columns = 1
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
    End Enum

    <Flags>
    Public Enum TreeStyleFlags
        None = 0
    End Enum

    Public Enum VisualStyle
        Custom = 0
        Office2010Silver = 1
    End Enum

End Namespace

Namespace C1.Win.C1FlexGrid.Util.BaseControls

    ' Same numbers as System.Windows.Forms.BorderStyle, so either enum can be assigned to BorderStyle.
    Public Enum BorderStyleEnum
        None = 0
        FixedSingle = 1
        Fixed3D = 2
        [Single] = FixedSingle
        ' A thin raised border; WinForms has no such style.
        Light3D = 3
    End Enum

End Namespace
