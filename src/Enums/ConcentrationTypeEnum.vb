''' <summary>
''' IsRelative is 0 and so the default; IsAbsolute is 1.
''' </summary>
Public Enum ConcentrationTypeEnum
    IsRelative
    IsAbsolute
End Enum
