''' <summary>
''' CONSTANT is the only member. It is 0, which an unset variable also holds.
''' </summary>
Public Enum ConstantDensityEnum
    CONSTANT
End Enum
