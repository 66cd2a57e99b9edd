''' <summary>
''' Ones is the only member and has the implicit value 0.
''' </summary>
Public Enum NumericGridAlignment
    Ones
End Enum
