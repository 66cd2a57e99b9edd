Partial Module COMMON
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum IsJctDefinedEnum
        IsJctDefinedground
        IsJctDefinedexit
        IsJctDefinedpossibleexit
        IsJctDefinednotdefined
        IsJctDefinedgeometryerror
    End Enum
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum CheckListItems
        CheckListPipeLengths
    End Enum
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum objStatusEnum
        objStatusUndefined
    End Enum
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum JunctionSpecialCondition
        Hex_SideStreamBypass
        Hex_NoSpecialCondition
    End Enum
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum PipeFluidSourceEnum
        CoolPropDB
    End Enum
    ' OutputType of GetSpecialOutputFlags. PumpSuggestForm.3.vb starts a missing NPSH value from it and shows
    ' it as the placeholder of a pump without speed or impeller data: the N/A sentinel, type 3 (COMMON.vb's
    ' GetSpecialOutputText labels type 3 "N/A").
    Public Enum SpecialOutputEnum
        NumericValue = 3
    End Enum
End Module
