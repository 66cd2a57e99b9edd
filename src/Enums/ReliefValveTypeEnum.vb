''' <summary>
''' Seven members take 0 to 6; Static is bracketed because it is a Visual Basic keyword.
''' </summary>
Public Enum ReliefValveTypeEnum
    Vacuum_Relief_Valve
    Pressure_Relief_Valve
    Surge_Pressure_Relief_Valve
    [Static]
    Tank
    PPCOT
    RV_TYPE_PRV
End Enum
