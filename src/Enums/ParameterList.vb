''' <summary>
''' TimeParm is the only member and has the implicit value 0.
''' </summary>
Public Enum ParameterList
    TimeParm
End Enum
