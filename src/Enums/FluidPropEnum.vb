' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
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
