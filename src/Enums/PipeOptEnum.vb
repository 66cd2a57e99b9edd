''' <summary>
''' PipeNotOptimized is the only member and has the implicit value 0.
''' </summary>
Public Enum PipeOptEnum
    PipeNotOptimized
End Enum
