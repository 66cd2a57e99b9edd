''' <summary>
''' lissGlobal is 0 and the default; lissKv is 1.
''' </summary>
Public Enum LissTypeEnum
    lissGlobal
    lissKv
End Enum
