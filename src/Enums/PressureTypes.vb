''' <summary>
''' RatioTPRS is the only member and has the implicit value 0.
''' </summary>
Public Enum PressureTypes
    RatioTPRS
End Enum
