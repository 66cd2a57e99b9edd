''' <summary>
''' A single pressure type, Elevation, holding the implicit value 0.
''' </summary>
Public Enum BCPressureTypeEnum
    Elevation
End Enum
