' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum TempUnitIndex
    Deg_R
    Deg_F
    Deg_C
    Deg_K
End Enum
