''' <summary>
''' PIPE_START is 0 and PIPE_STOP is 1, numbered in declaration order.
''' </summary>
Public Enum JunctionPipeFlagsEnum
    PIPE_START
    PIPE_STOP
End Enum
