Public Enum viscosityModelEnum
    viscosityModelNewtonian
    viscosityModelBinghamPlastic
    viscosityModelPowerLaw
    viscmodelUserSuppliedTable
End Enum
