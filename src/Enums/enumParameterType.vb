''' <summary>
''' Flow, MassFlow and Pressure take unit family numbers 4, 5 and 11; HydPower follows FanPower's 3,
''' so it is 4, the same value as Flow.
''' </summary>
Public Enum enumParameterType
    Flow = 4
    MassFlow = 5
    Pressure = 11
    FanPower = 3
    HydPower
End Enum
