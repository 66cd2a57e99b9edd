Partial Module UNITS
    Public Enum FluidTypeEnum
        Native_Renamed
        SingleComponent
        AirMix
        Mixture
        fluidtypeUser
        Awk92Fluid1
        Awk80Fluid1
        FluidType_Chempak
        fldDBCOMPRESSIBLE_CP
        fldDBINCOMPRESSIBLE_CP
        Ethylene_Glycol
        Propylene_Glycol
        HeatTransfer
        Pure
        VaporLiquid
        MixtureSolution
        NonCondensing
    End Enum
    Public Enum MeasuredVariable
        TimeLarge
    End Enum
    Public Enum FamilyTypeEnums
        ENTHALPY
    End Enum
End Module
