''' <summary>
''' None is the only member. It is numbered 0, the default.
''' </summary>
Public Enum HTLayerAppliedEnum
    None
End Enum
