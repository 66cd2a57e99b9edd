' Constants that the code of CJctValve uses.
Partial Class CJctValve
    Private Const lossTypeKv As Integer = 0
End Class
