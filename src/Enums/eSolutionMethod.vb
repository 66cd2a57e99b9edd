' The values are the ones the solver's literal tests read (SolutionMethod 6 lumped adiabatic, 7 lumped isothermal,
' COMPDATA.9.vb, SOLVMOD2.20.vb).
Public Enum eSolutionMethod
    Isothermal = 7
    Adiabatic = 6
End Enum
