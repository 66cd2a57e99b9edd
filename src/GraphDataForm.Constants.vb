' Constants that the code of GraphDataForm uses.
Partial Class GraphDataForm
    Private Const UnitsFlowIndex As Integer = 0
    Private Const TRANSIENTJCTQ As Integer = 0
    Private Const PumpCategoryIndexMultistage As Integer = pumpCategoryEnum.MultistageWithTakeoff
    Private Const PumpTypeIndexConstantSpeedWithUS As Integer = 1
    Private Const Epd24 As Integer = 0
    ' Passed as FormattedNumber's MinDigits; -1 is that parameter's own default, which stands for OutputData.Digits.
    Private Const DefaultNumSigDigits As Integer = -1
End Class
