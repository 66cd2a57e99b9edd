''' <summary>
''' The four time comments take 0 to 3; SteadyStateTime is 0.
''' </summary>
Public Enum TimeCommentEnum
    SteadyStateTime
    InitialEventStart
    RepeatTimePeriod
    SecondEventStart
End Enum
