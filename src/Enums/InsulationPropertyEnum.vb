Public Enum InsulationPropertyEnum
    ipThermalConductivity
End Enum
