' Handles the buttons and grid events that add, duplicate, delete, check and validate export rows
' in GRD_ExportObjs, and keeps the sample workbook in step with them. Row 0 is a header, and data
' rows run from 1 to Rows - 1. Column 0 holds the row number, column 1 an enable check, and
' columns 2 to 6 show text whose matching keys are kept in cell data. Column 7 holds the sheet
' name, columns 8 and 9 the start and end cells, and columns 10 to 12 check options.
' BTN_Duplicate_Click calls BTN_New_Click to build a defaulted row and then copies the source row
' over it, and most actions end by calling ColorExampleGrid to refresh the preview. OK saves the
' export items before closing, while Cancel copies PreviousExcelExportMgr back into
' ExcelExportMgr.
Imports System.Text
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class ExcelExportManagerForm
    Inherits System.Windows.Forms.Form

#Region "GridStuff"
#End Region

#Region "Grid Operations"

#Region "Grid Exports"

    ''' <summary>
    ''' Copies the selected row into a new last row, or copies row 1 when the header is selected and
    ''' it is the only data row.
    ''' </summary>
    Private Sub BTN_Duplicate_Click(sender As System.Object, e As System.EventArgs) Handles BTN_Duplicate.Click
        Dim I As Integer
        Dim NewRow As Integer
        Dim SourceRow As Integer

        With GRD_ExportObjs
            ' Rows = 1 means only the header row exists.
            If .Rows = 1 Then
                ShowMessage("Nothing to duplicate.", MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            ElseIf CBool(.Row = 0) And (.Rows > 2) Then
                ' With more than one data row and the header selected, the source row would be
                ' ambiguous, so the user is asked to pick one.
                ShowMessage("Please first select a row to duplicate.", MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Else
                If (.Row = 0) And (.Rows = 2) Then
                    SourceRow = 1
                Else
                    SourceRow = .Row
                End If
                ' The new row keeps the RowData ID and the column 0 number that BTN_New_Click
                ' gives it, because only column 1 and columns 2 to 13 are copied from the source
                ' row.
                BTN_New_Click(Nothing, New System.EventArgs)
                NewRow = .Rows - 1
                .Cell(CellPropertySettings.flexcpChecked, NewRow, 1, NewRow, 1) = .Cell(CellPropertySettings.flexcpChecked, SourceRow, 1, SourceRow, 1)
                ' Both the text and the cell data are copied, because the key columns keep their
                ' real value in cell data and their text only shows it.
                For I = 2 To 13
                    .TextMatrix(NewRow, I) = .TextMatrix(SourceRow, I)
                    .Cell(CellPropertySettings.flexcpData, NewRow, I, NewRow, I) = .Cell(CellPropertySettings.flexcpData, SourceRow, I, SourceRow, I)
                Next
                With GRD_ExportObjs
                    ' When the type key in column 2 is 5, columns 10 and 11 lose their check box
                    ' and column 12 is unchecked, with all three data values set to False.
                    If CommonControls.GetGridCellDataInteger(GRD_ExportObjs, NewRow, 2) = 5 Then
                        .Cell(CellPropertySettings.flexcpChecked, NewRow, 10) = CheckEnum.None
                        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, False, NewRow, 10)
                        .Cell(CellPropertySettings.flexcpChecked, NewRow, 11) = CheckEnum.None
                        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, False, NewRow, 11)
                        .Cell(CellPropertySettings.flexcpChecked, NewRow, 12) = CheckEnum.Unchecked
                        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, False, NewRow, 12)
                    End If
                End With
                'Now set grid focus to new row
                .Select(NewRow, 0, NewRow, 12, True)
                ' The preview is recolored after the new row is selected.
                ColorExampleGrid()
            End If
        End With
    End Sub

    ''' <summary>
    ''' Deletes the selected data row after a Yes/No prompt whose default is No.
    ''' </summary>
    Private Sub BTN_Delete_Click(sender As System.Object, e As System.EventArgs) Handles BTN_Delete.Click
        Dim ShowSelection As DialogResult
        Dim I As Integer
        Dim sb As New StringBuilder
        With GRD_ExportObjs
            If .Row > 0 Then
                ' The prompt shows the grid row index, which matches the number in column 0.
                sb.Append("Delete Row ").Append(.Row.ToString).Append("?")
                ShowSelection = ShowMessage(sb.ToString, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button2, Nothing)
                If ShowSelection = Windows.Forms.DialogResult.Yes Then
                    .RemoveItem(.Row)
                    ' Renumbers column 0 so the numbers stay 1..Rows-1. For example, with 4 data
                    ' rows, deleting row 2 leaves rows numbered 1, 2, 3.
                    For I = 1 To .Rows - 1
                        GRD_ExportObjs.TextMatrix(I, 0) = I
                    Next
                End If
            Else
                sb.Append("No row is selected for deletion.")
                ShowMessage(sb.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            End If
        End With
        ' The preview is recolored even when the user answers No.
        ColorExampleGrid()
    End Sub

    ''' <summary>
    ''' Empties the grid and resets the sample workbook to a single cleared sheet named "Sheet1".
    ''' </summary>
    Private Sub BTN_DeleteAll_Click(sender As System.Object, e As System.EventArgs) Handles BTN_DeleteAll.Click
        Dim ShowSelection As DialogResult
        Dim FoundSheet1 As Boolean = False
        Dim I, J As Integer
        Dim worksheetsbuffer As DevExpress.Spreadsheet.WorksheetCollection = XLS_SampleWorkbook.Document.Worksheets

        ' Confirmation is asked only when data rows exist. An already empty grid goes straight to
        ' the workbook reset.
        If GRD_ExportObjs.Rows > 1 Then
            ShowSelection = ShowMessage("Delete all export items?", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button2, Nothing)
            If ShowSelection = Windows.Forms.DialogResult.No Then Exit Sub
        End If

        ' Setting Rows to 1 drops every data row and keeps the header.
        GRD_ExportObjs.Rows = 1
        For I = worksheetsbuffer.Count - 1 To 0 Step -1
            If worksheetsbuffer(I).Name = "Sheet1" Then
                FoundSheet1 = True
                Exit For
            End If
        Next
        ' If Sheet1 is missing, it is added and given the example formatting so that one sheet
        ' always survives the removal loop.
        If FoundSheet1 = False Then
            'Just re-use default sheet
            XLS_SampleWorkbook.Document.Worksheets.Add("Sheet1")
            FormatExampleSheet("Sheet1")
        End If
        ' Walks backwards so that RemoveAt(J) does not shift the indexes of sheets still to be
        ' visited. Each sheet's used range is cleared, and every sheet except Sheet1 is removed.
        For J = worksheetsbuffer.Count - 1 To 0 Step -1
            worksheetsbuffer(J).Clear(worksheetsbuffer(J).GetUsedRange)
            If worksheetsbuffer(J).Name <> "Sheet1" Then
                XLS_SampleWorkbook.Document.Worksheets.RemoveAt(J)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Sets the named sheet to 50% zoom, a 30-pixel default column width and a 60-point default row
    ''' height. Any exception, such as an unknown sheet name, is swallowed, so the caller carries
    ''' on.
    ''' </summary>
    Private Sub FormatExampleSheet(SheetNameUsed As String)
        Try
            XLS_SampleWorkbook.Document.Worksheets(SheetNameUsed).ActiveView.Zoom = 50
            XLS_SampleWorkbook.Document.Worksheets(SheetNameUsed).DefaultColumnWidthInPixels = 30
            XLS_SampleWorkbook.Document.Worksheets(SheetNameUsed).DefaultRowHeight = 60.0
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Supplies the error text for a cell. The header row and column 0 are skipped, and columns
    ''' with empty cases never get error text.
    ''' </summary>
    Private Sub GRD_ExportObjs_GetCellErrorInfo(sender As Object, e As C1.Win.C1FlexGrid.GetErrorInfoEventArgs) Handles GRD_ExportObjs.GetCellErrorInfo
        Dim Temp As String
        If (e.Row = 0) Or (e.Col = 0) Then Exit Sub
        Temp = GRD_ExportObjs.TextMatrix(e.Row, e.Col).ToString

        With e
            Select Case .Col
                Case 2
                Case 3
                ' Checks the sheet name in order: empty, longer than Excel's 31-character limit,
                ' then invalid characters. Only the first rule that fails sets the text.
                Case 7
                    'Verify Worksheet Name
                    If Temp = "" Then
                        .ErrorText = "You must enter a valid Worksheet name."
                    ElseIf Temp.Length > 31 Then
                        .ErrorText = "You cannot have a Worksheet name greater than 31 characters."
                    ElseIf Not CExcelExportManager.SheetNameIsValid(Temp) Then
                        .ErrorText = "You cannot use / or \, [ or ], *, :, or ? characters."
                    End If

                Case 8
                    'Verify the start cell
                    If Not CExcelExportManager.CellIsValid(Temp) Then
                        ' The start cell must parse as a column letter followed by a row number.
                        .ErrorText = ("You must enter the Cell in the form of a Column Letter and a Row Number." & ControlChars.NewLine & "Example: A1")
                    End If

                Case 9
                    'Don't actually need to do this - since this cell's color indicates whether it's over or not.
                    If Not CExcelExportManager.CellIsValid(Temp) Then
                        ' An invalid end cell in column 9 is reported as the start cell pushing
                        ' data past the sheet's valid range.
                        .ErrorText = "Your starting cell will potentially push data past a valid end cell."
                    End If
                Case 11

                    'Combo input editor:
                Case 5

                Case 4

            End Select
        End With
    End Sub

    ''' <summary>
    ''' Marking every key press as handled stops typed characters, so the combo value can only be
    ''' picked, not typed.
    ''' </summary>
    Private Sub CMB_ComponentEditor_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles CMB_ComponentEditor.KeyPress

        e.Handled = True 'input is not allowed!

    End Sub


    ''' <summary>
    ''' Appends a row filled with default values. BTN_Duplicate_Click relies on this method to
    ''' create its target row.
    ''' </summary>
    Private Sub BTN_New_Click(sender As System.Object, e As System.EventArgs) Handles BTN_New.Click

        Dim NewRow As Integer

        ' The new row is always the last row.
        GRD_ExportObjs.Rows += 1
        NewRow = GRD_ExportObjs.Rows - 1
        ' RowData carries the export item ID from ExcelExportMgr, and each new row gets a fresh
        ' ID.
        GRD_ExportObjs.RowData(NewRow) = ExcelExportMgr.GetNextExportItemIDToUse
        GRD_ExportObjs.TextMatrix(NewRow, 0) = CommonStrings.ToSTR(NewRow)
        ' Column 1 starts enabled, and the check state is mirrored as True in cell data.
        GRD_ExportObjs.Cell(CellPropertySettings.flexcpChecked, NewRow, 1, NewRow, 1) = CellCheckedSettings.flexChecked
        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, True, NewRow, 1)


        GRD_ExportObjs.Cell(CellPropertySettings.flexcpPictureAlignment, NewRow, 1, NewRow, 1) = PictureAlignmentSettings.flexPicAlignCenterCenter

        ' The type defaults to key 0 and the source to key 2, looked up for the single-value
        ' export type.
        GRD_ExportObjs.Cell(CellPropertySettings.flexcpText, NewRow, 2) = CExcelExportManager.GetExportTypeFromKey(0)
        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, 0, NewRow, 2)

        GRD_ExportObjs.Cell(CellPropertySettings.flexcpText, NewRow, 3) = GetSourceFromKey(2, CExcelExportManager.ExportTypeEnum.grdExportTypeSingleValue) 'Whole Grid Value
        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, 2, NewRow, 3)

        ' Columns 4 to 6 are filled only when an object exists for the type. Otherwise they stay
        ' blank. Each step reads the cell data written by the step before, so the order of the
        ' steps must stay: first pipe object, then its first parameter, then that parameter's
        ' preferred units and their key.
        If NoObjectExistsForObjectType(NewRow) = False Then

            GRD_ExportObjs.TextMatrix(NewRow, 4) = GetFirstObject(COMPDATA.objtypesEnum.objtypePipe)
            CommonControls.SetGridCellDataInteger(GRD_ExportObjs, GetKeyFromObject(COMPDATA.objtypesEnum.objtypePipe, GetFirstObject(COMPDATA.objtypesEnum.objtypePipe)), NewRow, 4)

            Dim OT As Integer = CommonControls.GetGridCellDataInteger(GRD_ExportObjs, NewRow, 3)
            Dim CN As Integer = CommonControls.GetGridCellDataInteger(GRD_ExportObjs, NewRow, 4)

            GRD_ExportObjs.TextMatrix(NewRow, 5) = GetFirstParameter(OT, CN)
            CommonControls.SetGridCellDataInteger(GRD_ExportObjs, GetParameterIDFromOutputControlName(OT, GetFirstParameter(OT, CN)), NewRow, 5)

            Dim VarType As Integer = CommonControls.GetGridCellDataInteger(GRD_ExportObjs, NewRow, 5)
            Dim UnitsString As String = GetPreferredParameterUnits(OT, VarType, CN)
            Dim Key As Integer = GetUnitsKeyFromString(UnitsString, OT, VarType, CN)
            GRD_ExportObjs.TextMatrix(NewRow, 6) = UnitsString
            CommonControls.SetGridCellDataInteger(GRD_ExportObjs, Key, NewRow, 6)

        End If

        ' The first row defaults to Sheet1. Later rows take the sheet of the row above, so when
        ' the new row is 3, the sheet comes from row 2 (Rows - 2).
        Dim SheetName As String = "Sheet1"

        If GRD_ExportObjs.Rows > 2 Then
            SheetName = GRD_ExportObjs.Cell(CellPropertySettings.flexcpText, GRD_ExportObjs.Rows - 2, 7)
        End If

        GRD_ExportObjs.Cell(CellPropertySettings.flexcpText, NewRow, 7) = SheetName


        ' Only row 1 gets a start cell (A1). Later rows start with a blank start cell.
        GRD_ExportObjs.Cell(CellPropertySettings.flexcpText, NewRow, 8) = DetermineStartCell(NewRow)

        ' Options 10 and 11 start checked and option 12 unchecked, each mirrored in cell data.
        GRD_ExportObjs.Cell(CellPropertySettings.flexcpChecked, NewRow, 10) = CheckEnum.Checked
        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, True, NewRow, 10)

        GRD_ExportObjs.Cell(CellPropertySettings.flexcpChecked, NewRow, 11) = CheckEnum.Checked
        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, True, NewRow, 11)

        GRD_ExportObjs.Cell(CellPropertySettings.flexcpChecked, NewRow, 12) = CheckEnum.Unchecked
        CommonControls.SetGridCellDataInteger(GRD_ExportObjs, False, NewRow, 12)

        GRD_ExportObjs.Cell(CellPropertySettings.flexcpPictureAlignment, NewRow, 10, NewRow, 12) = PictureAlignmentSettings.flexPicAlignCenterCenter

        GRD_ExportObjs.Cell(CellPropertySettings.flexcpText, NewRow, 9) = DetermineEndCell(NewRow)

        ' Column 9 is shaded light gray after its end cell text is written.
        CommonControls.SetGridCellColor(GRD_ExportObjs, Color.LightGray, NewRow, 9)

        ' The preview is recolored only when the computed end cell is valid.
        If CExcelExportManager.CellIsValid(DetermineEndCell(NewRow)) = True Then
            ColorExampleGrid()
        End If

        ' Column 1 is sized with no padding, columns 2 to 7 with GRIDCELLPADDING, and columns 8 to
        ' 13 with no padding. The whole new row is then selected.
        GRD_ExportObjs.AutoSizeCols(1, 1, 0)
        GRD_ExportObjs.AutoSizeCols(2, 7, GRIDCELLPADDING)
        GRD_ExportObjs.AutoSizeCols(8, 13, 0)
        GRD_ExportObjs.Select(NewRow, 0, NewRow, 12, True)

        ' Asks FORMOutput to repaint.
        FORMOutput.Invalidate()

    End Sub

    Private Sub BTN_WorkBookPath_Click(sender As System.Object, e As System.EventArgs) Handles BTN_WorkBookPath.Click
        ExistingWorkbookUpdateDialog()

    End Sub


    ''' <summary>
    ''' Lets the user pick an existing .xlsx file, starting from the file name of the current
    ''' LocalWorkbookPathName.
    ''' </summary>
    Private Sub ExistingWorkbookUpdateDialog()
        Dim SFD As New OpenFileDialog
        With SFD
            .Title = "Open Existing Excel File"
            .Filter = "Excel Workbook (*.xlsx)|*.xlsx|All (*.*)|*.*"
            .DefaultExt = ".xlsx"
            .FilterIndex = 1
            .CheckFileExists = True ' warns if it's not there
            .FileName = System.IO.Path.GetFileName(LocalWorkbookPathName)
        End With

        ' On OK the path is stored and then checked and shown through CheckFileAndDisplayPath. On
        ' cancel nothing changes.
        If SFD.ShowDialog = Windows.Forms.DialogResult.OK Then
            LocalWorkbookPathName = SFD.FileName

        Else
            'do nothing - fail case is to leave TXT_WorkbookPath alone.
            Exit Sub
        End If
        CheckFileAndDisplayPath()
    End Sub

#End Region

#End Region


#Region "Cancel-Ok"

    Private Sub BTN_OK_Click(sender As System.Object, e As System.EventArgs) Handles BTN_OK.Click
        ' Items are saved before the flag is set and the form closes.
        SaveExportItems()
        ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput 'so that the menu option Save Model remains active.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checks every row against the same sheet-name and cell rules as GetCellErrorInfo. Each
    ''' failure is added to ExcelExportMgr's errors, instead of stopping at the first one, and the
    ''' result is False if any rule failed.
    ''' </summary>
    Private Function DataOkOnClose(Optional ByVal ShowForm As Boolean = True) As Boolean
        Dim Success As Boolean = True
        Dim ShowSelection As DialogResult
        Dim I As Integer
        Dim TEMP_Sheet As String
        Dim TEMP_StartCell As String
        Dim TEMP_EndCell As String

        ' An empty grid counts as an error. The row loop then does nothing.
        If GRD_ExportObjs.Rows <= 1 Then
            ExcelExportMgr.AddError("You have not defined any export definitions.")
            Success = False
        End If
        For I = 1 To GRD_ExportObjs.Rows - 1
            TEMP_Sheet = GRD_ExportObjs.TextMatrix(I, 7)
            TEMP_StartCell = GRD_ExportObjs.TextMatrix(I, 8)
            TEMP_EndCell = GRD_ExportObjs.TextMatrix(I, 9)
            If TEMP_Sheet = "" Then
                ExcelExportMgr.AddError("You must enter a valid Worksheet name for row " & CStr(I) & ".")
                Success = False
            ElseIf TEMP_Sheet.Length > 31 Then
                ExcelExportMgr.AddError("You cannot have a Worksheet name greater than 31 characters for row " & CStr(I) & ".")
                Success = False
            ElseIf Not CExcelExportManager.SheetNameIsValid(TEMP_Sheet) Then
                ExcelExportMgr.AddError("You cannot use / or \, [ or ], *, :, or ? characters in a Worksheet name for row " & CStr(I) & ".")
                Success = False
            End If

            If Not CExcelExportManager.CellIsValid(TEMP_StartCell) Then
                ExcelExportMgr.AddError("Row " & CStr(I) & " has an invalid start cell. You must enter the Cell in the form of a Column Letter and a Row Number." & vbNewLine & "Example: A1")
                Success = False
            End If

            ' The end cell is checked only when the start cell text is not empty.
            If (TEMP_StartCell <> "") AndAlso Not CExcelExportManager.CellIsValid(TEMP_EndCell) Then
                ExcelExportMgr.AddError("Your starting cell will potentially push data past a valid end cell for row " & CStr(I) & ".")
                Success = False
            End If
        Next

        Return Success
    End Function

    ''' <summary>
    ''' Copies the state from PreviousExcelExportMgr back into ExcelExportMgr, replacing changes
    ''' made in this session, then closes.
    ''' </summary>
    Private Sub BTN_Cancel_Click(sender As System.Object, e As System.EventArgs) Handles BTN_Cancel.Click
        ExcelExportMgr.CopyMeFrom(PreviousExcelExportMgr)
        Me.Close()
    End Sub

