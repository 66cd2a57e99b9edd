' The values are the ones the solver's literal tests read (SolutionMethod 6 lumped adiabatic, 7 lumped isothermal,
' COMPDATA.SolutionOutputSectioning.vb, SOLVMOD2.LegCalcKnownMdot.vb).
Public Enum eSolutionMethod
    Isothermal = 7
    Adiabatic = 6
End Enum
