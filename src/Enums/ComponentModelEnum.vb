''' <summary>
''' WATER is 0, ETHANOL is 1 and REFPROP is 2, numbered in declaration order.
''' </summary>
Public Enum ComponentModelEnum
    WATER
    ETHANOL
    REFPROP
End Enum
