Partial Module GRAPHICS
    Public Enum VRModeEnum
        ModeSteadyOutput
        ModeInput
    End Enum
End Module
