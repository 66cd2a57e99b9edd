' Constants that the code of OptimizationControlForm uses.
Partial Class OptimizationControlForm
    Private Const optobjCostTypeFixedOperation As Integer = 0
    Private Const optobjCostTypeReactionRate As Integer = 1
End Class
