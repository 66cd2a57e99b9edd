' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum JctCommonEnum
    jctTYPE_PRV_PSV_SCREENED_VALVE
    jctTYPE_VALVES
End Enum
