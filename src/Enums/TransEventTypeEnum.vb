''' <summary>
''' Transient is 0 and Emptying is 1, numbered implicitly.
''' </summary>
Public Enum TransEventTypeEnum
    Transient
    Emptying
End Enum
