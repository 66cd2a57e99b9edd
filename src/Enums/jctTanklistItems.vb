' The grid row numbers (RowData) that CJctTank's FillJctTypeGrid gives each row of the global edit and same-as grids; the three it shows no row for take the free numbers between their neighbours.
Public Enum jctTanklistItems
    jctTanklistTankType = 114
    jctTanklistKnownParameters = 116
    jctTanklistLiquidElevation = 102
    jctTanklistSurfPres = 103
    jctTanklistDensity = 104
    jctTanklistTemperature = 105
    jctTanklistBalEnergy = 106
    jctTanklistBalConcentration = 107
    jctTanklistTankElevationBottom = 117
    jctTanklistTankHeight = 118
    jctTanklistTankArea = 119
    jctTanklistPolytropicConstant = 120
    jctTanklistPressureMax = 130
    jctTanklistPressureMin = 131
    jctTanklistTransientModel = 121
    jctTanklistKFactors = 108
    jctTanklistPipeDepth = 109
    jctTanklistFluid = 110
    jctTanklistFirstTransientData = 122
    jctTanklistSecondTransientData = 123
    jctTanklistTransientSpecialCondition = 125
    jctTanklistRepeatTransient = 126
    jctTanklistAbsoluteTime = 127
    jctTanklistFirstEvent = 128
    jctTanklistSecondEvent = 129
End Enum
