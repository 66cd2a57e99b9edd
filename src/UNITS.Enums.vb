Partial Module UNITS
    Public Enum FluidTypeEnum
        Native_Renamed
    End Enum
    Public Enum MeasuredVariable
        TimeLarge
    End Enum
    Public Enum FamilyTypeEnums
        ENTHALPY
    End Enum
End Module
