''' <summary>
''' gammaUSER is the only member. It is numbered 0, the default.
''' </summary>
Public Enum GammaEnum
    gammaUSER
End Enum
