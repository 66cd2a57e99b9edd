''' <summary>
''' fAreaTypeArea is 0 and the default; fAreaTypeDiameter is 1.
''' </summary>
Public Enum FlowAreaTypes
    fAreaTypeArea
    fAreaTypeDiameter
End Enum
