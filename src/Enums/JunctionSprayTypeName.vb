''' <summary>
''' JctSprayNozzle is 0 and the default; JctSpargerNozzle is 1.
''' </summary>
Public Enum JunctionSprayTypeName
    JctSprayNozzle
    JctSpargerNozzle
End Enum
