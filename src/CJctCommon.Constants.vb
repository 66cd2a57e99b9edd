' Constants that the code of CJctCommon uses.
Partial Class CJctCommon
    Private Const FnctRtnError As Integer = -1
End Class
