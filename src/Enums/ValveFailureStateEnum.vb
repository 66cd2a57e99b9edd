''' <summary>
''' Valve failure states numbered 0 to 6 by place; the two PSV reversal states are last, at 5 and 6.
''' </summary>
Public Enum ValveFailureStateEnum
    failurestateCouldNotKeepPressureAbove
    failurestateReversed
    failurestateReversedAddedPressure
    failurestateChoked
    failurestateCouldNotKeepPressureBelow
    failurestateReversedPSV
    failurestateReversedAddedPressurePSV
End Enum
