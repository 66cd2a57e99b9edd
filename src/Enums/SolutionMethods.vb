' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum SolutionMethods
    ExplicitFiniteDifference
    ImplicitFiniteDifference
    Crank_Nicolson_Iteration
    ImplicitCrankNicolson
    ExplicitFDCriticalVelocity
    ImplicitFDCriticalVelocity
    DAMPED_ISOTHERMAL
End Enum
