''' <summary>
''' JunctionFinite is the only member and is numbered 0, the default.
''' </summary>
Public Enum JctTankTypeEnum
    JunctionFinite
End Enum
