' Constants that the code of SOLVMOD2 uses.
Partial Module SOLVMOD2
    Private Const jctACOUSTIC_CAPTURE As Integer = 0
    Private Const jctEXTERNAL_SYSTEM As Integer = 1
    Private Const LOSSCALC_CUSTOM_EQ As Integer = 0
    Private Const LOSSCALC_K_FACTOR As Integer = 1
    Private Const LOSSCALC_Cv_TABLE As Integer = 2
    Private Const LOSSCALC_CVADJ As Integer = 3
    Private Const CODE_ERROR As Integer = 0
    ' True only where the solver runs inside another host's solution; this program runs it alone.
    Private Const IsIntegratedSolution As Boolean = False
End Module
