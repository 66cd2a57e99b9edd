''' <summary>
''' none is the only member, so a zeroed flag reads as none.
''' </summary>
Public Enum ReadOnlyScenarioFlagEnum
    none
End Enum
