' A junction's OptimizeFlag as the sizing frames show it; the values are those ElbowForm.Data.vb reads (0, 2, 3).
Public Enum EquipmentSizingOptimization
    DoNotIncludeInSizeOptimization = 0
    CostReportOnly = 2
    UseInSizeOptimization = 3
End Enum
