Public Enum UnitGroupsEnum
    DollarLikeUnits
    LengthUnits
    MassUnits
End Enum
