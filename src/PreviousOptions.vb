''' <summary>
''' Snapshot of the export manager's three settings, each read once when an instance is created.
''' </summary>
Friend Class PreviousOptions
    Friend Property OpenWhenAdding As Boolean = ExcelExportMgr.OpenWhenAdding
    Friend Property ForExistingItems As CExcelExportManager.ExcelExportExistingItemEnum = ExcelExportMgr.ForExistingItems
    Friend Property ExportGuide As Boolean = ExcelExportMgr.ExportGuide
End Class
