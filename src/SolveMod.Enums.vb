Partial Module SolveMod
    Public Enum varbnumEnum
        varbnumFluidForceOutPipeLine1
        varbnumFluidForceInPipeLine1
        varbnumFlowRateOut
        varbnumFlowRate
    End Enum
    Public Enum AutoDetectLoopObjectsEnum
        TerminateEntireSolver
    End Enum
    ' Component types as indices of COMPDATA.NumberOfComponentTypes, which counts junctions by their
    ' GlobalMod.JunctionTypeEnum number: the pump is type 17.
    Public Enum Components
        Pump = 17
    End Enum
End Module
