''' <summary>
''' HEAT_EXCH_BURST is the only member. It is numbered 0, the default.
''' </summary>
Public Enum JunctionFlagsEnum
    HEAT_EXCH_BURST
End Enum
