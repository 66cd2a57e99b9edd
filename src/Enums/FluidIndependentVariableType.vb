''' <summary>
''' ivtViscosityPressure is 0, ivtTemperature 1, PercentSolidsByWeight 2 and PercentSolidsByVolume
''' 3.
''' </summary>
Public Enum FluidIndependentVariableType
    ivtViscosityPressure
    ivtTemperature
    PercentSolidsByWeight
    PercentSolidsByVolume
End Enum
