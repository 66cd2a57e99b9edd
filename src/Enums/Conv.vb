''' <summary>
''' JCTOBJ is the only member and is numbered 0, the default.
''' </summary>
Public Enum Conv
    JCTOBJ
End Enum
