' Constants that the code of ExcelExportManagerForm uses and no file declares. A value the code shows (a comment, the junction
' type table of GlobalMod.JunctionTypeEnum, the unit family table of UNITS.SetUpUnitArray.vb, a table size) is given with its
' reason; the others are numbered in order of first use within their family (the routine they are passed to,
' or their common prefix).
Partial Class ExcelExportManagerForm
    Private Const EO_COL_OBJTYPE As Integer = 0
    Private Const EO_COL_DOC As Integer = 1
    Private Const EO_COL_INPUT As Integer = 2
    Private Const EO_COL_OUTPUT As Integer = 3
End Class
