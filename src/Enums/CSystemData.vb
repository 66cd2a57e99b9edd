Public NotInheritable Class CSystemData
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum PropertiesOpts
        specified
    End Enum
End Class
