''' <summary>
''' Nests CURVE_FIT_TYPE_ENUM, whose only member, POLYNOMIAL_1, is valued 0.
''' </summary>
Public NotInheritable Class CJctPumpConfig
    Public Enum CURVE_FIT_TYPE_ENUM
        POLYNOMIAL_1
    End Enum
End Class
