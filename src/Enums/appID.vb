Public Enum appID
    Pipe
End Enum
