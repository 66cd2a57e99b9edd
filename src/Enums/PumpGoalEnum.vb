''' <summary>
''' The 14 goals are numbered 0 to 13 in declaration order. equipReqFlow is 0, so a zeroed field
''' reads as that goal, and PumpReqCompRatioStag is 13.
''' </summary>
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
