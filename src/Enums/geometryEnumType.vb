Public Enum geometryEnumType
    CYLINDRICAL_PIPE
End Enum
