Public NotInheritable Class CGlobal
    ' Junction kinds, compared with a junction's JctType: each kind takes the number of its type in
    ' GlobalMod.JunctionTypeEnum (1 branch, 2 tank, 3 assigned flow, 4 assigned pressure, 5 area change, 6 elbow, 7 tee,
    ' 8 valve, 9 control valve, 10 check valve, 11 dead end, 12 orifice, 13 venturi, 14 screen, 15 heat exchanger,
    ' 16 spray, 17 pump, 18 jet pump, 19 volume balance, 20 general component, 21 relief valve, 22 gas accumulator,
    ' 23 liquid accumulator, 24 surge tank, 25 vacuum breaker, 26 separator, 27 three-way valve, 28 weir, 29 turbine);
    ' kinds that are no junction type of their own are numbered from 101.
    Public Enum jctENM
        jctFlowKnown = 3
        jctElbow = 6
        jctTEE = 7
        jctValve = 8
        jctControlValve = 9
        jctCheckValve = 10
        jctOrifice = 12
        jctVenturi = 13
        jctScreen = 14
        jctHEATEXCH = 15
        jctSpray = 16
        jctGENCOMP = 20
        jctReliefValve = 21
        jct3Way = 27
        jctSmoothBoundary = 101
        jctBoundary_PS = 102
        jctBoundary = 103
        jctSolid = 104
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
