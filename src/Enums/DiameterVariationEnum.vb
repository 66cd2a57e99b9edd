''' <summary>
''' DiameterVariationDiscrete is 0 and the default; DiameterVariationContinuous is 1.
''' </summary>
Public Enum DiameterVariationEnum
    DiameterVariationDiscrete
    DiameterVariationContinuous
End Enum
