' Keeps the project's scenarios in a 1-based array with a path-to-index dictionary and a
' path-to-descendants hierarchy dictionary, and loads every scenario from an open project file.
' AddScenario appends one scenario and registers it in both dictionaries. When not reading from a
' file, it also walks the parent chain so that each ancestor lists the new path. ReadAllScenarios
' first decides whether the file must be backed up and converted, then reads each scenario's
' sections in a fixed order. After that it converts, adds sizing, builds dependents, and sets up
' tag registries and groups.
Partial Friend Class CScenarioManager

#Region "Scenario Management"

    ''' <summary>
    ''' Returns 0 on success or -1 when NewPath is already registered; the duplicate test keys on
    ''' the full path, not the display name, so two scenarios may share a name under different
    ''' parents.
    ''' </summary>
    Friend Function AddScenario(ByRef NewName As String, ByRef NewPath As String, ByRef ParentPath As String, Optional ByRef NewNotes As String = "", Optional ByRef DisconnectedScenarioFlag As Integer = 0,
                                Optional ByRef NewBatch As Boolean = False, Optional ByRef ForceAddingName As Boolean = False, Optional TempReadOnlyFlag As Integer = 0, Optional TempScenarioType As Integer = 0, Optional ReadingFromFile As Boolean = False) As Integer

        ' In EXE_Mode any runtime error below is skipped and execution continues with the next
        ' statement.
        If EXE_Mode Then On Error Resume Next
        Dim ErrCount As Integer = 0
        ' ForceAddingName bypasses the duplicate check entirely, so the caller must ensure the
        ' path is new or the dictionary Add below will fail.
        If Not ForceAddingName Then
            If mvarScenarioNameIndexDictionary.ContainsKey(NewPath) Then
                Dim MsgText As New System.Text.StringBuilder
                MsgText.Append("The scenario name: ").Append(NewName).AppendLine(" is already in use.")
                MsgText.AppendLine("Please choose another name.")
                ShowMessage(MsgText, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, , -1)
                ErrCount = -1
                Return ErrCount
            End If
        End If

        ' The count doubles as the new scenario's index; slot 0 of the array is never filled,
        ' which is why index lookups treat values above 0 as valid.
        mvarNumScenarios += 1

        ' Grows the array by exactly one element while keeping existing scenarios, so adding n
        ' scenarios performs n reallocations.
        ReDim Preserve mvarScenario(0 To mvarNumScenarios)

        mvarScenario(mvarNumScenarios) = New CScenario

        With mvarScenario(mvarNumScenarios)

            .Name = NewName
            .FullPath = NewPath
            .Parent = ParentPath
            .Notes = NewNotes
            ' Any nonzero integer becomes True, e.g. 1 or -1 both mark the scenario disconnected.
            .DisconnectedFlag = CBool(DisconnectedScenarioFlag)
            .IncludeInBatchFile = NewBatch
            .ReadOnlyScenarioFlag = TempReadOnlyFlag
            .ScenarioTypeFlag = TempScenarioType
        End With

        ' Must run after the scenario is stored, because hierarchy registration below looks the
        ' new path up through this dictionary.
        mvarScenarioNameIndexDictionary.Add(NewPath, mvarNumScenarios)

        ' Passing ReadingFromFile through lets file loads only create the empty entry, leaving
        ' ancestor links to be built later.
        AddRootScenarioToHeirarchyDictionary(NewPath, ReadingFromFile)

        Return 0

    End Function

    ''' <summary>
    ''' Ensures RootPath has a descendant list, then, outside file reads, adds RootPath to every
    ''' ancestor's list via the recursive helper.
    ''' </summary>
    Private Sub AddRootScenarioToHeirarchyDictionary(RootPath As String, ReadingFromFile As Boolean)
        If Not mvarScenarioHierarchyDictionary.ContainsKey(RootPath) Then mvarScenarioHierarchyDictionary.Add(RootPath, New List(Of String))
        ' During a file read the parent chain may not be loaded yet, so ancestor registration is
        ' skipped here.
        If ReadingFromFile = False Then
            Dim tScenarioIndex As Integer = GetScenarioIndex(RootPath)
            ' GetScenarioIndex result of 0 or less means the path is unknown, so nothing further
            ' is linked.
            If tScenarioIndex > 0 Then
                ' A root scenario has an empty Parent and so has no ancestors to update.
                If Scenario(tScenarioIndex).Parent <> "" Then
                    AddDescendantsToHeirarchyDictionary(Scenario(tScenarioIndex).Parent, Scenario(tScenarioIndex).FullPath)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Recursively appends DescendantPath to ParentPath's list and then to each higher ancestor's
    ''' list. Example: C under B under root A adds C to B's list, then to A's, then stops at A's
    ''' empty Parent.
    ''' </summary>
    Private Sub AddDescendantsToHeirarchyDictionary(ParentPath As String, DescendantPath As String)
        If ParentPath = "" Then Exit Sub
        ' Creates the list on demand so an ancestor that was never registered as a root still gets
        ' one.
        If Not mvarScenarioHierarchyDictionary.ContainsKey(ParentPath) Then mvarScenarioHierarchyDictionary.Add(ParentPath, New List(Of String))

        ' The Contains test keeps lists free of duplicates when the same path is registered more
        ' than once.
        If Not mvarScenarioHierarchyDictionary(ParentPath).Contains(DescendantPath) Then mvarScenarioHierarchyDictionary(ParentPath).Add(DescendantPath)

        ' Each ancestor path must exist in the name index dictionary, otherwise the indexer throws
        ' when the chain is climbed.
        AddDescendantsToHeirarchyDictionary(mvarScenario(mvarScenarioNameIndexDictionary(ParentPath)).Parent, DescendantPath)
    End Sub

