Partial Class CJctPump
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum pumpflowtypeEnum
        pumpflowtypeMass
    End Enum
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum curvefittypeEnum
        curvefittypePolynomial
        curvefittypeCustomCurve
    End Enum
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum pumppressiontypeEnum
        pumppressiontypeHead
    End Enum
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum PUMPTYPEenum
        PumpTypeFixedVolumeFlow
        PumpTypeFixedDP
        PDPump
        pumpManufacturerCurves
        Specified
    End Enum
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum pumpcategoryEnum
        FANPOWER
        PAT_PUMP
        TAKOFF_PUMP
        PUMP_CAT
    End Enum
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum TEMPEFFTYPEenum
        ThermalSpecifyPoly
    End Enum
End Class
