Public Enum JunctionsEnum
    juncPump
    juncCV
End Enum
