Partial Class CJctCheckValve
    Private Const Eol As String = vbCrLf
End Class
