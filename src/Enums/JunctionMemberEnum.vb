''' <summary>
''' JctWholeClass is the only member and is numbered 0, the default.
''' </summary>
Public Enum JunctionMemberEnum
    JctWholeClass
End Enum
