''' <summary>
''' Fifteen members are numbered 0 to 14 in declaration order, so jTyp_Valve is 0, CID_Pump is 9 and
''' jctCheckValve is 14. No value repeats.
''' </summary>
Public Enum ComponentType
    jTyp_Valve
    jTyp_CheckValve
    jTyp_ReliefValve
    jTyp_Orifice
    jTyp_Venturi
    jTyp_Screen
    jTyp_HeatExch
    jTyp_Spray
    jTyp_GenComp
    CID_Pump
    CID_CV
    gsJUNCTION_CONTROLVALVE
    gsJUNCTION_FLOWKNOWN
    gsJUNCTION_PUMP
    jctCheckValve
End Enum
