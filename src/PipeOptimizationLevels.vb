''' <summary>
''' A pipe's sizing level (CPipe.OptimizeFlag): 0 not sized, 1 dependent design case, 2 cost
''' report only, 3 the user's own size with its cost in sizing, 4 and up sized from a range of
''' candidate sizes (a saved 4, the old continuous sizing, is read as 5).
''' </summary>
Friend Enum PipeOptimizationLevels
    NotSized = 0
    DependentDesignCase = 1
    CostReportOnly = 2
    UserSpecifiedSize = 3
    RangeOfCandidateSizes = 4
End Enum
