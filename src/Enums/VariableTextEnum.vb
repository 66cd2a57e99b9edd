''' <summary>
''' Text length choices by place: longtext is 0, shorttext is 1.
''' </summary>
Public Enum VariableTextEnum
    longtext
    shorttext
End Enum
