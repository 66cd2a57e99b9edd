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

    ' Energy cost source of the cost settings (CostInfoType.EnergyCostSource): DiagramTreeNodeDetailItem.vb
    ' shows the "Fixed Energy Cost" line when it is 1, as SolveMod.GenCostInfo.vb does for fixedcostvalue.
    Partial Friend Structure CostInfoType
        Public Enum EnergyCostSourceEnum
            fixedcostvalue = 1
        End Enum
    End Structure
End Module
