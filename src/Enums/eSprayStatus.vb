''' <summary>
''' Its one member, Closed, takes the default value 0.
''' </summary>
Public Enum eSprayStatus
    Closed
End Enum
