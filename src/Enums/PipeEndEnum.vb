''' <summary>
''' pipeEndUpstream is 0 and InletEnd is 1, numbered implicitly.
''' </summary>
Public Enum PipeEndEnum
    pipeEndUpstream
    InletEnd
End Enum
