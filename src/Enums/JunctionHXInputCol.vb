''' <summary>
''' Pressure is 0, Elevation 1 and Temperature 2, in declaration order.
''' </summary>
Public Enum JunctionHXInputCol
    Pressure
    Elevation
    Temperature
End Enum
