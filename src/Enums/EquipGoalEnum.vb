''' <summary>
''' Nine goals are numbered 0 to 8, from equipReqFlow 0 to JctReqMassFlow 8.
''' </summary>
Public Enum EquipGoalEnum
    equipReqFlow
    equipReqMassFlow
    equipReqStagPres
    equipReqStatPres
    equipReqEnergyGradeline
    equipReqHydraulicGradeLine
    equipReqStagTemp
    JctReqFlow
    JctReqMassFlow
End Enum
