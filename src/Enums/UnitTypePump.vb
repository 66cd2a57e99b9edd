Public Enum UnitTypePump
    Pressure
    PumpVolFlow
    PumpSmallVolFlow
    Head
    SmallLength
End Enum
