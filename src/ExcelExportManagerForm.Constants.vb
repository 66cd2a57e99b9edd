' Constants that the code of ExcelExportManagerForm uses.
Partial Class ExcelExportManagerForm
    Private Const EO_COL_OBJTYPE As Integer = 0
    Private Const EO_COL_DOC As Integer = 1
    Private Const EO_COL_INPUT As Integer = 2
    Private Const EO_COL_OUTPUT As Integer = 3
End Class
