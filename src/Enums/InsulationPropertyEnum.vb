' The insulation property numbers in CInsulation's order, as GetInsulationPropertyText reads them (0 thermal conductivity, 1 wall temperature, 2 fraction effective).
Public Enum InsulationPropertyEnum
    ipThermalConductivity = 0
End Enum
