''' <summary>
''' lsCurve is the only member and is numbered 0, the default.
''' </summary>
Public Enum LossSource
    lsCurve
End Enum
