' Constants that the code of TankForm uses and no file declares. A value the code shows (a comment, the junction
' type table of GlobalMod.JunctionTypeEnum, the unit family table of UNITS.SetUpUnitArray.vb, a table size) is given with its
' reason; the others are numbered in order of first use within their family (the routine they are passed to,
' or their common prefix).
Partial Class TankForm
    Private Const specwinTime As Integer = 0
    Private Const specwinPctDependentOnInitial As Integer = 0
    Private Const specwinNoTransientSpecialCondition As Integer = 1
    Private Const specwinAbsoluteTimeAbsolute As Integer = 2
    Private Const specwinPctDependentOnUpstream As Integer = 3
    Private Const specwinIgnoreTransientSpecialCondition As Integer = 4
    Private Const specwinAbsoluteTimeEventBased As Integer = 5
    Private Const specwinAbsoluteTimeEventBasedCyclic As Integer = 6
    Private Const specwinAbsoluteTimeSequential As Integer = 7
    Private Const specwinJunction As Integer = 0
End Class
