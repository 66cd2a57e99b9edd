''' <summary>
''' Inflow is 0 and the default; Outflow is 1.
''' </summary>
Public Enum JunctionPositionEnum
    Inflow
    Outflow
End Enum
