' Keeps the program's settings in an INI file and a few side files. Protection modes are saved and
' read through the Windows profile-string calls. Graph preferences, flow symbols and
' transient-control values are read keyword by keyword with GetInputLine from a file that is
' already open. Write_INI_Graph rewrites the graph section by building a temporary copy of the INI
' file and copying it back over the original. The module also rotates numbered backups of the
' model file and reads distributor text from a support file.
Option Compare Text

#Region "Imports"
#End Region

Partial Module IOFILES

#Region "Variables"

    ''' <summary>
    ''' Transient outputs for Excel export, with their count kept separately in
    ''' NumExcelExportTransFiles; both are module-level, so they persist between calls.
    ''' </summary>
    Private ExcelExportTransFile() As CTransientOutput
    Private NumExcelExportTransFiles As Integer

#End Region

#Region "Utilities"

#Region "INI_FileName"
    ''' <summary>
    ''' Reads the saved protection mode for one log file type from the [PROTECTION TYPE] section;
    ''' only the seven listed types map to a key.
    ''' </summary>
    Friend Function Get_INI_LastProtection(ByRef CheckType As logfileTypeEnum) As protectmodeEnum
        Dim result As Integer
        Dim RetStr As New System.Text.StringBuilder(128)
        Dim LastProt As Integer
        Select Case CheckType
            Case logfileTypeEnum.logfileApp
                ' When the key or section is missing, the "-1" default is copied into RetStr,
                ' which sends control to the no-protection branch below.
                result = GetPrivateProfileString("PROTECTION TYPE", "App Protection", "-1", RetStr, RetStr.Capacity, INI_FileName)
            Case logfileTypeEnum.logfileGSC
                result = GetPrivateProfileString("PROTECTION TYPE", "GSC Protection", "-1", RetStr, RetStr.Capacity, INI_FileName)
            Case logfileTypeEnum.logfileXTS
                result = GetPrivateProfileString("PROTECTION TYPE", "XTS Protection", "-1", RetStr, RetStr.Capacity, INI_FileName)
            Case logfileTypeEnum.logfileAPS
                result = GetPrivateProfileString("PROTECTION TYPE", "APS Protection", "-1", RetStr, RetStr.Capacity, INI_FileName)
            Case logfileTypeEnum.logfileANS
                result = GetPrivateProfileString("PROTECTION TYPE", "ANS Protection", "-1", RetStr, RetStr.Capacity, INI_FileName)
            Case logfileTypeEnum.logfileSSL
                result = GetPrivateProfileString("PROTECTION TYPE", "SSL Protection", "-1", RetStr, RetStr.Capacity, INI_FileName)
            Case logfileTypeEnum.logfileChempak
                result = GetPrivateProfileString("PROTECTION TYPE", "Chempak Data Protection", "-1", RetStr, RetStr.Capacity, INI_FileName)
        End Select

        ' The text is parsed with CInt, so a non-numeric value raises InvalidCastException; for
        ' example "2" returns mode 2 and "-1" returns protectmodeNoProtection.
        LastProt = CInt(RetStr.ToString)
        If (LastProt > -1) Then
            Get_INI_LastProtection = LastProt
        Else
            Get_INI_LastProtection = protectmodeEnum.protectmodeNoProtection
        End If
    End Function
    ''' <summary>
    ''' Same pattern as Get_INI_LastProtection, but a missing or negative "App Key Type" is returned
    ''' as -1 and not mapped to an enum member.
    ''' </summary>
    Friend Function Get_INI_LastKeyType() As aftHASPKeyType
        Dim result As Integer
        Dim RetStr As New System.Text.StringBuilder(128)
        Dim LastKeyType As Integer
        result = GetPrivateProfileString("PROTECTION TYPE", "App Key Type", "-1", RetStr, RetStr.Capacity, INI_FileName)
        LastKeyType = CInt(RetStr.ToString)
        If (LastKeyType > -1) Then
            Get_INI_LastKeyType = LastKeyType
        Else
            Get_INI_LastKeyType = -1
        End If
    End Function
    Public Sub Read_INI_TransientControlPreferences(ByRef LocalTransientControlUDT As TransientControlStyle)
    End Sub
    ''' <summary>
    ''' Reads the transient-control keywords in a fixed order and stores each value only when
    ''' GetInputLine reports ErrorCode &gt; 0. Because AllRequired stays 0, a missing keyword never
    ''' ends the read; that field keeps whatever value LocalUDT already held.
    ''' </summary>
    Public Sub ReadTransientControlFromFile(ByRef LocalUDT As TransientControlStyle, ByRef ErrLocation As String)
        Dim LocalString As String
        Dim AllRequired As Integer = 0
        Dim ErrorCode As Integer = 0
        ' Cleared first, so the caller sees an empty string unless GetInputLine sets a location.
        ErrLocation = ""

        GetInputLine("Start Time", ErrorCode, LocalString, ErrLocation)
        If (ErrorCode = 0) And (AllRequired <> 0) Then
            Exit Sub
        End If
        ' This CSingle overload takes extra arguments, so it is a program routine and not the
        ' one-argument VB conversion.
        If ErrorCode > 0 Then LocalUDT.StartTime = CSingle(LocalString, True, False)

        GetInputLine("Stop Time", ErrorCode, LocalString, ErrLocation)
        If (ErrorCode = 0) And (AllRequired <> 0) Then
            Exit Sub
        End If
        If ErrorCode > 0 Then LocalUDT.StopTime = CSingle(LocalString, True, False)

        GetInputLine("Time Step", ErrorCode, LocalString, ErrLocation)
        If (ErrorCode = 0) And (AllRequired <> 0) Then
            Exit Sub
        End If
        If ErrorCode > 0 Then LocalUDT.TimeStep = CSingle(LocalString, True, False)
        GetInputLine("TimeUnits", ErrorCode, LocalString, ErrLocation)
        If (ErrorCode = 0) And (AllRequired <> 0) Then
            Exit Sub
        End If
        If ErrorCode > 0 Then LocalUDT.TimeUnits = LocalString
        GetInputLine("TimeStepUnits", ErrorCode, LocalString, ErrLocation)
        If (ErrorCode = 0) And (AllRequired <> 0) Then
            Exit Sub
        End If
        If ErrorCode > 0 Then LocalUDT.TimeStepUnits = LocalString

        ' These must follow the TimeUnits and TimeStepUnits reads. For example, if
        ' Convert_To_seconds returns 60 for the units, a StartTime of 2 gives StartTimeSeconds
        ' 120. When a units keyword is absent, the earlier units value in LocalUDT is used.
        LocalUDT.StartTimeSeconds = LocalUDT.StartTime * Convert_To_seconds(LocalUDT.TimeUnits)
        LocalUDT.StopTimeSeconds = LocalUDT.StopTime * Convert_To_seconds(LocalUDT.TimeUnits)
        LocalUDT.TimeStepSeconds = LocalUDT.TimeStep * Convert_To_seconds(LocalUDT.TimeStepUnits)

        GetInputLine("Frequency", ErrorCode, LocalString, ErrLocation)
        If (ErrorCode = 0) And (AllRequired <> 0) Then
            Exit Sub
        End If
        If ErrorCode > 0 Then LocalUDT.Frequency = CInteger(LocalString, False)

        GetInputLine("TotalSteps", ErrorCode, LocalString, ErrLocation)
        If (ErrorCode = 0) And (AllRequired <> 0) Then
            Exit Sub
        End If
        If ErrorCode > 0 Then LocalUDT.TotalTimeSteps = CInteger(LocalString, False)
        GetInputLine("DifferenceMethod", ErrorCode, LocalString, ErrLocation)
        If (ErrorCode = 0) And (AllRequired <> 0) Then
            Exit Sub
        End If
        If ErrorCode > 0 Then LocalUDT.DifferenceMethod = CInteger(LocalString, False)

        GetInputLine("RelativeTolerance", ErrorCode, LocalString, ErrLocation)
        If (ErrorCode = 0) And (AllRequired <> 0) Then
            Exit Sub
        End If
        If ErrorCode > 0 Then LocalUDT.RelativeTolerance = CSingle(LocalString, True, False)
        GetInputLine("AbsoluteTolerance", ErrorCode, LocalString, ErrLocation)
        If (ErrorCode = 0) And (AllRequired <> 0) Then
            Exit Sub
        End If
        If ErrorCode > 0 Then LocalUDT.AbsoluteTolerance = CSingle(LocalString, True, False)

        GetInputLine("AbsoluteToleranceUnits", ErrorCode, LocalString, ErrLocation)
        If (ErrorCode = 0) And (AllRequired <> 0) Then
            Exit Sub
        End If
        If ErrorCode > 0 Then LocalUDT.AbsoluteToleranceUnits = LocalString

        GetInputLine("MaxIterations", ErrorCode, LocalString, ErrLocation)
        If (ErrorCode = 0) And (AllRequired <> 0) Then
            Exit Sub
        End If
        If ErrorCode > 0 Then LocalUDT.MaxIterations = CInteger(LocalString, False)
        GetInputLine("Relaxation", ErrorCode, LocalString, ErrLocation)
        If (ErrorCode = 0) And (AllRequired <> 0) Then
            Exit Sub
        End If
        If ErrorCode > 0 Then LocalUDT.Relaxation = CSingle(LocalString, True, False)

    End Sub
    ''' <summary>
    ''' Saves each protection mode that is not protectmodeNoProtection; keys for modes set to no
    ''' protection are left as they are in the file. The first write that returns 0 (failure) skips
    ''' all remaining writes and shows the warning.
    ''' </summary>
    Private Sub Write_INI_LastProtection()
        Dim result As Integer
        If (ProtectionMode <> protectmodeEnum.protectmodeNoProtection) Then
            ' The mode is stored as its integer text, so Get_INI_LastProtection can parse it back
            ' with CInt.
            result = WritePrivateProfileString("PROTECTION TYPE", "App Protection", ToSTR(CInt(ProtectionMode)), INI_FileName)
            If (result = 0) Then
                GoTo NoWriteNoSave
            End If
            If (ProtectionMode = protectmodeEnum.protectmodeUSBKey) Then
                ' The key type is written only in USB-key mode; Get_INI_LastKeyType reads this key
                ' back.
                result = WritePrivateProfileString("PROTECTION TYPE", "App Key Type", ToSTR(CInt(AppKeyType)), INI_FileName)
                If (result = 0) Then
                    GoTo NoWriteNoSave
                End If
            End If
        End If

        If (ProtectionModeGSC <> protectmodeEnum.protectmodeNoProtection) Then
            result = WritePrivateProfileString("PROTECTION TYPE", "GSC Protection", ToSTR(ProtectionModeGSC), INI_FileName)
            If (result = 0) Then
                GoTo NoWriteNoSave
            End If
        End If
        If (ProtectionModeXTS <> protectmodeEnum.protectmodeNoProtection) Then
            result = WritePrivateProfileString("PROTECTION TYPE", "XTS Protection", ToSTR(ProtectionModeXTS), INI_FileName)
            If result = 0 Then
                GoTo NoWriteNoSave
            End If
        End If
        If (ProtectionModeAPS <> protectmodeEnum.protectmodeNoProtection) Then
            result = WritePrivateProfileString("PROTECTION TYPE", "APS Protection", ToSTR(ProtectionModeAPS), INI_FileName)
            If result = 0 Then
                GoTo NoWriteNoSave
            End If
        End If
        If (ProtectionModeANS <> protectmodeEnum.protectmodeNoProtection) Then
            result = WritePrivateProfileString("PROTECTION TYPE", "ANS Protection", ToSTR(ProtectionModeANS), INI_FileName)
            If result = 0 Then
                GoTo NoWriteNoSave
            End If
        End If
        If (ChempakProtectionMode <> protectmodeEnum.protectmodeNoProtection) Then
            result = WritePrivateProfileString("PROTECTION TYPE", "Chempak Data Protection", ToSTR(ChempakProtectionMode), INI_FileName)
            If (result = 0) Then
                GoTo NoWriteNoSave
            End If
        End If


        ' On success, jumps past the failure message to the end of the sub.
        GoTo LastProtection  'no error

