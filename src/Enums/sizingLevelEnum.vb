''' <summary>
''' Four sizing levels, from sizingLevelDoNotSize at 0 to sizingLevelSizing at 3.
''' </summary>
Public Enum sizingLevelEnum
    sizingLevelDoNotSize
    sizingLevelCalcOnly
    sizingLevelContinuousSizing
    sizingLevelSizing
End Enum
