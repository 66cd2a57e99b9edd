Public Enum MethodEnum
    MethodHybridGA
    MethodGA
    MethodGAContinuousOnly
    MethodHybridPS
    MethodPSContinuousOnly
    MethodDOTSUMTSunconstrained
    MethodDOTModifiedMethodFeasibleDirection
    MethodDOTBroydenFletcherGoldfarbShanno
    MethodDOTSequentialQuadraticProgramming
    MethodPS
End Enum
