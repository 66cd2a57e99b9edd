' Constants that the code of CJctFlowKnown uses and no file declares. A value the code shows (a comment, the junction
' type table of GlobalMod.JunctionTypeEnum, the unit family table of UNITS.SetUpUnitArray.vb, a table size) is given with its
' reason; the others are numbered in order of first use within their family (the routine they are passed to,
' or their common prefix).
Partial Class CJctFlowKnown
    Private Const LIQJCT_CLOSED As Integer = 1
    ' Junction SpecialCondition: 0 none, 1 closed.
    Private Const LIQJCT_NOT_SPECIFIED As Integer = 0
    Private Const JCTSPCCOND_CLOSED As Integer = 1
    Private Const JCTSPCCOND_NONE As Integer = 0
    Private Const SIZE_COST_REPORT As Integer = 1
    Private Const SIZE_USE_COST As Integer = 2
    ' OptimizeFlag of a junction: 0 not sized.
    Private Const SIZE_NORMAL As Integer = 0
    Private Const LIQPOS_INFLOW As Integer = 0
    Private Const LIQPOS_OUTFLOW As Integer = 1
End Class
