''' <summary>
''' Four optimize settings, off, on, sizing and throttled, numbered 0 to 3.
''' </summary>
Public Enum objOptimizeEnum
    objOptimizeOff
    objOptimizeOn
    objOptimizeSizing
    optlevelThrottled
End Enum
