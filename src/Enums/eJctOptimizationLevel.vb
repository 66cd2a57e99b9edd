''' <summary>
''' Its one member, OptimizeNoSize, takes the default value 0.
''' </summary>
Public Enum eJctOptimizationLevel
    OptimizeNoSize
End Enum
