''' <summary>
''' Pipe grid baseline choices: elbows are 0, tees 1 and valves 2.
''' </summary>
Public Enum pipeGridBaselineEnum
    pipeGridElbows
    pipeGridTees
    pipeGridValves
End Enum
