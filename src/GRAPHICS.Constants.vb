Partial Module GRAPHICS
    Private Const kBitValue00 As Integer = 0
    Private Const kBitValue01 As Integer = 0
    Private Const kBitValue02 As Integer = 0
End Module
