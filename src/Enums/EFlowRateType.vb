''' <summary>
''' ftvolumetric is the only member and is numbered 0, the default.
''' </summary>
Public Enum EFlowRateType
    ftvolumetric
End Enum
