''' <summary>
''' Eight model states numbered 0 to 7 by place; FullyOpen is 7.
''' </summary>
Public Enum eModelStatus
    UnmodeledPipe
    DeletedPipe
    NewPipe
    Closed
    TransientFlowVelocity
    ConstantFlowVelocity
    LinearDataOpenLoss
    FullyOpen
End Enum
