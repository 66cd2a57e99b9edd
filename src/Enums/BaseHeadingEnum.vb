''' <summary>
''' A single heading, UnitSettings, which is implicitly numbered 0.
''' </summary>
Public Enum BaseHeadingEnum
    UnitSettings
End Enum
