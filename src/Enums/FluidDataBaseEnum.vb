Public Enum FluidDataBaseEnum
    AFTFluid
    ChemPakFluid
    ASMEFluid
    REFPROP
    dbAFT_STD_API
    dbREFPROP
    dbChempak
    dbSteam
End Enum
