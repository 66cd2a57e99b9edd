''' <summary>
''' pipeEND_1 is 0 and pipeEND_2 is 1, so each value is one below the number in its name.
''' </summary>
Public Enum FirstPipeEndEnum
    pipeEND_1
    pipeEND_2
End Enum
