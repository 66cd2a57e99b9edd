Public NotInheritable Class CJunction
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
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
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum ENUM_ABSOLUTE_TIME
        [Single]
        DualCyclic
        Time
        DualSequential
    End Enum
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum BaseAreaTypeConstant
        BaseAreaTypeEnum
        X_Q_A
    End Enum
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum ENUM_PCTDEPENDENTVALUES
        Absolute
        Relative
    End Enum
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum ENUM_OPTIMIZE_FLAGS
        None
        CostOnly
        CostWithDiameters
    End Enum
End Class
