Public NotInheritable Class CJunction
    Public Enum SourceSinkType
        jTBranch
        jCheckValve
        jControlValve
        jFlowKnown
        jGenComp
        jHeatExchanger
        jOrifice
        jPresKnown
        jPump
        jReliefValve
        jTank
        jScreen
        jSpray
        jThreeWayValve
        jValve
        jVenturi
    End Enum
    Public Enum ENUM_ABSOLUTE_TIME
        [Single]
        DualCyclic
    End Enum
    Public Enum BaseAreaTypeConstant
        BaseAreaTypeEnum
    End Enum
End Class
