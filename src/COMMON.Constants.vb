' Constants that the code of COMMON uses.
Partial Module COMMON
    Private Const DAYS_PER_YEAR As Integer = 365
    Private Const SECONDS_PER_DAY As Integer = 86400
    Private Const SECONDS_PER_HOUR As Integer = 3600
    Private Const SECONDS_PER_MIN As Integer = 60
    ' Heat exchanger types (CJctHeatExch.HexType). CJctHeatExch.SetupInitialSolverData treats types 0, 7, 8,
    ' 10, 11 and 12 as having no second stream and all others (1 to 6, 9) as having one; SolveMod.HexSumOutputVars.vb's
    ' Select Case arms split the names into the same two groups of six and seven, taken here in their order.
    Friend Const hexTypeNone As Integer = 0
    Friend Const hexTypeFINT As Integer = 7
    Friend Const hexTypeCoolingTower As Integer = 8
    Friend Const hexTypeCondenser As Integer = 10
    Friend Const hexTypeCondReboiler As Integer = 11
    Friend Const hexTypeDirectContact As Integer = 12
    Friend Const hexTypeINTB As Integer = 1
    Friend Const hexTypeINTDS As Integer = 2
    Friend Const hexTypeINTO As Integer = 3
    Friend Const hexTypeINTC As Integer = 4
    Friend Const hexTypeINTS As Integer = 5
    Friend Const hexTypeINTF As Integer = 6
    Friend Const hexTypeDistillation As Integer = 9
    ' Heat exchanger summary output types, the OutType of SolveMod.HexSumOutputVars.vb's Select Case. Its literal arms
    ' take 6, 9, 10, 11, 14, 15, 21 and 22; the named ones are numbered in order of first use over the
    ' numbers left free, the blank column first (0).
    Friend Const hexSumNotDefined As Integer = 0
    Friend Const hexSumQ_point As Integer = 1
    Friend Const HexSumTHP_pt As Integer = 2
    Friend Const HexSumDP_pt As Integer = 3
    Friend Const hexSumQ_total As Integer = 4
    Friend Const HexSumDT_external As Integer = 5
    Friend Const hexSumDT_internal As Integer = 7
    Friend Const hexSumQ_external As Integer = 8
    Friend Const hexSum_Mass_Flow_Rate_Total As Integer = 12
    Friend Const hexSum_Energy_Total As Integer = 13
    Friend Const hexSumLMTD As Integer = 16
End Module
