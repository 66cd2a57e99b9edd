''' <summary>
''' Its one member, tFalse, takes the default value 0.
''' </summary>
Public Enum enumTernary
    tFalse
End Enum
