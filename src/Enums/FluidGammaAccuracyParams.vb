''' <summary>
''' Empirical is the only member. It is numbered 0, the default.
''' </summary>
Public Enum FluidGammaAccuracyParams
    Empirical
End Enum
