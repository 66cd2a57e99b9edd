''' <summary>
''' Five goals are numbered 0 to 4, from gscReqFlow 0 to gscReqHeatRateIn 4.
''' </summary>
Public Enum GSCGoalEnum
    gscReqFlow
    gscReqMassFlow
    gscReqPressureDropFriction
    gscReqHeadLoss
    gscReqHeatRateIn
End Enum
