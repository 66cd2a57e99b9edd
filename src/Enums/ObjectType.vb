''' <summary>
''' ePipe is the only member and has the implicit value 0.
''' </summary>
Public Enum ObjectType
    ePipe
End Enum
