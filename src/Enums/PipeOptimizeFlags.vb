''' <summary>
''' Optimize is the only member and has the implicit value 0.
''' </summary>
Public Enum PipeOptimizeFlags
    Optimize
End Enum
