' Goal-seek objective form, read back from GSCData.DOTCtrlData(OptObjectiveConstraintType).ParamVal (Optimization.UpdateObjectiveAndVariables.vb).
Public Enum optConstraintTypeEnum
    OptConstraintEquality
    OptConstraintMinimumLeastSquares
    OptConstraintWeightedLeastSquares
    OptConstraintMinimumWeightedLeastSquares
End Enum
