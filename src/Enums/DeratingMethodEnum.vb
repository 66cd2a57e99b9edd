''' <summary>
''' noderate is the only member. It is numbered 0 and is the default.
''' </summary>
Public Enum DeratingMethodEnum
    noderate
End Enum
