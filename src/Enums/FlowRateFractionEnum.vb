''' <summary>
''' Mass is 0 and the default; Mole is 1.
''' </summary>
Public Enum FlowRateFractionEnum
    Mass
    Mole
End Enum
