Partial Module SolveMod
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum varbnumEnum
        varbnumFluidForceOutPipeLine1
        varbnumFluidForceInPipeLine1
        varbnumFlowRateOut
        varbnumFlowRate
    End Enum
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum AutoDetectLoopObjectsEnum
        TerminateEntireSolver
    End Enum
End Module
