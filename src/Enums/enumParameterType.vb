Public Enum enumParameterType
    Flow
    MassFlow
    Pressure
    FanPower
    HydPower
End Enum
