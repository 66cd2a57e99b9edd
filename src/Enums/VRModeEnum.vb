Public Enum VRModeEnum
    ModeInput
    ModeSteadyOutput
    ModeTransientOutput
End Enum
