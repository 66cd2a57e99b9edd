Public NotInheritable Class CSystem
    Public Enum VariablePropertiesEnum
        viscNSL
        constantProperties
    End Enum
    Public Enum ViscosityModelEnum
        userEquationOrTable
    End Enum
End Class
