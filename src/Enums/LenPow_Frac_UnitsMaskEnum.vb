''' <summary>
''' LengPow_Frac_Per_Length_Unit is the only member and is numbered 0, the default.
''' </summary>
Public Enum LenPow_Frac_UnitsMaskEnum
    LengPow_Frac_Per_Length_Unit
End Enum
