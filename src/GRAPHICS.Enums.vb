Partial Module GRAPHICS
    Public Enum VRModeEnum
        ModeSteadyOutput
        ModeInput
        ModeTransientOutput
    End Enum
End Module