#End Region

#Region "Grid Exports -- Check Marks"

    ''' <summary>
    ''' Checks column 1 for every data row in one range assignment. LoadFlag is True during the
    ''' write, and errors are skipped only when EXE_Mode is set.
    ''' </summary>
    Private Sub BTN_SelectGridVariable_All_Click(sender As Object, e As System.EventArgs) Handles BTN_SelectGridVariable_All.Click
        Dim I As Integer
        Dim Col As Integer

        If EXE_Mode Then On Error Resume Next

        Col = 1
        LoadFlag = True
        With GRD_ExportObjs
            .Cell(CellPropertySettings.flexcpChecked, 1, Col, .Rows - 1, Col) = CellCheckedSettings.flexChecked
        End With
        LoadFlag = False

        ColorExampleGrid()

    End Sub

    ''' <summary>
    ''' Toggles column 1 row by row. Any state other than checked becomes checked.
    ''' </summary>
    Private Sub BTN_SelectGridVariable_Invert_Click(sender As Object, e As System.EventArgs) Handles BTN_SelectGridVariable_Invert.Click
        Dim I As Integer
        Dim Col As Integer

        If EXE_Mode Then On Error Resume Next
        Col = 1
        LoadFlag = True
        With GRD_ExportObjs
            For I = 1 To .Rows - 1
                If .Cell(CellPropertySettings.flexcpChecked, I, Col, I, Col) = CellCheckedSettings.flexChecked Then
                    .Cell(CellPropertySettings.flexcpChecked, I, Col, I, Col) = CellCheckedSettings.flexUnchecked
                Else
                    .Cell(CellPropertySettings.flexcpChecked, I, Col, I, Col) = CellCheckedSettings.flexChecked
                End If
            Next
        End With
        LoadFlag = False

        ColorExampleGrid()
    End Sub

    ''' <summary>
    ''' Unchecks column 1 for every data row, with the same LoadFlag and EXE_Mode handling as the
    ''' check-all button.
    ''' </summary>
    Private Sub BTN_SelectGridVariable_None_Click(sender As Object, e As System.EventArgs) Handles BTN_SelectGridVariable_None.Click
        Dim I As Integer
        Dim Col As Integer

        If EXE_Mode Then On Error Resume Next
        Col = 1
        LoadFlag = True
        With GRD_ExportObjs
            .Cell(CellPropertySettings.flexcpChecked, 1, Col, .Rows - 1, Col) = CellCheckedSettings.flexUnchecked
        End With
        LoadFlag = False

        ColorExampleGrid()

    End Sub

#End Region

#Region "Methods"


    ''' <summary>
    ''' Returns "A1" for grid row 1 and an empty string for every other row, which the user then
    ''' fills in.
    ''' </summary>
    Friend Function DetermineStartCell(ByVal CurrentGridRow As Integer) As String
        If CurrentGridRow = 1 Then
            DetermineStartCell = "A1"
        Else
            'Can't determine logically since user can put things in directions other than "Down"
            'And, the starting cell per row in the spreadsheet, needs to match what the code would generate ok.
            DetermineStartCell = ""
        End If
    End Function

#End Region

End Class
