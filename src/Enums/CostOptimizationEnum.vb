''' <summary>
''' costoptimizationNone is 0 and the default; costoptimizationCostReport is 1 and
''' costoptimizationOptimize is 2.
''' </summary>
Public Enum CostOptimizationEnum
    costoptimizationNone
    costoptimizationCostReport
    costoptimizationOptimize
End Enum
