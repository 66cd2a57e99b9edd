Option Explicit On
Option Infer Off
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Core
Imports AFT.RegExp
Imports AFT.Clipboard
Imports Microsoft.Office.Interop.Excel

Partial Friend Class CExcelExportManager

#Region "Member Variables"

#End Region

#Region "Member Functions and Subroutines"
   
    ''' <summary>
    ''' Excel started by this export is closed without saving and quit. If only the workbook is new,
    ''' just that workbook is closed and the user's Excel stays open.
    ''' </summary>
    Private Sub ExitExcelIfNeeded()

        If Me.IsNewInstanceOfExcel And (Me.ExcelApp IsNot Nothing) Then
            If Me.ExcelWorkbook IsNot Nothing Then Me.ExcelWorkbook.Close(False)
            Me.ExcelApp.Quit()
        ElseIf (Me.IsNewWorkbook) AndAlso (Me.ExcelWorkbook IsNot Nothing) Then
            Me.ExcelWorkbook.Close(False)
        End If

    End Sub
    
    Private Sub RemoveSheet1FromExcel()

        '
        'Purpose:      This routine will try to find the "Sheet1" worksheet.
        '              If found, it will delete it from Excel.
        '

        Dim i As Integer

        Me.ExcelWorksheet = Nothing

        If Me.ExcelWorkbook IsNot Nothing Then
            ' Sheets is 1-based. The loop must stop after a delete, because the collection shrinks
            ' and later indexes would run past Count.
            For i = 1 To Me.ExcelWorkbook.Sheets.Count
                If (Me.ExcelWorkbook.Sheets(i).Name = "Sheet1") Then
                    'Delete sheet1
                    Me.ExcelWorkbook.Sheets(i).Delete()
                    Exit For
                End If
            Next
        End If

    End Sub
    
    Private Sub BuildExportGuide(Optional ByVal IsBatchMode As Boolean = False)

        '
        'Purpose:      This routine will create a sheet in Excel called Export Guide
        '              and adds a list of items and values that were exported to the
        '              workbook.
        '


        Dim j As Integer
        Dim ErrMsg As String
        Dim ErrCode As Integer
        Dim ColNdx As Integer
        Dim RowNdx As Integer

        'Function call parameter variables
        Dim ColAlpha As String
        Dim Ndx As Integer


        Me.ExcelWorksheet = Nothing

        'Exit if nothing to do.
        If (Me.ExcelWorkbook Is Nothing) Then
            ' A batch run that has stopped exits without reporting an error.
            If (IsBatchMode) AndAlso (Me.StopProcessing) Then
                Exit Sub
            ElseIf (Not (IsBatchMode)) OrElse (IsBatchMode AndAlso (Me.ExportCancelled OrElse Me.ExceptionThrown)) Then
                AddError(AFTAppName & " could not find a workbook to write to. Please try again.")
                Exit Sub
            End If
            Exit Sub
        End If

        'Look for a worksheet called Export Guide.
        For j = 1 To Me.ExcelWorkbook.Sheets.Count
            If (Me.ExcelWorkbook.Sheets(j).Name = "Export Guide") Then
                'If it exists set the ExcelWorksheet variable and clear the sheet of all cells 
                Me.ExcelWorksheet = CType(Me.ExcelWorkbook.Sheets(j), Microsoft.Office.Interop.Excel.Worksheet)
                ' An existing guide is emptied so stale rows from an earlier export do not remain.
                Me.ExcelWorksheet.Cells.Clear()
                Exit For
            End If
        Next
        If (Me.ExcelWorksheet Is Nothing) Then
            'No Export Guide worksheet found, so add and name the worksheet "Export Guide."
            Try
                Me.ExcelWorksheet = CType(Me.ExcelWorkbook.Worksheets.Add, Microsoft.Office.Interop.Excel.Worksheet)
                ' Moving before the first worksheet makes the guide the first tab.
                Me.ExcelWorksheet.Move((Me.ExcelWorkbook.Worksheets(1)))
                Try
                    ' If the name is rejected, the unnamed sheet is deleted so no stray sheet is
                    ' left behind.
                    Me.ExcelWorksheet.Name = "Export Guide"
                Catch ex As Exception
                    'The Export Guide worksheet name is invalid for Excel worlbooks.
                    Me.ExcelWorksheet.Delete()
                    AddError("The Worksheet name ""Export Guide"" could not be added to Excel because it is an invalid name.")
                    Me.ExcelWorksheet = Nothing
                End Try
            Catch ex As Exception
                AddError("The Worksheet name ""Export Guide"" could not be added to Excel because there are too many sheets in the Workbook """ & Me.ExcelWorkbook.Name & """.")
                Me.ExcelWorksheet = Nothing
            End Try
        End If
        If (Me.ExcelWorksheet IsNot Nothing) Then

            ErrMsg = ""
            ErrCode = 0

            ' A1 gives row 1 and column 1 as the starting cell.
            ConvertExcelCellReferenceToRC("A1", RowNdx, ColNdx, ColAlpha)

            'Write the Input File header on the Export Guide sheet.
            ErrMsg = LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Input File") & ": " & ProjectPathName
            CheckForCellData(Me.ExcelWorkbook.Name, Me.ExcelWorksheet, WhatDataIsOverwritten.GuideData, ErrCode, RowNdx, ColNdx)
            Me.ExcelWorksheet.Cells(RowNdx, ColNdx).Value2 = ErrMsg

            'Write the Title on the Export Guide sheet.
            RowNdx += 1
            ErrMsg = LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Title") & ": " & OutputData.Title.Trim
            CheckForCellData(Me.ExcelWorkbook.Name, Me.ExcelWorksheet, WhatDataIsOverwritten.GuideData, ErrCode, RowNdx, ColNdx)
            Me.ExcelWorksheet.Cells(RowNdx, ColNdx).Value2 = ErrMsg

            'Write the Scenario on the Export Guide sheet.
            RowNdx += 1
            ErrMsg = LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Scenario") & ": " & ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).FullPath
            CheckForCellData(Me.ExcelWorkbook.Name, Me.ExcelWorksheet, WhatDataIsOverwritten.GuideData, ErrCode, RowNdx, ColNdx)
            Me.ExcelWorksheet.Cells(RowNdx, ColNdx).Value2 = ErrMsg

            'Write the Analysis Run On Date on the Export Guide sheet.
            RowNdx += 1
            ErrMsg = LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Analysis run on") & ": " & SolveMod.StartDateAndTime
            CheckForCellData(Me.ExcelWorkbook.Name, Me.ExcelWorksheet, WhatDataIsOverwritten.GuideData, ErrCode, RowNdx, ColNdx)
            Me.ExcelWorksheet.Cells(RowNdx, ColNdx).Value2 = ErrMsg

            'Write the Export Run On Date on the Export Guide sheet.
            RowNdx += 1
            ErrMsg = LanguageObj.GetLangString(LangGroupEnum.langgroupEXCEL_INFO, "Export run on") & ": " & Now()
            CheckForCellData(Me.ExcelWorkbook.Name, Me.ExcelWorksheet, WhatDataIsOverwritten.GuideData, ErrCode, RowNdx, ColNdx)
            Me.ExcelWorksheet.Cells(RowNdx, ColNdx).Value2 = ErrMsg

            'Write the Output File on the sheet.
            RowNdx += 1
            ErrMsg = LanguageObj.GetLangString(LangGroupEnum.langgroupSOLUTION_INFO, "Output File") & ": " & ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).TransientOutputFileNameFullPath
            CheckForCellData(Me.ExcelWorkbook.Name, Me.ExcelWorksheet, WhatDataIsOverwritten.GuideData, ErrCode, RowNdx, ColNdx)
            Me.ExcelWorksheet.Cells(RowNdx, ColNdx).Value2 = ErrMsg

            'Add two rows of space.
            RowNdx += 2


            ' The header fills rows 1 to 6 and the list starts at row 8, leaving row 7 blank. The
            ' list is cleared first so entries from an earlier build are not repeated.
            ClearCombinedList()

            ' Only per-scenario batch exports pass the saved starting scenario, error and task
            ' indexes.
            If (IsBatchMode) And (Me.BatchExportMode = BatchExportModeEnum.PerScenario) Then
                BuildCombinedList(IsBatchMode, True, Me.StartingScenarioIndex, Me.ErrorListStartingIndex, Me.CompletedTaskListStartingIndex)
            Else
                BuildCombinedList(IsBatchMode, True)
            End If


            ' Eight spaces are tested before four because any entry with eight also contains four.
            ' For example, "        Item" loses four characters and goes two columns right of
            ' ColNdx, into column C.
            For Each ErrMsg In GetCombinedList()
                Ndx = 0
                Select Case True
                    Case ErrMsg.Contains("        ")
                        Ndx += 2
                        ErrMsg = ErrMsg.Substring(4)
                    Case ErrMsg.Contains("    ")
                        Ndx += 1
                        ErrMsg = ErrMsg.Substring(2)
                End Select
                ' Blank entries write nothing but still take a row, leaving a gap in the list.
                If ErrMsg <> "" Then
                    CheckForCellData(Me.ExcelWorkbook.Name, Me.ExcelWorksheet, WhatDataIsOverwritten.GuideData, ErrCode, RowNdx, ColNdx + Ndx)
                    Me.ExcelWorksheet.Cells(RowNdx, ColNdx + Ndx).Value2 = ErrMsg
                End If
                RowNdx += 1
            Next

            ' The list is cleared again so it does not carry into the next build.
            ClearCombinedList()

        End If

    End Sub

    ''' <summary>
    ''' The worksheet is released before the workbook and the workbook before the application. The
    ''' flags are reset so the next export decides afresh what to close.
    ''' </summary>
    Private Sub ReleaseExcelObjects()

        ReleaseObject(Me.ExcelWorksheet)

        ReleaseObject(Me.ExcelWorkbook)

        ReleaseObject(Me.ExcelApp)

        Me.ExcelWorksheet = Nothing
        Me.ExcelWorkbook = Nothing
        Me.ExcelApp = Nothing

        Me.IsNewInstanceOfExcel = False
        Me.IsNewWorkbook = False

    End Sub

    ''' <summary>
    ''' Releases until Marshal.ReleaseComObject reports a count of zero, because one call only drops
    ''' one reference and Excel may stay running while any remain. Passing Nothing or a non-COM
    ''' object throws, which is caught, and GC.Collect still runs.
    ''' </summary>
    Private Sub ReleaseObject(obj As Object)
        Try
            Dim iReleaseBalance As Int32 = 0
            Do
                iReleaseBalance = Marshal.ReleaseComObject(obj)
            Loop While iReleaseBalance > 0
        Catch ex As System.Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub

#End Region

End Class
