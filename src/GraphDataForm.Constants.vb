Partial Class GraphDataForm
    Private Const UnitsFlowIndex As Integer = 0
    Private Const TRANSIENTJCTQ As Integer = 0
    Private Const PumpCategoryIndexMultistage As Integer = 0
    Private Const PumpTypeIndexConstantSpeedWithUS As Integer = 1
    Private Const Epd24 As Integer = 0
End Class
