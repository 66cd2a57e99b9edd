''' <summary>
''' OpenLeg is the only member and is numbered 0, the default.
''' </summary>
Public Enum LegType
    OpenLeg
End Enum