#End Region

#Region "File IO for Scenarios"


    'Read all Scenario Information
    Friend Function ReadAllScenarios(ByRef FileNum As Integer, ByRef OrigFileAppNum As appNumbers,
                                     ByRef OrigFileVer As Single) As Integer

        ' As in AddScenario, errors in EXE_Mode are skipped rather than raised.
        If EXE_Mode Then On Error Resume Next
        Dim ErrorMsg As String
        Dim ErrFlag As Integer
        Dim ErrCount As Integer = 0

        Dim FileConversionFlag As Boolean = False
        Dim ArchiveReadFlagActual As Boolean = False
        Dim ArchiveReadFlagDesired As Boolean
        Dim ScenarioCountInFile As Integer
        Dim BackupExt As String

        Dim ii As Integer
        Dim Token As String = ""

        Dim JctStatInfoDict As Dictionary(Of Integer, Tuple(Of String, Integer))
        Dim PipeStatInfoDict As Dictionary(Of Integer, String)

#Region "File Conversion For Different Version"

        '**loading from a lower version
        '**if it is an earlier version of Fathom, Mercury or Impulse
        '**Notify the User that this version of Arrow is going to first do a full file conversion
        '**Allow the user to cancel.

        '**loading from a lower version of Arrow


        If OrigFileAppNum = appNumbers.appNumberArrow And OrigFileVer >= GetAppVersion() Then
            ' Arrow files at this version or newer are read as they stand, with junction and pipe
            ' sections parsed below.
            ArchiveReadFlagDesired = False
        ElseIf OrigFileAppNum = appNumbers.appNumberArrow And OrigFileVer >= 5 Then
            ' Arrow files from version 5 up are also read directly, without backup or conversion.
            ArchiveReadFlagDesired = False
        Else
            ' Every other file gets a backup; e.g. a Fathom 7 file is copied to the project name
            ' plus ".bak_A7".
            BackupExt = ".bak_A" & OrigFileVer.ToString("##")
            ' Batch conversion skips the Yes/No prompt and proceeds straight to the backup and
            ' conversion.
            If BatchFlagConvertFiles = True Then
                'no confirmation
            Else
                Dim MsgText As String
                ' For these older version ranges the message shows one decimal, e.g. 7 appears as
                ' "7.0"; other versions show whole digits only.
                If (OrigFileVer <= 7 And OrigFileAppNum = appNumbers.appNumberFathom) Or
                                (OrigFileVer <= 4 And OrigFileAppNum = appNumbers.appNumberArrow) Or
                                    (OrigFileVer <= 4 And OrigFileAppNum = appNumbers.appNumberImpulse) Then
                    MsgText = ProjectName & " was built in AFT " & GetAppNameFromNumber(OrigFileAppNum) & " " & OrigFileVer.ToString("##.0") & " and must be updated before it can be opened."
                Else
                    MsgText = ProjectName & " was built in AFT " & GetAppNameFromNumber(OrigFileAppNum) & " " & OrigFileVer.ToString("##") & " and must be updated before it can be opened."
                End If
                MsgText &= vbCrLf & vbCrLf & "A copy of the original file will be created with the extension '" & BackupExt & "'."
                MsgText &= vbCrLf & vbCrLf
                MsgText &= "Do you want to continue and open the file?"
                ' Answering No returns -2 before any backup is written or data converted.
                Dim TempReply As Windows.Forms.DialogResult = ShowMessage(MsgText, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, , -1)
                If TempReply = DialogResult.No Then
                    ErrCount = -2
                    Return ErrCount
                End If
            End If
            ' The backup is taken before conversion so the original file survives whatever the
            ' conversion does.
            FileCopy(ProjectPathName, ProjectPathNameNoExt() & BackupExt)

            ' The cancel form is global so the conversion routine can see it and the user can stop
            ' the conversion.
            FormCancelGlobal = New CancelForm
            FormCancelGlobal.ShowFileConversion(ProjectName)
            FormCancelGlobal.Show()
            ' DoEvents lets the form paint before the long conversion call blocks the UI thread.
            Windows.Forms.Application.DoEvents()

            ' This call loads and converts scenario data, so the loop below finds scenarios
            ' already present in the array.
            ReadAndConvertAllScenarios(FileNum, OrigFileAppNum, OrigFileVer)

            ' A Cancel result from the form ends the load with -2, the same code as declining the
            ' prompt.
            If FormCancelGlobal.DialogResult = DialogResult.Cancel Then
                FormCancelGlobal.Close()
                ErrCount = -2
                Return ErrCount
            End If
            FormCancelGlobal.Close()

            ' Converted data skips the junction and pipe heading reads in the loop below.
            ArchiveReadFlagDesired = True

            FileConversionFlag = True
            ' Archived results from an older file are not read; each scenario's archives are
            ' cleared instead.
            ArchiveReadFlagActual = True

        End If


