''' <summary>
''' Unspecified is 0 and the default; Database is 1.
''' </summary>
Public Enum FrictionSourceEnum
    Unspecified
    Database
End Enum
