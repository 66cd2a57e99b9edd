''' <summary>
''' endFinish is 0 and the default; endStart is 1.
''' </summary>
Public Enum E_EndOfPipe
    endFinish
    endStart
End Enum
