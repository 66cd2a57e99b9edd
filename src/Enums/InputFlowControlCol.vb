''' <summary>
''' setpoint is the only member and is numbered 0, the default.
''' </summary>
Public Enum InputFlowControlCol
    setpoint
End Enum
