Public Enum OptControlLevelEnum
    OptLevelCostNoCalcs
    OptLevelCostReportOnly
End Enum
