''' <summary>
''' DBSourceBuiltIn is the only member and is numbered 0, the default.
''' </summary>
Public Enum DatabaseTypes
    DBSourceBuiltIn
End Enum
