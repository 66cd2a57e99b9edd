' COutputParam.UnitType. ucOther (-1) marks a column without units (UsesUnits False).
' Unit family numbers: the slots of UNITS.UnitFamily and ParameterData.PreferredUnits that UNITS.SetUpUnitArray.vb fills
' (0 length, 1 area, 2 volume, 3 velocity, 4 volume flow, 5 mass flow, 6 pressure, 7 temperature, 8 density,
' 9 power, 10 diameter, 11 pressure difference, 12 absolute pressure, 13 pressure gradient, 14 heat flux,
' 15 conductivity, 16 specific heat, 17 convection coefficient, 18 resistance, 19 viscosity, 20 money,
' 21 enthalpy, 22 percent, 23 thermal resistance, 24 time, 25 heat rate, 26 temperature difference,
' 27 weight per length, 28 mass, 29 energy, 30 head gradient, 31 Cv, 32 inertia, 33 torque, 34 specific volume,
' 35 long time, 36 force, 37 angle, 38 SEC, 39 inverse time, 40 Kv, 41 acceleration, 42 spring constant,
' 43 power per length).
Public Enum UnitsCategoryEnum
    ucVFlow_m3_sec = 4
    ucMassFlow_kg_sec = 5
    ucVelocity_m_sec = 3
    ucPressure_Pa = 6
    ucPressureLoss_Pa = 11
    ucPressureGradient_Paperm = 13
    ucTemperature = 7
    ucTemperatureLoss = 26
    ucEnthalpy_kJ_kg = 21
    ucDensity_kg_m3 = 8
    ucMassConc_PercentMass = 22
    ucViscosityDynamic_Pa_sec = 19
    ucThermalConductivity_W_mK = 15
    ucSpecificHeat_kJ_kgK = 16
    ucPower_W = 9
    ucHeatFlux_W_m2 = 14
    ucthermalconductance = 17
    ucOther = -1
    ucLength = 0
    ucdiameter = 10
    ucArea = 1
    ucCost = 20
    ucTime = 24
    ucspecificvolume = 34
    ucVolume = 2
    ucmass = 28
    ucPercent = 22
    ucPressure_Gage_Pa = 6
    ucPower = 9
    ucEnergy = 29
    ucHeadLoss_per_Length = 30
    ucAngle = 37
    ucSEC = 38
End Enum
