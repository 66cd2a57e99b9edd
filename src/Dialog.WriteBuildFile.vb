' Writes the model to its text input file section by section, reads the written file back to check
' it, imports graph data and opens a build file into the workspace. SaveBuildFile brackets
' WriteBuildFile with SaveProcessStart and SaveProcessEnd. WriteBuildFile writes to a file unit
' that the caller passes in as SuperfileNum or that it opens on ProjectPathName itself. After
' writing, it calls CheckModelFileSave, which uses ModelFileSaveSuccessful to look for a
' "[REFERENCE]" line on disk and offers to retry the save. OpenGraphData turns tab-separated text
' columns into new chart series, and OpenNamedBuildFile clears the workspace, calls OpenBuildFile
' and refreshes the UI according to the error number it returns.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports DevExpress.XtraCharts

Partial Module Dialog

    ''' <summary>
    ''' Entry point for a save. It shows any exception that escapes WriteBuildFile as its full text,
    ''' including the stack trace, in an exclamation box.
    ''' </summary>
    Friend Sub SaveBuildFile(ByVal SuperfileNum As Integer, ByVal StartingScenarioIndex As Integer, ByVal IncludeChildren As Boolean, ByVal ShowStatusMsgs As Boolean, Optional ByVal WriteBackup As Boolean = True)
        Dim LogData As String

        Try
            SaveProcessStart(False)

            ' Exit Sub inside the Try still runs the Finally block, so SaveProcessEnd is paired
            ' with SaveProcessStart even when CheckDemoFileSave refuses the save.
            If CheckDemoFileSave() = False Then Exit Sub
            WriteBuildFile(SuperfileNum, StartingScenarioIndex, IncludeChildren, ShowStatusMsgs, WriteBackup)
        Catch ex As Exception
            LogData = ex.ToString
            ShowMessage(LogData, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
        Finally
            SaveProcessEnd(False)
        End Try
    End Sub

    ''' <summary>
    ''' What SaveBuildFile does once CheckDemoFileSave lets the save go ahead: the backup, the model
    ''' file's header, preference sections, scenario manager and scenarios, the lock and the check of
    ''' the written file.
    ''' </summary>
    Friend Sub WriteBuildFile(ByVal SuperfileNum As Integer, ByVal StartingScenarioIndex As Integer, ByVal IncludeChildren As Boolean, ByVal ShowStatusMsgs As Boolean, ByVal WriteBackup As Boolean)
        Dim Errname As String
        Dim Unitnum As Integer

            ' Errname is only used on the fall-through path after the Catch; a successful write
            ' leaves through Exit Sub before reaching it.
            Errname = ""
            ' A backup is made only when at least one backup is configured, no batch conversion is
            ' running and the caller asked for one.
            If (GeneralPref.NumBackups > 0 And BatchFlagConvertFiles = False) Then
                If WriteBackup = True Then
                    If ShowStatusMsgs = True Then FORMMDI.displayStatus("Creating Backup File")
                    BackupModelFile()
                End If
            End If
            ' A positive SuperfileNum means the caller already holds an open unit, and this
            ' routine writes into it without opening it or closing it on success.
            If SuperfileNum > 0 Then
                Unitnum = SuperfileNum
            Else
                Try
                    Delay(1)
                    Unitnum = FreeFile()
                    ' If the open fails, only a message is shown and Unitnum keeps the number from
                    ' FreeFile, so the first PrintLine below throws and control passes to the
                    ' Catch at the end.
                    FileOpen(Unitnum, ProjectPathName, OpenMode.Output)
                Catch ex As Exception
                    ShowMessage("Failed to open file (may be read-only): " & ProjectPathName, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                End Try
            End If
            Try
                ' The XML model file is written inside the same Try, so an exception there skips
                ' the whole text file and goes straight to the Catch.
                Call WriteXMLModelFile()
                If ShowStatusMsgs = True Then FORMMDI.displayStatus("Saving File - Header Information")
                PrintLine(Unitnum, ToUpperAFT(VERSION.GetAppVersionString(5)) & " " & ToUpperAFT(VERSION.GetAppVersionString(1)) & " INPUT FILE")
                PrintLine(Unitnum, "")
                PrintLine(Unitnum, "[APPLICATION]")
                PrintLine(Unitnum, "AppName= " & AppName)
                PrintLine(Unitnum, "Version= " & AppVersion)
                PrintLine(Unitnum, "License Number= " & AppLicenseNum)
                PrintLine(Unitnum, "Original Version= " & ProjectOrigAppVer)

                PrintLine(Unitnum, "App Protection Type = " & CStr(ProtectionMode))
                If (ProtectionMode = protectmodeEnum.protectmodeUSBKey) Then
                    PrintLine(Unitnum, "App Key Type = " & CStr(AppKeyType))
                End If
                ' An electronic-license ID longer than 12 characters is written masked as its
                ' first 6 characters, "***" and its last 6; a 20-character ID becomes 15
                ' characters. IDs of 12 characters or fewer are written in full.
                If ProtectionMode = protectmodeEnum.protectmodeELicense AndAlso AppProtectionID.Length > 12 Then
                    Dim encrAppProtectionID = AppProtectionID.Substring(0, 6) + "***" + AppProtectionID.Substring(AppProtectionID.Length - 6)
                    PrintLine(Unitnum, "App Protection ID = " & encrAppProtectionID)
                Else
                    PrintLine(Unitnum, "App Protection ID = " & AppProtectionID)
                End If
                ' For Boolean flags, CInt gives -1 for True and 0 for False, so an enabled feature
                ' is written as "-1".
                PrintLine(Unitnum, "GSC Use= " & CStr(CInt(GSCEnabled)))
                PrintLine(Unitnum, "XTS Use= " & CStr(CInt(XTSEnabled)))
                PrintLine(Unitnum, "APS Use= " & CStr(CInt(APSEnabled)))
                PrintLine(Unitnum, "ANS Use= " & CStr(CInt(ANSEnabled)))
                If ShowStatusMsgs = True Then FORMMDI.displayStatus("Saving File - Toolbox Preferences")
                PrintLine(Unitnum, " ")
                ' Each preference section is preceded by a line holding a single space and a
                ' header taken by number from DatabaseObj(1). The sizing section below uses a
                ' literal header instead.
                PrintLine(Unitnum, DatabaseObj(1).GetDBSectionHeader(6, False))
                Call SaveToolboxPref(Unitnum)
                If ShowStatusMsgs = True Then FORMMDI.displayStatus("Saving File - Print Page Config")
                PrintLine(Unitnum, " ")
                PrintLine(Unitnum, DatabaseObj(1).GetDBSectionHeader(23, False))
                Call SavePrintPageConfig(Unitnum)
                If ShowStatusMsgs = True Then FORMMDI.displayStatus("Saving File - Graph Format")
                PrintLine(Unitnum, " ")
                PrintLine(Unitnum, DatabaseObj(1).GetDBSectionHeader(21, False))
                Call SaveGraphConfig(Unitnum)
                If ShowStatusMsgs = True Then FORMMDI.displayStatus("Saving File - Workspace Preferences")
                PrintLine(Unitnum, " ")
                PrintLine(Unitnum, DatabaseObj(1).GetDBSectionHeader(5, False))
                Call SaveWorkspacePref(Unitnum)
                Call SaveWorkspaceSymbPref(Unitnum)
                If ShowStatusMsgs = True Then FORMMDI.displayStatus("Saving File - Parameter Preferences")
                PrintLine(Unitnum, " ")
                PrintLine(Unitnum, DatabaseObj(1).GetDBSectionHeader(7, False))
                Call SaveParamPref(Unitnum)
                If ShowStatusMsgs = True Then FORMMDI.displayStatus("Saving File - Unit Preferences")
                PrintLine(Unitnum, " ")
                PrintLine(Unitnum, DatabaseObj(1).GetDBSectionHeader(8, False))
                Call SaveUnitPref(Unitnum)
                If ShowStatusMsgs = True Then FORMMDI.displayStatus("Saving File - Model Data Preferences")
                PrintLine(Unitnum, " ")
                PrintLine(Unitnum, DatabaseObj(1).GetDBSectionHeader(9, False))
                Call SaveMDPref(Unitnum)
                If ShowStatusMsgs = True Then FORMMDI.displayStatus("Saving File - Sizing Preferences")
                PrintLine(Unitnum, " ")
                PrintLine(Unitnum, "[SIZING PREFERENCES]")
                Call SizingPrefs.PrintSizingPrefs(Unitnum)
                If ShowStatusMsgs = True Then FORMMDI.displayStatus("Saving File - Annotations")
                AnnotationMgr.SaveAllAnnotations(Unitnum)
                If ShowStatusMsgs = True Then FORMMDI.displayStatus("Saving File - Bookmarks")
                Bookmarks.SaveAllBookmarks(Unitnum)

                If ShowStatusMsgs = True Then FORMMDI.displayStatus("Saving File - Groups")
                Dim tempGroupMngr As CGroupManager = New CGroupManager()
                tempGroupMngr.CopyMeFrom(WkspGroups)
                ' An index of 0 means the whole model is saved, so the groups come from the parent
                ' scenario 1. Any other index saves from that scenario down.
                If StartingScenarioIndex = 0 Then
                    ' Reset group names for active scenario to restrict to this model
                    If AllowGeneralScenarioGroups = False Then
                        ' First remove all the groups that are only with this scenario (not for all)
                        ScenarioMgr.ActiveScenario.UpdateCurrentScenarioGroups(False)
                    End If
                    ' Since we are saving the parent scenario to the file, we initialize the WkspGroups using the Parent Scenario
                    ScenarioMgr.Scenario(1).ResetGroupManagerToScenario(WkspGroups, False)
                Else
                    ' We are saving only the children of the selected scenario to the file, we initialize the WkspGroups using the selected Scenario
                    ' The Active scenario is already initializeded for this case (all children get initialized upon activation)
                    ScenarioMgr.Scenario(StartingScenarioIndex).ResetGroupManagerToScenario(WkspGroups, False)
                End If
                WkspGroups.SaveAllGroups(Unitnum)
                WkspGroups.CopyMeFrom(tempGroupMngr)

                If ShowStatusMsgs = True Then FORMMDI.displayStatus("Saving File - Design Alerts")
                DesignAlertMgr.SaveAllDesignAlerts(Unitnum, True)

                If ShowStatusMsgs = True Then FORMMDI.displayStatus("Saving File - Events")
                SaveAllEvents(Unitnum)
                If ShowStatusMsgs = True Then FORMMDI.displayStatus("Saving File - Graph Groups")
                Call CGraphGroup.SaveAllGraphGroups(Unitnum)
                If ShowStatusMsgs = True Then FORMMDI.displayStatus("Saving File - Graph List Items")
                Call CGraphSet.SaveAllGraphSets(Unitnum)
                If (GSCEnabled = True) Then
                    If ShowStatusMsgs = True Then FORMMDI.displayStatus("Saving File - GSC Data")
                    GSCManager.SaveAllData(Unitnum)
                End If
                If ShowStatusMsgs = True Then FORMMDI.displayStatus("Saving File - Excel Export Data")
                ExcelExportMgr.SaveAllExcelExportData(Unitnum)
                If ShowStatusMsgs = True Then FORMMDI.displayStatus("Saving File - Output Notes")
                OutputNotesMgr.SaveAllOutputNoteData(Unitnum)

                If ShowStatusMsgs = True Then FORMMDI.displayStatus("Saving File - Pipe Sizing Parameters")
                ' Pipe sizing parameters are written for size ranges 1 to
                ' NumberOfProjectPipeSizeRanges and constraint sets 1 to NumConstraintSets.
                Call SavePipeOptParameters(Unitnum, 1, NumberOfProjectPipeSizeRanges, 1, PipeConstraints.NumConstraintSets)
                If ShowStatusMsgs = True Then FORMMDI.displayStatus("Saving File - Control Valve Sizing Parameters")
                Call SaveCVOptParameters(Unitnum)
                If ShowStatusMsgs = True Then FORMMDI.displayStatus("Saving File - Pump Sizing Parameters")
                Call SavePumpOptParameters(Unitnum)
                If ShowStatusMsgs = True Then FORMMDI.displayStatus("Saving File - Junction Sizing Parameters")
                Call SaveJctOptParameters(Unitnum)

                If ShowStatusMsgs = True Then FORMMDI.displayStatus("Saving File - Scenario Manager Parameters")
                PrintLine(Unitnum, " ")
                ' The ZenvotiaModeler demo type gets a header with two spaces between the words,
                ' and every other type gets one.
                If DemoType = enumDemoType.ZenvotiaModeler Then
                    PrintLine(Unitnum, "[SCENARIO  MANAGER]")
                Else
                    PrintLine(Unitnum, "[SCENARIO MANAGER]")
                End If
                ' For a full save, the active scenario's current state is first pushed into the
                ' manager with UpdateCurrentScenario(True) and then the whole manager is written.
                ' Otherwise only the scenarios from StartingScenarioIndex are written, and their
                ' children only when IncludeChildren is set.
                If StartingScenarioIndex = 0 Then
                    ScenarioMgr.UpdateCurrentScenario(True)
                    ScenarioMgr.SaveScenarioManager(Unitnum, ShowStatusMsgs)
                Else
                    ScenarioMgr.WriteScenariosStartingAt(Unitnum, StartingScenarioIndex, IncludeChildren, ShowStatusMsgs)
                End If

                If ShowStatusMsgs = True Then FORMMDI.displayStatus("Saving File - User Fittings & Losses")
                AddLossMgr.WriteUsedLosses(Unitnum)
                If ShowStatusMsgs = True Then FORMMDI.displayStatus("Saving File - Raw Data References")
                RawDataManager.WriteAllRawDataSets(Unitnum)
                ' The Boolean passed to WriteAllRawDataReferences is True exactly when a starting
                ' scenario was chosen, matching the scenario split above.
                If StartingScenarioIndex = 0 Then
                    RawDataManager.WriteAllRawDataReferences(Unitnum, False)
                Else
                    RawDataManager.WriteAllRawDataReferences(Unitnum, True)
                End If
                Call SaveReferences(Unitnum)

                ' Only a file this routine opened itself is closed and marked as saved; a
                ' superfile unit stays open for the caller.
                If SuperfileNum = 0 Then
                    FileClose(Unitnum)
                    ModelSavedFlag = ModelSaveFlagEnum.modelIsSaved
                End If

                ' Change autosave flag so that it saves again after the delayed timer expires.
                AutoSaveObj.AutoSaveStarted = False

                If ShowStatusMsgs = True Then FORMMDI.displayStatus("Saving File - Resetting File Lock")
                ' The file lock is reset only after the file is written and, for a file opened
                ' here, closed.
                LockBuildFile(True, "")

                If ShowStatusMsgs = True Then
                    FORMMDI.displayStatus(CommonStrings.GetTrimmedScenarioName(ScenarioMgr.CurrentPathName, "Scenario: "))
                End If
                ' Reads the file back from disk and prompts for a retry if no "[REFERENCE]" line
                ' is found. Exit Sub then skips the error message that follows the Try.
                CheckModelFileSave()
                Exit Sub

            Catch ex As Exception
                ' On failure the exception is logged, the unit is closed and the status bar is
                ' restored. The file is still checked on disk, and then execution falls through to
                ' the error message below.
                WriteLog(ex)
                FileClose(Unitnum)

                If ShowStatusMsgs = True Then
                    FORMMDI.displayStatus(CommonStrings.GetTrimmedScenarioName(ScenarioMgr.CurrentPathName, "Scenario: "))
                End If
                CheckModelFileSave()
            End Try

            ' A zero Err.Number produces the generic message. Otherwise CMDialogErrorCheck turns
            ' the number into text, which is indented six spaces under the heading line.
            If Err.Number = 0 Then
                Errname = "An unknown error has occurred during file save to disk."
            Else
                Errname = "The following error has occurred during file save to disk:" & vbCrLf
                Errname = Errname & "".PadLeft(6) & CMDialogErrorCheck(Err.Number)
            End If

            ShowMessage(Errname, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)

            FileClose(Unitnum)
            If ShowStatusMsgs = True Then
                FORMMDI.displayStatus(CommonStrings.GetTrimmedScenarioName(ScenarioMgr.CurrentPathName, "Scenario: "))
            End If
    End Sub

    ''' <summary>
    ''' Returns True when the saved file contains a line with "[REFERENCE]". It first reads through
    ''' to the last line and accepts at once if that line matches. Otherwise it rereads every line
    ''' and scans backward. A missing file returns False, and so does an empty one, because content
    ''' stays Nothing and the list is empty. For example, a file whose "[REFERENCE]" line is
    ''' followed by data lines fails the fast check but passes the backward scan.
    ''' </summary>
    Friend Function ModelFileSaveSuccessful() As Boolean

        If (Not System.IO.File.Exists(ProjectPathName)) Then
            Return False
        End If

        Dim reader As New System.IO.StreamReader(ProjectPathName)
        Dim content As String
        While (Not reader.EndOfStream())
            content = reader.ReadLine()
        End While
        reader.Close()

        If (content Is Nothing OrElse content.Contains("[REFERENCE]") = False) Then
            Dim contentList = New System.Collections.Generic.List(Of String)(System.IO.File.ReadAllLines(ProjectPathName))
            For i As Integer = contentList.Count - 1 To 0 Step -1
                If (contentList(i).Contains("[REFERENCE]")) Then
                    Return True
                End If
            Next

            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' SaveProcessEnd is called before the prompt, so the save state is ended before the user
    ''' answers and before any retry through MNU_FileSave. On the SaveBuildFile path, the Finally
    ''' block calls SaveProcessEnd again afterwards.
    ''' </summary>
    Friend Sub CheckModelFileSave()
        If (Not ModelFileSaveSuccessful) Then
            SaveProcessEnd(False)
            Dim res As MsgBoxResult = ShowMessage("It appears that the file was not saved correctly. Please try saving again to prevent data loss!" & vbCrLf & "Would you like " & AFTAppName & " to attempt saving the model again?", MessageBoxButtons.YesNo, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
            If (res = MsgBoxResult.Yes) Then
                FORMMDI.MNU_FileSave()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Imports a text file in which each line holds an x value followed by tab-separated y values,
    ''' one y value per series. The number of series is fixed by the first line.
    ''' </summary>
    Friend Sub OpenGraphData()
        Dim res As DialogResult
        Dim i As Integer
        Dim cData As String
        Dim lines() As String
        Dim line As String
        Dim d() As String
        Dim GSer As Series
        Dim newSers As New List(Of Series)
        Dim NewSer As Series

        res = DisplayOpenFileDialog("Import Graph Data", "Text (*.txt)|*.txt|Data (*.dat)|*.dat|All (*.*)|*.*", ".txt", "*.txt", Nothing, Nothing)
        If res = Windows.Forms.DialogResult.OK Then
            cData = My.Computer.FileSystem.ReadAllText(FORMMDI.CMDialogOpen.FileName)
            ' Lines are split on carriage return only, so with CR LF endings each following line
            ' keeps a leading line feed.
            lines = cData.Split(vbCr)
            For Each line In lines
                d = line.Split(vbTab)
                ' Series are created only for the first line, one for each column after the first.
                ' With three series already on the chart and a first line "1<tab>2<tab>3", two
                ' series named "Imported [Series 3]" and "Imported [Series 4]" get the points
                ' (1,2) and (1,3).
                If newSers.Count = 0 Then
                    For i = 1 To d.Length - 1
                        NewSer = FORMGraph.GraphSeriesSwiftNew()
                        NewSer.LegendText = "Imported [Series " & FORMGraph.GRA_Data.Series.Count + newSers.Count & "]"
                        NewSer.Tag = "Imported [Series " & FORMGraph.GRA_Data.Series.Count + newSers.Count & "]"
                        newSers.Add(NewSer)
                    Next
                End If
                For i = 1 To d.Length - 1
                    ' Column 0 is the shared x value, and column i feeds series i-1.
                    Call FORMGraph.GraphSeriesAddPoint(newSers(i - 1), CSng(d(0)), CSng(d(i)), True)
                Next i
            Next
            For Each GSer In newSers
                ' Each series is added before it is formatted, so Count - 1 is the index of the
                ' series just added.
                FORMGraph.GRA_Data.Series.Add(GSer)
                FORMGraph.FormatSeriesLine(FORMGraph.GRA_Data.Series.Count - 1, GSer)
            Next
        End If
    End Sub


    ''' <summary>
    ''' Opens the build file into a cleared workspace while the application is disabled, and enables
    ''' it again at the end. Errors are suppressed with Resume Next only in EXE_Mode, and when
    ''' ErrorTrap is off the handler is reset before OpenBuildFile runs.
    ''' </summary>
    Friend Sub OpenNamedBuildFile()

        FORMMDI.SetAppEnabled(False)

        If EXE_Mode Then On Error Resume Next
        Dim Errnum As Integer = 0
        Cursor.Current = Cursors.Default
        ' The model is marked as saved before loading, so the freshly opened file does not start
        ' out flagged as changed.
        ModelSavedFlag = ModelSaveFlagEnum.modelIsSaved
        If Not ErrorTrap Then On Error GoTo 0
        FORMWorkspace.DiagramWS.AFTClear()
        OpenBuildFile(Errnum)
        If EXE_Mode Then On Error Resume Next

        ' An Errnum of 0 means the file opened: captions, menus, labels and the recent-file list
        ' are refreshed. An Errnum of -1 starts a blank model instead, and any other value skips
        ' both branches.
        If Errnum = 0 Then
            SetWindowCaptions()
            UpdateEditMenus()
            UpdateWorkspaceLabelFonts()
            UpdateWorkspaceLabels(0)
            Dim i As Integer
            ' Junction and pipe objects are indexed from 1 to their maximum index, and every label
            ' is rebuilt for the loaded model.
            For i = 1 To MaxJctIndex
                JctObj(i).UpdateJctLabel(True)
            Next
            For i = 1 To MaxPipeIndex
                PipeObj(i).UpdateLabel(True)
            Next
            Update_INI_LastFiles()
            Update_LastFileOnMenus()
            Write_INI_Lastfiles()
            UpdateRecentFluidList()
            ' Open the toolbox items (if called from the menu).
            ArrangeWorkspaceToolbox()
        ElseIf Errnum = -1 Then
            ' Open a new (blank) file
            FORMMDI.MNU_FileNew()
        End If

        ' The change flag, the active form and the zoom-to-fit are set whatever OpenBuildFile
        ' returned.
        WorkspaceChangeFlag = True

        Call FORMMDI.SetActiveForm(FORMWorkspace)

        ' Adjust zoom level to the new file.
        FormOverview.ZoomToFit()
        FORMMDI.SetAppEnabled(True)

    End Sub

End Module
