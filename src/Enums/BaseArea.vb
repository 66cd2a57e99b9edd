''' <summary>
''' Six base area choices numbered 0 to 5 in declaration order.
''' </summary>
Public Enum BaseArea
    baseareaPipeConnected
    baseareaPipeAssociated
    baseareaUser
    basePressureMainParent
    baseareaDiameterUser
    baseareaDiameterPipe
End Enum
