''' <summary>
''' Holds the time unit family number: TimeUnits is 24, its UnitFamily slot.
''' </summary>
Public Enum UnitCODES
    TimeUnits = 24
End Enum
