''' <summary>
''' Groups five nested enums, each numbered from 0 in declaration order, so ReliefValveTypeParam
''' runs 0 to 2, PumpTypeParam runs 0 to 2, and frFlowType holds only 0.
''' </summary>
Public NotInheritable Class Arrow_Enums
    Public Enum ReliefValveTypeParam
        ARROWVALVETYPE_EXIT
        ARROWVALVETYPE_OPEN
        ARROWVALVETYPE_SOLVER
    End Enum
    Public Enum PumpTypeParam
        PressureBooster
        GeneralHead
        ProportionalRegulator
    End Enum
    Public Enum PumpPressureTypeParam
        DimensionlessTotalHead
        Head
    End Enum
    Public Enum frFlowType
        frStdVol
    End Enum
    Public Enum stagnationModel
        CompInletStagnation
        CompOutletStagnation
    End Enum
End Class
