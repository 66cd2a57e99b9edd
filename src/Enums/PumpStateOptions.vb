''' <summary>
''' JctOperational is the only member and has the implicit value 0.
''' </summary>
Public Enum PumpStateOptions
    JctOperational
End Enum
