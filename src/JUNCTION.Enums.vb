Partial Module JUNCTION
    Public Enum JUNCTION_TYPE
        jtSpray
    End Enum
    Public Enum PumpRelate
        Parallel
        Series
    End Enum
    Public Enum FlowParameter
        LBMSec
        CFSec
    End Enum
    Public Enum PressureParameter
        PSIDiff
        FTHead
    End Enum
    Public Enum valvetypeEnum
        Internal
        [exit]
        InlineExit
    End Enum
    Public Enum OpenType
        SnapOpen
        SteppedOpen
        PressureOpen
    End Enum
    Public Enum CloseType
        SnapClose
        SteppedClose
        PressureClose
        NeverClose
    End Enum
    Public Enum remotelocationtypeEnum
        remoteinlet
        remoteoutlet
    End Enum
    Public Enum losstypeEnum
        LossCvConstant
        Kv_Constant
        lossK_constant
        losstypeCv
        losstypeResistanceCurve
        losstypeCvVariable
        losstypeKvVariable
        losstypeCdAConstant
    End Enum
    Public Enum SpecialCondEnum
        None
        SpecialCond_UpstreamBlocked
        SpecialCond_CycleClosed
        SpecialCond_NoSpecialCondition
        specialCondNone
        specialCondOpen
    End Enum
    Public Enum DirectEnum
        bAreaTypeDischarge_In
        bAreaTypeDischarge_Com
        bAreaTypesource_Com
        bAreaTypeSource_In
        bAreaTypeUserDefinded
        bAreaTypeUserDefindedCircle
    End Enum
End Module
