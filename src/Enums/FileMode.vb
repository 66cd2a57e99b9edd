''' <summary>
''' none is the only member. It is numbered 0, the default.
''' </summary>
Public Enum FileMode
    none
End Enum
