''' <summary>
''' DontOptimizeFlag is 0, OptimizeAddCost 1 and OptimizeDoSizing 2, unlike the 0, 2 and 3 of
''' EquipmentSizingOptimization.
''' </summary>
Public Enum JunctionOptimizeFlagEnum
    DontOptimizeFlag
    OptimizeAddCost
    OptimizeDoSizing
End Enum
