Public Enum OptimizeLevelEnum
    Continuous
    BestDiscrete
    Discrete
    LevelSystem
    Catenary
End Enum
