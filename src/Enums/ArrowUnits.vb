''' <summary>
''' Nests MixtureFractionType: MixtureFractionByMass is 0 and MixtureFractionByMole is 1.
''' </summary>
Public NotInheritable Class ArrowUnits
    Public Enum MixtureFractionType
        MixtureFractionByMass
        MixtureFractionByMole
    End Enum
End Class
