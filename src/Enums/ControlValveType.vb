''' <summary>
''' Check is the only member. It is numbered 0 and is the default.
''' </summary>
Public Enum ControlValveType
    Check
End Enum
