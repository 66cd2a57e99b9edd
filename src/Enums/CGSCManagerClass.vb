''' <summary>
''' Nests objectTypeEnum, whose only member, Pipe, takes the implicit value 0.
''' </summary>
Public NotInheritable Class CGSCManagerClass
    Public Enum objectTypeEnum
        Pipe
    End Enum
End Class
