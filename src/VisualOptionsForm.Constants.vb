' Constants that the code of VisualOptionsForm uses and no file declares. A value the code shows (a comment, the junction
' type table of GlobalMod.JunctionTypeEnum, the unit family table of UNITS.SetUpUnitArray.vb, a table size) is given with its
' reason; the others are numbered in order of first use within their family (the routine they are passed to,
' or their common prefix).
Partial Class VisualOptionsForm
    ' VB6 AlignmentConstants.vbCenter.
    Private Const vbCenter As Integer = 2
    Private Const PARAMDBCOLORMAPS As Integer = 0
    Private Const TURNONFLAG As Integer = 0
    Private Const DATABASEON As Integer = 0
    Private Const DATABASEOFF As Integer = 0
    Private Const VRNTYPE As Integer = 0
    Private Const VRWTYPE As Integer = 1
    Private Const VRJTYPE As Integer = 2
    Private Const TRUEVALUE As Integer = -1
    Private Const FALSEVALUE As Integer = 0
    Private Const AVCMColorPipes As Integer = 0
    Private Const AVCMColorPipeLabels As Integer = 1
    Private Const AVCMDisplayInLegend As Integer = 2
    Private Const AVCMPrintonBW As Integer = 3
End Class
