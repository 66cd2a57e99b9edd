''' <summary>
''' The three members take 0 to 2; optComDia is 0 and optScaleDiaDependent is 2.
''' </summary>
Public Enum OptimizationEnum
    optComDia
    optComDiaBasis
    optScaleDiaDependent
End Enum
