' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum exitTypeEnum
    JCT_VALVE_SYS_PRES_BACK_PRESSURE
End Enum
