''' <summary>
''' stagnationTypeSTAGNA is 0 and the default; stagnationTypeSTATIC is 1.
''' </summary>
Public Enum JunctionStagnationType
    stagnationTypeSTAGNA
    stagnationTypeSTATIC
End Enum
