Partial Module Optimization
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum costlevelEnum
        clNone
    End Enum
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum gscDotIndex
        premAbsLimit
        premNormalizeFlag
    End Enum
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum MethodEnum
        MethodGAContinuousOnly
        MethodPS
        MethodHybridGA
        MethodGA
        MethodHybridPS
        MethodPSContinuousOnly
        MethodDOTSUMTSunconstrained
        MethodDOTModifiedMethodFeasibleDirection
        MethodDOTBroydenFletcherGoldfarbShanno
        MethodDOTSequentialQuadraticProgramming
    End Enum
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum OptimizationMethodEnum
        InteriorPoint
        ADS
        SQP
        NLP
        NLPQLHybrid
        NelderMead
        GAHybrid
        GA
        NLPQL
        ParticleSwarm
    End Enum
End Module
