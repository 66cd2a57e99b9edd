''' <summary>
''' petype_efficiency is the only member and is numbered 0, the default.
''' </summary>
Public Enum EPowerEffType
    petype_efficiency
End Enum
