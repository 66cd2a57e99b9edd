''' <summary>
''' Nests PropertiesOpts, whose only member, specified, takes the implicit value 0.
''' </summary>
Public NotInheritable Class CSystemData
    Public Enum PropertiesOpts
        specified
    End Enum
End Class
