''' <summary>
''' Its one member, NONE, takes the default value 0.
''' </summary>
Public Enum eAlternateLossEnum
    NONE
End Enum
