Public Enum ORIFICETYPEENUM
    KnownBetaAndDischargeCoeffCd
End Enum
