' Stand-in for the enumerations of ComponentOne FlexGrid Classic (C1.Win.C1FlexGrid.Classic), the
' VB6-style settings of C1FlexGridClassic that the program's grids use. Where the program assigns
' plain numbers (alignment 0-9, MergeCells = 1, OutlineBar = 2, GridLines = 4) the members carry
' those numbers (an unnamed 0 is the "off" value); CellCheckedSettings has the numbers of C1.Win.C1FlexGrid.CheckEnum, since the
' program compares the two.
Namespace C1.Win.C1FlexGrid.Classic

    Public Enum AlignmentSettings
        flexAlignLeftTop = 0
        flexAlignLeftCenter = 1
        flexAlignLeftBottom = 2
        flexAlignCenterTop = 3
        flexAlignCenterCenter = 4
        flexAlignCenterBottom = 5
        flexAlignRightTop = 6
        flexAlignRightCenter = 7
        flexAlignRightBottom = 8
        flexAlignGeneral = 9
    End Enum

    ' None is the plain spelling some files use for flexResizeNone.
    Public Enum AllowUserResizeSettings
        flexResizeNone = 0
        flexResizeBoth = 3
        None = flexResizeNone
    End Enum

    Public Enum AutoSizeSettings
        flexAutoSizeColWidth = 0
        flexAutoSizeRowHeight = 1
    End Enum

    Public Enum CellCheckedSettings
        flexNoCheckbox = 0
        flexChecked = 1
        flexUnchecked = 2
        flexGrayed = 3
        flexTSChecked = 4
        flexTSUnchecked = 5
        flexTSGrayed = 6
    End Enum

    ' flxcpData is a spelling of flexcpData that one file uses.
    Public Enum CellPropertySettings
        flexcpText = 0
        flexcpValue
        flexcpData
        flexcpTag
        flexcpChecked
        flexcpAlignment
        flexcpBackColor
        flexcpForeColor
        flexcpFont
        flexcpFontObject
        flexcpFontBold
        flexcpPicture
        flexcpPictureAlignment
        flexcpLeft
        flexcpTop
        flexcpWidth
        flexcpHeight
        flexcpRight
        flxcpData = flexcpData
    End Enum

    Public Enum ClearWhatSettings
        flexClearText = 1
    End Enum

    Public Enum ClearWhereSettings
        flexClearScrollable = 1
        flexClearSelection = 2
    End Enum

    ' KbdMouse is the plain spelling some files use for flexEDKbdMouse.
    Public Enum EditableSettings
        flexEDNone = 0
        flexEDKbdMouse = 2
        KbdMouse = flexEDKbdMouse
    End Enum

    ' None and SortShow are the plain spellings some files use.
    Public Enum ExplorerBarSettings
        flexExNone = 0
        flexExSortShow = 1
        None = flexExNone
        SortShow = flexExSortShow
    End Enum

    Public Enum GridStyleSettings
        flexGridNone = 0
        flexGridFlatHorz = 4
    End Enum

    Public Enum MergeSettings
        flexMergeFree = 1
        flexMergeFixedOnly = 5
        flexMergeSpill = 6
        flexMergeOutline = 7
    End Enum

    ' Simple is the plain spelling some files use for flexOutlineBarSimple.
    Public Enum OutlineBarSettings
        flexOutlineBarNone = 0
        flexOutlineBarSimple = 2
        flexOutlineBarSymbols = 3
        Simple = flexOutlineBarSimple
    End Enum

    Public Enum PictureAlignmentSettings
        flexPicAlignLeftCenter = 0
        flexPicAlignCenterCenter = 1
    End Enum

    Public Enum RedrawSettings
        flexRDNone = 0
        flexRDDirect = 1
    End Enum

    Public Enum SelModeSettings
        flexSelectionByRow = 1
        flexSelectionListBox = 3
    End Enum

    Public Enum SortSettings
        flexSortNone = 0
        flexSortStringNoCaseAscending = 7
    End Enum

    ' Cells is the plain spelling some files use for flexTabCells.
    Public Enum TabBehaviorSettings
        flexTabCells = 1
        Cells = flexTabCells
    End Enum

    Public Enum TextStyleSettings
        flexTextFlat = 0
        flexTextInsetLight = 2
    End Enum

End Namespace
