''' <summary>
''' Deg_R is 0, matching TempUnitIndex.Deg_R, and Pressure_abs is 1.
''' </summary>
Public Enum PropertyUnitIndex
    Deg_R
    Pressure_abs
End Enum
