''' <summary>
''' PSL is the only member, so its value is 0.
''' </summary>
Public Enum PipeTransParams
    PSL
End Enum
