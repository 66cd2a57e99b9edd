''' <summary>
''' PresOutput is the only member and has the implicit value 0.
''' </summary>
Public Enum SpecialOutputsEnum
    PresOutput
End Enum
