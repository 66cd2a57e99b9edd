''' <summary>
''' Static is a keyword, so the member is bracketed; it is 0.
''' </summary>
Public Enum eStagnation
    [Static]
End Enum
