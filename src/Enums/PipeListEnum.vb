''' <summary>
''' pipelistNone is the only member and has the implicit value 0.
''' </summary>
Public Enum PipeListEnum
    pipelistNone
End Enum
