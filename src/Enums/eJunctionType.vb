Public Enum eJunctionType
    More
    Noding
    Pressure
    Reservoir
    Valve
    ReliefValve
    FlowControl
    Spray
    Boundary
    Thermal
    Pump
    FCV
    CV
    CTRLVALVE
    ModifiedTee
    Source
    PumpSourceTank
    HighPointVacuumReliefSystem
    RenewableHeatExchanger
    ReliefValveDischargeMixingJct
    ModifiedYJct
    ModifiedXJct
End Enum
