''' <summary>
''' transientSpecCondOFF is the only member, so a zeroed value reads as OFF.
''' </summary>
Public Enum TransientSpecCondEnum
    transientSpecCondOFF
End Enum
