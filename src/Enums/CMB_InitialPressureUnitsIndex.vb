''' <summary>
''' Head takes index 0 and Pressure takes index 1, by declaration order.
''' </summary>
Public Enum CMB_InitialPressureUnitsIndex
    Head
    Pressure
End Enum
