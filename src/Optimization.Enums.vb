Partial Module Optimization
    Public Enum costlevelEnum
        clNone
    End Enum
    Public Enum gscDotIndex
        premAbsLimit
        premNormalizeFlag
    End Enum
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
