''' <summary>
''' Area is the only member and is numbered 0, the default.
''' </summary>
Public Enum FieldIndex
    Area
End Enum
