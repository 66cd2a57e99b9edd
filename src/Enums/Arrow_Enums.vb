Public NotInheritable Class Arrow_Enums
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum ReliefValveTypeParam
        ARROWVALVETYPE_EXIT
        ARROWVALVETYPE_OPEN
        ARROWVALVETYPE_SOLVER
    End Enum
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum PumpTypeParam
        PressureBooster
        GeneralHead
        ProportionalRegulator
    End Enum
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum PumpPressureTypeParam
        DimensionlessTotalHead
        Head
    End Enum
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum frFlowType
        frStdVol
    End Enum
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum stagnationModel
        CompInletStagnation
        CompOutletStagnation
    End Enum
End Class
