' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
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
