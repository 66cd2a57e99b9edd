''' <summary>
''' DB_TSTEP is the only member and has the implicit value 0.
''' </summary>
Public Enum OutputTimeControlEnum
    DB_TSTEP
End Enum
