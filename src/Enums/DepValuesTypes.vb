''' <summary>
''' PctDependent is the only member and is numbered 0, the default.
''' </summary>
Public Enum DepValuesTypes
    PctDependent
End Enum
