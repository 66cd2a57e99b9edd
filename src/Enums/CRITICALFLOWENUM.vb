''' <summary>
''' Six members numbered 0 to 5 in declaration order, starting with flowpumpEnum.
''' </summary>
Public Enum CRITICALFLOWENUM
    flowpumpEnum
    pumpBoost
    pumpFlow
    pumpDeltaP
    pumpDeltaH
    pumpCompressionRatio
End Enum
