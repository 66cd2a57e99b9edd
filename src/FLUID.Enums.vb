Partial Module FLUID
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum FluidTypes
        Mixture
    End Enum
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum BuiltInChemPakFluid
        Air
    End Enum
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum BuiltInRefpropFluid
        Air
    End Enum
    ' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
    Public Enum FluidKeyType
        Unmixed
        Mixture
        Component
    End Enum
End Module
