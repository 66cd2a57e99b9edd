' Constants that the code of SolutionControlForm uses.
Partial Class SolutionControlForm
    ''' <summary>
    ''' Values run from 0 to 7 with no gaps or repeats, and All takes 7, the number after the last
    ''' section, Advanced.
    ''' </summary>
    Private Const SolutionForm_Tolerances As Integer = 0
    Private Const SolutionForm_Relaxation As Integer = 1
    Private Const SolutionForm_MaximumIterations As Integer = 2
    Private Const SolutionForm_TemperatureLimits As Integer = 3
    Private Const SolutionForm_SolutionMethodNew As Integer = 4
    Private Const SolutionForm_Other As Integer = 5
    Private Const SolutionForm_Advanced As Integer = 6
    Private Const SolutionForm_All As Integer = 7
End Class
