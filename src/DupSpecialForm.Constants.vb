' Constants that the code of DupSpecialForm uses and no file declares. A value the code shows (a comment, the junction
' type table of GlobalMod.JunctionTypeEnum, the unit family table of UNITS.SetUpUnitArray.vb, a table size) is given with its
' reason; the others are numbered in order of first use within their family (the routine they are passed to,
' or their common prefix).
Partial Class DupSpecialForm
    Private Const optlevelSizingTransition As Integer = 0
    Private Const optlevelActivated As Integer = 1
    Private Const optlevelSizeThisPipe As Integer = 2
    Private Const vbscgCPipe As Integer = 0
    Private Const vbscgSysPtObject As Integer = 1
End Class
