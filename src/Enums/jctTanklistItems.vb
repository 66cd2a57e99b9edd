' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum jctTanklistItems
    jctTanklistTankType
    jctTanklistKnownParameters
    jctTanklistLiquidElevation
    jctTanklistSurfPres
    jctTanklistDensity
    jctTanklistTemperature
    jctTanklistBalEnergy
    jctTanklistBalConcentration
    jctTanklistTankElevationBottom
    jctTanklistTankHeight
    jctTanklistTankArea
    jctTanklistPolytropicConstant
    jctTanklistPressureMax
    jctTanklistPressureMin
    jctTanklistTransientModel
    jctTanklistKFactors
    jctTanklistPipeDepth
    jctTanklistFluid
    jctTanklistFirstTransientData
    jctTanklistSecondTransientData
    jctTanklistTransientSpecialCondition
    jctTanklistRepeatTransient
    jctTanklistAbsoluteTime
    jctTanklistFirstEvent
    jctTanklistSecondEvent
End Enum
