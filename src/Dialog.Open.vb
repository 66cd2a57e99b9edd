' Opens and merges model files. OpenProjectDialog settles any unsaved changes, takes a path from
' the user, sets ProjectPathName and the current directory, and then hands over to OldProject.
' OpenBuildFile reads the file one section at a time, in a fixed order. Key-line sections are
' loaded with NEWLoadHeadingData and skipped when NumItems is 0, while list sections are located
' with NEWFindHeading so that their reader goes on from the next line. Each failure path closes
' the file, and all but the declined conversion show a message and set Errnum to -1. MergeModel
' copies the junction and pipe records of another file's first scenario into a clipboard-style
' string and passes it to ProcessClipStr.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms

Partial Module Dialog

    ''' <summary>
    ''' File > Open. Offers to save a changed model, lets the user pick a model file and opens it
    ''' through OldProject, as the recent-file entries of the File menu do.
    ''' </summary>
    Friend Sub OpenProjectDialog()
        ' Set by SaveProjectDialog; it comes back True when the user backed out of the save.
        Dim Cancel As Boolean
        Dim Resp As DialogResult
        Dim Msg As String
        ' Both names start empty and are filled ByRef by BrowseToFile.
        Dim FullPath As String = ""
        Dim FileName As String = ""

        ' Only these two unsaved states trigger the prompt; for any other ModelSavedFlag value the
        ' dialog goes straight to the file picker.
        If ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput Or ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedEraseOutputRequired Then

            Msg = "Save changes to '" & ProjectName & "'?"
            ' Cancel leaves the current model open and unchanged, Yes saves it first, and No
            ' discards the changes.
            Resp = ShowMessage(Msg, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning, FORMMDI)

            If Resp = DialogResult.Cancel Then Exit Sub
            If Resp = DialogResult.Yes Then
                ' If the save did not finish, the open is abandoned so the unsaved changes are
                ' kept.
                Cancel = False
                Call SaveProjectDialog(Cancel, True)
                If Cancel Then Exit Sub
            Else
                ' Delete the UnSavedOutFiles
                ScenarioMgr.ActiveScenario.ScenarioDataSavedFlag = False
                ScenarioMgr.DeleteAllUnSavedOutFiles()
            End If
        End If

        ' BrowseToFile gives OK only when a file was picked, and fills both names.
        If BrowseToFile("Open " & AFTAppNameVer & " Model", FullPath, FileName) <> DialogResult.OK Then Exit Sub

        ' The FileName filled by BrowseToFile is not used; both project names come from the full
        ' path.
        ProjectPathName = FullPath
        ' ProjectName therefore holds the trimmed full path, which is what the next save prompt
        ' will show.
        ProjectName = ProjectPathName.Trim

        ' The current directory is set to the project folder before the open, so relative paths
        ' resolve against it.
        Environment.CurrentDirectory = GetFolderPathOnly(ProjectPathName)
        ' OldProject relies on ProjectPathName and the current directory, so both are set before
        ' this call.
        Call OldProject() 'Version controlled open (calls OpenNamedBuildFile)

        ' Fills the undefined objects lists once the open has finished, as MNU_FilePrevious does.
        FORMWorkspace.UndefinedObjectsForm1.LoadListBoxes()

    End Sub

    ''' <summary>
    ''' Reads the model file ProjectPathName into the project objects that OldProject has just
    ''' cleared and initialized, in the order SaveBuildFile writes it, and loads the starting
    ''' scenario. Errnum is 0 when the model was loaded and -1 when it was not (OpenNamedBuildFile
    ''' then starts a new model).
    ''' </summary>
    Friend Sub OpenBuildFile(ByRef Errnum As Integer)
        Dim FileNum As Integer
        Dim ErrString As String = ""
        Dim Msg As String
        Dim FileFromOtherApp As Boolean
        Dim OrigFileAppNum As GlobalMod.appNumbers
        Dim OrigFileVer As Single
        Dim ErrorFlag As Integer
        Dim NumItems As Integer
        ' Shared by every preference reader below, and by the scenario manager reader, through the
        ' same variable.
        Dim AllRequired As Integer = 0
        Dim LineNum As Integer
        Dim LineText As String = ""
        Dim RetVal As Integer
        Dim GSCNeeded, XTSNeeded, APSNeeded, ANSNeeded As Boolean
        Dim SaveWorkspacePrefData As WorkspaceInfo
        Dim StartingPath As String

        ' Only the failure paths change this to -1, so reaching the end of the Try block leaves it
        ' at 0.
        Errnum = 0
        Cursor.Current = Cursors.WaitCursor

        ' A failed open is detected in two ways: an error text from NewFileOpen, or a false result
        ' from NewFileOK.
        FileNum = newFreeFile()
        ErrString = NewFileOpen(FileNum, ProjectPathName)
        If Not String.IsNullOrEmpty(ErrString) OrElse Not NewFileOK(FileNum) Then
            Cursor.Current = Cursors.Default
            Msg = "The following error occurred while opening the file:" & vbCrLf & vbCrLf
            Msg = Msg & "".PadLeft(6) & ProjectPathName & vbCrLf & "".PadLeft(6) & ErrString
            Call ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' The handle is closed here even though the open itself failed.
            NewFileClose(FileNum)
            Errnum = -1
            Exit Sub
        End If

        ' Header line: product and version of the file.
        If FileOK(FileNum, FileFromOtherApp, OrigFileAppNum, OrigFileVer, ErrorFlag) = False Then
            ' When the header passes, FileOK has filled OrigFileAppNum and OrigFileVer, which the
            ' later readers use to interpret the file's layout.
            NewFileClose(FileNum)
            Errnum = -1
            Exit Sub
        End If

        ' Any exception raised by a reader is logged in the Catch block, and control then falls
        ' through to ReadFailed, where its message is shown.
        Try
            FORMMDI.displayStatus("Opening File - Header Information")

            ' [APPLICATION]: the version the model was first built with and the modules it uses.
            ' A module the file uses stays on only where it is already enabled (licensed); the file
            ' never turns on a module by itself.
            NEWLoadHeadingData(FileNum, "[APPLICATION]", NumItems, False, False)
            ' A NumItems of 0 means the heading is absent or empty; the section is skipped and the
            ' current values stay as they are.
            If NumItems > 0 Then
                ' LineNum is reset to 0 before each lookup, because GetInputLine leaves it above 0
                ' only when it finds the key.
                LineNum = 0
                GetInputLine("Original Version", LineNum, LineText, ErrString)
                If LineNum > 0 Then ProjectOrigAppVer = LineText
                ' Each flag starts as the enabled state, so a missing key keeps the module as it
                ' is now.
                GSCNeeded = GSCEnabled
                XTSNeeded = XTSEnabled
                APSNeeded = APSEnabled
                ANSNeeded = ANSEnabled
                LineNum = 0
                GetInputLine("GSC Use", LineNum, LineText, ErrString)
                If LineNum > 0 Then GSCNeeded = CBoolean(LineText)
                LineNum = 0
                GetInputLine("XTS Use", LineNum, LineText, ErrString)
                If LineNum > 0 Then XTSNeeded = CBoolean(LineText)
                LineNum = 0
                GetInputLine("APS Use", LineNum, LineText, ErrString)
                If LineNum > 0 Then APSNeeded = CBoolean(LineText)
                LineNum = 0
                GetInputLine("ANS Use", LineNum, LineText, ErrString)
                If LineNum > 0 Then ANSNeeded = CBoolean(LineText)
                ' For example, "XTS Use" True with XTSEnabled False gives False. SSL and PFA are
                ' passed as their current enabled states, whatever the file says.
                SetupNeededModules(GSCNeeded And GSCEnabled, XTSNeeded And XTSEnabled, SSLEnabled, APSNeeded And APSEnabled, ANSNeeded And ANSEnabled, PFAEnabled)
            End If

            ' Preference sections: each reader takes the key lines loaded under its header.
            FORMMDI.displayStatus("Opening File - Toolbox Preferences")
            ' The section headers come from DatabaseObj(1), so their text matches what the save
            ' writes; header 9 is the section whose body SaveMDPref writes.
            NEWLoadHeadingData(FileNum, DatabaseObj(1).GetDBSectionHeader(6, False), NumItems, False, False)
            If NumItems > 0 Then ToolboxPrefRead(AllRequired, ErrString)

            FORMMDI.displayStatus("Opening File - Print Page Config")
            NEWLoadHeadingData(FileNum, DatabaseObj(1).GetDBSectionHeader(23, False), NumItems, False, False)
            If NumItems > 0 Then PrintPageConfigRead(ErrString)

            FORMMDI.displayStatus("Opening File - Graph Format")
            NEWLoadHeadingData(FileNum, DatabaseObj(1).GetDBSectionHeader(21, False), NumItems, False, False)
            If NumItems > 0 Then GraphPreferencesRead(AllRequired, ErrString)

            FORMMDI.displayStatus("Opening File - Workspace Preferences")
            NEWLoadHeadingData(FileNum, DatabaseObj(1).GetDBSectionHeader(5, False), NumItems, False, False)
            If NumItems > 0 Then
                ' The preferences before the read are kept, so UpdateViewSettings can compare.
                SaveWorkspacePrefData = WorkspacePref
                ' Both readers take their keys from the same set of lines loaded under the
                ' workspace header.
                WorkspacePrefRead(AllRequired, ErrString)
                WorkspaceFlowSymbolRead(AllRequired, ErrString)
                UpdateViewSettings(WorkspacePref, FORMWorkspace.DiagramWS, SaveWorkspacePrefData, True)
            End If

            FORMMDI.displayStatus("Opening File - Parameter Preferences")
            NEWLoadHeadingData(FileNum, DatabaseObj(1).GetDBSectionHeader(7, False), NumItems, False, False)
            If NumItems > 0 Then ParamPrefRead(AllRequired, ErrString)

            FORMMDI.displayStatus("Opening File - Unit Preferences")
            NEWLoadHeadingData(FileNum, DatabaseObj(1).GetDBSectionHeader(8, False), NumItems, False, False)
            If NumItems > 0 Then UnitPrefRead(AllRequired, ErrString, False)

            FORMMDI.displayStatus("Opening File - Model Data Preferences")
            NEWLoadHeadingData(FileNum, DatabaseObj(1).GetDBSectionHeader(9, False), NumItems, False, False)
            ' Unlike the other preference readers, MDPrefRead also receives the file's product and
            ' version.
            If NumItems > 0 Then MDPrefRead(AllRequired, ErrString, OrigFileAppNum, OrigFileVer)

            FORMMDI.displayStatus("Opening File - Sizing Preferences")
            ' The sections from here on use fixed header strings rather than database section
            ' headers.
            NEWLoadHeadingData(FileNum, "[SIZING PREFERENCES]", NumItems, False, False)
            If NumItems > 0 Then SizingPrefs.ReadSizingPrefs(ErrString)

            FORMMDI.displayStatus("Opening File - Annotations")
            NEWLoadHeadingData(FileNum, "[ANNOTATIONS]", NumItems, False, False)
            If NumItems > 0 Then AnnotationMgr.ReadAllAnnotations(FileNum, ErrString, OrigFileAppNum, OrigFileVer)

            FORMMDI.displayStatus("Opening File - Bookmarks")
            NEWLoadHeadingData(FileNum, "[BOOKMARKS]", NumItems, False, False)
            If NumItems > 0 Then Bookmarks.ReadAllBookmarks(FileNum, ErrString)

            ' The workspace groups: the scenarios read below are given them.
            FORMMDI.displayStatus("Opening File - Groups")
            NEWLoadHeadingData(FileNum, "[GROUPS]", NumItems, False, False)
            If NumItems > 0 Then WkspGroups.ReadAllGroups(ErrString)

            FORMMDI.displayStatus("Opening File - Design Alerts")
            NEWLoadHeadingData(FileNum, "[DESIGN ALERTS]", NumItems, False, False)
            If NumItems > 0 Then DesignAlertMgr.ReadAllDesignAlerts(FileNum, True, ErrString)

            FORMMDI.displayStatus("Opening File - Events")
            NEWLoadHeadingData(FileNum, "[EVENT LISTS]", NumItems, False, False)
            If NumItems > 0 Then ReadAllEvents(FileNum, ErrString)

            FORMMDI.displayStatus("Opening File - Graph Groups")
            NEWLoadHeadingData(FileNum, "[GRAPH GROUPS]", NumItems, False, False)
            If NumItems > 0 Then CGraphGroup.ReadAllGraphGroups(ErrString)
            FORMMDI.displayStatus("Opening File - Graph List Items")
            NEWLoadHeadingData(FileNum, "[GRAPH LIST ITEMS]", NumItems, False, False)
            If NumItems > 0 Then CGraphSet.ReadAllGraphSets(ErrString)
            ' This runs even when neither graph section was found, so the graph list always
            ' reflects what was read, even if that is nothing.
            FORMMDI.GraphList.GraphStateLoadList(-1)

            ' The GSC section is read only when GSCEnabled is true at this point; otherwise it
            ' stays unread.
            If GSCEnabled = True Then
                FORMMDI.displayStatus("Opening File - GSC Data")
                NEWLoadHeadingData(FileNum, "[GSC DATA]", NumItems, False, False)
                If NumItems > 0 Then GSCManager.ReadAllData(FileNum, ErrString)
            End If

            FORMMDI.displayStatus("Opening File - Excel Export Data")
            NEWLoadHeadingData(FileNum, "[EXCEL EXPORT DATA]", NumItems, False, False)
            If NumItems > 0 Then ExcelExportMgr.ReadAllExcelExportData(FileNum, ErrString)

            FORMMDI.displayStatus("Opening File - Output Notes")
            NEWLoadHeadingData(FileNum, "[OUTPUT NOTES]", NumItems, False, False)
            If NumItems > 0 Then OutputNotesMgr.ReadAllOutputNoteData(FileNum, ErrString)

            ' Sizing lists and constraint sets: each reader starts on the line after its header.
            FORMMDI.displayStatus("Opening File - Pipe Sizing Parameters")
            ' ErrorFlag is 0 only when the heading was found. A missing list or constraint set is
            ' skipped without failing the open.
            NEWFindHeading(FileNum, "[PIPE SIZE RANGES]", ErrorFlag, False, False)
            If ErrorFlag = 0 Then ReadPipeSizeRangesFromFile(FileNum, OrigFileAppNum, OrigFileVer)
            NEWFindHeading(FileNum, "[PIPE CONSTRAINT SETS]", ErrorFlag, False, False)
            If ErrorFlag = 0 Then PipeConstraints.ReadConstraintSetsFromFile(FileNum, ErrorFlag)

            FORMMDI.displayStatus("Opening File - Control Valve Sizing Parameters")
            NEWFindHeading(FileNum, "[CONTROL VALVE LISTS]", ErrorFlag, False, False)
            If ErrorFlag = 0 Then ReadCVListsFromFile(FileNum)
            NEWFindHeading(FileNum, "[CONTROL VALVE CONSTRAINT SETS]", ErrorFlag, False, False)
            If ErrorFlag = 0 Then CVConstraints.ReadConstraintSetsFromFile(FileNum, ErrorFlag)

            FORMMDI.displayStatus("Opening File - Pump Sizing Parameters")
            NEWFindHeading(FileNum, "[PUMP LISTS]", ErrorFlag, False, False)
            If ErrorFlag = 0 Then ReadPumpListsFromFile(FileNum)
            NEWFindHeading(FileNum, "[PUMP CONSTRAINT SETS]", ErrorFlag, False, False)
            If ErrorFlag = 0 Then PumpConstraints.ReadConstraintSetsFromFile(FileNum, ErrorFlag)

            FORMMDI.displayStatus("Opening File - Junction Sizing Parameters")
            NEWFindHeading(FileNum, "[JUNCTION LISTS]", ErrorFlag, False, False)
            If ErrorFlag = 0 Then ReadJctListsFromFile(FileNum)
            NEWFindHeading(FileNum, "[JUNCTION CONSTRAINT SETS]", ErrorFlag, False, False)
            If ErrorFlag = 0 Then JctConstraints.ReadConstraintSetsFromFile(FileNum, ErrorFlag)

            ' The scenario manager, then every scenario's sections, junctions, pipes and archived
            ' results. SaveBuildFile writes "[SCENARIO  MANAGER]" (two spaces) for one demo type.
            FORMMDI.displayStatus("Opening File - Scenario Manager Parameters")
            NEWLoadHeadingData(FileNum, "[SCENARIO MANAGER]", NumItems, False, False)
            ' The two-space heading is the form that SaveBuildFile writes for one demo type.
            If NumItems = 0 Then NEWLoadHeadingData(FileNum, "[SCENARIO  MANAGER]", NumItems, False, False)
            If NumItems = 0 Then
                ErrString = "Can't find heading [SCENARIO MANAGER]"
                ' This jumps out of the Try block to the shared failure path, which shows
                ' ErrString.
                GoTo ReadFailed
            End If
            ' Cleared so that text left by earlier readers does not reach the scenario manager
            ' reader; its outcome is not checked here.
            ErrString = ""
            ScenarioMgr.ScenarioManagerRead(FileNum, OrigFileAppNum, OrigFileVer, AllRequired, ErrString)

            ' A result of -2 means the user declined the conversion, any other nonzero value is a
            ' read error, and 0 is success.
            RetVal = ScenarioMgr.ReadAllScenarios(FileNum, OrigFileAppNum, OrigFileVer)
            If RetVal = -2 Then
                ' The user declined the conversion of an older file.
                NewFileClose(FileNum)
                Cursor.Current = Cursors.Default
                Errnum = -1
                Exit Sub
            ElseIf RetVal <> 0 Then
                ErrString = "Error reading the scenarios"
                GoTo ReadFailed
            End If

            FORMMDI.displayStatus("Opening File - User Fittings & Losses")
            ' The losses and the reference are read in sequence after the scenarios, with no
            ' heading lookup in this method.
            AddLossMgr.ReadUsedLosses(FileNum)

            FORMMDI.displayStatus("Opening File - Reference")
            LoadReference(FileNum, ErrorFlag)

            ' The file is closed before the scenario load; everything after this point works from
            ' the objects already read.
            NewFileClose(FileNum)

            ' Set the model up as after a new project, on the scenario it was saved in.
            FORMMDI.displayStatus("Opening File - Loading Scenario")
            ' An out-of-range start falls back to the first scenario; for example,
            ' InitialScenarioNum 0, or 5 with 3 scenarios, becomes 1.
            If ScenarioMgr.InitialScenarioNum < 1 Or ScenarioMgr.InitialScenarioNum > ScenarioMgr.NumScenarios Then
                ScenarioMgr.InitialScenarioNum = 1
            End If
            ' The analysis type follows whether XTS is enabled once the modules have been set up.
            If XTSEnabled Then
                FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS
            Else
                FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeSteady
            End If
            ' The parent connects are initialized on scenario 1, even when the starting scenario
            ' is another one.
            Call ScenarioMgr.Scenario(1).InitializeParentDBConnects()
            StartingPath = ScenarioMgr.Scenario(ScenarioMgr.InitialScenarioNum).FullPath
            ' CurrentPathName is set before LoadNewScenario, which receives the same path.
            ScenarioMgr.CurrentPathName = StartingPath
            ScenarioMgr.LoadNewScenario(StartingPath, False, False)
            FORMMDI.ScenarioMgrControl1.initialize()

            ' Take the lock on the file that has been opened.
            LockBuildFile(False, "")

            ' The model is marked saved last, so a freshly opened model does not count as changed.
            ModelSavedFlag = ModelSaveFlagEnum.modelIsSaved
            Cursor.Current = Cursors.Default
            FORMMDI.displayStatus(CommonStrings.GetTrimmedScenarioName(ScenarioMgr.CurrentPathName, "Scenario: "))
            ' This exit keeps a successful open from running the ReadFailed code below.
            Exit Sub

        Catch ex As Exception
            WriteLog(ex)
            ErrString = ex.Message
        End Try

' Reached either by a GoTo or after the Catch block. The file is closed again here, and ErrString
' is added to the message only when it is not empty.
ReadFailed:
        NewFileClose(FileNum)
        Cursor.Current = Cursors.Default
        Msg = "The following error occurred while reading the file:" & vbCrLf & vbCrLf
        Msg = Msg & "".PadLeft(6) & ProjectPathName
        If Not String.IsNullOrEmpty(ErrString) Then Msg = Msg & vbCrLf & "".PadLeft(6) & ErrString
        Call ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Errnum = -1

    End Sub

    ''' <summary>
    ''' File > Merge. Adds the junctions and pipes of another model file's first (base) scenario to
    ''' the given workspace: the records are put in the clipboard layout BuildClipString writes and
    ''' added by ProcessClipStr, as a paste is, into the available space.
    ''' </summary>
    Friend Sub MergeModel(ByVal Diagram As AFTDiagram)
        ' Filled by BrowseToFile; only FullPath is used below.
        Dim FullPath As String = ""
        Dim FileName As String = ""
        Dim FileNum As Integer
        Dim ErrString As String
        Dim NumItems As Integer
        Dim LineNum As Integer
        Dim LineText As String = ""
        Dim ScenarioName As String = ""
        Dim IPos As Integer
        Dim DataErr As Integer
        Dim ErrFlag As Integer
        Dim NumberJcts As Integer
        Dim NumberPipes As Integer
        Dim I As Integer
        ' Collects the records line by line, in the clipboard layout that ProcessClipStr reads.
        Dim ClipData As New System.Text.StringBuilder
        Dim ClipString As String
        Dim Msg As String

        If BrowseToFile("Merge " & AFTAppNameVer & " Model", FullPath, FileName) <> DialogResult.OK Then Exit Sub

        Cursor.Current = Cursors.WaitCursor
        FileNum = newFreeFile()
        ErrString = NewFileOpen(FileNum, FullPath)
        ' Every failure in this method goes to MergeFailed, which shows FullPath plus ErrString
        ' when it is set.
        If Not String.IsNullOrEmpty(ErrString) OrElse Not NewFileOK(FileNum) Then GoTo MergeFailed

        ' The base scenario's name is the first field of "Scenario #1" in the scenario manager.
        NEWLoadHeadingData(FileNum, "[SCENARIO MANAGER]", NumItems, False, False)
        If NumItems = 0 Then NEWLoadHeadingData(FileNum, "[SCENARIO  MANAGER]", NumItems, False, False)
        If NumItems = 0 Then ErrString = "Can't find heading [SCENARIO MANAGER]" : GoTo MergeFailed
        LineNum = 0
        ' A LineNum of 0 means "Scenario #1" was not found, so there is no base scenario to merge.
        GetInputLine("Scenario #1", LineNum, LineText, ErrString)
        If LineNum = 0 Then GoTo MergeFailed
        IPos = 1
        ' IPos 1 starts at the beginning of the line, so ScenarioName gets the field up to the
        ' first comma.
        GetStringData(LineText, IPos, sepTypeEnum.SepTypeComma, ScenarioName, DataErr, True)
        ' The name is passed through CommonStrings.AddFluidComma before it goes into the section
        ' headers.
        ScenarioName = CommonStrings.AddFluidComma(ScenarioName, True)

        ' ErrString names the section being read, so a failure message says where the merge
        ' stopped.
        ErrString = "Scenario Junctions"
        ' For a base scenario named Base, the heading looked for is "[JUNCTIONS -- SCENARIO #1 --
        ' Base]".
        NEWFindHeading(FileNum, "[JUNCTIONS -- SCENARIO #1 -- " & ScenarioName & "]", ErrFlag)
        If ErrFlag > 0 Then GoTo MergeFailed
        ' The count line is read first, and then exactly that many following lines are copied,
        ' trimmed, as junction records.
        NEWReadNumberOfItems(FileNum, "NumberOfJunctions", NumberJcts, ErrFlag, False)
        If ErrFlag <> 0 Then GoTo MergeFailed
        ' Str puts a leading space before a non-negative number, so 3 is written as
        ' "NumberOfJunctions= 3".
        ClipData.Append("NumberOfJunctions=" & Str(NumberJcts) & vbCrLf)
        For I = 1 To NumberJcts
            ClipData.Append(NewLineInput(FileNum).Trim & vbCrLf)
        Next I

        ErrString = "Scenario Pipes"
        ' The pipes section is found in the same way, under the same scenario name.
        NEWFindHeading(FileNum, "[PIPES -- SCENARIO #1 -- " & ScenarioName & "]", ErrFlag)
        If ErrFlag > 0 Then GoTo MergeFailed
        NEWReadNumberOfItems(FileNum, "NumberOfPipes", NumberPipes, ErrFlag, False)
        If ErrFlag <> 0 Then GoTo MergeFailed
        ClipData.Append("NumberOfPipes=" & Str(NumberPipes) & vbCrLf)
        For I = 1 To NumberPipes
            ClipData.Append(NewLineInput(FileNum).Trim & vbCrLf)
        Next I

        ' Annotations and raw data sets are written with zero counts, so the string has all four
        ' counts but only junctions and pipes are merged.
        ClipData.Append("NumberOfAnnotations=" & Str(0) & vbCrLf)
        ClipData.Append("NumberOfRawDataSets=" & Str(0) & vbCrLf)
        ' The file is closed before the paste, once all the lines needed are in ClipData.
        NewFileClose(FileNum)

        ClipString = ClipData.ToString
        ErrFlag = 0
        ' The AvailableSpace offset places the merged objects in free space on the diagram, as a
        ' paste is.
        ProcessClipStr(ClipString, ErrFlag, Diagram, WORKMOD.ProcessClipStrOffsetEnum.AvailableSpace)
        Cursor.Current = Cursors.Default
        Exit Sub

MergeFailed:
        ' Also reached when the open failed, so the handle is closed in every failure case.
        NewFileClose(FileNum)
        Cursor.Current = Cursors.Default
        Msg = "The following file cannot be merged:" & vbCrLf & vbCrLf & "".PadLeft(6) & FullPath
        If Not String.IsNullOrEmpty(ErrString) Then Msg = Msg & vbCrLf & "".PadLeft(6) & ErrString
        Call ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

    End Sub

End Module
