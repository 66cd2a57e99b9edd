''' <summary>
''' OpenPercentage is the only member and is numbered 0, the default.
''' </summary>
Public Enum GateValveCol
    OpenPercentage
End Enum
