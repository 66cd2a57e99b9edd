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
End Module
