' The family whose units LoadUnitsInCombo lists; rotational speed takes the inverse-time family.
' Unit family numbers: the slots of UNITS.UnitFamily and ParameterData.PreferredUnits that UNITS.SetUpUnitArray.vb fills
' (0 length, 1 area, 2 volume, 3 velocity, 4 volume flow, 5 mass flow, 6 pressure, 7 temperature, 8 density,
' 9 power, 10 diameter, 11 pressure difference, 12 absolute pressure, 13 pressure gradient, 14 heat flux,
' 15 conductivity, 16 specific heat, 17 convection coefficient, 18 resistance, 19 viscosity, 20 money,
' 21 enthalpy, 22 percent, 23 thermal resistance, 24 time, 25 heat rate, 26 temperature difference,
' 27 weight per length, 28 mass, 29 energy, 30 head gradient, 31 Cv, 32 inertia, 33 torque, 34 specific volume,
' 35 long time, 36 force, 37 angle, 38 SEC, 39 inverse time, 40 Kv, 41 acceleration, 42 spring constant,
' 43 power per length).
Public Enum UnitTypeEnum
    unitAreaType = 1
    unitThermalCondType = 15
    unitConvectCoeffType = 17
    unitDensityType = 8
    unitDiameterType = 10
    unitPowerType = 9
    unitHeatRateType = 25
    unitSpecificEnergyType = 21
    unitHeatFluxType = 14
    unitLengthType = 0
    unitMomentInertiaType = 32
    unitMassFlowRateType = 5
    unitMoneyType = 20
    unitPercentType = 22
    unitPressureType = 6
    unitPressDiffType = 11
    unitPressGradType = 13
    unitResistanceType = 18
    unitSpecificHeatType = 16
    unitTemperatureType = 7
    unitTempDiffType = 26
    unitThermoResistanceType = 23
    unitVelocityType = 3
    unitForceLengthType = 33
    unitPowerPerLengthType = 43
    unitViscosityType = 19
    unitVolumeType = 2
    unitVolFlowRateType = 4
    unitPressAbsType = 12
    unitsTIME01 = 24
    unitsFTHOLD = 0
    unitsFLOWM = 5
    unitsFLOWQ = 4
    unitsVEL02 = 3
    unitsLENGTH01 = 0
    unitsSPEED = 39
    unitsPDIFF = 11
    unitsVOLUME = 2
    MassFlowUnit = 5
    VolumeFlowUnit = 4
    HeadUnit = 0
End Enum
