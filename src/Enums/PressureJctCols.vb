''' <summary>
''' colJK_InValue is 0 and colJK_OutValue is 1, numbered implicitly.
''' </summary>
Public Enum PressureJctCols
    colJK_InValue
    colJK_OutValue
End Enum
