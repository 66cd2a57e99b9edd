''' <summary>
''' PressureDemo is the only member and is numbered 0, the default.
''' </summary>
Public Enum DemoLevels
    PressureDemo
End Enum
