''' <summary>
''' Optimize is the only member, so its value is 0.
''' </summary>
Public Enum ProblemOptimizationFlagEnum
    Optimize
End Enum
