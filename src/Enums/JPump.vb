Public NotInheritable Class JPump
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum FourQuadRatedConditionsEnum
        Use_SSOP
        Use_BEP_Transform
    End Enum
End Class
