''' <summary>
''' Downstream is the only member and has the implicit value 0.
''' </summary>
Public Enum PipeEndParams
    Downstream
End Enum
