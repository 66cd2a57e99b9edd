''' <summary>
''' Six spray members, SprayArea through numsparg, numbered 0 to 5 in order.
''' </summary>
Public Enum svRecColCon
    SprayArea
    SprayK
    elev
    CadSpray
    NumSpr
    numsparg
End Enum
