Public NotInheritable Class ArrowUnits
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum MixtureFractionType
        MixtureFractionByMass
        MixtureFractionByMole
    End Enum
End Class
