''' <summary>
''' NonCurrent is 0 and the default; FromCostDB is 1.
''' </summary>
Public Enum EnergyCostSrcType
    NonCurrent
    FromCostDB
End Enum
