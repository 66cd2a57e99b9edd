''' <summary>
''' Single exit kind, JCT_VALVE_SYS_PRES_BACK_PRESSURE, which holds the default value 0.
''' </summary>
Public Enum exitTypeEnum
    JCT_VALVE_SYS_PRES_BACK_PRESSURE
End Enum
