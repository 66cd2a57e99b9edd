' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum HeatTransferModelEnum
    htHeatFlux
    htNone
    htConductionConvectRad
    htConductionConvect
    htConvectRad
    htConvect
    htOutputFileByRev
    htExteriorFilm_ConvectOnly
    htmAdiabatic
    htmIsothermal
    htmKnownHeatFlux
    htmHeatRate
    htmConvectiveHeatTransfer
    htmConvectiveHeatTransferAndKnownFlux
    htmHTWithTracing
    htmBuriedPipe
    htModelSoil1DSteady
    htModelAirClosed
    htModelSoil2DSteady
    htModelSoil2DTransient
    modelBuriedPipe
    modelConstantHeatTransferAndFlux
    modelHeatTransferAndHeatTrace
    BelowGradeInBackfill
    HEAT_TRANSFER_ISOTHERMAL
End Enum
