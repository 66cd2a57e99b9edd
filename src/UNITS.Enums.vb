Partial Module UNITS
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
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
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum MeasuredVariable
        TimeLarge
    End Enum
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum FamilyTypeEnums
        ENTHALPY
    End Enum
End Module
