''' <summary>
''' jctCopySame is the only member and is numbered 0, the default.
''' </summary>
Public Enum JctCompsToCopyEnum
    jctCopySame
End Enum
