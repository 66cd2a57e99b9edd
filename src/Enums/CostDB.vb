''' <summary>
''' EnergyCostInfo is the only member and is numbered 0, the default.
''' </summary>
Public Enum CostDB
    EnergyCostInfo
End Enum
