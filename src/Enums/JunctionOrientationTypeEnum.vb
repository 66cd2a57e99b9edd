''' <summary>
''' Upper_Right is the only member and is numbered 0, the default.
''' </summary>
Public Enum JunctionOrientationTypeEnum
    Upper_Right
End Enum
