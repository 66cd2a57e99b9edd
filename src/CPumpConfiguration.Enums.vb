' Pump curve fit choices: a fitted polynomial or imported curve data.
Partial Class CPumpConfiguration
    Public Enum FitTypeEnum
        PUMP_CURVEFIT_POLYNOMIAL
        PUMP_CURVEFIT_IMPORT
    End Enum
End Class
