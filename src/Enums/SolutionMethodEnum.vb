''' <summary>
''' Adiabatic is 0, Isothermal is 1, IsothermalMethod is 2 and Transient is 3.
''' </summary>
Public Enum SolutionMethodEnum
    Adiabatic
    Isothermal
    IsothermalMethod
    Transient
End Enum
