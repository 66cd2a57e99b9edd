''' <summary>
''' Four heat transfer models by place: HeatLoss 0 through BuriedPipe 3.
''' </summary>
Public Enum eHeatTransferModel
    HeatLoss
    Manual
    PipedRadiant
    BuriedPipe
End Enum
