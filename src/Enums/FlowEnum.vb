''' <summary>
''' VolumetricFlow is 0 and the default; MassFlow is 1.
''' </summary>
Public Enum FlowEnum
    VolumetricFlow
    MassFlow
End Enum
