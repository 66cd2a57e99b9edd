''' <summary>
''' Well goal kinds by place: WellReqFlow is 0, WellReqMassFlow 1.
''' </summary>
Public Enum WellGoalEnum
    WellReqFlow
    WellReqMassFlow
End Enum
