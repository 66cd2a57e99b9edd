''' <summary>
''' eventundefined is 0 and so the default; the other five take the explicit values 1 through 5.
''' </summary>
Public Enum EventTypeEnum
    eventundefined
    eventvaluecompathsbtwpipelocations = 1
    eventvaluereltoopenvalvestate = 2
    eventvaluereltopipestate = 3
    eventvaluereltotankinflow = 4
    eventvaluereltotankoutflow = 5
End Enum
