' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum PipeGoalEnum
    pipeReqFlow
    pipeReqMassFlow
    pipeReqVelocity
    pipeReqStagPres
    pipeReqStatPres
    pipeReqStatPresMaximum
    pipeReqStatPresMinimum
    pipeReqEnergyGradeline
    pipeReqHydraulicGradeLine
    pipeReqPressureDropFriction
    pipeReqPressureGradient
    pipeReqHeadLoss
    pipeReqHeadGradient
    pipeReqStagTemp
    pipeReqTemperatureLossStag
    pipeReqStatTemp
    pipeReqTemperatureLossStatic
    pipeReqTemperatureWall
    pipeReqHeatRateIn
    pipeReqReynoldsNumber
    pipeReqEnthalpyStag
    pipeReqEnthalpyStat
    pipeReqMachNumber
    pipeReqT1
    pipeReqT2
    pipeReqT3
    pipeReqTSuperheat
    PipeReqTSkin
End Enum
