Public NotInheritable Class CGlobal
    Public Enum jctENM
        jctReliefValve
        jctSmoothBoundary
        jctBoundary_PS
        jctBoundary
        jctSpray
        jctControlValve
        jctGENCOMP
        jctHEATEXCH
        jctCheckValve
        jctOrifice
        jctSolid
        jctScreen
        jctTEE
        jct3Way
        jctValve
        jctVenturi
        jctElbow
        jctFlowKnown
    End Enum
    Public Enum OrificeLossTypeEnum
        orifLossTypeK
    End Enum
    Public Enum ControlValveTypeENum
        CntrlValveFlowRateSpecified
    End Enum
    Public Enum specialCondSolverENM
        sccCheckOpening
    End Enum
    Public Enum flowTypeENM
        flowTypePos
    End Enum
    Public Enum LossTypeENUM
        LossTypeK_Table
    End Enum
    Public Enum ReliefValveTypeENUM
        PReliefValNeg
        PReliefValPos
        PReliefValBalanced
    End Enum
    Public Enum ReliefValveEqnNumberENUM
        rvmVariableConstantCv
        rvmNumeric
        rvmPackageLiftCvFlat_Empirical
        rvmPackageLiftCv_Empirical
        rvmManualResistanceCoefficient
        rvmLiqDisABS_LiftCv_KfactorDiameter
        rvmNumericManualForwardBackwardCoefficients
        rvmBalanced
    End Enum
    Public Enum elbowTypeENM
        elbowTypeSmoothBend
    End Enum
    Public Enum passiveNormOpenClosedPos_TypeENUM
        Open
    End Enum
    Public Enum ValveExitTypeENUM
        ExExitLossPosZ
    End Enum
End Class
