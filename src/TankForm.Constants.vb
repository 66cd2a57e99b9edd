' Constants that the code of TankForm uses.
Partial Class TankForm
    ''' <summary>
    ''' Values here are not unique: specwinTime, specwinPctDependentOnInitial and specwinJunction
    ''' all equal 0, so a value compared against one of them also matches the other two.
    ''' </summary>
    Private Const specwinTime As Integer = 0
    Private Const specwinPctDependentOnInitial As Integer = 0
    Private Const specwinNoTransientSpecialCondition As Integer = 1
    Private Const specwinAbsoluteTimeAbsolute As Integer = 2
    Private Const specwinPctDependentOnUpstream As Integer = 3
    Private Const specwinIgnoreTransientSpecialCondition As Integer = 4
    ''' <summary>
    ''' The absolute-time constants take 2, 5, 6 and 7, so they do not form one contiguous range.
    ''' </summary>
    Private Const specwinAbsoluteTimeEventBased As Integer = 5
    Private Const specwinAbsoluteTimeEventBasedCyclic As Integer = 6
    Private Const specwinAbsoluteTimeSequential As Integer = 7
    Private Const specwinJunction As Integer = 0
End Class
