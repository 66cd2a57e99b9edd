' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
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
