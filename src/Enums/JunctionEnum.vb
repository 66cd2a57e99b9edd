Public Enum JunctionEnum
    jTypePump
    jTypeRD
    jTypeINL
    jTypeCVL
    jTypeCVFO
    jTypeCV
    jTypeHX
    jTypeTank
    eventJctPumpTrip
    eventJctCheck
    eventJctReliefValve
    eventJctControlValve
    JCT_Separator
    JCT_SetFlowOut
    JCT_SetFlowThrough
    JCT_VariableConductance
    JCT_Spray
    JCT_KnownPressure
    JCT_Orifice
    JCT_Screen
    JCT_Venturi
    JCT_SetPressThrough
End Enum