#End Region

        '**read the scenario names and other info.
        For ii = 1 To mvarNumScenarios
            ' Sections are read in the order they appear in the file, since each reader continues
            ' from the current file position.
            FORMMDI.displayStatus("Reading Scenario #" & ToSTR(ii) & " of " & ToSTR(mvarNumScenarios) & " -- Database Connections")
            mvarScenario(ii).ReadScenarioDBConnections(FileNum, ii, OrigFileAppNum, OrigFileVer, ErrorMsg)
            ' Any reader that reports a message ends the whole load through ReadFailed; scenarios
            ' after the failing one are not read.
            If Not String.IsNullOrEmpty(ErrorMsg) Then GoTo ReadFailed


            FORMMDI.displayStatus("Reading Scenario #" & ToSTR(ii) & " of " & ToSTR(mvarNumScenarios) & " -- Solution Control")


            mvarScenario(ii).ReadScenarioSettings(FileNum, ii, OrigFileAppNum, OrigFileVer, ErrorMsg)
            If Not String.IsNullOrEmpty(ErrorMsg) Then GoTo ReadFailed

            FORMMDI.displayStatus("Reading Scenario #" & ToSTR(ii) & " of " & ToSTR(mvarNumScenarios) & " -- Transient Control")

            mvarScenario(ii).ReadScenarioTransientControl(FileNum, ii, ErrorMsg)
            If Not String.IsNullOrEmpty(ErrorMsg) Then GoTo ReadFailed

            FORMMDI.displayStatus("Reading Scenario #" & ToSTR(ii) & " of " & ToSTR(mvarNumScenarios) & " -- Fluid Data")
            mvarScenario(ii).ReadScenarioFluids_Arrow(FileNum, ii, OrigFileAppNum, OrigFileVer, ErrorMsg)
            If Not String.IsNullOrEmpty(ErrorMsg) Then GoTo ReadFailed

            FORMMDI.displayStatus("Reading Scenario #" & ToSTR(ii) & " of " & ToSTR(mvarNumScenarios) & " -- Output Parameters")

            mvarScenario(ii).ReadScenarioOutput(FileNum, ii, OrigFileAppNum, OrigFileVer, ErrorMsg)
            If Not String.IsNullOrEmpty(ErrorMsg) Then GoTo ReadFailed

            FORMMDI.displayStatus("Reading Scenario #" & ToSTR(ii) & " of " & ToSTR(mvarNumScenarios) & " -- Visual Report Parameters")

            mvarScenario(ii).ReadScenarioVRControl(FileNum, ii, OrigFileAppNum, OrigFileVer, ErrorMsg)
            If Not String.IsNullOrEmpty(ErrorMsg) Then GoTo ReadFailed

            FORMMDI.displayStatus("Reading Scenario #" & ToSTR(ii) & " of " & ToSTR(mvarNumScenarios) & " -- Sizing Control")

            mvarScenario(ii).ReadScenarioOptControl(FileNum, ii, OrigFileAppNum, OrigFileVer, ErrorMsg)
            If Not String.IsNullOrEmpty(ErrorMsg) Then GoTo ReadFailed


            ' Cost settings exist only in files from certain applications and versions. Examples:
            ' Fathom 6 and Mercury 5.5 read them, Mercury 5 and Arrow 3 do not, and applications
            ' not listed never do.
            Dim ReadCostSettingsFlag As Boolean = False
            Select Case OrigFileAppNum
                Case appNumbers.appNumberFathom
                    If OrigFileVer >= 6 Then
                        ReadCostSettingsFlag = True
                    End If
                Case appNumbers.appNumberMercury
                    If OrigFileVer > 5 Then
                        ReadCostSettingsFlag = True
                    End If
                Case appNumbers.appNumberPSIM
                    ReadCostSettingsFlag = True
                Case appNumbers.appNumberArrow
                    If OrigFileVer >= 4 Then
                        ReadCostSettingsFlag = True
                    End If
                Case appNumbers.appNumberTitan
                    If OrigFileVer >= 4 Then
                        ReadCostSettingsFlag = True
                    End If
            End Select

            If ReadCostSettingsFlag Then
                FORMMDI.displayStatus("Reading Scenario #" & ToSTR(ii) & " of " & ToSTR(mvarNumScenarios) & " -- Cost Settings")
                mvarScenario(ii).ReadScenarioCostSettings(FileNum, ii, ErrorMsg)
                If Not String.IsNullOrEmpty(ErrorMsg) Then GoTo ReadFailed
            End If


            FORMMDI.displayStatus("Reading Scenario #" & ToSTR(ii) & " of " & ToSTR(mvarNumScenarios) & " -- GSC Control")

            mvarScenario(ii).ReadScenarioGSCControl(FileNum, ii, ErrorMsg)
            If Not String.IsNullOrEmpty(ErrorMsg) Then GoTo ReadFailed

            FORMMDI.displayStatus("Reading Scenario #" & ToSTR(ii) & " of " & ToSTR(mvarNumScenarios) & " -- Excel Export Apply")

            mvarScenario(ii).ReadScenarioExcelExportApply(FileNum, ii, ErrorMsg)
            If Not String.IsNullOrEmpty(ErrorMsg) Then GoTo ReadFailed

            FORMMDI.displayStatus("Reading Scenario #" & ToSTR(ii) & " of " & ToSTR(mvarNumScenarios) & " -- Group Settings")

            mvarScenario(ii).ReadScenarioGroupSettings(FileNum, ii, OrigFileAppNum, OrigFileVer, ErrorMsg)
            If Not String.IsNullOrEmpty(ErrorMsg) Then GoTo ReadFailed

            ' The heading tokens include the scenario number and name, so renaming a scenario's
            ' Name before reading would make the heading search fail.
            If Not ArchiveReadFlagDesired Then
                '* find out if there is junction info
                ErrorMsg = "Scenario Junctions"
                Token = "[JUNCTIONS -- SCENARIO #" & ToSTR(ii) & " -- " & mvarScenario(ii).Name & "]"
                ' A positive ErrFlag means the heading was not found, which is fatal for junction
                ' and pipe data.
                NEWFindHeading(FileNum, Token, ErrFlag)
                If ErrFlag > 0 Then
                    GoTo ReadFailed
                End If

                FORMMDI.displayStatus("Reading Scenario #" & ToSTR(ii) & " of " & ToSTR(mvarNumScenarios) & " -- Junction Data")
                ' The junction reader returns a status code instead of filling ErrorMsg, so the
                ' label set above is what reaches ReadFailed.
                ErrFlag = mvarScenario(ii).ReadScenarioJctData(FileNum, OrigFileAppNum, OrigFileVer)
                If ErrFlag <> 0 Then GoTo ReadFailed

                ErrorMsg = "Scenario Pipes"
                Token = "[PIPES -- SCENARIO #" & ToSTR(ii) & " -- " & mvarScenario(ii).Name & "]"
                NEWFindHeading(FileNum, Token, ErrFlag)
                If ErrFlag > 0 Then
                    GoTo ReadFailed
                End If

                FORMMDI.displayStatus("Reading Scenario #" & ToSTR(ii) & " of " & ToSTR(mvarNumScenarios) & " -- Pipe Data")
                ErrFlag = mvarScenario(ii).ReadScenarioPipeData(FileNum, OrigFileAppNum, OrigFileVer)
                If ErrFlag <> 0 Then GoTo ReadFailed
            End If

            ' Converted files never read archive info; the archives are emptied so no stale
            ' results remain.
            If ArchiveReadFlagActual Then
                mvarScenario(ii).ClearAllArchives()
            Else
                ErrorMsg = "Archive Info"
                Token = "[ARCHIVE INFO -- SCENARIO #" & ToSTR(ii) & " -- " & mvarScenario(ii).Name & "]"
                ' The count loaded from the archive info heading decides whether any archived data
                ' exists for this scenario.
                NEWLoadHeadingData(FileNum, Token, ScenarioCountInFile, False, False, True)
                If ScenarioCountInFile > 0 Then

                    FORMMDI.displayStatus("Reading Scenario #" & ToSTR(ii) & " of " & ToSTR(mvarNumScenarios) & " -- Archived General Data")
                    ' A failed archive-info read discards the archives but does not end the load.
                    mvarScenario(ii).ReadScenarioArchiveInfo(ErrorMsg)
                    If Not String.IsNullOrEmpty(ErrorMsg) Then
                        mvarScenario(ii).ClearAllArchives()
                    End If
                End If

            End If

            ' Output availability is rechecked before every archive section, so a ClearAllArchives
            ' call in an earlier section governs whether later sections are read.
            If Not mvarScenario(ii).IsThereOutputDataAvailable Then GoTo ThereWasNoOutputData
            ErrorMsg = "Archive Transient Messages"
            Token = "[ARCHIVE MESSAGES -- SCENARIO #" & ToSTR(ii) & " -- " & mvarScenario(ii).Name & "]"
            ' Missing archived message data is tolerated; only a read error clears the archives.
            NEWFindHeading(FileNum, Token, ErrFlag)
            If ErrFlag = 0 Then

                FORMMDI.displayStatus("Reading Scenario #" & ToSTR(ii) & " of " & ToSTR(mvarNumScenarios) & " -- Archived Transient Messages")
                ErrFlag = mvarScenario(ii).ReadScenarioArchiveMessage(FileNum)
                If ErrFlag <> 0 Then
                    mvarScenario(ii).ClearAllArchives()
                End If
            End If

