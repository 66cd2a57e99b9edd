' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum MergeTypeEnum
    BRANCHTYPE
    MIXING_MODEL
    SEPARATOR
    HEAT_EXCHANGER
    P_THEORY
End Enum
