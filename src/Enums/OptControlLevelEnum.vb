' The cost levels as optlevelEnum (GlobalMod) numbers them.
Public Enum OptControlLevelEnum
    OptLevelCostNoCalcs = 0
    OptLevelCostReportOnly = 2
End Enum
