''' <summary>
''' ThermalConductivity is the only member and is numbered 0, the default.
''' </summary>
Public Enum FluidDataSetType
    ThermalConductivity
End Enum
