Partial Module COMMON
    ' A defined junction is True (-1) and an undefined one False (0), as DoFinalJctSpecXfer reads the
    ' result ("a Boolean stored as an Integer") and the junction windows test it (= 0 is not
    ' defined); the other results are neither.
    Public Enum IsJctDefinedEnum
        IsJctDefinedground = -1
        IsJctDefinedexit = 1
        IsJctDefinedpossibleexit = 2
        IsJctDefinednotdefined = 0
        IsJctDefinedgeometryerror = 3
    End Enum
    Public Enum CheckListItems
        CheckListPipeLengths
    End Enum
    Public Enum objStatusEnum
        objStatusUndefined
    End Enum
    Public Enum JunctionSpecialCondition
        Hex_SideStreamBypass
        Hex_NoSpecialCondition
    End Enum
    Public Enum PipeFluidSourceEnum
        CoolPropDB
    End Enum
    ' OutputType of GetSpecialOutputFlags. PumpSuggestForm.SourceDBAndValidPumps.vb starts a missing NPSH value from it and shows
    ' it as the placeholder of a pump without speed or impeller data: the N/A sentinel, type 3 (COMMON.vb's
    ' GetSpecialOutputText labels type 3 "N/A").
    Public Enum SpecialOutputEnum
        NumericValue = 3
    End Enum
End Module
