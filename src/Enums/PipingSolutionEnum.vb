' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum PipingSolutionEnum
    STEADY_ENERGY_Q_WALL
    STEADY_ENERGY_ISOTHERMAL
    STEADY_ENERGY_ADIABATIC
    STEADY_ENERGY_T_WALL
End Enum
