''' <summary>
''' legClosed is 0 and the default; VacIn is 1 and legtypeReverseLeg is 2.
''' </summary>
Public Enum LegTypeEnum
    legClosed
    VacIn
    legtypeReverseLeg
End Enum
