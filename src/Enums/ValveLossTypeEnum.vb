''' <summary>
''' Loss kinds numbered by place, so Kv is 0 and Minus_1, last, is 3.
''' </summary>
Public Enum ValveLossTypeEnum
    Kv
    Cv
    Kfactor
    Minus_1
End Enum
