' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum optimizationLevelEnum
    OptimizationLevel_ReportCost
    OptimizationLevel_NotOptimized
    OptimizationLevel_DependentDesign
    OptimizationLevel_CostUsedInSizing
    OptimizationLevel_ContinuousSizing
    OptimizationLevel_DiscreteSizing
    CONTINUOUS
End Enum
