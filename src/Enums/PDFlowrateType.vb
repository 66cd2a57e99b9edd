''' <summary>
''' Simple is the only member and has the implicit value 0.
''' </summary>
Public Enum PDFlowrateType
    Simple
End Enum
