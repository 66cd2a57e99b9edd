''' <summary>
''' Single loss type member, nPLNone, which takes the default value 0.
''' </summary>
Public Enum tPrcLossTypes
    nPLNone
End Enum
