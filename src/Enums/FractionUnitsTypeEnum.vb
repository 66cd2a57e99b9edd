''' <summary>
''' Molar is the only member. It is numbered 0, the default.
''' </summary>
Public Enum FractionUnitsTypeEnum
    Molar
End Enum
