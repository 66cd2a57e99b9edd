''' <summary>
''' Quick is the only member and is numbered 0, the default.
''' </summary>
Public Enum GeneralLevels
    Quick
End Enum
