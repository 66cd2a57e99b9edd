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
