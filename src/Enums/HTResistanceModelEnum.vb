''' <summary>
''' apiinsSTEEL is 0, apiinsGAP 1, apiinsSHELL 2 and pipepipe 3, in declaration order.
''' </summary>
Public Enum HTResistanceModelEnum
    apiinsSTEEL
    apiinsGAP
    apiinsSHELL
    pipepipe
End Enum
