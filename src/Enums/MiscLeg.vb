''' <summary>
''' The one member, FLOW_REGULATOR, is numbered 0 by declaration order.
''' </summary>
Public Enum MiscLeg
    FLOW_REGULATOR
End Enum
