' Constants that the code of CostApplyMgrForm uses.
Partial Class CostApplyMgrForm
    Private Const CostDBCol As Integer = 1
    Private Const CostMultUnitsCol As Integer = 2
    ' Object type of a row: BuildRowID writes type 0 as a pipe ("P").
    Private Const PIPE As Integer = 0
End Class
