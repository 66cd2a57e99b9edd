''' <summary>
''' SetupFromObject is the only member and is numbered 0, the default.
''' </summary>
Public Enum EnumObjectSetupCode
    SetupFromObject
End Enum
