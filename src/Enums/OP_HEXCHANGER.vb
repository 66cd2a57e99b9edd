' Heat exchanger summary output parameter IDs (index into HexSumOutputParams).
Public Enum OP_HEXCHANGER
    MassFlowRate = 1
    PLoss = 2
    PLossStaticFric = 3
    TempStagIn = 4
    TempStagOut = 5
    TempLoss = 6
    TempStaticIn = 7
    TempStaticOut = 8
    TempStatLossHX = 9
    HeatRate = 10
    HINameOut = 11
    MassFlowRateAccum = 12
    HeatRateAccum = 13
    HeatCrTemp = 14
    ThermJct2 = 15
    ThermLinkOut = 16
    LMTD = 17
    hxType = 18
End Enum
