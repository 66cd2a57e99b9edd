''' <summary>
''' Three loss code indexes numbered 0, 1 and 2 in declaration order.
''' </summary>
Public Enum AddLossCodesEnum
    GenericCompIndex
    OrificeIndex
    ValveIndex
End Enum
