''' <summary>
''' OptimizeForCostDiscreteOrDependent is 0 and OptimizeForRemoveDiameter is 1.
''' </summary>
Public Enum OptimizeForJctEnum
    OptimizeForCostDiscreteOrDependent
    OptimizeForRemoveDiameter
End Enum
