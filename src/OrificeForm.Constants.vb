' Constants that the code of OrificeForm uses.
Partial Class OrificeForm
    Private Const DO_NOT_INCLUDE As Integer = 0
    Private Const COST_ONLY As Integer = 1
    Private Const COST_AND_SIZE As Integer = 2
    Private Const ON_TEMP As Integer = 0
    Private Const POSITIVE As Integer = 0
    Private Const NO_MAX As Integer = 0
    Private Const ZERO As Integer = 0
End Class
