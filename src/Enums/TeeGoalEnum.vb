''' <summary>
''' The twelve goals are numbered 0 to 11 in order; teeReqFlow is 0 and pipeReqStatTemp is 11.
''' </summary>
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
