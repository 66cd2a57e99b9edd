Public NotInheritable Class CComponent
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum ComponentConfigEnum
        CompConfig_Pump
        CompConfig_CustomJunc
    End Enum
End Class
