' Constants that the code of ControlValveForm uses and no file declares. A value the code shows (a comment, the junction
' type table of GlobalMod.JunctionTypeEnum, the unit family table of UNITS.SetUpUnitArray.vb, a table size) is given with its
' reason; the others are numbered in order of first use within their family (the routine they are passed to,
' or their common prefix).
Partial Class ControlValveForm
    Private Const valvetypePRV As Integer = 0
    Private Const valvetypePSV As Integer = 1
    Private Const valvetypeFCV As Integer = 2
    Private Const valvetypePDCV As Integer = 3
    Private Const valueTypeHEAD As Integer = 0
    Private Const valueTypePRESSURE As Integer = 1
End Class
