Partial Class TankForm
    Private Const specwinTime As Integer = 0
    Private Const specwinPctDependentOnInitial As Integer = 1
    Private Const specwinNoTransientSpecialCondition As Integer = 2
    Private Const specwinAbsoluteTimeAbsolute As Integer = 3
    Private Const specwinPctDependentOnUpstream As Integer = 4
    Private Const specwinIgnoreTransientSpecialCondition As Integer = 5
    Private Const specwinAbsoluteTimeEventBased As Integer = 6
    Private Const specwinAbsoluteTimeEventBasedCyclic As Integer = 7
    Private Const specwinAbsoluteTimeSequential As Integer = 8
    Private Const specwinJunction As Integer = 9
End Class
