''' <summary>
''' DISCRETEOPT is the only member and has the implicit value 0.
''' </summary>
Public Enum SolveObjEnum
    DISCRETEOPT
End Enum
