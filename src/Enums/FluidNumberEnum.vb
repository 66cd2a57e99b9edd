''' <summary>
''' fluidNumber1 is the only member and is 0, not 1.
''' </summary>
Public Enum FluidNumberEnum
    fluidNumber1
End Enum
