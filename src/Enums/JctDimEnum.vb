''' <summary>
''' jctdimOK is 0 and the default; jctdimRLO is 1 and jctdimRLC is 2.
''' </summary>
Public Enum JctDimEnum
    jctdimOK
    jctdimRLO
    jctdimRLC
End Enum
