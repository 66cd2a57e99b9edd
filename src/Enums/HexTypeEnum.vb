''' <summary>
''' Nine types are numbered 0 to 8, from IndirectWallTemp 0 to HeatRateKnown 8.
''' </summary>
Public Enum HexTypeEnum
    IndirectWallTemp
    IndirectHeatFlux
    HTCNuDh
    ConstantWallTemp
    RealHeatExch
    CurveFitHeatExch
    HeatRateTable
    OutletTempKnown
    HeatRateKnown
End Enum
