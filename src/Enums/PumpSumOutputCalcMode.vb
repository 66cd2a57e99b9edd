''' <summary>
''' ConstantSpeed is the only member and has the implicit value 0.
''' </summary>
Public Enum PumpSumOutputCalcMode
    ConstantSpeed
End Enum
