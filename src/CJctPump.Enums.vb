Partial Class CJctPump
    Public Enum pumpflowtypeEnum
        pumpflowtypeMass
    End Enum
    Public Enum curvefittypeEnum
        curvefittypePolynomial
        curvefittypeCustomCurve
    End Enum
    Public Enum pumppressiontypeEnum
        pumppressiontypeHead
    End Enum
    Public Enum PUMPTYPEenum
        PumpTypeFixedVolumeFlow
        PumpTypeFixedDP
        PDPump
        pumpManufacturerCurves
    End Enum
    Public Enum pumpcategoryEnum
        FANPOWER
    End Enum
    Public Enum TEMPEFFTYPEenum
        ThermalSpecifyPoly
    End Enum
End Class
