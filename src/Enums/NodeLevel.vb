''' <summary>
''' The members are numbered from 0 in order, so each LevelN has the value N and LevelRoot is 0.
''' </summary>
Public Enum NodeLevel
    LevelRoot
    Level1
    Level2
    Level3
    Level4
End Enum
