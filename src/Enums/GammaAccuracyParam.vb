''' <summary>
''' CONSTANT is the only member and is numbered 0, the default.
''' </summary>
Public Enum GammaAccuracyParam
    CONSTANT
End Enum
