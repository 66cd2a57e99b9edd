Partial Class CostApplyMgrForm
    Private Const CostDBCol As Integer = 1
    Private Const CostMultUnitsCol As Integer = 2
End Class
