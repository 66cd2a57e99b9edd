Public NotInheritable Class ArrowGlobal2
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum eOutputTables
        TransientOutput
    End Enum
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum SpraySubTypeEnum
        Spray_Relief_Type
    End Enum
End Class
