''' <summary>
''' DeratingOffIndex is the only member and has the implicit value 0.
''' </summary>
Public Enum SlurryEffDeratingTypeOptions
    DeratingOffIndex
End Enum
