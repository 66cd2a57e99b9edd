' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum OptimizeLevelEnum
    Continuous
    BestDiscrete
    Discrete
    LevelSystem
    Catenary
End Enum
