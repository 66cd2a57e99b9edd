''' <summary>
''' fluidIndVarDensity is 0, fluidIndVarViscosity 1 and fluidIndVarBinghamViscosity 2, in
''' declaration order.
''' </summary>
Public Enum FluidIndepVarEnum
    fluidIndVarDensity
    fluidIndVarViscosity
    fluidIndVarBinghamViscosity
End Enum
