''' <summary>
''' clsPipe is the only member and has the implicit value 0.
''' </summary>
Public Enum OBJ
    clsPipe
End Enum