NoWriteNoSave:

        ShowMessage("Updating INI file with last protection type failed - this is typically caused by a write protected file. Please contact your network administrator.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)


LastProtection:

    End Sub
    ''' <summary>
    ''' SourceType 1 asks the database defaults where the graph section comes from: table ID 0 or 2
    ''' falls back to the INI file, and 1 opens the database's file. The loop finds the section
    ''' header and exits. If the database file lacks the header, that file is closed and the next
    ''' pass reads the INI file. If the INI file lacks it, the sub goes straight to cleanup.
    ''' </summary>
    Public Sub Read_INI_GraphPrefences(ByVal SourceType As Integer)
        ' Section index passed to GetDBSectionHeader; Write_INI_Graph uses the literal 21 for the
        ' same section, so the two must stay equal.
        Const GraphTypeLine As Short = 21
        Dim TextLine As String
        Dim DataLine As Integer
        Dim AllRequired As Integer
        Dim GraphDBTableID, GraphDBType As Integer
        Dim DBFileName As String
        Dim FileNumber As Integer
        Dim ErrorString As String
        If SourceType = 1 Then
            GetDBDefault(GraphTypeLine, GraphDBTableID, GraphDBType)
            Select Case GraphDBTableID
                Case 0, 2
                    'set graph from INI file
                    SourceType = 0
                Case 1
                    DBFileName = DatabaseObj(GraphDBType).CheckDBFileName 'arrow file is ok
                    TextLine = "Opening " & DBFileName & " file" : FileNumber = FreeFile()
                    FileOpen(FileNumber, DBFileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            End Select
        End If
        Do
            If SourceType = 0 Then
                TextLine = "Opening " & INI_FileName
                ' Defaults are loaded before parsing, so any keyword missing from the file keeps
                ' its default value.
                LoadGraphPreferenceDefaults() 'load the defaults before reading
                FileNumber = FreeFile()
                FileOpen(FileNumber, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            End If
            LoadHeadingData(FileNumber, DatabaseObj(1).GetDBSectionHeader(GraphTypeLine, False), DataLine, False, False)
            ' DataLine is an Integer tested as a Boolean: any non-zero value means the header was
            ' found.
            If DataLine Then Exit Do
            If SourceType = 0 Then
                TextLine = "Can't find heading " & DatabaseObj(1).GetDBSectionHeader(GraphTypeLine, False)
                GoTo CloseFiles
            End If
            ' Reached only on a database-file pass, so the loop runs at most twice: the INI pass
            ' either exits or jumps to CloseFiles.
            FileClose(FileNumber)
            SourceType = 0
        Loop
        ' With AllRequired False, the readers tolerate missing keywords and the two checks that
        ' follow never jump.
        AllRequired = False
        GraphPreferencesRead(AllRequired, TextLine)
        If (TextLine <> vbNullString) And AllRequired Then GoTo CloseFiles
        WorkspaceFlowSymbolRead(AllRequired, TextLine)
        If (TextLine <> vbNullString) And AllRequired Then GoTo CloseFiles
        FileClose(FileNumber)
        GoTo FinishedOK

CloseFiles:

        ' The error message and the reload of defaults happen only when the file is not at EOF.
        If Not EOF(FileNumber) Then
            ErrorString = "Error reading " & INI_FileName & " custom graph preferences. "
            ErrorString = ErrorString & AppName & " default graph preferences were used."
            If TextLine <> vbNullString Then ErrorString = ErrorString & vbCrLf & TextLine
            ShowMessage(ErrorString, MessageBoxButtons.OK, MessageBoxIcon.Stop, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing) : LoadGraphPreferenceDefaults()
        End If
        FileClose(FileNumber)
FinishedOK:
    End Sub

    ''' <summary>
    ''' Writes key=value lines under the same keys GraphPreferencesRead looks for. The thickness
    ''' list has MaxGraphVarColor entries, each followed by a comma; the reader parses the first 10.
    ''' </summary>
    Public Sub SaveGraphPreferences(ByRef FileNum As Integer)
        Dim i As Integer

        ' Errors are ignored only in EXE_Mode; otherwise they propagate to the caller.
        If EXE_Mode Then On Error Resume Next
        PrintLine(FileNum, "Palette=" & ToSTR(GraphPreference.Palette))
        ' The Color is saved as an OLE integer; the reader converts it back with
        ' ColorTranslator.FromOle.
        PrintLine(FileNum, "BackgroundColor=" & ToSTR(System.Drawing.ColorTranslator.ToOle(GraphPreference.BackgroundColor)))
        Print(FileNum, "GraphLineThickness=")
        For i = 1 To MaxGraphVarColor
            Print(FileNum, ToSTR(GraphPreference.GraphLineThickness(i)) & ",")
        Next i
        PrintLine(FileNum, "")
        Print(FileNum, "GraphLineColor=")
        PrintLine(FileNum, "")
    End Sub
    ''' <summary>
    ''' DVal_Counter serves as GetInputLine's found flag. Each keyword is applied only when it is
    ''' found and, when AllRequired is non-zero, a missing keyword ends the read.
    ''' </summary>
    Public Sub GraphPreferencesRead(ByRef AllRequired As Integer, ByRef ErrLocation As String)
        Dim LocalString As String
        Dim DVal_Counter As Integer
        Dim ErrorCode As Integer
        Dim CSVCount As Integer
        Dim LineIndex As Integer
        Dim sepType As Integer
        Dim MyDefault(4) As Single
        DVal_Counter = 0
        ErrLocation = ""
        sepType = 0
        GetInputLine("Palette", DVal_Counter, LocalString, ErrLocation)
        If (DVal_Counter = 0) And (AllRequired <> 0) Then
            Exit Sub
        End If
        If DVal_Counter > 0 Then GraphPreference.Palette = CInteger(LocalString, False)

        GetInputLine("BackgroundColor", DVal_Counter, LocalString, ErrLocation)
        If (DVal_Counter = 0) And (AllRequired <> 0) Then
            Exit Sub
        End If
        If DVal_Counter > 0 Then GraphPreference.BackgroundColor = System.Drawing.ColorTranslator.FromOle(CInteger(LocalString, False))

        CSVCount = 0
        GetInputLine("GraphLineThickness", DVal_Counter, LocalString, ErrLocation)
        If (DVal_Counter = 0) And (AllRequired <> 0) Then
            Exit Sub
        End If
        If DVal_Counter > 0 Then
            ' CSVCount is reset to 0 before the list and passed by reference to GetIntegerData for
            ' each of the 10 entries.
            For LineIndex = 1 To 10
                GetIntegerData(LocalString, CSVCount, CType(sepType, sepTypeEnum), GraphPreference.GraphLineThickness(LineIndex), ErrorCode)
            Next LineIndex
        End If

        CSVCount = 0
        GetInputLine("GraphLineColor", DVal_Counter, LocalString, ErrLocation)
        If (DVal_Counter = 0) And (AllRequired <> 0) Then
            Exit Sub
        End If

        GetInputLine("CurrentGraphFormat", DVal_Counter, LocalString, ErrLocation)
        If (DVal_Counter = 0) And (AllRequired <> 0) Then
            Exit Sub
        End If
        ' Each character code 21 is turned into CRLF, so a multi-line format can be stored as one
        ' INI line.
        If DVal_Counter > 0 Then CurrentGraphFormat = LocalString.Replace(Convert.ToChar(21), vbCrLf)

        ' Not is bitwise on an Integer, so ErrLocation is kept only when AllRequired is -1; both 0
        ' and 1 clear it.
        If Not AllRequired Then ErrLocation = ""
    End Sub

    ''' <summary>
    ''' Copies the INI file line by line into a temporary file up to and including the graph section
    ''' header. It then writes the new settings through Dialog.SaveGraphConfig and skips the old
    ''' section's lines up to the next "[" header. The rest of the file is copied unchanged, and the
    ''' result is copied back over the INI file.
    ''' </summary>
    Friend Sub Write_INI_Graph()
        Dim FileNum, NewFileNum As Integer
        Dim INI_SectionHeader As String
        Dim TextLine As String
        Dim NewFileName As String
        NewFileName = GetTempFileName(CPathObj.pathtypeEnum.pathtypeINIFile)

        'move old graph preferences to the new file
        NewFileNum = FreeFile()
        FileOpen(NewFileNum, NewFileName, OpenMode.Output, OpenAccess.Default, OpenShare.Default)
        FileNum = FreeFile()
        FileOpen(FileNum, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        TextLine = ""
        INI_SectionHeader = DatabaseObj(1).GetDBSectionHeader(21, False)
        ' Under Option Compare Text the = comparison ignores case anyway. Copied lines are
        ' trimmed.
        Do Until UCase(TextLine) = INI_SectionHeader Or EOF(FileNum)
            TextLine = LineInput(FileNum) : TextLine = TextLine.Trim : PrintLine(NewFileNum, TextLine)
        Loop

        If UCase(TextLine) <> INI_SectionHeader Then
            ' The header was not found, so the whole file has already been copied; the section is
            ' appended at the end after a blank line.
            PrintLine(NewFileNum, " ") : PrintLine(NewFileNum, INI_SectionHeader)
        End If

        Dialog.SaveGraphConfig(NewFileNum)
        PrintLine(NewFileNum, " ")
        TextLine = ""
        ' AndAlso binds tighter than Or, so this reads (non-empty and starts with "[") or EOF;
        ' IsNullOrEmpty guards Substring against blank lines. The old section's lines are
        ' discarded here.
        Do Until Not String.IsNullOrEmpty(TextLine) AndAlso TextLine.Substring(0, 1) = "[" Or EOF(FileNum)
            TextLine = LineInput(FileNum)
        Loop
        ' If EOF came first, nothing after the old section is copied; otherwise the next header
        ' and every later line are written.
        If Not String.IsNullOrEmpty(TextLine) AndAlso TextLine.Substring(0, 1) = "[" Then
            PrintLine(NewFileNum, TextLine) : TextLine = ""
            Do Until EOF(FileNum)
                TextLine = LineInput(FileNum) : TextLine = TextLine.Trim : PrintLine(NewFileNum, TextLine)
            Loop

        End If

        FileClose(NewFileNum)
        FileClose(FileNum)

        ' Copying keeps the INI file at its existing path; the temporary file is deleted only
        ' after the copy, and a backup is taken last.
        FileCopy(NewFileName, INI_FileName)
        Kill(NewFileName)
        BackupFile(CPathObj.pathtypeEnum.pathtypeINIFile)

    End Sub


#End Region

#End Region

#Region "User Files"

#Region "CodeWasherStringLibrary.txt"
    ''' <summary>
    ''' Returns up to the first 9 lines of support.fil, each ending in CRLF; for example, a 3-line
    ''' file gives "a" CRLF "b" CRLF "c" CRLF. Any exception returns "".
    ''' </summary>
    Friend Function Get_DistributorText() As String
        Dim SupportFileName As String
        Dim FileNumber As Integer
        Dim UserName As String
        Dim A1 As String
        Dim NumLines As Integer
        Dim Temp As Exception
        SupportFileName = BuildFilePath("support.fil", 1, 0)
        FileNumber = FreeFile()
        Try
            FileOpen(FileNumber, SupportFileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            NumLines = 0
            Do While Not (EOF(FileNumber))
                A1 = LineInput(FileNumber)
                UserName = UserName + A1 + vbCrLf
                NumLines = NumLines + 1
                If NumLines >= 9 Then Exit Do
            Loop
            Get_DistributorText = UserName
            FileClose(FileNumber)
        Catch Temp
            Get_DistributorText = ""
        End Try
    End Function

    Friend Sub LocateToolboxShortcutLabel_DEAD()
    End Sub

    ''' <summary>
    ''' Expects a "LocalIterationMode" field followed by an "AutoDetectLocal" field.
    ''' SetLocalIterationVars is called with -1 in every case; its last argument is False only when
    ''' both keywords match and True otherwise.
    ''' </summary>
    Public Sub LocalIterationPreferenceRead(ByVal FileNum As Integer)
        Dim TextField As String, AutoDetectCode, MVal As Integer
        Input(FileNum, TextField) : TextField = TextField.Trim
        If TextField.Substring(0, 18) = "LocalIterationMode" Then
            ' Substring(19) skips the 18-character keyword and one separator, and Val parses the
            ' leading number, so "LocalIterationMode=2" gives 2.
            TextField = TextField.Substring(19) : MVal = CInt(Val(TextField))
            Input(FileNum, TextField) : TextField = TextField.Trim
            If TextField.Substring(0, 15) = "AutoDetectLocal" Then
                TextField = TextField.Substring(16) : AutoDetectCode = CInt(Val(TextField))
                AutoDetectCode = -1
                SetLocalIterationVars(2, AutoDetectCode, False)
            Else
                SetLocalIterationVars(2, -1, True)
            End If
        Else
            SetLocalIterationVars(2, -1, True)
        End If
    End Sub

    ''' <summary>
    ''' Keeps GeneralPref.NumBackups rotating copies named like model.bakA-001. With NumBackups = 3:
    ''' delete 003, rename 002 to 003 and 001 to 002, then copy the project to 001. A count of 0 or
    ''' a missing project file does nothing, and any exception shows a message.
    ''' </summary>
    Friend Sub BackupModelFile()
        Dim NewFileName As String
        Dim CurrentBackup As Integer
        Dim SimFileName As String
        Dim BackupExt As String
        Dim TargetFileName As String
        Try
            If Not FileExists(ProjectPathName) Then Exit Sub

            If GeneralPref.NumBackups = 0 Then Exit Sub
            BackupExt = ".bakA-"
            SimFileName = ProjectPathNameNoExt()
            ' Format "00#" pads to at least three digits, for example 1 gives "001" and 12 gives
            ' "012". The oldest slot is deleted first so the renames below never collide with it.
            NewFileName = SimFileName & BackupExt & Format(GeneralPref.NumBackups, "00#")
            'delete last backup entries
            If FileExists(NewFileName) Then Kill(NewFileName)
            'rename oldest backup files
            For CurrentBackup = GeneralPref.NumBackups - 1 To 1 Step -1
                ' The loop counts down, so each rename targets a slot that has just been vacated.
                NewFileName = SimFileName & BackupExt & Format(CurrentBackup, "00#")
                If FileExists(NewFileName) Then
                    TargetFileName = SimFileName & BackupExt & Format(CurrentBackup + 1, "00#")
                    Rename(NewFileName, TargetFileName)
                End If
            Next CurrentBackup
            TargetFileName = SimFileName & BackupExt & Format(1, "00#")
            'backup current file
            FileCopy(ProjectPathName, TargetFileName)
        Catch ex As Exception
            ShowMessage("An error occurred creating a backup of the model file.", MessageBoxButtons.OK, MessageBoxIcon.Stop, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
            Err.Clear()
        End Try
    End Sub

    ''' <summary>
    ''' Cuts the path at the first ".aro". For example, "model.aro" gives "model". String.IndexOf is
    ''' case-sensitive regardless of Option Compare Text, and a match at position 0 is not stripped.
    ''' </summary>
    Friend Function ProjectPathNameNoExt() As String
        Dim i As Integer
        Dim NoExt As String
        NoExt = ProjectPathName
        i = NoExt.IndexOf(".aro")
        If i > 0 Then
            ProjectPathNameNoExt = NoExt.Substring(0, i)
        Else ProjectPathNameNoExt = NoExt
        End If
    End Function

#End Region

#End Region

End Module
