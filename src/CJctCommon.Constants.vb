Partial Class CJctCommon
    Private Const FnctRtnError As Integer = -1
End Class
