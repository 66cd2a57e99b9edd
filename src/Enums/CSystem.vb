Public NotInheritable Class CSystem
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum VariablePropertiesEnum
        viscNSL
        constantProperties
    End Enum
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum ViscosityModelEnum
        userEquationOrTable
    End Enum
End Class
