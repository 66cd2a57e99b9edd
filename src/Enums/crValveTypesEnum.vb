''' <summary>
''' Valve type choices by place: crValveTypeSpecify 0 and crValveTypeTable 1.
''' </summary>
Public Enum crValveTypesEnum
    crValveTypeSpecify
    crValveTypeTable
End Enum
