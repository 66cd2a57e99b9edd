''' <summary>
''' InternalInsulation is the only member and is numbered 0, the default.
''' </summary>
Public Enum InternalType
    InternalInsulation
End Enum
