''' <summary>
''' Ten properties are numbered 0 to 9. fluidPropertySMTDensity is 0 and so the default, and
''' fluidPropertyEnthalpy is 9.
''' </summary>
Public Enum FluidPropEnum
    fluidPropertySMTDensity
    fluidPropertyDensity
    fluidPropertyViscosity
    fluidPropertySpecificHeat
    fluidPropertyThermalConductivity
    fluidPropertyVaporPressure
    fluidPropertyBulkModulus
    fluidPropertyRigidityCoefficient
    fluidPropertyYieldStress
    fluidPropertyEnthalpy
End Enum
