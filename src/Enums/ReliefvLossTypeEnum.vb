''' <summary>
''' The seven loss types are numbered 0 to 6; ReliefvType_CurveFit is 6.
''' </summary>
Public Enum ReliefvLossTypeEnum
    ReliefvType_ASHRAEGuide
    ReliefvType_KcVOdotRho
    ReliefvType_LiquidSizing
    ReliefvType_CvFromKoKc
    ReliefvType_K_Pipe_C
    ReliefvType_KFact_Closure
    ReliefvType_CurveFit
End Enum
