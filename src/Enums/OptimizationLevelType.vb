' Value from the code: SizingCostDatabaseUC.6.vb compares OptimizeLevel with Components where SizingCostDatabaseUC.9.vb and .10.vb make the same pipe-group test against 2.
Public Enum OptimizationLevelType
    Components = 2
End Enum
