''' <summary>
''' InternalPipeHT is the only member and is numbered 0, the default.
''' </summary>
Public Enum HTResistanceParams
    InternalPipeHT
End Enum
