' The insulation property numbers of GlobalMod.pipeInsulationPropertyEnum (0 density, 1 conductivity, 2 specific heat).
Public Enum InsulationPropertyEnum
    ipThermalConductivity = GlobalMod.pipeInsulationPropertyEnum.pipeInsulationPropertyConductivity
End Enum
