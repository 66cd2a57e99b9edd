' Cost report categories. Optimization.SetOptControlStatus.vb walks CostReportOutputParams from 1 To optCostCatMonetary, so
' Monetary is the last cost report ID (CostReportOutputParams is ReDim 23 in OutputMain.vb).
Public Enum OptimizationCostReportItems
    optCostCatAll = 0
    optCostCatEngineer = 1
    optCostCatMonetary = 23
End Enum
