''' <summary>
''' The four flags are implicit values 0 to 3, not bit flags, and AD_OPT is 3.
''' </summary>
Public Enum OptimizeFlagEnum
    WallCalc
    DiameterWalltakeoff
    optimApplyCostDB
    AD_OPT
End Enum
