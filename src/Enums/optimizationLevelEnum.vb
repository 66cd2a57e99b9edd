''' <summary>
''' Seven optimization levels numbered 0 to 6 in declared order, so OptimizationLevel_ReportCost is
''' 0 and CONTINUOUS is 6.
''' </summary>
Public Enum optimizationLevelEnum
    OptimizationLevel_ReportCost
    OptimizationLevel_NotOptimized
    OptimizationLevel_DependentDesign
    OptimizationLevel_CostUsedInSizing
    OptimizationLevel_ContinuousSizing
    OptimizationLevel_DiscreteSizing
    CONTINUOUS
End Enum
