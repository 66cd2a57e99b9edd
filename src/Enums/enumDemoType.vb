''' <summary>
''' Holds a single demo type member, numbered 0 by default.
''' </summary>
Public Enum enumDemoType
    ZenvotiaModeler
End Enum
