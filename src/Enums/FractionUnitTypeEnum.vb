''' <summary>
''' fractionunitFraction is the only member and is numbered 0, the default.
''' </summary>
Public Enum FractionUnitTypeEnum
    fractionunitFraction
End Enum
