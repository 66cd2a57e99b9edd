Partial Module COMMON
    Public Enum IsJctDefinedEnum
        IsJctDefinedground
        IsJctDefinedexit
        IsJctDefinedpossibleexit
        IsJctDefinednotdefined
        IsJctDefinedgeometryerror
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
End Module
