' Constants that the code of GraphDataForm uses and no file declares. A value the code shows (a comment, the junction
' type table of GlobalMod.JunctionTypeEnum, the unit family table of UNITS.SetUpUnitArray.vb, a table size) is given with its
' reason; the others are numbered in order of first use within their family (the routine they are passed to,
' or their common prefix).
Partial Class GraphDataForm
    Private Const UnitsFlowIndex As Integer = 0
    Private Const TRANSIENTJCTQ As Integer = 0
    Private Const PumpCategoryIndexMultistage As Integer = 0
    Private Const PumpTypeIndexConstantSpeedWithUS As Integer = 1
    Private Const Epd24 As Integer = 0
    ' Passed as FormattedNumber's MinDigits; -1 is that parameter's own default, which stands for OutputData.Digits.
    Private Const DefaultNumSigDigits As Integer = -1
End Class
