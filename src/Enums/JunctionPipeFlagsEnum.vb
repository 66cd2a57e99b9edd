' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum JunctionPipeFlagsEnum
    PIPE_START
    PIPE_STOP
End Enum
