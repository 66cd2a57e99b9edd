Public Enum eSolutionMethod
    Isothermal
    Adiabatic
End Enum
