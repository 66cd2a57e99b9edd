Partial Module GRAPHICS
    ' The visual report images as IOFILES.ReadVRGroupParametersFromFileAndLoadVRObj indexes them: 0 input, 1 steady, 2 transient.
    Public Enum VRModeEnum
        ModeSteadyOutput = 1
        ModeInput = 0
        ModeTransientOutput = 2
    End Enum
End Module
