''' <summary>
''' JCTVARDelta_Pressure is the only member and is numbered 0, the default.
''' </summary>
Public Enum JCTVars
    JCTVARDelta_Pressure
End Enum
