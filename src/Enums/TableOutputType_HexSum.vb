''' <summary>
''' NAME is 0, SPECIALCOND is 1 and TYPE is 2, by declaration order.
''' </summary>
Public Enum TableOutputType_HexSum
    NAME
    SPECIALCOND
    TYPE
End Enum
