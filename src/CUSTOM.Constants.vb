' Constants that the code of CUSTOM uses.
Partial Module CUSTOM
    Private Const jcttypePump As Integer = 0
End Module
