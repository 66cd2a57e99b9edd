' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum EventTypeEnum
    eventundefined
    eventvaluecompathsbtwpipelocations = 1
    eventvaluereltoopenvalvestate = 2
    eventvaluereltopipestate = 3
    eventvaluereltotankinflow = 4
    eventvaluereltotankoutflow = 5
End Enum
