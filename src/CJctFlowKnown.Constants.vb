' Constants that the code of CJctFlowKnown uses.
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
