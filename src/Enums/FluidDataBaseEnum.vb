' The values are the ones SystemData.DatabaseSource holds (DatabaseSourceTypeEnum: 1 standard database,
' 2 Chempak, 4 steam, 6 REFPROP), which SystemPropertiesForm_Arrow.LoadSystemDataFluids.vb and OUTPUT.GeneralFluidSystemInfo.vb compare them with.
Public Enum FluidDataBaseEnum
    AFTFluid = 1
    ChemPakFluid = 2
    ASMEFluid = 4
    REFPROP = 6
    dbAFT_STD_API = 1
    dbREFPROP = 6
    dbChempak = 2
    dbSteam = 4
End Enum
