' The values are the ones the literal tests in the solver read (DatabaseSource = 1 user fluids, 2 Chempak,
' 4 steam, 6 REFPROP, SOLVMOD2.FLDSonicAreaKFactor.vb, SOLVMOD2.CompressorDP.vb, CScenario.BuildSysPropsArchives.vb).
Public Enum DataBaseSourceParams
    RENVEVIA_Steam_Water = 4
    RENVEVIA_Fluids = 2
    RefProp_Fluids = 6
    Project = 1
End Enum
