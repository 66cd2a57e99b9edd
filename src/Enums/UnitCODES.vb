Public Enum UnitCODES
    TimeUnits
End Enum
