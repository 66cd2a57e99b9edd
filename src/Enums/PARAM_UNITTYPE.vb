''' <summary>
''' NoUnitType is the only member and has the implicit value 0.
''' </summary>
Public Enum PARAM_UNITTYPE
    NoUnitType
End Enum
