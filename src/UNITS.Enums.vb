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
        VaporLiquid
        MixtureSolution
        NonCondensing
        ' A project fluid of the standard database is stored as type 1 (the system properties window, the null
        ' fluid of a scenario), and the solver takes it as one pure fluid.
        Pure = 1
    End Enum
    Public Enum MeasuredVariable
        TimeLarge
    End Enum
    Public Enum FamilyTypeEnums
        ENTHALPY
    End Enum
End Module
