''' <summary>
''' noOutput is the only member, so a zeroed value reads as noOutput.
''' </summary>
Public Enum OutputOption
    noOutput
End Enum
