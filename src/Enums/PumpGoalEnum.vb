' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum PumpGoalEnum
    equipReqFlow
    equipReqMassFlow
    equipReqStagPres
    equipReqStatPres
    PumpReqEnergyGradeline
    PumpReqHydraulicGradeLine
    PumpReqPressureRise
    PumpReqHeadRise
    PumpReqPowerOverall
    PumpReqStagTemp
    PumpReqNPSHMARGINABS
    PumpReqNPSHMARGINRatio
    PumpReqPctOfBEP
    PumpReqCompRatioStag
End Enum
