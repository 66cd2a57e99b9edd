' COutputParam.DisplayStatus: negative hides the column, 0 leaves it to the user (OUTPUT.OutputParamsForANS.vb).
Public Enum DisplayStatusEnum
    DisplayStatusOff = -1
    DisplayStatusAutomatic = 0
End Enum
