' The values are the ones the literal tests in the solver read (DatabaseSource = 1 user fluids, 2 Chempak,
' 4 steam, 6 REFPROP, SOLVMOD2.FLDSonicAreaKFactor.vb, SOLVMOD2.CompressorDP.vb, CScenario.BuildSysPropsArchives.vb).
Public Enum EFluidDatabase
    eAFT = 1
    eChempak = 2
    eSteam = 4
    eRefProp = 6
End Enum
