''' <summary>
''' ot_Sharp is 0, ot_Round is 1 and ot_user is 2; ot_user has the same value as
''' ORIFICETYPEENUM.KnownBetaAndDischargeCoeffCd.
''' </summary>
Public Enum OrificeTypes
    ot_Sharp
    ot_Round
    ot_user
End Enum
