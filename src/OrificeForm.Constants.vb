' Constants that the code of OrificeForm uses and no file declares. A value the code shows (a comment, the junction
' type table of GlobalMod.JunctionTypeEnum, the unit family table of UNITS.SetUpUnitArray.vb, a table size) is given with its
' reason; the others are numbered in order of first use within their family (the routine they are passed to,
' or their common prefix).
Partial Class OrificeForm
    Private Const DO_NOT_INCLUDE As Integer = 0
    Private Const COST_ONLY As Integer = 1
    Private Const COST_AND_SIZE As Integer = 2
    Private Const ON_TEMP As Integer = 0
    Private Const POSITIVE As Integer = 0
    Private Const NO_MAX As Integer = 0
    Private Const ZERO As Integer = 0
End Class
