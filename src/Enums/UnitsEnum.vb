Public Enum UnitsEnum
    UnitsTemperature
    UnitsTemperatureRise
    UnitsEnthalpyRise
    pressurg
End Enum
