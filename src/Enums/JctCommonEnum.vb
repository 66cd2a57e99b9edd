''' <summary>
''' jctTYPE_PRV_PSV_SCREENED_VALVE is 0 and the default; jctTYPE_VALVES is 1.
''' </summary>
Public Enum JctCommonEnum
    jctTYPE_PRV_PSV_SCREENED_VALVE
    jctTYPE_VALVES
End Enum
