''' <summary>
''' Nests SpecialProperties, whose only member, Nothing, takes the implicit value 0.
''' </summary>
Public NotInheritable Class AFTConstants
    Public Enum SpecialProperties
        [Nothing]
    End Enum
End Class
