''' <summary>
''' Rejunction is 0 and JctPump is 1, numbered implicitly.
''' </summary>
Public Enum PossComponents
    Rejunction
    JctPump
End Enum
