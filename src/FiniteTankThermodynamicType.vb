Option Strict Off
Option Explicit On

''' <summary>How a finite tank's gas behaves as it fills and empties (TankForm: Isothermal, Adiabatic).</summary>
Friend Enum FiniteTankThermodynamicType
    Isothermal = 0
    Adiabatic = 1
End Enum
