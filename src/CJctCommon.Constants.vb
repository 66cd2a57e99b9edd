' Constants that the code of CJctCommon uses and no file declares. A value the code shows (a comment, the junction
' type table of GlobalMod.JunctionTypeEnum, the unit family table of UNITS.SetUpUnitArray.vb, a table size) is given with its
' reason; the others are numbered in order of first use within their family (the routine they are passed to,
' or their common prefix).
Partial Class CJctCommon
    Private Const FnctRtnError As Integer = -1
End Class
