Public Enum UnitSystem
    viscosUnit
    massFlowUnit
    PressDiffUnit
    HeadUnit
    RateUnit
    PressUnit
    Dimensionless
    VelUnit
    PressGradientUnit
    Tempunit
    TempDiffunit
    Specificenergyunit
    Percentage
    PowerUnit
End Enum
