''' <summary>
''' PipeData is 0 and JunctionData is 1, numbered implicitly.
''' </summary>
Public Enum TagRegisterType
    PipeData
    JunctionData
End Enum
