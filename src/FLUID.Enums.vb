Partial Module FLUID
    Public Enum FluidTypes
        Mixture
    End Enum
End Module
