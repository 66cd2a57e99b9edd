''' <summary>
''' toleranceRelative is 0 and toleranceAbsolute is 1, so relative is the default.
''' </summary>
Public Enum ToleranceTypeEnum
    toleranceRelative
    toleranceAbsolute
End Enum
