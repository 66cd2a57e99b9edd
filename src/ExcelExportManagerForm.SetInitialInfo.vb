' Sets up the Excel export manager form before it is shown: it configures a read-only sample
' spreadsheet preview, keeps a second manager built from the current one in
' PreviousExcelExportMgr, supplies a default workbook path, builds the lists behind the grid and
' sets the file-location controls from the manager. LoadFlag stays True while controls are filled
' and is cleared just before CheckFileAndDisplayPath runs. The two overloads run the base setup
' first, then set LoadFlag again while they either add items from a grid or select rows by export
' item ID.
#Region "Namespaces"
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraSpreadsheet
Imports System.ComponentModel
#End Region

Partial Friend Class ExcelExportManagerForm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code"
    ''' <summary>
    ''' Declared WithEvents so that Handles clauses in the class can bind to these controls' events.
    ''' </summary>
    Public WithEvents BTN_Duplicate As System.Windows.Forms.Button
    Public WithEvents BTN_DeleteAll As System.Windows.Forms.Button
    Public WithEvents BTN_Delete As System.Windows.Forms.Button
    Public WithEvents BTN_New As System.Windows.Forms.Button
    Public WithEvents BTN_WorkBookPath As System.Windows.Forms.Button
    Public WithEvents BTN_SelectGridVariable_Invert As System.Windows.Forms.Button
    Public WithEvents BTN_SelectGridVariable_None As System.Windows.Forms.Button
    Public WithEvents BTN_SelectGridVariable_All As System.Windows.Forms.Button
    Public WithEvents BTN_MoveVariable_Down As System.Windows.Forms.Button
    Public WithEvents BTN_MoveVariable_Up As System.Windows.Forms.Button
    Public WithEvents OPT_DisplayVariables_All As System.Windows.Forms.RadioButton
    Public WithEvents OPT_DisplayVariables_Selected As System.Windows.Forms.RadioButton
    Public WithEvents BTN_SameAsParent As System.Windows.Forms.Button
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Public WithEvents BTN_OK As System.Windows.Forms.Button
    Public WithEvents BTN_Cancel As System.Windows.Forms.Button
    Public WithEvents BTN_ExportNow As System.Windows.Forms.Button
    Public WithEvents BTN_Advanced As System.Windows.Forms.Button
    Public WithEvents LBL_ReadOnly As System.Windows.Forms.Label

#End Region


    Friend Sub SetInitialInfo()
        LoadFlag = True

        ' Make cells in the sample be visible in the spreadsheet window
        XLS_SampleWorkbook.Document.Worksheets(0).ActiveView.Zoom = 50
        XLS_SampleWorkbook.Document.Worksheets(0).DefaultColumnWidthInPixels = 30
        XLS_SampleWorkbook.Document.Worksheets(0).DefaultRowHeight = 60

        XLS_SampleWorkbook.ReadOnly = True
        XLS_SampleWorkbook.Options.Behavior.ShowPopupMenu = DevExpress.XtraSpreadsheet.DocumentCapability.Hidden

        PreviousExcelExportMgr = New CExcelExportManager(ExcelExportMgr)

        ' Set file path
        Dim FileToUse = ExcelExportMgr.WorkBookPathName
        ' In VB string equality Nothing equals "", so a missing path, an empty path and "None" all
        ' get the default name.
        If FileToUse = vbNullString OrElse FileToUse = "" OrElse FileToUse = "None" Then
            If ProjectName IsNot Nothing Then
                ' Drops the last four characters of the project name, so "Model.abc" becomes
                ' "Model.xlsx".
                ExcelExportMgr.WorkBookPathName = ProjectName.Substring(0, ProjectName.Length - 4) & ".xlsx"
            Else
                ' Without a project name, spaces are removed from the app name, so "My App" gives
                ' "MyAppExcelExport.xlsx".
                ExcelExportMgr.WorkBookPathName = AFTAppName.Replace(" ", "") & "ExcelExport.xlsx"
            End If
        End If

        ' Grid
        COMPDATA.JctTagRegister.CleanUpDeletedTags(False)
        COMPDATA.PipeTagRegister.CleanUpDeletedTags(False)
        ' The export-type list is built before the source-type list for single-value exports, and
        ' both are built before the grid is set up.
        CExcelExportManager.BuildExportTypeDisplaySortedList()
        BuildSourceTypeDisplaySortedList(CExcelExportManager.ExportTypeEnum.grdExportTypeSingleValue)
        BuildObjLists()
        BuildParameterLists()
        SetupGridComponent()

        ' LBL_WorkbookPath
        LocalWorkbookPathName = ExcelExportMgr.WorkBookPathName

        ' Radio Buttons
        Select Case ExcelExportMgr.FileLocationType
            ' Only the new-workbook choice disables the clear-sheet option; every listed case
            ' leaves it unchecked, and any other value leaves the buttons as they were.
            Case 0
                OPT_NewWorkbook.Checked = True
                CHK_ClearSheetData.Enabled = False
                CHK_ClearSheetData.Checked = False
            Case 1
                OPT_PreviouslySaved.Checked = True
                CHK_ClearSheetData.Enabled = True
                CHK_ClearSheetData.Checked = False
            Case 2
                OPT_CurrentlyOpen.Checked = True
                CHK_ClearSheetData.Enabled = True
                CHK_ClearSheetData.Checked = False
        End Select

        LBL_ClearSheetData.Visible = False
        ' Clearing sheet data is turned off on every setup, whatever was stored before.
        ExcelExportMgr.ClearSheetData = False

        ' Auto-Export Checkbox
        CHK_AutoExportAfterRun.Checked = ExcelExportMgr.AutoExportAfterRun

        ' Saved export items
        LoadSavedExportItems()

        ' Sheet list
        If UserSheetList.Count = 0 Then UserSheetList.Add("Sheet1")

        LoadFlag = False
        CheckFileAndDisplayPath()
    End Sub

    ''' <summary>
    ''' Adds the given grid's items after base setup and saves them at once only when OpenWhenAdding
    ''' is False.
    ''' </summary>
    Friend Sub SetInitialInfo(ByRef QuickGrid As RENVEVIAGrid)
        SetInitialInfo()

        LoadFlag = True
        AddFromGrid(QuickGrid)

        If ExcelExportMgr.OpenWhenAdding = False Then
            SaveExportItems()
        End If

        LoadFlag = False
    End Sub

    Friend Sub SetInitialInfo(LocatedExportItemID As List(Of Integer))
        SetInitialInfo()

        LoadFlag = True

        ' IsHighlighted is set even when no row matches.
        HighlightGridRow(LocatedExportItemID)
        IsHighlighted = True

        LoadFlag = False
    End Sub

    Private Sub HighlightGridRow(LocatedExportItemID As List(Of Integer))
        ' Row 0 is never checked, and rows already selected stay selected. A row is selected when
        ' its RowData equals any ID in the list, so an empty list selects nothing.
        For iRow = 1 To GRD_ExportObjs.Rows - 1
            For Each item In LocatedExportItemID
                If GRD_ExportObjs.RowData(iRow) = item Then
                    GRD_ExportObjs.IsSelected(iRow) = True
                End If
            Next
        Next

        GRD_ExportObjs.Select(0, 0)
    End Sub

End Class
