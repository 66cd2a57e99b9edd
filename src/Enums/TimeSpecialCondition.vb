''' <summary>
''' JctTime is 0, and the four members run to JctDualEventSequential at 3.
''' </summary>
Public Enum TimeSpecialCondition
    JctTime
    JctSingleEventTransientDriven
    JctDualEventCyclic
    JctDualEventSequential
End Enum
