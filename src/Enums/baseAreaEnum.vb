''' <summary>
''' Six base area choices numbered 0 to 5 by place; baseAreaSpecifiedDiameter is 5.
''' </summary>
Public Enum baseAreaEnum
    baseAreaOriginalUP
    baseAreaReducedUp
    baseAreaOriginalDOWN
    baseAreaReducedDown
    baseAreaSpecified
    baseAreaSpecifiedDiameter
End Enum
