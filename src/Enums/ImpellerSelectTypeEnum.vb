''' <summary>
''' ImpellerNone is 0 and the default; ImpellerRatio is 1 and ImpellerSize is 2.
''' </summary>
Public Enum ImpellerSelectTypeEnum
    ImpellerNone
    ImpellerRatio
    ImpellerSize
End Enum
