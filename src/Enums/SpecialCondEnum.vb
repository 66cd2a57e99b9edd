Public Enum SpecialCondEnum
    SpecialCond_UpstreamBlocked
    SpecialCond_CycleClosed
    SpecialCond_NoSpecialCondition
    specialCondNone
    specialCondOpen
End Enum
