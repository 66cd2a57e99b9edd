Public Enum JunctionModelEnum
    HeadLossJct
    ThreeWayPointJct
    ThreeWayValveJct
    FlowJct
    DynamicValveJct
    PumpJct
    PsvPrvJct
    TeeJct
    DemandJct
End Enum
