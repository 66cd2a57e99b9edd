''' <summary>
''' One fluid ratio choice, FluidRatioNone, which takes the implicit value 0.
''' </summary>
Public Enum AccumNonIdealFluidType
    FluidRatioNone
End Enum
