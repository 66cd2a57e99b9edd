''' <summary>
''' jctlistNone is the only member and is 0, the default.
''' </summary>
Public Enum JunctionListEnum
    jctlistNone
End Enum
