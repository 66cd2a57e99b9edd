''' <summary>
''' nUserInput is the only member. It is 0, the default value.
''' </summary>
Public Enum ConvectionCoeffSourceEnum
    nUserInput
End Enum
