' Constants that the code of CJctTank uses.
Partial Class CJctTank
    ''' <summary>
    ''' -1 is the integer value of VB True; the popup listing shows the energy and concentration
    ''' balance flags as ON only when they equal -1.
    ''' </summary>
    Private Const BOOL_TRUE As Integer = -1
    Private Const BOOL_FALSE As Integer = 0
    ''' <summary>
    ''' These four values match the TransientModel cases 0 to 3 that the grid copy and the popup
    ''' listing check.
    ''' </summary>
    Private Const Transient_None As Integer = 0
    Private Const Transient_LiqElev As Integer = 1
    Private Const Transient_SurfacePres As Integer = 2
    Private Const Transient_ReliefPres As Integer = 3
    Private Const FldTransientOutletFlow As Integer = 0
    Private Const FldTransientQin As Integer = 1
    Private Const CODE_NONE As Integer = 0
    Private Const CODE_IGNORE As Integer = 1
    Private Const CODE_INFINITE As Integer = 2
    ' Indexes into mvarEventParameter(1).
    Private Const FIRST_EVENT As Integer = 0
    Private Const SECOND_EVENT As Integer = 1
    Private Const OPTIMIZE_SIZED As Integer = 1
    Private Const OPTIMIZE_COST_IN_SIZING As Integer = 2
    Private Const OPTIMIZE_COST_AS_REPORT_ONLY As Integer = 3
End Class
