''' <summary>
''' htpInside is 0 and htpInsulation_Last is 4, with htpExternal (3) declared before
''' htpInsulation_Last.
''' </summary>
Public Enum HTPositionEnum
    htpInside
    htpPipeWall
    htpInsulation_First
    htpExternal
    htpInsulation_Last
End Enum
