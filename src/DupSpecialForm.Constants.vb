' Constants that the code of DupSpecialForm uses.
Partial Class DupSpecialForm
    Private Const optlevelSizingTransition As Integer = 0
    Private Const optlevelActivated As Integer = 1
    Private Const optlevelSizeThisPipe As Integer = 2
    Private Const vbscgCPipe As Integer = 0
    Private Const vbscgSysPtObject As Integer = 1
End Class
