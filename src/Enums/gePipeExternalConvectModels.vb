''' <summary>
''' External pipe convection choice: none is 0, forced is 1, free is 2.
''' </summary>
Public Enum gePipeExternalConvectModels
    NoConvectiveHeatTransfer
    ForcedConvection
    FreeConvection
End Enum
