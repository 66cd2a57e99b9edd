Public Enum FluidTypeEnum
    SingleComponent
    AirMix
    Mixture
    fluidtypeUser
    Awk92Fluid1
    Awk80Fluid1
    FluidType_Chempak
End Enum
