''' <summary>
''' Cell is the only member and is numbered 0, the default.
''' </summary>
Public Enum HitInfoType
    Cell
End Enum
