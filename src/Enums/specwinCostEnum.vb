''' <summary>
''' Cost choice: OptimizeNone is 0, OptimizeCostReport 1 and OptimizeAll 2.
''' </summary>
Public Enum specwinCostEnum
    OptimizeNone
    OptimizeCostReport
    OptimizeAll
End Enum
