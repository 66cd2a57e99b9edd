''' <summary>
''' Single relaxation member, relaxationAutomatic, which takes the default value 0.
''' </summary>
Public Enum relaxationTypeEnum
    relaxationAutomatic
End Enum
