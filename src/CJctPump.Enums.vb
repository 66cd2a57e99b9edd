' Declares six enumerations nested in the pump class; members carry no explicit values, so each
' counts up from zero in declaration order, making PUMPTYPEenum.Specified equal 4 and FANPOWER
' equal 0.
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
        Specified
    End Enum
    Public Enum pumpcategoryEnum
        FANPOWER
        PAT_PUMP
        TAKOFF_PUMP
        PUMP_CAT
    End Enum
    Public Enum TEMPEFFTYPEenum
        ThermalSpecifyPoly
    End Enum
End Class
