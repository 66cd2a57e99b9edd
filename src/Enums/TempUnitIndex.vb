''' <summary>
''' Deg_R is 0, Deg_F is 1, Deg_C is 2 and Deg_K is 3.
''' </summary>
Public Enum TempUnitIndex
    Deg_R
    Deg_F
    Deg_C
    Deg_K
End Enum
