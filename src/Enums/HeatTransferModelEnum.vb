''' <summary>
''' Twenty-five models are numbered 0 to 24 in declaration order, and no value repeats. htHeatFlux,
''' not htNone, is 0 and so the default. htNone is 1 and HEAT_TRANSFER_ISOTHERMAL is 24.
''' </summary>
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
