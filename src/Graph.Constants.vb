' Constants that the code of Graph uses.
Partial Module Graph
    Private Const PipeCount As Integer = 0
End Module
