' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum ReliefValveTypeEnum
    Vacuum_Relief_Valve
    Pressure_Relief_Valve
    Surge_Pressure_Relief_Valve
    [Static]
    Tank
    PPCOT
    RV_TYPE_PRV
End Enum
