''' <summary>
''' Five goals are numbered 0 to 4, from inputReqStagPres 0 to inputReqStagTemp 4.
''' </summary>
Public Enum InputGoalEnum
    inputReqStagPres
    inputReqStatPres
    inputReqEnergyGradeline
    inputReqHydraulicGradeLine
    inputReqStagTemp
End Enum
