' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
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
