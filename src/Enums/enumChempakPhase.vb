''' <summary>
''' Its one member, ChemcadNotUsed, takes the default value 0.
''' </summary>
Public Enum enumChempakPhase
    ChemcadNotUsed
End Enum
