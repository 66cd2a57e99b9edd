''' <summary>
''' Flow is 0, Elevation 1 and InletTemp 2, in declaration order.
''' </summary>
Public Enum GEColumns
    Flow
    Elevation
    InletTemp
End Enum
