''' <summary>
''' evTime is the only member and is numbered 0, the default.
''' </summary>
Public Enum ETimeVariables
    evTime
End Enum
