''' <summary>
''' ValueOnly is the only member. It is numbered 0, the default.
''' </summary>
Public Enum Conductivity_Source_type
    ValueOnly
End Enum
