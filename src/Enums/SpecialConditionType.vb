Public Enum SpecialConditionType
    Ignore
    FROpen
    Normal
End Enum
