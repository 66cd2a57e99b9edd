Public Enum EN_JUNCTION
    ejAreaChange
    ejBranch
    ejControlValve
    ejDrain
    ejElbow
    ejFlowKnown
    ejGenComp
    ejHeatExch
    ejCheckValve
    ejReliefValve
    ejSwingCheckValve
    ejOrifice
    ejPressKnown
    ejPump
    ejTank
    ejScreen
    ejSpray
    ejSump
    ejValve
    ejVenturi_Old
    ejVenturi
End Enum
