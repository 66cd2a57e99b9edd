Public Enum UnitFamilyEnum
    UnitFamilyFlowVolume
    UnitFamilySmallLength
    UnitFamilyMass
    UnitsTemperature
    UnitsThermalConductivity
    UnitsStress
    UnitsLAST
End Enum
