''' <summary>
''' solverstatusJunctionAutoClosed is 0 and solverstatusJunctionManuallyClosed is 1.
''' </summary>
Public Enum SolverStatEnum
    solverstatusJunctionAutoClosed
    solverstatusJunctionManuallyClosed
End Enum
