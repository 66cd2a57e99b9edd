Public Enum enumUnitType
    inverse_times
    SEC
    TimeTypical
    TimeLong
    none
    weight_per_unit_length
    Energy
    MassMajor
    HeadGradient
    Force
    Acceleration
    LinearSpring
    Flow_Coeff
    Kinematic_Viscosity
    PressureAbsGage
End Enum
