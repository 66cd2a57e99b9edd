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
End Module
