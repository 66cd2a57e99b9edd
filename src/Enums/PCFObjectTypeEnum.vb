' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum PCFObjectTypeEnum
    Pipe
    None
    Branch
    Bend
    Valve
    Tee
    Elbow
    Reducer
    ItemCode
    Filter
    Coupling
    Instrument
    Outlet
    AssignedPressure
    CheckValve
    ControlValve
    DeadEnd
    HeatExch
    Pump
    ReliefValve
    Tank
    ControlValveFCV
    ControlValvePRV
    ControlValvePSV
    Spray
End Enum
