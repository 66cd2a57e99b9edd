' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum OrificeLossTypes
    oLoss_Cd
    oLoss_kconst
    oLoss_ResCurve
    oLoss_UserCurve
End Enum
