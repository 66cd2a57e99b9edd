Public Enum OptimizationLevelType
    Components
End Enum
