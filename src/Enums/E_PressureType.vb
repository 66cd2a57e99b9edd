''' <summary>
''' RelPropertyError is the only member and is numbered 0, the default.
''' </summary>
Public Enum E_PressureType
    RelPropertyError
End Enum
