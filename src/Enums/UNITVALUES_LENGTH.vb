' UNITS.CheckModelUnits.vb passes each value as a unit family: UnitFamily(UNITVALUES_x.y).
' Unit family numbers: the slots of UNITS.UnitFamily and ParameterData.PreferredUnits that UNITS.SetUpUnitArray.vb fills
' (0 length, 1 area, 2 volume, 3 velocity, 4 volume flow, 5 mass flow, 6 pressure, 7 temperature, 8 density,
' 9 power, 10 diameter, 11 pressure difference, 12 absolute pressure, 13 pressure gradient, 14 heat flux,
' 15 conductivity, 16 specific heat, 17 convection coefficient, 18 resistance, 19 viscosity, 20 money,
' 21 enthalpy, 22 percent, 23 thermal resistance, 24 time, 25 heat rate, 26 temperature difference,
' 27 weight per length, 28 mass, 29 energy, 30 head gradient, 31 Cv, 32 inertia, 33 torque, 34 specific volume,
' 35 long time, 36 force, 37 angle, 38 SEC, 39 inverse time, 40 Kv, 41 acceleration, 42 spring constant,
' 43 power per length).
Public Enum UNITVALUES_LENGTH
    INCHES_LENGTH = 10
    INH2O_LENGTH = 6
    FT_LENGTH = 0
End Enum
