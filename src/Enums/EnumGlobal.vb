Public NotInheritable Class EnumGlobal
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum FlowConvergenceEnum
        Absolute_Tolerance
        Relative_Tolerance
        Absolute_Relative_Tolerance
        Absolute_And_Relative_Tolerance
    End Enum
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum JctPressureConvergenceEnum
        Absolute_Tolerance
        Relative_Tolerance
        Absolute_Relative_Tolerance
        Absolute_And_Relative_Tolerance
    End Enum
End Class
