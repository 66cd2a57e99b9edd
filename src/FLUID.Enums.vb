Partial Module FLUID
    Public Enum FluidTypes
        Mixture
    End Enum
    ' The fluid type of a Chempak project fluid (CFluid.FluidType, SystemPropertiesForm_Arrow.TransferSystemData.vb:263).
    Public Enum BuiltInChemPakFluid
        Air = 2
    End Enum
    ' The fluid type of a REFPROP project fluid (CFluid.FluidType, SystemPropertiesForm_Arrow.TransferSystemData.vb:263).
    Public Enum BuiltInRefpropFluid
        Air = 6
    End Enum
    Public Enum FluidKeyType
        Unmixed
        Mixture
        Component
    End Enum
End Module
