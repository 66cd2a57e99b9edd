' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum OptimizationFlagsEnum
    OPTIMIZE_NO_SIZING
    OPTIMIZE_ENUMERATED_COSTS
    OPTIMIZE_CONTINUOUS
    OPTIMIZE_DISCRETE
End Enum
