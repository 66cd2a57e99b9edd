''' <summary>
''' JustifyAllAroundPoint is the only member and has the implicit value 0.
''' </summary>
Public Enum ResolveOverlappingMode
    JustifyAllAroundPoint
End Enum
