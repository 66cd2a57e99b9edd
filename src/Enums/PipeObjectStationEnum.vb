''' <summary>
''' pipeSTATION_VANEINLET is 0 and pipeSTATION_VANEEXIT is 1, numbered implicitly.
''' </summary>
Public Enum PipeObjectStationEnum
    pipeSTATION_VANEINLET
    pipeSTATION_VANEEXIT
End Enum
