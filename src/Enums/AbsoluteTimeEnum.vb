''' <summary>
''' Eight time reference choices numbered 0 to 7 in declaration order, so reordering members changes
''' every later member's number.
''' </summary>
Public Enum AbsoluteTimeEnum
    absoluteTimeAbsolute
    absoluteTimeRelativeSingleEvent
    absoluteTimeRelativeDualCyclicEvents
    absoluteTimeRelativeDualSequentialEvents
    absolutetimeStartTime
    absolutetimeSingleEvent
    absolutetimeCommonPeriod
    absolutetimeSequential
End Enum
