Public NotInheritable Class CJctPumpConfig
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum CURVE_FIT_TYPE_ENUM
        POLYNOMIAL_1
    End Enum
End Class
