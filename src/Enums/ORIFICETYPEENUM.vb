' The orifice's type as OrificeForm stores it (OrificeTypes: 0 sharp, 1 round, 2 user): the solver takes types 0 and 1
' from the geometry and the user type from the known beta and discharge coefficient.
Public Enum ORIFICETYPEENUM
    KnownBetaAndDischargeCoeffCd = 2
End Enum
