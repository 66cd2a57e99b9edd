''' <summary>
''' sw_USERBASEAREA is the only member and has the implicit value 0.
''' </summary>
Public Enum SpecWinBaseAreaTypeConstants
    sw_USERBASEAREA
End Enum