ThereWasNoOutputData:

            If Not mvarScenario(ii).IsThereOutputDataAvailable Then GoTo ThereWasNoArcRes
            ErrorMsg = "Junction Archive Output"
            Token = "[JUNCTION ARCHIVE DATA -- SCENARIO #" & ToSTR(ii) & " -- " & mvarScenario(ii).Name & "]"
            ' Unlike the messages section, a missing junction archive heading also clears all
            ' archives, as do the pipe, leg and sizing sections.
            NEWFindHeading(FileNum, Token, ErrFlag)
            If ErrFlag = 0 Then

                FORMMDI.displayStatus("Reading Scenario #" & ToSTR(ii) & " of " & ToSTR(mvarNumScenarios) & " -- Archived Junction Data")

                ErrFlag = mvarScenario(ii).ReadScenarioArchiveJctData(FileNum)
                If ErrFlag <> 0 Then
                    mvarScenario(ii).ClearAllArchives()
                End If
            Else
                mvarScenario(ii).ClearAllArchives()
            End If

ThereWasNoArcRes:

            If Not mvarScenario(ii).IsThereOutputDataAvailable Then GoTo ThereWasNoPipeRes
            ErrorMsg = "Pipe Archive Output"
            Token = "[PIPE ARCHIVE DATA -- SCENARIO #" & ToSTR(ii) & " -- " & mvarScenario(ii).Name & "]"
            NEWFindHeading(FileNum, Token, ErrFlag)
            If ErrFlag = 0 Then

                FORMMDI.displayStatus("Reading Scenario #" & ToSTR(ii) & " of " & ToSTR(mvarNumScenarios) & " -- Archived Pipe Data")

                ErrFlag = mvarScenario(ii).ReadScenarioArchivePipeData(FileNum)
                If ErrFlag <> 0 Then
                    mvarScenario(ii).ClearAllArchives()
                End If
            Else
                mvarScenario(ii).ClearAllArchives()
            End If

