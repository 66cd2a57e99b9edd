''' <summary>
''' ObjPump takes the value 0 and ObjCV takes 1, by declaration order.
''' </summary>
Public Enum ObjTypEnum
    ObjPump
    ObjCV
End Enum
