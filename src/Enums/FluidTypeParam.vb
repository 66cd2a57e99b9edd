''' <summary>
''' MoleFraction is 0 and the default; MassFraction is 1.
''' </summary>
Public Enum FluidTypeParam
    MoleFraction
    MassFraction
End Enum
