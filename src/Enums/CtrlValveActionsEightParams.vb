''' <summary>
''' CtrlVal_SetPoint is the only member and is numbered 0, the default.
''' </summary>
Public Enum CtrlValveActionsEightParams
    CtrlVal_SetPoint
End Enum
