''' <summary>
''' The four members take 0 to 3; speccondalwaysclosed is 0 and speccondalwaysopen is 3.
''' </summary>
Public Enum SpecialConditionSolverEnum
    speccondalwaysclosed
    speccondothFixedDP
    speccondothCloseValve
    speccondalwaysopen
End Enum
