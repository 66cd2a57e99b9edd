Public Enum EventTypeEnum
    eventundefined
End Enum
