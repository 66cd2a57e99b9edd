Public Enum OptimizationCostReportItems
    optCostCatMonetary
End Enum
