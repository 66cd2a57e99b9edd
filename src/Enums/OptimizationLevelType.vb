' Value from the code: SizingCostDatabaseUC.LoadAssignGridCheckBoxes.vb compares OptimizeLevel with Components where SizingCostDatabaseUC.ModifyGridAfterEdit.vb and SizingCostDatabaseUC.GridBeforeEditAndClick.vb make the same pipe-group test against 2.
Public Enum OptimizationLevelType
    Components = 2
End Enum
