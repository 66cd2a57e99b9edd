''' <summary>
''' A single check kind, ChecksForJunctions, which is implicitly numbered 0.
''' </summary>
Public Enum CheckType
    ChecksForJunctions
End Enum
