''' <summary>
''' The four loss types take 0 to 3 in order, with oLoss_Cd at 0.
''' </summary>
Public Enum OrificeLossTypes
    oLoss_Cd
    oLoss_kconst
    oLoss_ResCurve
    oLoss_UserCurve
End Enum
