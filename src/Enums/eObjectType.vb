Public Enum eObjectType
    JUNCT
    Pipe
    PipeType
    JctType
End Enum
