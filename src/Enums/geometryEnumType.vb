' Members as the code uses them; no line shows their values, so they take VB's numbering in order of first use.
Public Enum geometryEnumType
    CYLINDRICAL_PIPE
    COILED_PIPE
    RIGHT_ANGLE_CONDUIT
    NON_CYLINDRICAL_CONDUIT
    VARIABLE_VOID_DIAMETER
End Enum
