''' <summary>
''' Four phases numbered 0 to 3: solid, two-phase, gas and liquid.
''' </summary>
Public Enum ChempakPhaseEnum
    chempakSolid
    chempakTwoPhase
    chempakGas
    chempakLiquid
End Enum
