''' <summary>
''' The seven methods take 0 to 6 in order; ExplicitFiniteDifference is 0 and DAMPED_ISOTHERMAL is
''' 6.
''' </summary>
Public Enum SolutionMethods
    ExplicitFiniteDifference
    ImplicitFiniteDifference
    Crank_Nicolson_Iteration
    ImplicitCrankNicolson
    ExplicitFDCriticalVelocity
    ImplicitFDCriticalVelocity
    DAMPED_ISOTHERMAL
End Enum
