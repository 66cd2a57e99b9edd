Public Enum ControlTypeEnum
    CONTROLTYPE_FLOW
    NoControl
    PumpControlDesignFlow
End Enum
