''' <summary>
''' Nests five enums, each numbered from 0 in declaration order: SourceSinkType runs 0 to 15,
''' ENUM_ABSOLUTE_TIME puts Time at 2 between DualCyclic and DualSequential, and ENUM_OPTIMIZE_FLAGS
''' gives None 0, CostOnly 1 and CostWithDiameters 2.
''' </summary>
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
        Time
        DualSequential
    End Enum
    Public Enum BaseAreaTypeConstant
        BaseAreaTypeEnum
        X_Q_A
    End Enum
    Public Enum ENUM_PCTDEPENDENTVALUES
        Absolute
        Relative
    End Enum
    Public Enum ENUM_OPTIMIZE_FLAGS
        None
        CostOnly
        CostWithDiameters
    End Enum
End Class
