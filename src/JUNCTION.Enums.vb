' Declares the integer enumerations shared across the JUNCTION module; except
' remotelocationtypeEnum, members take implicit values counting from 0 in declaration order.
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
        ''' <summary>
        ''' The brackets let the keyword Exit serve as a member name; its value is 1.
        ''' </summary>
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
    ' Values from the code: ReliefValveForm.TransferReliefValveData.vb writes 1 for the inlet and 2 for the outlet, and CJctReliefValve.FillJctTypeMDGrid.vb reads them so.
    Public Enum remotelocationtypeEnum
        remoteinlet = 1
        remoteoutlet = 2
    End Enum
    ''' <summary>
    ''' Values follow declaration order, so losstypeCv is 3 and losstypeCdAConstant is 7; inserting
    ''' a member shifts every later value.
    ''' </summary>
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
    ''' <summary>
    ''' None (0) and specialCondNone (4) are distinct values, so comparisons must name the exact
    ''' member.
    ''' </summary>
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
