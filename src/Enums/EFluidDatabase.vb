' The values are the ones the literal tests in the solver read (DatabaseSource = 1 user fluids, 2 Chempak,
' 4 steam, 6 REFPROP, SOLVMOD2.26.vb, SOLVMOD2.24.vb, CScenario.16.vb).
Public Enum EFluidDatabase
    eAFT = 1
    eChempak = 2
    eSteam = 4
    eRefProp = 6
End Enum