ThereWasNoPipeRes:

            If Not mvarScenario(ii).IsThereOutputDataAvailable Then GoTo ThereWasNoLegRes
            ErrorMsg = "Leg Archive Output"
            Token = "[LEG ARCHIVE DATA -- SCENARIO #" & ToSTR(ii) & " -- " & mvarScenario(ii).Name & "]"
            NEWFindHeading(FileNum, Token, ErrFlag)
            If ErrFlag = 0 Then

                FORMMDI.displayStatus("Reading Scenario #" & ToSTR(ii) & " of " & ToSTR(mvarNumScenarios) & " -- Archived Leg Data")

                ErrFlag = mvarScenario(ii).ReadScenarioArchiveLegData(FileNum)
                If ErrFlag <> 0 Then
                    mvarScenario(ii).ClearAllArchives()
                End If
            Else
                mvarScenario(ii).ClearAllArchives()
            End If

ThereWasNoLegRes:

            ' GSC archive sections are looked for only when GSC is enabled; the reader's return
            ' code is not acted on in either GSC section.
            If GSCEnabled Then
                If Not mvarScenario(ii).IsThereOutputDataAvailable Then GoTo ThereWasNoGSCRes
                ErrorMsg = "GSC Variable Archive Output"
                Token = "[GSC VARIABLE ARCHIVE DATA -- SCENARIO #" & ToSTR(ii) & " -- " & mvarScenario(ii).Name & "]"
                NEWFindHeading(FileNum, Token, ErrFlag)
                If ErrFlag = 0 Then

                    FORMMDI.displayStatus("Reading Scenario #" & ToSTR(ii) & " of " & ToSTR(mvarNumScenarios) & " -- Archived GSC Variable Data")

                    ErrFlag = mvarScenario(ii).ReadScenarioArchiveGSCVariableData(FileNum)
                End If
            End If

