''' <summary>
''' Independent variable kind: temperature is 0 and mass fraction is 1.
''' </summary>
Public Enum fluidIndependentVarTypeEnum
    IndVarTypeTemperatureINT
    IndVarTypeMassFracINT
End Enum
