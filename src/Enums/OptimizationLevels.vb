''' <summary>
''' ConstituentTypesOptimize is 0, WallOptimize is 1 and DiameterOptimize is 2, by declaration
''' order.
''' </summary>
Public Enum OptimizationLevels
    ConstituentTypesOptimize
    WallOptimize
    DiameterOptimize
End Enum
