' Holds the settings and run-time state for exporting items to Excel, collects per-scenario error
' and completed-task messages, and merges them into one report shown in a dialog. Batch exports
' follow a fixed sequence: SetupBatchRun creates the table of contents and saves the settings it
' overrides, ExportBatchRun runs once per active scenario to name a sheet or file and export, and
' FinalizeBatchRun restores the saved settings and shows the report. BuildCombinedList walks
' ErrorList and CompletedTaskList in step with ScenarioExportList, using "DONE" entries to mark
' where one scenario's messages end.
Imports System.IO
Imports System.Text

Partial Friend Class CExcelExportManager
   Friend Property FileLocationType As Integer
   Friend Property WorkBookPathName As String
   Friend Property ExcelExportFileExists As Boolean = False
   Friend Property ExcelExportDirectoryExists As Boolean = False
   ''' <summary>
   ''' Shared by all instances and keyed by the enum, so Values come back in ascending enum value
   ''' order.
   ''' </summary>
   Friend Shared Property ExportTypeDisplaySortedList As New SortedList(Of CExcelExportManager.ExportTypeEnum, String)
   Friend Property ClearSheetData As Boolean = False
   Friend Property OpenWhenAdding As Boolean = True
   Friend Property ForExistingItems As CExcelExportManager.ExcelExportExistingItemEnum = ExcelExportExistingItemEnum.AddNewItem
   Friend Property AutoExportAfterRun As Boolean = False
   Friend Property BatchExportMode As Integer = 0 '0 = none, 1 = one file, 2 = file for each scenario.
   Friend Property ExportGuide As Boolean = True
   Friend Property ShowSheetCellOverwrites As Boolean = False
   ''' <summary>
   ''' The export items; each one carries an ExportItemID and a SheetName that batch mode 1
   ''' overwrites and later restores.
   ''' </summary>
   Private ExcelExportItemList As List(Of CExcelExportItem)
   ''' <summary>
   ''' The next ID that GetNextExportItemIDToUse hands out, starting at 1.
   ''' </summary>
   Private mvarNextExportItemID As Integer
   Private mvarVersion As Integer
   Private EXCELNUMBERFORMAT As String
   ''' <summary>
   ''' Sentinel integer values, kept negative so they stay apart from ordinary non-negative IDs and
   ''' indexes.
   ''' </summary>
   Friend Const NONE_VALUE As Integer = -1
   Friend Const NA_VALUE As Integer = -999
   Friend Const ALL_VALUE As Integer = -1000
   Friend Const OTHER_VALUE As Integer = -9999
   Friend Const DOES_NOT_EXIST_VALUE As Integer = -99999
   ''' <summary>
   ''' Looked up once, when the class is first used, so they keep the language that was active then.
   ''' </summary>
   Friend Shared NONE_STRING As String = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "None", "", "", "", "")
   Friend Shared NA_STRING As String = LanguageObj.GetLangString(LangGroupEnum.langgroupGENERAL, "N/A", "", "", "", "")
   Friend Shared ALL_STRING As String = LanguageObj.GetLangString(LangGroupEnum.langgroupMENUS, "All", "", "", "", "").ToUpper

   ''' <summary>
   ''' May hold "DONE" entries, which BuildCombinedList reads as the end of one scenario's errors;
   ''' CompletedTaskList uses the same marker.
   ''' </summary>
   Private ErrorList As List(Of String)
   Private CompletedTaskList As List(Of String)
   Private ScenarioExportList As List(Of String)
   Private CombinedErrorAndTaskList As List(Of String)
   ''' <summary>
   ''' Created in both constructors and cleared before each scenario in batch mode 2; nothing in
   ''' this class adds to it.
   ''' </summary>
   Private CollisionOverwriteList As SortedList(Of String, List(Of String))
   ''' <summary>
   ''' Pairs of (scenario full path, sheet name or file path); created only by SetupBatchRun and set
   ''' to Nothing by FinalizeBatchRun, so it is Nothing outside a batch run.
   ''' </summary>
   Private TableOfContentsList As List(Of Tuple(Of String, String))
   Private BatchExportFileList As List(Of String)
   ''' <summary>
   ''' Maps each export item's ID to its own sheet name so FinalizeBatchRun can put the names back
   ''' after mode 1 has overwritten them.
   ''' </summary>
   Private BatchSheetList As SortedList(Of Integer, String)
   Private BatchWorkbookName As String
   ''' <summary>
   ''' The FileLocationType saved before a batch run forces it to 1.
   ''' </summary>
   Private BatchFileLocation As Integer
   Private StartingScenarioIndex As Integer
   Private ErrorListStartingIndex As Integer
   Private CompletedTaskListStartingIndex As Integer
   Private ExcelWorkbook As Microsoft.Office.Interop.Excel.Workbook
   Private ExcelWorksheet As Microsoft.Office.Interop.Excel.Worksheet
   Private ExcelApp As Microsoft.Office.Interop.Excel.Application
   Private IsNewInstanceOfExcel As Boolean
   Private IsNewWorkbook As Boolean
   Private ExportCancelled As Boolean
   Private ExceptionThrown As Boolean
   Private StopProcessing As Boolean


   '*****************************************************************
   ' SharedObjectName  = "ExportTypeDisplaySortedList"
   ' Description       = Rebuilds the ExportTypeDisplaySortedList when needed
   '*****************************************************************
   Friend Shared Sub BuildExportTypeDisplaySortedList()

      ' Clearing first lets this run any number of times; SortedList.Add throws if a key is
      ' already present.
      ExportTypeDisplaySortedList.Clear()

      ExportTypeDisplaySortedList.Add(ExportTypeEnum.SingleValue, LanguageObj.GetLangString(LangGroupEnum.langgroupEXCEL_INFO, "Single Value", "", "", "", ""))
      ExportTypeDisplaySortedList.Add(ExportTypeEnum.Column, LanguageObj.GetLangString(LangGroupEnum.langgroupEXCEL_INFO, "Column", "", "", "", ""))
      ExportTypeDisplaySortedList.Add(ExportTypeEnum.Row, LanguageObj.GetLangString(LangGroupEnum.langgroupEXCEL_INFO, "Row", "", "", "", ""))
      ExportTypeDisplaySortedList.Add(ExportTypeEnum.Table, LanguageObj.GetLangString(LangGroupEnum.langgroupEXCEL_INFO, "Table", "", "", "", ""))
      ExportTypeDisplaySortedList.Add(ExportTypeEnum.Graph, LanguageObj.GetLangString(LangGroupEnum.langgroupEXCEL_INFO, "Graph", "", "", "", ""))
      ExportTypeDisplaySortedList.Add(ExportTypeEnum.Other, LanguageObj.GetLangString(LangGroupEnum.langgroupEXCEL_INFO, "Other", "", "", "", ""))

   End Sub

   ''' <summary>
   ''' Builds the list on first use; a key that is not a defined ExportTypeEnum member throws
   ''' KeyNotFoundException.
   ''' </summary>
   Friend Shared Function GetExportTypeFromKey(Key As Integer) As String
      If ExportTypeDisplaySortedList.Count = 0 Then
         BuildExportTypeDisplaySortedList()
      End If
      Return ExportTypeDisplaySortedList(CType(Key, ExportTypeEnum))
   End Function

   ''' <summary>
   ''' Rebuilds the list on every call, then joins the display strings with "|", for example "Single
   ''' Value|Column|Row|Table|Graph|Other" when the enum values follow that order.
   ''' </summary>
   Friend Shared Function BuildComboListExportType() As String

      BuildExportTypeDisplaySortedList()

      Dim ComboToTopList As New Text.StringBuilder
      Dim bFirstPass As Boolean = True

      For Each ComboToTopString As String In ExportTypeDisplaySortedList.Values
         If Not bFirstPass Then
            ComboToTopList.Append("|")
         Else
            bFirstPass = False
         End If
         ComboToTopList.Append(ComboToTopString)
      Next

      Return ComboToTopList.ToString

   End Function
   ''' <summary>
   ''' Appends one header per scenario; BuildCombinedList matches the Nth header with the Nth
   ''' "DONE"-ended group of errors and of tasks.
   ''' </summary>
   Friend Sub AddScenarioHeaders()
      Dim HeaderString As String = "Information for Scenario Name: " & ScenarioMgr.ActiveScenario.FullPath
      ScenarioExportList.Add(HeaderString)
   End Sub

   Friend Sub ClearAllScenarioHeaders()
      ScenarioExportList.Clear()
   End Sub

   ''' <summary>
   ''' TableOfContentsList gets a Nothing check because it exists only between SetupBatchRun and
   ''' FinalizeBatchRun; every other list is created in the constructors.
   ''' </summary>
   Friend Sub ClearAllErrorsAndCompletedTasks()
      ErrorList.Clear()
      CompletedTaskList.Clear()
      ScenarioExportList.Clear()
      CombinedErrorAndTaskList.Clear()
      If TableOfContentsList IsNot Nothing Then
         TableOfContentsList.Clear()
      End If
      CollisionOverwriteList.Clear()
   End Sub
   ''' <summary>
   ''' Records the active scenario in the table of contents and returns the sheet name (mode 1) or
   ''' full file path (mode 2) to use. Mode 0 returns the input unchanged.
   ''' </summary>
   Friend Function AddScenarioToTableOfContents(FixedName As String) As String
      Select Case BatchExportMode
         Case 0
         Case 1

            ' Counts how many entries already use this exact sheet name, so a repeated name gets a
            ' numeric suffix.
            Dim QualifierCount As Integer = 0

            Dim SheetMatchTOC As Tuple(Of String, String)
            For Each SheetMatchTOC In TableOfContentsList
               If FixedName = SheetMatchTOC.Item2 Then
                  QualifierCount += 1
               End If
            Next

            Dim AddToTableOfContents As Tuple(Of String, String)
            If QualifierCount = 0 Then
               AddToTableOfContents = New Tuple(Of String, String)(ScenarioMgr.ActiveScenario.FullPath, FixedName)
            Else
               'Shorten the Old One
               If FixedName.Length > 28 Then
                  ' Excel caps sheet names at 31 characters, so long names drop their last 3
                  ' characters to leave room for the suffix. Example: a 30-character name seen
                  ' once before becomes 27 characters plus "(2)", which is 30, or a higher number
                  ' if "(2)" is taken.
                  FixedName = FixedName.Substring(0, FixedName.Length - 3) & "(" & CType(NextFreeSuffix(FixedName.Substring(0, FixedName.Length - 3), QualifierCount + 1), String) & ")"
               Else
                  ' Example: "Base" already present once gives NextFreeSuffix("Base", 2), which
                  ' returns 2 unless "Base(2)" exists, so the result is "Base(2)".
                  FixedName = FixedName & "(" & CType(NextFreeSuffix(FixedName, QualifierCount + 1), String) & ")"
               End If
               AddToTableOfContents = New Tuple(Of String, String)(ScenarioMgr.ActiveScenario.FullPath, FixedName)
            End If
            TableOfContentsList.Add(AddToTableOfContents)
         Case 2

            'Need to figure out the increment first
            Dim FolderPath As String = Environment.CurrentDirectory
            ' The count of files already produced numbers the new one. Example: with two files
            ' listed, "Proj" becomes "<current directory>\Proj_3.xlsx".
            Dim Increment As Integer = BatchExportFileList.Count
            'Add the file name to the Batch Export File list
            FixedName = Path.Combine(FolderPath, FixedName & "_" & CType(Increment + 1, String) & ".xlsx")
            Dim AddToTableOfContents As Tuple(Of String, String)
            AddToTableOfContents = New Tuple(Of String, String)(ScenarioMgr.ActiveScenario.FullPath, FixedName)
            TableOfContentsList.Add(AddToTableOfContents)
            BatchExportFileList.Add(FixedName)

      End Select
      Return FixedName
   End Function
   ''' <summary>
   ''' Starts at the given suffix and moves up until BaseName(n) matches no sheet name in the table
   ''' of contents.
   ''' </summary>
   Private Function NextFreeSuffix(BaseName As String, Suffix As Integer) As Integer
      Do While TableOfContentsList.Exists(Function(Entry) Entry.Item2 = BaseName & "(" & CType(Suffix, String) & ")")
         Suffix += 1
      Loop
      Return Suffix
   End Function
   Friend Sub ClearAllTableOfContents()
      TableOfContentsList.Clear()
   End Sub
   Friend Sub ClearAllErrors()
      ErrorList.Clear()
   End Sub
   Friend Sub AddError(ErrorString As String)
      ErrorList.Add(ErrorString)
   End Sub
   ''' <summary>
   ''' List.Remove takes out only the first matching string; a message added twice leaves one copy
   ''' behind.
   ''' </summary>
   Friend Sub RemoveError(ErrorString As String)
      If ErrorList.Contains(ErrorString) Then
         ErrorList.Remove(ErrorString)
      End If
   End Sub
   ''' <summary>
   ''' Hands back the live list rather than a copy, so changes by the caller alter this manager's
   ''' state.
   ''' </summary>
   Friend Function GetErrorList() As List(Of String)
      Return ErrorList
   End Function
   Friend Function GetCombinedList() As List(Of String)
      Return CombinedErrorAndTaskList
   End Function
   Friend Sub ClearCombinedList()
      CombinedErrorAndTaskList.Clear()
   End Sub

   ''' <summary>
   ''' Appends to CombinedErrorAndTaskList and does not clear it first. The ByRef start indexes move
   ''' past each "DONE" that is used, so calling again with the returned values continues with the
   ''' next scenario's messages.
   ''' </summary>
   Friend Sub BuildCombinedList(Optional IsBatchMode As Boolean = False, Optional IsForGuide As Boolean = False, Optional ScenarioStartNumber As Integer = 0, Optional ByRef ErrorListStartIndex As Integer = 0, Optional ByRef CompletedTaskListStartIndex As Integer = 0)

      Dim LevelOne As String = "    "
      Dim LevelTwo As String = "        "

      ' Table-of-contents lines go in for a batch report, or for a batch guide in mode 1; a guide
      ' in mode 2 skips them.
      If (IsBatchMode And Not IsForGuide) Or (IsBatchMode And IsForGuide And BatchExportMode = 1) Then
         For Each SheetMatchTOC As Tuple(Of String, String) In TableOfContentsList
            If BatchExportMode = 1 Then
               CombinedErrorAndTaskList.Add("Scenario " & Chr(34) & SheetMatchTOC.Item1 & Chr(34) & " was exported to sheet " & Chr(34) & SheetMatchTOC.Item2 & Chr(34))
            ElseIf BatchExportMode = 2 Then
               CombinedErrorAndTaskList.Add("Scenario " & Chr(34) & SheetMatchTOC.Item1 & Chr(34) & " was exported to file " & Chr(34) & SheetMatchTOC.Item2 & Chr(34))
            End If
         Next
      End If

      Dim ScenarioHeader As String
      ' Example: ErrorList = {"e1","DONE","DONE"} and two headers. The first scenario lists e1 and
      ' the index moves to 2. The second finds "DONE" right away, reports no errors, and the index
      ' moves to 3.
      For i As Integer = ScenarioStartNumber To ScenarioExportList.Count - 1
         ScenarioHeader = ScenarioExportList.Item(i)
         If CombinedErrorAndTaskList.Count > 0 Then
            CombinedErrorAndTaskList.Add("")
         End If
         CombinedErrorAndTaskList.Add(ScenarioHeader)
         CombinedErrorAndTaskList.Add(LevelOne & "Excel Export Error Information:")
         Dim FFTest As Boolean = True
         ' If no "DONE" comes before the end, every remaining entry is listed, ErrorListStartIndex
         ' stays where it was, and no "no errors" line is added.
         For ErrorIndex As Integer = ErrorListStartIndex To ErrorList.Count - 1
            Dim ErrorItem As String = ErrorList.Item(ErrorIndex)
            If ErrorItem = "DONE" Then
               If FFTest Then
                  'Add Did Not Error
                  CombinedErrorAndTaskList.Add(LevelTwo & "There were no errors to report.")
               End If
               ErrorListStartIndex = ErrorIndex + 1
               Exit For
            Else
               FFTest = False
               CombinedErrorAndTaskList.Add(LevelTwo & ErrorItem)
            End If
         Next
         CombinedErrorAndTaskList.Add("")
         CombinedErrorAndTaskList.Add(LevelOne & "Excel Export Completed Tasks:")
         FFTest = True
         For CompletedTaskIndex As Integer = CompletedTaskListStartIndex To CompletedTaskList.Count - 1
            Dim CompletedTaskItem As String = CompletedTaskList.Item(CompletedTaskIndex)
            If CompletedTaskItem = "DONE" Then
               If FFTest Then
                  'Add Did Not Complete
                  CombinedErrorAndTaskList.Add(LevelTwo & "Excel Export did not complete any tasks. Please check the errors and try again.")
               End If
               CompletedTaskListStartIndex = CompletedTaskIndex + 1
               Exit For
            Else
               FFTest = False
               CombinedErrorAndTaskList.Add(LevelTwo & CompletedTaskItem)
            End If
         Next

         ' A guide in mode 2 covers one scenario only, so it stops after the first header it
         ' processes.
         If IsForGuide And IsBatchMode And BatchExportMode = 2 Then
            Exit For
         End If

      Next

   End Sub
   ''' <summary>
   ''' Builds the report only when the list is empty, so a list already built with particular start
   ''' indexes is shown as it is. ParentForm centres the modal dialog, and Using disposes it once
   ''' the dialog closes.
   ''' </summary>
   Friend Sub DisplayCombinedList(ByRef ParentForm As Form, Optional IsBatchMode As Boolean = False)
      If CombinedErrorAndTaskList.Count = 0 Then
         BuildCombinedList(IsBatchMode)
      End If

      Using Dialog As New InfoForm
      Dialog.HelpButton = False
      Dialog.Text = "Excel Export Manager Report"
      Dialog.LBL_Header.Text = "Excel Export Manager Reported the Following Information:"
      Dialog.HelpTopic = 631
      Dialog.ShowDataWithList(0, 0, CombinedErrorAndTaskList, True, True)
      Dialog.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
      Dialog.ShowDialog(ParentForm)
      End Using
   End Sub
   Friend Sub ClearAllCompletedTasks()
      CompletedTaskList.Clear()
   End Sub
   Friend Sub AddCompletedTask(CompletedTaskString As String)
      CompletedTaskList.Add(CompletedTaskString)
   End Sub
   Friend Sub RemoveCompletedTask(CompletedTaskString As String)
      If CompletedTaskList.Contains(CompletedTaskString) Then
         CompletedTaskList.Remove(CompletedTaskString)
      End If
   End Sub
   Friend Function GetCompletedTaskList() As List(Of String)
      Return CompletedTaskList
   End Function
   ''' <summary>
   ''' Sets WorkBookPathName to the text "None" and starts export item IDs at 1. Every message list
   ''' is created here, which the Add and Clear methods depend on.
   ''' </summary>
   Friend Sub New()
      ExcelExportItemList = New List(Of CExcelExportItem)
      mvarVersion = 1
      EXCELNUMBERFORMAT = "#" & CommonNumbers.GetThousandSepSymbol() & "##0" & CommonNumbers.GetDecimalSymbol() & "####"      'Used to set number format to 1,000.12345
      ErrorList = New List(Of String)
      CompletedTaskList = New List(Of String)
      ScenarioExportList = New List(Of String)
      CombinedErrorAndTaskList = New List(Of String)
      CollisionOverwriteList = New SortedList(Of String, List(Of String))
      StartingScenarioIndex = 0
      ErrorListStartingIndex = 0
      CompletedTaskListStartingIndex = 0
      IsNewInstanceOfExcel = False
      IsNewWorkbook = False
      ExportCancelled = False
      ExceptionThrown = False
      StopProcessing = False
      FileLocationType = 0
      ClearSheetData = False
      mvarNextExportItemID = 1
      WorkBookPathName = "None"
   End Sub
   ''' <summary>
   ''' Resets the run-time state the same way the default constructor does, then copies only the
   ''' saved settings and items from CopyFrom. Messages, batch data and Excel objects are not
   ''' carried over.
   ''' </summary>
   Friend Sub New(CopyFrom As CExcelExportManager)
      ExcelExportItemList = New List(Of CExcelExportItem)
      mvarVersion = 1
      EXCELNUMBERFORMAT = "#" & CommonNumbers.GetThousandSepSymbol() & "##0" & CommonNumbers.GetDecimalSymbol() & "####"      'Used to set number format to 1,000.12345
      ErrorList = New List(Of String)
      CompletedTaskList = New List(Of String)
      ScenarioExportList = New List(Of String)
      CombinedErrorAndTaskList = New List(Of String)
      CollisionOverwriteList = New SortedList(Of String, List(Of String))
      StartingScenarioIndex = 0
      ErrorListStartingIndex = 0
      CompletedTaskListStartingIndex = 0
      IsNewInstanceOfExcel = False
      IsNewWorkbook = False
      ExportCancelled = False
      ExceptionThrown = False
      StopProcessing = False
      CopyMeFrom(CopyFrom)
   End Sub

   ''' <summary>
   ''' Builds a new CExcelExportItem from each source item rather than sharing the source list, and
   ''' keeps mvarNextExportItemID so copied IDs stay unique among newly added items.
   ''' </summary>
   Friend Sub CopyMeFrom(CopyFrom As CExcelExportManager)
      FileLocationType = CopyFrom.FileLocationType
      ExcelExportItemList.Clear()
      Dim ExcelExportItem As CExcelExportItem
      For Each ExcelExportItem In CopyFrom.ExcelExportItemList
         Dim ToAdd As New CExcelExportItem(ExcelExportItem)
         ExcelExportItemList.Add(ToAdd)
      Next
      WorkBookPathName = CopyFrom.WorkBookPathName
      ExcelExportFileExists = CopyFrom.ExcelExportFileExists
      ExcelExportDirectoryExists = CopyFrom.ExcelExportDirectoryExists
      mvarNextExportItemID = CopyFrom.mvarNextExportItemID
      mvarVersion = CopyFrom.mvarVersion
      ClearSheetData = CopyFrom.ClearSheetData
      OpenWhenAdding = CopyFrom.OpenWhenAdding
      ForExistingItems = CopyFrom.ForExistingItems
      AutoExportAfterRun = CopyFrom.AutoExportAfterRun
      BatchExportMode = CopyFrom.BatchExportMode
      ExportGuide = CopyFrom.ExportGuide
      ShowSheetCellOverwrites = CopyFrom.ShowSheetCellOverwrites

   End Sub
   ''' <summary>
   ''' Returns True when a batch run can start. Mode 0 returns False, and so does any mode other
   ''' than 1 or 2, since no branch handles it. Both batch modes save FileLocationType before
   ''' forcing it to 1.
   ''' </summary>
   Friend Function SetupBatchRun() As Boolean
      Select Case BatchExportMode
         Case 0
            Return False
         Case 1
            TableOfContentsList = New List(Of Tuple(Of String, String))
            BatchSheetList = New SortedList(Of Integer, String)
            Dim CanContinue As Boolean = True
            ' Every item must already use the same sheet name: the first item sets the name, and
            ' any later item whose name is not in the list stops the setup. Item IDs must be
            ' distinct, because SortedList.Add throws on a duplicate key.
            For Each ExportItem As CExcelExportItem In ExcelExportItemList
               If BatchSheetList.Count = 0 Then
                  BatchSheetList.Add(ExportItem.ExportItemID, ExportItem.SheetName)
               Else
                  If Not BatchSheetList.ContainsValue(ExportItem.SheetName) Then
                     CanContinue = False
                     BatchSheetList.Clear()
                     BatchSheetList = Nothing
                     Exit For
                  Else
                     BatchSheetList.Add(ExportItem.ExportItemID, ExportItem.SheetName)
                  End If
               End If
            Next
            ' Saved before the check so the failure path just below can put FileLocationType back.
            BatchFileLocation = FileLocationType
            FileLocationType = 1
            If Not CanContinue Then
               ShowMessage("For this option, you need to change your Excel Export Manager to export all items to the same sheet.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
               FileLocationType = BatchFileLocation
               Return False
            End If
            Return True
         Case 2
            TableOfContentsList = New List(Of System.Tuple(Of String, String))
            BatchExportFileList = New List(Of String)
            StartingScenarioIndex = 0
            ErrorListStartingIndex = 0
            CompletedTaskListStartingIndex = 0
            BatchFileLocation = FileLocationType
            FileLocationType = 1
            BatchWorkbookName = WorkBookPathName
            Return True
      End Select
   End Function
   ''' <summary>
   ''' Undoes what SetupBatchRun changed. The report is shown before
   ''' ClearAllErrorsAndCompletedTasks, because clearing first would leave the dialog empty.
   ''' </summary>
   Friend Sub FinalizeBatchRun()
      Select Case BatchExportMode
         Case 0
            Exit Sub
         Case 1
            ' BuildExportGuide runs before the sheet names are restored, so it still sees the last
            ' scenario's sheet name on the items.
            BuildExportGuide(True)
            For Each ExcelExportItem As CExcelExportItem In ExcelExportItemList
               ExcelExportItem.SheetName = BatchSheetList(ExcelExportItem.ExportItemID)
            Next
            FileLocationType = BatchFileLocation
            SetExcelBackToUserMode()
            DisplayCombinedList(FORMMDI, True)
            ClearAllErrorsAndCompletedTasks()
            TableOfContentsList = Nothing
            BatchSheetList.Clear()
            BatchSheetList = Nothing
            ReleaseExcelObjects()
         ' Mode 2 has no per-item sheet names to restore; it puts back the workbook path and
         ' FileLocationType saved in SetupBatchRun.
         Case 2
            ExitExcelIfNeeded()
            DisplayCombinedList(FORMMDI, True)
            WorkBookPathName = BatchWorkbookName
            FileLocationType = BatchFileLocation
            ClearAllErrorsAndCompletedTasks()
            TableOfContentsList = Nothing
            BatchExportFileList.Clear()
            BatchExportFileList = Nothing
            ReleaseExcelObjects()
      End Select
   End Sub
   ''' <summary>
   ''' Run once per scenario between SetupBatchRun and FinalizeBatchRun. Mode 1 points every item at
   ''' a sheet named after the scenario; mode 2 points the workbook at a new numbered file named
   ''' after the project.
   ''' </summary>
   Friend Sub ExportBatchRun()
      Dim ExportNewFileNeeded As Boolean

      Select Case BatchExportMode
         Case 0
            Exit Sub
         Case 1
            Dim SheetName As String = ScenarioMgr.ActiveScenario.Name
            If Not SheetNameIsValid(SheetName) Then
               ' Shortens to exactly 31 characters, Excel's sheet name limit: the first 5
               ' characters, "...", then the last 23. Example: a 40-character name keeps
               ' characters 1 to 5 and 18 to 40.
               If SheetName.Length > 31 Then
                  SheetName = SheetName.Substring(0, 5) & "..." & SheetName.Substring(SheetName.Length - 23)
               End If
               If Not SheetNameIsValid(SheetName) Then
                  SheetName = SheetName.Replace("/", "_")
                  SheetName = SheetName.Replace("\", "_")
                  SheetName = SheetName.Replace("[", "_")
                  SheetName = SheetName.Replace("]", "_")
                  SheetName = SheetName.Replace("*", "_")
                  SheetName = SheetName.Replace(":", "_")
                  SheetName = SheetName.Replace("?", "_")
               End If
            End If
            ' Names shortened or cleaned this way can clash across scenarios;
            ' AddScenarioToTableOfContents adds a numeric suffix to keep each one unique.
            SheetName = AddScenarioToTableOfContents(SheetName)
            For Each ExportItem In ExcelExportItemList
               ExportItem.SheetName = SheetName
            Next
            ExportNewFileNeeded = False
         Case 2
            ' Every character that Path.GetInvalidFileNameChars lists is replaced with "_" before
            ' the name becomes a file path.
            Dim FileName As String = ProjectName
            For Each InvalidFilePathCharacter As Char In IO.Path.GetInvalidFileNameChars
               If FileName.Contains(InvalidFilePathCharacter) Then
                  FileName = FileName.Replace(InvalidFilePathCharacter, "_")
               End If
            Next
            FileName = AddScenarioToTableOfContents(FileName)
            WorkBookPathName = FileName
            CollisionOverwriteList.Clear()
      End Select
      ExportNewFileNeeded = False
      ' The last argument is True for a batch export; the second argument is always False on this
      ' path.
      ExecuteExcelExport(FORMMDI, ExportNewFileNeeded, True)
   End Sub

   ''' <summary>
   ''' The Try block ignores any error from the Excel COM calls, so restoring visibility and screen
   ''' updates cannot stop the batch from finishing.
   ''' </summary>
   Private Sub SetExcelBackToUserMode()
      If ExcelApp Is Nothing Then
         'do nothing
      Else
         If Not ExcelApp.Interactive Then
            ExcelApp.Interactive = True
         End If
         Try
            ExcelApp.Application.Visible = True
            ExcelApp.ScreenUpdating = True
         Catch
         End Try
      End If
   End Sub

   ''' <summary>
   ''' Returns the current value and then increments it. Once the counter reaches Integer.MaxValue
   ''' it stops increasing, so that value is returned again rather than overflowing.
   ''' </summary>
   Friend Function GetNextExportItemIDToUse() As Integer
      Dim NextExportItemID As Integer = mvarNextExportItemID
      If mvarNextExportItemID < Integer.MaxValue Then
         mvarNextExportItemID += 1
      End If
      Return NextExportItemID
   End Function


End Class
