''' <summary>
''' Nests two enums with one member each, and each member takes the implicit value 0.
''' </summary>
Public NotInheritable Class ArrowGlobal2
    Public Enum eOutputTables
        TransientOutput
    End Enum
    Public Enum SpraySubTypeEnum
        Spray_Relief_Type
    End Enum
End Class
