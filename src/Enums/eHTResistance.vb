''' <summary>
''' Its one member, htrBaseValue, takes the default value 0.
''' </summary>
Public Enum eHTResistance
    htrBaseValue
End Enum
