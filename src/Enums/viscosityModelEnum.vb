''' <summary>
''' Ten viscosity model choices numbered 0 to 9 in declared order, so viscmodelUserSuppliedTable is
''' 3 and ViscosityModelBingham is 6.
''' </summary>
Public Enum viscosityModelEnum
    viscosityModelNewtonian
    viscosityModelBinghamPlastic
    viscosityModelPowerLaw
    viscmodelUserSuppliedTable
    ViscosityModelPaperDuffy
    ViscosityModelPaperBH
    ViscosityModelBingham
    ViscosityModelHomogeneousScaleup
    VariableViscWashingtonEPRIGrainySolids
    VariableVisc2EPRIFiberySolids
End Enum
