''' <summary>
''' flgCalcObjective is the only member and has the implicit value 0.
''' </summary>
Public Enum OptimizeFlags
    flgCalcObjective
End Enum
