' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum ReliefvLossTypeEnum
    ReliefvType_ASHRAEGuide
    ReliefvType_KcVOdotRho
    ReliefvType_LiquidSizing
    ReliefvType_CvFromKoKc
    ReliefvType_K_Pipe_C
    ReliefvType_KFact_Closure
    ReliefvType_CurveFit
End Enum