ThereWasNoGSCRes:

            If GSCEnabled Then
                If Not mvarScenario(ii).IsThereOutputDataAvailable Then GoTo ThereWasNoGSGoalRes
                ErrorMsg = "GSC Goal Archive Output"
                Token = "[GSC GOAL ARCHIVE DATA -- SCENARIO #" & ToSTR(ii) & " -- " & mvarScenario(ii).Name & "]"
                NEWFindHeading(FileNum, Token, ErrFlag)
                If ErrFlag = 0 Then

                    FORMMDI.displayStatus("Reading Scenario #" & ToSTR(ii) & " of " & ToSTR(mvarNumScenarios) & " -- Archived GSC Goal Data")

                    ErrFlag = mvarScenario(ii).ReadScenarioArchiveGSCGoalData(FileNum)
                End If
            End If

ThereWasNoGSGoalRes:

            ' Pipe sizing archives are read when either sizing feature is enabled; a missing
            ' heading clears the archives.
            If APSEnabled Or ANSEnabled Then
                If Not mvarScenario(ii).IsThereOutputDataAvailable Then GoTo ThereWasNoAPSRes
                ErrorMsg = "Pipe Sizing Archive Output"
                Token = "[PIPE SIZING ARCHIVE DATA -- SCENARIO #" & ToSTR(ii) & " -- " & mvarScenario(ii).Name & "]"
                NEWFindHeading(FileNum, Token, ErrFlag)
                If ErrFlag = 0 Then

                    FORMMDI.displayStatus("Reading Scenario #" & ToSTR(ii) & " of " & ToSTR(mvarNumScenarios) & " -- Archived Pipe Sizing Data")

                    ErrFlag = mvarScenario(ii).ReadScenarioArchiveOptPipeData(FileNum)
                    If ErrFlag <> 0 Then
                        mvarScenario(ii).ClearAllArchives()
                    End If
                Else
                    mvarScenario(ii).ClearAllArchives()
                End If
            End If

