''' <summary>
''' Open loss choices by place: Fully_Open is 0 and Custom is 1.
''' </summary>
Public Enum cvOpenLossType
    Fully_Open
    Custom
End Enum
