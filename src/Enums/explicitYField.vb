''' <summary>
''' Picks temperature, pressure or enthalpy as the explicit Y field, valued 0 to 2.
''' </summary>
Public Enum explicitYField
    explicitYFieldTemperature
    explicitYFieldPressure
    explicitYFieldEnthalpy
End Enum
