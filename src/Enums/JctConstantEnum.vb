''' <summary>
''' CDAJct is the only member and is numbered 0, the default.
''' </summary>
Public Enum JctConstantEnum
    CDAJct
End Enum
