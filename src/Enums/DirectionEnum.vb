''' <summary>
''' OutLetEnd is 0 and InletEnd is 1, numbered in declaration order.
''' </summary>
Public Enum DirectionEnum
    OutLetEnd
    InletEnd
End Enum
