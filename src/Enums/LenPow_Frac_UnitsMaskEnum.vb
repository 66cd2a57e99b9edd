' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum LenPow_Frac_UnitsMaskEnum
    LengPow_Frac_Per_Length_Unit
End Enum
