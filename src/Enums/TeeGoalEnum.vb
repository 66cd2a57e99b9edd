' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum TeeGoalEnum
    teeReqFlow
    teeReqMassFlow
    teeReqStagPres
    teeReqStatPres
    teeReqEnergyGradeline
    teeReqHydraulicGradeLine
    teeReqPresTemp
    teeReqHeadLoss
    teeReqCv
    TeeReqKvValve
    teeReqOpenPer
    pipeReqStatTemp
End Enum
