''' <summary>
''' NormStdFlow is the only member and is numbered 0, the default.
''' </summary>
Public Enum JctPumpControlParams
    NormStdFlow
End Enum
