''' <summary>
''' Not_Updated is the only member and is 0, the default.
''' </summary>
Public Enum LegDoneStatusEnum
    Not_Updated
End Enum
