' Constants that the code of CJctCheckValve uses.
Partial Class CJctCheckValve
    Private Const Eol As String = vbCrLf
End Class