ThereWasNoAPSRes:

            ' Junction cost archives are read whenever output exists; a missing heading leaves the
            ' archives untouched.
            If Not mvarScenario(ii).IsThereOutputDataAvailable Then GoTo ThereWasNoJctCostRes
            ErrorMsg = "Junction Cost Archive Output"
            Token = "[JUNCTION COST ARCHIVE DATA -- SCENARIO #" & ToSTR(ii) & " -- " & mvarScenario(ii).Name & "]"
            NEWFindHeading(FileNum, Token, ErrFlag)
            If ErrFlag = 0 Then

                FORMMDI.displayStatus("Reading Scenario #" & ToSTR(ii) & " of " & ToSTR(mvarNumScenarios) & " -- Archived Junction Cost Data")

                ErrFlag = mvarScenario(ii).ReadScenarioArchiveCostJctData(FileNum)
                If ErrFlag <> 0 Then
                    mvarScenario(ii).ClearAllArchives()
                End If
            End If

ThereWasNoJctCostRes:

            If Not mvarScenario(ii).IsThereOutputDataAvailable Then GoTo ThereWasNoPipeCostRes
            ' Pipe cost archives are read only when full cost info is shown; otherwise that
            ' section is skipped entirely.
            If ShowFullCostInfo() Then
                ErrorMsg = "Pipe Cost Archive Output"
                Token = "[PIPE COST ARCHIVE DATA -- SCENARIO #" & ToSTR(ii) & " -- " & mvarScenario(ii).Name & "]"
                NEWFindHeading(FileNum, Token, ErrFlag)
                If ErrFlag = 0 Then

                    FORMMDI.displayStatus("Reading Scenario #" & ToSTR(ii) & " of " & ToSTR(mvarNumScenarios) & " -- Archived Pipe Cost Data")

                    ErrFlag = mvarScenario(ii).ReadScenarioArchiveCostPipeData(FileNum)
                    If ErrFlag <> 0 Then
                        mvarScenario(ii).ClearAllArchives()
                    End If
                End If
            End If

ThereWasNoPipeCostRes:

        Next ii

        ' Junction conversion runs only for these four applications, only when this load converted
        ' the file, and only for versions older than the running one.
        If OrigFileAppNum = appNumbers.appNumberFathom Or OrigFileAppNum = appNumbers.appNumberMercury Or OrigFileAppNum = appNumbers.appNumberArrow Or OrigFileAppNum = appNumbers.appNumberTitan Then
            If OrigFileVer < GetAppVersion() And FileConversionFlag Then
                ConvertJctInAllScenarios()
            End If
        End If

#Region "Add Mercury Modulating Pipe Items if needed."

        ' Files from these two applications get sizing items added to every scenario after all
        ' reading is done.
        If OrigFileAppNum = appNumbers.appNumberMercury Or OrigFileAppNum = appNumbers.appNumberTitan Then
            For ii = 1 To mvarNumScenarios
                mvarScenario(ii).AddSizingForMercuryImport()
            Next ii
        End If

#End Region

#Region "Build Scenario Dependents"

        ' Builds each scenario's dependent data only after every scenario has been read and
        ' converted, so later steps see complete data.
        For ii = 1 To mvarNumScenarios
            FORMMDI.displayStatus("Configuring Scenario #" & ToSTR(ii) & " of " & ToSTR(mvarNumScenarios))
            mvarScenario(ii).BuildScenarioUDTs(True)
        Next ii

#End Region

#Region "SetupRegistries"
        FORMMDI.displayStatus("Setting Up Registries")

        ' Fresh dictionaries are passed for pipes and junctions; the overload is chosen by the
        ' dictionary's type.
        PipeStatInfoDict = New Dictionary(Of Integer, String)
        SetTagRegisterOnReadIn(1, PipeStatInfoDict)
        JctStatInfoDict = New Dictionary(Of Integer, Tuple(Of String, Integer))
        SetTagRegisterOnReadIn(1, JctStatInfoDict)

#End Region

        ' Groups are set up last, through the global manager instance, after all scenarios and
        ' registries are ready.
        ScenarioMgr.SetupScenarioGroupsRecursive(1, 0)

        Return ErrCount

' Every jump here arrives with ErrorMsg non-empty, either from a reader or from a section label
' assigned before a heading search, so the function returns -1.
ReadFailed:
        If Not String.IsNullOrEmpty(ErrorMsg) Then
            ErrFlag = -1
        End If
        ErrCount = ErrFlag
        Return ErrCount

    End Function 'ReadAllScenarios
#End Region

End Class
