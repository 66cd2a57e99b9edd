''' <summary>
''' optimizedDevice is the only member, so its value is 0.
''' </summary>
Public Enum OptionLevel
    optimizedDevice
End Enum
