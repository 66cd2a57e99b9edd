''' <summary>
''' Dryness is 0 and SafteyFactor is 1, numbered implicitly.
''' </summary>
Public Enum StockMethodEnum
    Dryness
    SafteyFactor
End Enum
