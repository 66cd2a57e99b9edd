' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum NodeLevel
    LevelRoot
    Level1
    Level2
    Level3
    Level4
End Enum
