''' <summary>
''' fluidMixtureChild is the only member and is numbered 0, the default.
''' </summary>
Public Enum FluidEnum
    fluidMixtureChild
End Enum
