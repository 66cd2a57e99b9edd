''' <summary>
''' The 17 members are numbered 0 to 16 in declaration order; FrictionPipe is 0 and Venturi is 16.
''' </summary>
Public Enum ProblemType
    FrictionPipe
    Boundary
    CheckValve
    ControlValve
    FlowKnown
    GenericJunction
    HeatExchanger
    Orifice
    PressureKnown
    Pump
    ReliefValve
    Tank
    Screen
    Spray
    ThreeWayValve
    Valve
    Venturi
End Enum
