Option Compare Text
Option Strict Off
Option Explicit On

Partial Module IOFILES

	''' <summary>
	''' Fills NumRecentFluids and RecentFluidList from the [Recent Fluids] section of the INI file.
	''' Each Recent line holds the name, an optional database type, pressure and units, temperature
	''' and units, six optional fields, and a trailing fluid string.
	''' </summary>
	Public Sub Read_INI_RecentFluids()
        'reads last used Fluids from Arrow.ini file

        Dim iret As Integer
        Dim FileNum As Integer
        Dim HeadingString As String
        Dim HeadingLine As Integer
        Dim ilenpos As Integer
        Dim ipos As Integer
        Dim TempString, CompareString, ReadString As String
        Dim SepChar As Integer
        Dim i As Integer
        Dim RecentFileVersion As Integer = 0
        Dim TempInteger As Integer
        Dim TempLong As Long
        Dim TempSingle As Single

        ' Any read error lands in Catch with no message, and NumRecentFluids and the entries
        ' already filled are kept as they are.
        Try
            FileNum = FreeFile()
            FileOpen(FileNum, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

            HeadingString = "[Recent Fluids]"
            READMOD.LoadHeadingData(FileNum, HeadingString, HeadingLine, False, False)

            ' If the section is absent, NumRecentFluids and RecentFluidList are left untouched.
            If HeadingLine > 0 Then
                'Recent Fluids section exists, so load data
                HeadingString = "RecentFluidVersion"
                READMOD.GetInputLine(HeadingString, ilenpos, TempString, CompareString)
                If ilenpos > 0 Then
                    RecentFileVersion = CInteger(TempString, False)
                End If

                HeadingString = "NumRecentFluids"
                READMOD.GetInputLine(HeadingString, ilenpos, TempString, CompareString)
                If ilenpos > 0 Then 'get data
                    NumRecentFluids = CInteger(TempString, False)
                    ' The upper bound is NumRecentFluids, so entries sit at 1 to NumRecentFluids
                    ' and index 0 is unused. For 3 recent fluids the array has 4 slots; a count of
                    ' 0 leaves one unused slot and skips the loop.
                    ReDim RecentFluidList(NumRecentFluids)
                    For i = 1 To NumRecentFluids
                        HeadingString = "Recent" & i.ToString()
                        READMOD.GetInputLine(HeadingString, ilenpos, TempString, CompareString)
                        ' A missing Recent line leaves that entry with the default values given by
                        ' ReDim.
                        If ilenpos > 0 Then 'Recent
                            ' ipos is 1-based, and both ipos and SepChar are reset for each line
                            ' so parsing never carries state over from the previous entry.
                            ipos = 1
                            SepChar = 0
                            ' Fields are read in a fixed order through the shared cursor ipos.
                            ' Nothing in the line names a field, so this order must match the
                            ' order in which the Recent lines are written.
                            Call READMOD.GetStringData(TempString, ipos, SepChar, ReadString, iret, True)
                            RecentFluidList(i).Name = ReadString

                            ' A RecentFluidVersion of 0 marks the older layout. It has no database
                            ' type after the name and none of the six fields after the temperature
                            ' units, so those get fixed defaults instead.
                            If RecentFileVersion > 0 Then
                                Call READMOD.GetIntegerData(TempString, ipos, SepChar, TempInteger, iret)
                                RecentFluidList(i).FluidDBType = TempInteger
                            Else
                                RecentFluidList(i).FluidDBType = 1
                            End If

                            Call READMOD.GetSingleData(TempString, ipos, SepChar, TempSingle, iret)
                            RecentFluidList(i).Pressure = TempSingle
                            Call READMOD.GetStringData(TempString, ipos, SepChar, ReadString, iret, True)
                            RecentFluidList(i).PressureUnits = ReadString

                            Call READMOD.GetSingleData(TempString, ipos, SepChar, TempSingle, iret)
                            RecentFluidList(i).Temperature = TempSingle
                            Call READMOD.GetStringData(TempString, ipos, SepChar, ReadString, iret, True)
                            RecentFluidList(i).TemperatureUnits = ReadString

                            If RecentFileVersion > 0 Then
                                Call READMOD.GetLongData(TempString, ipos, SepChar, TempLong, iret)
                                RecentFluidList(i).FluidIR = TempLong
                                Call READMOD.GetIntegerData(TempString, ipos, SepChar, TempInteger, iret)
                                RecentFluidList(i).IsMixture = TempInteger
                                Call READMOD.GetIntegerData(TempString, ipos, SepChar, TempInteger, iret)
                                RecentFluidList(i).MassMoleFlag = TempInteger
                                Call READMOD.GetIntegerData(TempString, ipos, SepChar, TempInteger, iret)
                                RecentFluidList(i).Phase = TempInteger
                                Call READMOD.GetIntegerData(TempString, ipos, SepChar, TempInteger, iret)
                                RecentFluidList(i).Accuracy = TempInteger
                                Call READMOD.GetIntegerData(TempString, ipos, SepChar, TempInteger, iret)
                                RecentFluidList(i).ModelHT = TempInteger
                            Else
                                RecentFluidList(i).FluidIR = 0 '0 means that it was not stored in IR format
                                RecentFluidList(i).IsMixture = 0
                                RecentFluidList(i).MassMoleFlag = 0 'no value
                                RecentFluidList(i).Phase = 0
                                RecentFluidList(i).Accuracy = 0
                                RecentFluidList(i).ModelHT = 0
                            End If

                            ' FluidString is cut from TempString at the cursor left by the last
                            ' parsed field. Any new field added to a Recent line must be read
                            ' before this step, or it ends up inside FluidString.
                            ReadString = CommonStrings.RightX(TempString, ipos - 1)
                            RecentFluidList(i).FluidString = ReadString
                        End If
                    Next
                End If
            End If
            'UPGRADE_WARNING: FileClose has been updated to close all file numbers if no file number is specified. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="265E36FE-CF5D-48D3-9DEE-BE98FC8E26F2"'
            FileClose(FileNum)
            Exit Sub
        Catch
            'UPGRADE_WARNING: FileClose has been updated to close all file numbers if no file number is specified. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="265E36FE-CF5D-48D3-9DEE-BE98FC8E26F2"'
            FileClose(FileNum)
        End Try
	End Sub


	''' <summary>
	''' Loads model data preferences from the database chosen by GetDBDefault, or from the INI file.
	''' A database without the section falls back to the INI file, and any other failure leaves the
	''' built-in defaults.
	''' </summary>
	Public Sub Read_INI_MDPref(ByVal SourceType As Integer)
		'reads a database file or INI file for model data defaults
		'SourceType = 0 reads from INI file
		'SourceType = 1 reads from the database (MDS or Worskpace db)

        Dim sSection As String
		Dim ErrString As String
        Dim MsgString As String
		Dim iret As Integer
		Dim FileNum As Integer, db As Integer, DBIndex As Integer
        Dim HeadingLine As Integer
        Dim sDatabaseName As String

		If SourceType = 1 Then
			'Get MDS file pointer
            Call GetDBDefault(9, db, DBIndex)

            ' Only db = 1 reads from a separate database file; 0 and 2 switch to the INI file.
            Select Case db
                Case 1
                    'Use the foreign database file specified by cmdialog
                    sDatabaseName = DatabaseObj(DBIndex).CheckDBFileName
                Case 0, 2
                    SourceType = 0
                    GoTo readINIfile
                Case Else
                    GoTo readINIfile
            End Select

            ErrString = "Opening " & sDatabaseName & " file"
            FileNum = FreeFile()

            FileOpen(FileNum, sDatabaseName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
		End If

readINIfile:

        If SourceType = 0 Then
            'Check if the heading is in the INI file
            ErrString = "Opening " & INI_FileName
            FileNum = FreeFile()
            FileOpen(FileNum, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        End If

readfile:

        ' The section number 9 must match the one given to GetDBDefault. The header text always
        ' comes from DatabaseObj(1), whichever file is open.
        sSection = DatabaseObj(1).GetDBSectionHeader(9, False)
		Call READMOD.LoadHeadingData(FileNum, sSection, HeadingLine, False, False)
		'
        If HeadingLine <> 0 Then
		Else
			'can't find heading
            If SourceType = 0 Then
                ErrString = "Can't find heading " & DatabaseObj(1).GetDBSectionHeader(9, False)
                GoTo readfileError
            Else
                'heading not found, so try reading the INI file
                'UPGRADE_WARNING: FileClose has been updated to close all file numbers if no file number is specified. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="265E36FE-CF5D-48D3-9DEE-BE98FC8E26F2"'
                FileClose(FileNum)
                SourceType = 0
                GoTo readINIfile
            End If
		End If

        iret = 0
        ' Defaults are loaded first so any value missing from the section keeps its default.
        LoadMDDefaults()
        MDPrefRead(iret, ErrString, appNumbers.appNumberCurrent, 0)

        ' CInt(True) is -1, so this And is bitwise. With ErrString set and iret = 2 it gives -1
        ' And 2 = 2, which counts as true; with iret = 0 it gives 0. ErrString already holds the
        ' "Opening" text when MDPrefRead is called, so unless the reader clears it, a nonzero iret
        ' alone sends control to the error path.
        If CInt(Not String.IsNullOrEmpty(ErrString)) And iret Then
            GoTo readfileError
        End If

        'UPGRADE_WARNING: FileClose has been updated to close all file numbers if no file number is specified. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="265E36FE-CF5D-48D3-9DEE-BE98FC8E26F2"'
        FileClose(FileNum)
		Exit Sub

        'Read model data preferences but get default values if there was an error opening them 
readfileError:

        ' The warning is skipped when the file is already at its end, so a read that ran off the
        ' end falls back to defaults without telling the user.
        If Not EOF(FileNum) Then
            MsgString = "Error reading " & INI_FileName & " custom model data preferences. "
            MsgString = MsgString & AppName & " default model data preferences were used."
            ShowMessage(MsgString, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
        End If
        'UPGRADE_WARNING: FileClose has been updated to close all file numbers if no file number is specified. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="265E36FE-CF5D-48D3-9DEE-BE98FC8E26F2"'
        FileClose(FileNum)
        ' Defaults are reloaded so values read before the error are discarded rather than mixed
        ' with defaults.
        LoadMDDefaults()
    End Sub


	''' <summary>
	''' Reads the [Local Iteration Preferences] section of the INI file into the local iteration
	''' settings. The defaults are 2 iterations, convergence disabled (-1) and local iteration on.
	''' </summary>
	Public Sub Read_INI_LocalIterationPreferences()
		Dim LocalFileNum As Integer
		Dim ErrString As String
		Dim InputLine As String
        Dim MaxIterNum As Integer
        Dim ConvergenceLevel As Integer
        Dim LocalIterationOn As Boolean

        LocalFileNum = FreeFile()
        ' Defaults are applied before the file is opened, so they stand if FileOpen throws. This
        ' method has no handler, so that exception reaches the caller.
        MaxIterNum = 2
        ConvergenceLevel = -1   'disabled
        LocalIterationOn = True
        SetLocalIterationVars(MaxIterNum, ConvergenceLevel, LocalIterationOn)
        FileOpen(LocalFileNum, INI_FileName, OpenMode.Input)

readfile:
        'Now get iteration values
        InputLine = ""
        ' Under Option Compare Text this match ignores case, but otherwise the line must equal the
        ' heading exactly, with no extra spaces.
        Do Until InputLine = "[Local Iteration Preferences]" Or EOF(LocalFileNum)
            'UPGRADE_WARNING: Line Input is a new statement. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="AC462C02-ECC2-404E-A7C3-353305ABE31B"'
            InputLine = LineInput(LocalFileNum)
        Loop
        ' EOF is tested after the loop, so a heading on the last line with no values after it is
        ' treated as missing, and the defaults are kept.
        If EOF(LocalFileNum) Then
            GoTo ReadFileError
        Else
            LocalIterationPreferenceRead(LocalFileNum)
            'UPGRADE_WARNING: FileClose has been updated to close all file numbers if no file number is specified. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="265E36FE-CF5D-48D3-9DEE-BE98FC8E26F2"'
            FileClose(LocalFileNum)
            Exit Sub
        End If
ReadFileError:
        If Not EOF(LocalFileNum) Then
            ErrString = "Error reading ARROW.INI local iteration preferences. Contoso Arrow default values were used."
            ShowMessage(ErrString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
        End If
        'Reset to default value
        MaxIterNum = 2
        ConvergenceLevel = -1   'disabled
        LocalIterationOn = True
        SetLocalIterationVars(MaxIterNum, ConvergenceLevel, LocalIterationOn)
        'UPGRADE_WARNING: FileClose has been updated to close all file numbers if no file number is specified. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="265E36FE-CF5D-48D3-9DEE-BE98FC8E26F2"'
        FileClose(LocalFileNum)

    End Sub

    ''' <summary>
    ''' Fills the caller's LocalOutputUDT in place. It is reset to the output defaults before
    ''' reading and again after any read error.
    ''' </summary>
    Public Sub Read_INI_OutputPref(ByVal SourceType As Integer, ByRef LocalOutputUDT As COMPDATA.OutputStyle)
        'reads database or INI file for output preferences
        'SourceType = 0 reads from INI file
        'SourceType = 1 to read from active database file

        Dim ErrString, sSection As String
        Dim MsgString As String
        Dim iret As Integer
        Dim FileNum, db, DBIndex As Integer
        Dim HeadingLine As Integer
        Dim sDatabaseName As String

        If SourceType = 1 Then
            'Get MDS file pointer
            Call GetDBDefault(4, db, DBIndex)

            Select Case db
                Case 1
                    'Use the foreign database file specified by cmdialog
                    sDatabaseName = DatabaseObj(DBIndex).CheckDBFileName
                Case 0, 2
                    SourceType = 0
                    GoTo readINIfile
                Case Else
                    GoTo readINIfile
            End Select

            ErrString = "Opening " & sDatabaseName & " file"
            FileNum = FreeFile()

            FileOpen(FileNum, sDatabaseName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        End If

readINIfile:

        If SourceType = 0 Then
            'Check if the heading is in the INI file
            ErrString = "Opening " & INI_FileName
            FileNum = FreeFile()
            FileOpen(FileNum, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        End If

readfile:

        ' Section number 4 must match the one given to GetDBDefault above.
        sSection = DatabaseObj(1).GetDBSectionHeader(4, False)
        Call READMOD.LoadHeadingData(FileNum, sSection, HeadingLine, False, False)

        If HeadingLine <> 0 Then
        Else
            'can't find heading
            If SourceType = 0 Then
                ErrString = "Can't find heading " & DatabaseObj(1).GetDBSectionHeader(4, False)
                GoTo readfileError
            Else
                'heading not found, so try reading the INI file
                'UPGRADE_WARNING: FileClose has been updated to close all file numbers if no file number is specified. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="265E36FE-CF5D-48D3-9DEE-BE98FC8E26F2"'
                FileClose(FileNum)
                SourceType = 0
                GoTo readINIfile
            End If
        End If

        iret = 0
        ' Defaults are loaded first so any value missing from the section keeps its default.
        LoadOutputPrefDefaults(LocalOutputUDT, COMPDATA.objtypesEnum.objtypeBoth, True)

        ErrString = ""
        BuildOutputData(-1, LocalOutputUDT, ErrString)

        If Not String.IsNullOrEmpty(ErrString) Then
            GoTo readfileError
        End If

        'UPGRADE_WARNING: FileClose has been updated to close all file numbers if no file number is specified. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="265E36FE-CF5D-48D3-9DEE-BE98FC8E26F2"'
        FileClose(FileNum)
        Exit Sub

        'Read output preferences but get default values if there was an error opening them 
readfileError:

        If Not EOF(FileNum) Then
            MsgString = "Error reading " & INI_FileName & " custom output preferences. "
            MsgString = MsgString & AppName & " default output preferences were used."
            ShowMessage(MsgString, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
        End If
        LoadOutputPrefDefaults(LocalOutputUDT, COMPDATA.objtypesEnum.objtypeBoth, True)
        'UPGRADE_WARNING: FileClose has been updated to close all file numbers if no file number is specified. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="265E36FE-CF5D-48D3-9DEE-BE98FC8E26F2"'
        FileClose(FileNum)
        Exit Sub

    End Sub

    ''' <summary>
    ''' Reads toolbox format preferences. Defaults are loaded only on the INI path, just before that
    ''' file is opened.
    ''' </summary>
    Public Sub Read_INI_ToolboxPref(ByVal SourceType As Integer)
        'read INI file for toolbox format preferences
        'SourceType = 0 to read from INI file
        'SourceType = 1 to read from Workspace "Archive.ZIP"

        Dim ErrString, sSection As String
        Dim MsgString As String
        Dim iret As Integer
        Dim FileNum, db, DBIndex As Integer
        Dim HeadingLine As Integer
        Dim sDatabaseName As String

        If SourceType = 1 Then
            'Get MDS file pointer
            Call GetDBDefault(6, db, DBIndex)

            Select Case db
                Case 1
                    'Use the foreign database file specified by cmdialog
                    sDatabaseName = DatabaseObj(DBIndex).CheckDBFileName
                Case 0, 2
                    SourceType = 0
                    GoTo readINIfile
                Case Else
                    GoTo readINIfile
            End Select

            ErrString = "Opening " & sDatabaseName & " file"
            FileNum = FreeFile()

            FileOpen(FileNum, sDatabaseName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        End If

readINIfile:

        If SourceType = 0 Then

            'Check if the heading is in the INI file
            ErrString = "Opening " & INI_FileName
            ' Because defaults are loaded only here, a database read that reaches ToolboxPrefRead
            ' starts from the current values, not the defaults, unless it fell back to the INI
            ' file.
            Call COMPDATA.LoadToolboxPrefDefaults(Color.Empty)
            FileNum = FreeFile()
            FileOpen(FileNum, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        End If

readfile:

        ' Section number 6 must match the one given to GetDBDefault above.
        sSection = DatabaseObj(1).GetDBSectionHeader(6, False)
        Call READMOD.LoadHeadingData(FileNum, sSection, HeadingLine, False, False)

        If HeadingLine <> 0 Then
        Else
            'can't find heading
            If SourceType = 0 Then
                ErrString = "Can't find heading " & DatabaseObj(1).GetDBSectionHeader(6, False)
                GoTo readfileError
            Else
                'heading not found, so try reading the INI file
                'UPGRADE_WARNING: FileClose has been updated to close all file numbers if no file number is specified. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="265E36FE-CF5D-48D3-9DEE-BE98FC8E26F2"'
                FileClose(FileNum)
                SourceType = 0
                GoTo readINIfile
            End If
        End If

        iret = 0
        ToolboxPrefRead(iret, ErrString)

        If CInt(Not String.IsNullOrEmpty(ErrString)) And iret Then
            GoTo readfileError
        End If

        'UPGRADE_WARNING: FileClose has been updated to close all file numbers if no file number is specified. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="265E36FE-CF5D-48D3-9DEE-BE98FC8E26F2"'
        FileClose(FileNum)
        Exit Sub

readfileError:

        If Not EOF(FileNum) Then
            MsgString = "Error reading " & INI_FileName & " custom Toolbox preferences. "
            MsgString = MsgString & AppName & " default Toolbox preferences were used."
            If Not String.IsNullOrEmpty(ErrString) Then
                ' The reader's own error text is added on a new line so the user sees what failed.
                MsgString = MsgString & vbCrLf & ErrString
            End If
            ShowMessage(MsgString, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
            ' The error path does not reload toolbox defaults. The workspace toolbox is rearranged
            ' only when the warning is shown.
            ArrangeWorkspaceToolbox()
        End If
        'UPGRADE_WARNING: FileClose has been updated to close all file numbers if no file number is specified. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="265E36FE-CF5D-48D3-9DEE-BE98FC8E26F2"'
        FileClose(FileNum)
    End Sub

    ''' <summary>
    ''' Reads parameter format preferences. Defaults are loaded before reading and again after an
    ''' error, so a failed read never leaves partial values.
    ''' </summary>
    Public Sub Read_INI_ParameterPref(ByVal SourceType As Integer)
        'read INI file for parameter format preferences
        'SourceType = 0 to read from INI file
        'SourceType = 1 to read from Workspace "Archive.ZIP"

        Dim ErrString, sSection As String
        Dim MsgString As String
        Dim iret As Integer
        Dim FileNum, db, DBIndex As Integer
        Dim HeadingLine As Integer
        Dim sDatabaseName As String

        If SourceType = 1 Then
            'Get MDS file pointer
            Call GetDBDefault(7, db, DBIndex)

            Select Case db
                Case 1
                    'Use the foreign database file specified by cmdialog
                    sDatabaseName = DatabaseObj(DBIndex).CheckDBFileName
                Case 0, 2
                    SourceType = 0
                    GoTo readINIfile
                Case Else
                    GoTo readINIfile
            End Select

            ErrString = "Opening " & sDatabaseName & " file"
            FileNum = FreeFile()

            FileOpen(FileNum, sDatabaseName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        End If

readINIfile:

        If SourceType = 0 Then

            'Check if the heading is in the INI file
            ErrString = "Opening " & INI_FileName
            FileNum = FreeFile()
            FileOpen(FileNum, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        End If

readfile:

        ' Section number 7 must match the one given to GetDBDefault above.
        sSection = DatabaseObj(1).GetDBSectionHeader(7, False)
        Call READMOD.LoadHeadingData(FileNum, sSection, HeadingLine, False, False)

        If HeadingLine <> 0 Then
        Else
            'can't find heading
            If SourceType = 0 Then
                ErrString = "Can't find heading " & DatabaseObj(1).GetDBSectionHeader(7, False)
                GoTo readfileError
            Else
                'heading not found, so try reading the INI file
                'UPGRADE_WARNING: FileClose has been updated to close all file numbers if no file number is specified. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="265E36FE-CF5D-48D3-9DEE-BE98FC8E26F2"'
                FileClose(FileNum)
                SourceType = 0
                GoTo readINIfile
            End If
        End If

        iret = 0
        LoadParamPrefDefaults()

        ParamPrefRead(iret, ErrString)

        If CInt(Not String.IsNullOrEmpty(ErrString)) And iret Then
            GoTo readfileError
        End If

        'UPGRADE_WARNING: FileClose has been updated to close all file numbers if no file number is specified. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="265E36FE-CF5D-48D3-9DEE-BE98FC8E26F2"'
        FileClose(FileNum)
        Exit Sub

readfileError:

        If Not EOF(FileNum) Then
            MsgString = "Error reading " & INI_FileName & " custom parameter preferences. "
            MsgString = MsgString & AppName & " default parameter preferences were used."
            If Not String.IsNullOrEmpty(ErrString) Then
                MsgString = MsgString & vbCrLf & ErrString
            End If
            ShowMessage(MsgString, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
        End If
        COMPDATA.LoadParamPrefDefaults()
        'UPGRADE_WARNING: FileClose has been updated to close all file numbers if no file number is specified. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="265E36FE-CF5D-48D3-9DEE-BE98FC8E26F2"'
        FileClose(FileNum)
    End Sub

    ''' <summary>
    ''' Reads the Fitting and Losses favorites. The list is cleared before reading, so a reread
    ''' replaces the favorites instead of appending to them.
    ''' </summary>
    Public Sub Read_INI_FittingAndLossesFavorites(ByVal SourceType As Integer)
        'read database or INI file for output preferences
        'SourceType = 0 reads from INI file
        'SourceType = 1 to read from active database file

        Dim ErrString, sSection As String
        Dim MsgString As String
        Dim iret As Integer
        Dim FileNum, db, DBIndex As Integer
        Dim HeadingLine As Integer
        Dim sDatabaseName As String

        If SourceType = 1 Then
            'Get MDS file pointer
            Call GetDBDefault(22, db, DBIndex)

            Select Case db
                Case 1
                    'Use the foreign database file specified by cmdialog
                    sDatabaseName = DatabaseObj(DBIndex).CheckDBFileName
                Case 0, 2
                    SourceType = 0
                    GoTo readINIfile
                Case Else
                    GoTo readINIfile
            End Select

            ErrString = "Opening " & sDatabaseName & " file"
            FileNum = FreeFile()

            FileOpen(FileNum, sDatabaseName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        End If

readINIfile:

        If SourceType = 0 Then
            'Check if the heading is in the INI file
            ErrString = "Opening " & INI_FileName

            FileNum = FreeFile()
            FileOpen(FileNum, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        End If

readfile:

        ' Section number 22 must match the one given to GetDBDefault above.
        sSection = DatabaseObj(1).GetDBSectionHeader(22, False)
        Call READMOD.LoadHeadingData(FileNum, sSection, HeadingLine, False, False)

        If HeadingLine <> 0 Then
        Else
            'can't find heading
            If SourceType = 0 Then
                ErrString = "Can't find heading " & DatabaseObj(1).GetDBSectionHeader(22, False)
                GoTo readfileError
            Else
                'heading not found, so try reading the INI file
                'UPGRADE_WARNING: FileClose has been updated to close all file numbers if no file number is specified. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="265E36FE-CF5D-48D3-9DEE-BE98FC8E26F2"'
                FileClose(FileNum)
                SourceType = 0
                GoTo readINIfile
            End If
        End If

        iret = 0
        AddLossMgr.ClearAllFavorties()

        FittingAndLossesFavoriteRead(iret, ErrString)

        If CInt(Not String.IsNullOrEmpty(ErrString)) And iret Then
            GoTo readfileError
        End If

        'UPGRADE_WARNING: FileClose has been updated to close all file numbers if no file number is specified. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="265E36FE-CF5D-48D3-9DEE-BE98FC8E26F2"'
        FileClose(FileNum)
        Exit Sub

readfileError:

        If Not EOF(FileNum) Then
            MsgString = "Error reading " & INI_FileName & " Fitting & Losses favorites. "
            If Not String.IsNullOrEmpty(ErrString) Then
                MsgString = MsgString & vbCrLf & ErrString
            End If
            ShowMessage(MsgString, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
        End If
        ' On error the favorites are cleared, so a partly read list is dropped and the list is
        ' left empty; there are no defaults to fall back to.
        AddLossMgr.ClearAllFavorties()
        'UPGRADE_WARNING: FileClose has been updated to close all file numbers if no file number is specified. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="265E36FE-CF5D-48D3-9DEE-BE98FC8E26F2"'
        FileClose(FileNum)
    End Sub

    ''' <summary>
    ''' Reads unit preferences. Unit defaults are loaded on the INI path before the file is opened,
    ''' and a database without the unit section falls back to the INI file.
    ''' </summary>
    Public Sub Read_INI_UnitPref(ByVal SourceType As Integer)
        'reads a database file or INI file for unit preferences
        'SourceType = 0 reads from INI file
        'SourceType = 1 reads from the database (MDS or workspace db)

        Dim iRet As Integer
        Dim ErrString, sSection As String
        Dim MsgString As String
        Dim FileNum As Integer, db As Integer, DBIndex As Integer
        Dim HeadingLine As Integer
        Dim sDatabaseName As String

        If SourceType = 1 Then
            'Get MDS file pointer
            Call GetDBDefault(8, db, DBIndex)

            Select Case db
                Case 1
                    'Use the foreign database file specified by cmdialog
                    sDatabaseName = DatabaseObj(DBIndex).CheckDBFileName
                Case 0, 2
                    SourceType = 0
                    GoTo readINIfile
                Case Else
                    GoTo readINIfile
            End Select

            ErrString = "Opening " & sDatabaseName & " file"
            FileNum = FreeFile()

            FileOpen(FileNum, sDatabaseName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        End If
readINIfile:
        If SourceType = 0 Then

            'Check if the heading is in the INI file
            ErrString = "Opening " & INI_FileName
            ' This is the only place defaults are loaded before a successful read, so a database
            ' read starts from the current unit settings.
            COMPDATA.LoadUnitPrefDefaults()
            FileNum = FreeFile()
            FileOpen(FileNum, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        End If
readfile:
        '
        sSection = DatabaseObj(1).GetDBSectionHeader(8, False)
        ' Section number 8 must match the one given to GetDBDefault above.
        Call READMOD.LoadHeadingData(FileNum, sSection, HeadingLine, False, False)
        ' A missing section in the INI file is not an error here. The file is closed at otherfile
        ' with no message, and the defaults already loaded are kept.
        If HeadingLine = 0 Then
            'can't find heading

            If SourceType = 0 Then
                GoTo otherfile
            Else

                'heading not found, so try reading the INI file
                'UPGRADE_WARNING: FileClose has been updated to close all file numbers if no file number is specified. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="265E36FE-CF5D-48D3-9DEE-BE98FC8E26F2"'
                FileClose(FileNum)
                SourceType = 0
                GoTo readINIfile
            End If
        End If

        iRet = 0
        UnitPrefRead(iRet, ErrString, False)

        ' Unlike the other readers, iRet is not tested here, and any non-empty ErrString after
        ' UnitPrefRead counts as failure. ErrString holds the "Opening" text when UnitPrefRead is
        ' called, so success depends on UnitPrefRead leaving it empty.
        If Not String.IsNullOrEmpty(ErrString) Then
            GoTo readfileError
        End If

        'UPGRADE_WARNING: FileClose has been updated to close all file numbers if no file number is specified. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="265E36FE-CF5D-48D3-9DEE-BE98FC8E26F2"'
        FileClose(FileNum)
        Exit Sub
readfileError:
        If Not EOF(FileNum) Then
            MsgString = "Error reading " & INI_FileName & " custom unit preferences. "
            MsgString = MsgString & AppName & " default unit preferences were used."
            If Not String.IsNullOrEmpty(ErrString) Then
                MsgString = MsgString & vbCrLf & ErrString
            End If
            ShowMessage(MsgString, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
        End If
        ' Defaults are reloaded so a partly read set of units is discarded.
        COMPDATA.LoadUnitPrefDefaults()
        'UPGRADE_WARNING: FileClose has been updated to close all file numbers if no file number is specified. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="265E36FE-CF5D-48D3-9DEE-BE98FC8E26F2"'
        FileClose(FileNum)
        Exit Sub
        '
otherfile:
        'UPGRADE_WARNING: FileClose has been updated to close all file numbers if no file number is specified. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="265E36FE-CF5D-48D3-9DEE-BE98FC8E26F2"'
        FileClose(FileNum)
    End Sub

End Module
