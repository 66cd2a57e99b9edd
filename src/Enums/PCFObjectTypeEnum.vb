''' <summary>
''' The 25 members are numbered 0 to 24 in declaration order. Pipe, not None, takes 0, so a zeroed
''' field reads as Pipe, and Spray is 24.
''' </summary>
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
