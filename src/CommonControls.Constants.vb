' Constants that the code of CommonControls uses.
Partial Module CommonControls
    ' Win32 list box message.
    Private Const LB_SETTABSTOPS As Integer = &H192
End Module
