Public Enum jnType
    Valve
    CheckValve
    SafetyRelief
    ControlValve
End Enum
