' Valve summary output parameter IDs (index into ValveSumOutputParams).
Public Enum OP_VALVE
    ''' <summary>
    ''' The members have explicit values 1 through 22, with no gaps and no repeats, so the highest
    ''' valve summary ID is KvEstimated at 22.
    ''' </summary>
    type = 1
    MassFlowRate = 2
    PLossStaticTotal = 3
    PLossStaticFric = 4
    PstatusIn = 5
    PstatusOut = 6
    Cv = 7
    Kv = 8
    KFact = 9
    OpenPercentage = 10
    FlowArea = 11
    ValveState = 12
    VALVEName = 13
    EqOrfAreaOut = 14
    EqOrfDiamOut = 15
    VFlowRateAccum = 16
    MassFlowRateAccum = 17
    FPCorrection = 18
    FRCorrection = 19
    ReCorrection = 20
    CvEstimated = 21
    KvEstimated = 22
End Enum
