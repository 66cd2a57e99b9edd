Partial Class CPumpConfiguration
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum FitTypeEnum
        PUMP_CURVEFIT_POLYNOMIAL
        PUMP_CURVEFIT_IMPORT
    End Enum
End Class
