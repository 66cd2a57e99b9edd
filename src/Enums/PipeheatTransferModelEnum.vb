''' <summary>
''' Buried is 0, SetFrictProvided is 1 and PipeTraced is 2, by declaration order.
''' </summary>
Public Enum PipeheatTransferModelEnum
    Buried
    SetFrictProvided
    PipeTraced
End Enum
