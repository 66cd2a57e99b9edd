' Constants that the code of ControlValveForm uses.
Partial Class ControlValveForm
    Private Const valvetypePRV As Integer = 0
    Private Const valvetypePSV As Integer = 1
    Private Const valvetypeFCV As Integer = 2
    Private Const valvetypePDCV As Integer = 3
    Private Const valueTypeHEAD As Integer = 0
    Private Const valueTypePRESSURE As Integer = 1
End Class
