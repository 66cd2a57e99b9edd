' Copies a settings file to each configured backup folder and drops any folder that fails from the
' preferences, and reads and rewrites sections of the INI file. Read_INI_ActivateModules and
' Read_INI_PrintPageConfig load defaults first and then read their section. When a section cannot
' be found at the end of the file, they write a default section back. Write_INI_ActivateModules
' rebuilds the INI file through a temporary copy and then calls BackupFile, so every rewrite of
' the module section is also copied to the backup folders. Option Compare Text makes the heading
' comparisons below case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.IO
Partial Module IOFILES

    Friend Sub BackupFile(ByRef FileType As CPathObj.pathtypeEnum)
        '-----------------------------------------------------------------------
        '  This subroutine saves a file to the backup location.
        'Insted of letting Openfile do it, we look at the databse locations to
        '   make sure they exist
        '-----------------------------------------------------------------------
        On Error Resume Next
        ' Clears any error left over from earlier, so the first location tried is not wrongly
        ' treated as failed.
        Err.Clear()
        Dim Saveto, badbackuplocation As String
        Dim Index As Integer
        Dim NumLoc As Single
        badbackuplocation = ""
        NumLoc = COMPDATA.GeneralPref.NumBackupLocations
        'note choose save location closet to 0 to be minimize transfer time
        For Index = NumLoc To 1 Step -1
            Saveto = COMPDATA.GeneralPref.BackupLocations(Index) & "\" & GlobalMod.PathObj(FileType).FileName
            If FileExists(Saveto) = True Then
                Kill(Saveto)
            End If
            ' A Kill error on the line above is not cleared, so it is also counted as a failure of
            ' this location.
            FileCopy(GlobalMod.PathObj(FileType).FileNameAndPath, Saveto)
            ' The failed paths are gathered one per line for the warning shown after the loop.
            If Err.Number > 0 Then
                'Shift all the elements down
                If String.IsNullOrEmpty(badbackuplocation) = True Then
                    badbackuplocation = COMPDATA.GeneralPref.BackupLocations(Index)
                Else
                    badbackuplocation &= Chr(13) & Chr(10) & COMPDATA.GeneralPref.BackupLocations(Index)
                End If
                SwapStrings(COMPDATA.GeneralPref.BackupLocations(COMPDATA.GeneralPref.NumBackupLocations), COMPDATA.GeneralPref.BackupLocations(Index))
                COMPDATA.GeneralPref.NumBackupLocations = COMPDATA.GeneralPref.NumBackupLocations - 1
                ' The locations are used from index 1, so ReDim to the new count keeps slots 1
                ' through count and drops the old last slot. At zero the array is erased
                ' completely.
                If COMPDATA.GeneralPref.NumBackupLocations = 0 Then
                    Erase COMPDATA.GeneralPref.BackupLocations
                Else
                    ReDim Preserve COMPDATA.GeneralPref.BackupLocations(COMPDATA.GeneralPref.NumBackupLocations)
                End If
                Err.Clear()
            End If
        Next Index
        'If bad backup location was encountered
        If String.IsNullOrEmpty(badbackuplocation) = False Then
            Dim message As New System.Text.StringBuilder
            message.AppendLine("The following backup locations were not found and were removed from your backup settings. Select User Options under the Tools menu, then select Files/File Locations to reset the backup locations.")
            message.AppendLine(badbackuplocation)
            ShowMessage(message, MessageBoxButtons.OK, MessageBoxIcon.Warning, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
        End If
    End Sub


	Friend Sub Read_INI_ActivateModules()
		Dim LNum As Integer
		Dim LNomMax As Integer
		Dim FileNum As Integer
		Dim Source As String
		Dim Lineval As String
		Dim GSCSetting, XTSSetting, SSLSetting, PFASetting As Integer
		Dim APSSetting, ANSSetting As Integer
		Dim fp As Integer
		Dim Message As String

		'Set the module startups to default values in case
		'there is a problem reading the file
		COMPDATA.LoadModuleStartDefaults()

		'If this is a 25 pipe demo version, skip module load
		If (GlobalMod.MaxAllowedPipes = 25 And GlobalMod.DemoType = 0) Then Exit Sub

		' Source always describes the step in progress and is added to the error message if
		' reading fails.
		Source = "Opening " & GlobalMod.INI_FileName
		fp = FreeFile()
		FileOpen(fp, GlobalMod.INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

        ' The branch below treats a LNomMax of zero as the heading not being found.
        READMOD.LoadHeadingData(fp, "[Module Startup]", LNomMax, False, False)
        If LNomMax = 0 Then
            Source = "Can't find [Module Startup] heading"
            GoTo ReadError  'Can't find heading - error!
        Else
            LNum = 0
            READMOD.GetInputLine("GSCStart", FileNum, Lineval, Source)
            ' LNum stays zero, so this test is always false. A missing key never reaches ReadError
            ' and just leaves that module at its default state.
            If (Not CBool(FileNum)) And LNum Then GoTo ReadError
            ' A positive FileNum means the key was found. Only a true value sets the module token
            ' state to requested.
            If FileNum > 0 And CommonNumbers.CBoolean(Lineval) Then GlobalMod.GSCTotkenState = GlobalMod.copyproStateEnum.copyproStateRequested

            READMOD.GetInputLine("APSStart", FileNum, Lineval, Source)
            If (Not CBool(FileNum)) And LNum Then GoTo ReadError
            If FileNum > 0 And CommonNumbers.CBoolean(Lineval) Then GlobalMod.APSTotkenState = GlobalMod.copyproStateEnum.copyproStateRequested

            READMOD.GetInputLine("ANSStart", FileNum, Lineval, Source)
            If (Not CBool(FileNum)) And LNum Then GoTo ReadError
            If FileNum > 0 And CommonNumbers.CBoolean(Lineval) Then GlobalMod.ANSTotkenState = GlobalMod.copyproStateEnum.copyproStateRequested

            FileClose(fp)
            Exit Sub
        End If
ReadError:
		' If the file is not at its end, the read is reported as damaged. At end of file the
		' heading is taken as absent, and a section with every module off is written.
		If Not EOF(fp) Then
			'There was a problem in the file
			COMPDATA.LoadModuleStartDefaults()
			Message = "Error reading " & GlobalMod.INI_FileName & " Module Startup Preferences. "
			If String.IsNullOrEmpty(Source) = False Then Message = Message & Chr(13) & Chr(10) & Source
			ShowMessage(Message, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)

			FileClose(fp)
		Else
			COMPDATA.LoadModuleStartDefaults()
			FileClose(fp)
			GSCSetting = 0
			XTSSetting = 0
			SSLSetting = 0
			PFASetting = 0
			APSSetting = 0
			ANSSetting = 0
            ' Only the GSC, APS and ANS values are written to the file; the other three arguments
            ' are ignored.
            Write_INI_ActivateModules(GSCSetting, XTSSetting, SSLSetting, PFASetting, APSSetting, ANSSetting)
        End If
    End Sub

    Sub Read_INI_AddLoss()

    End Sub

	''' <summary>
	''' Builds the new INI in a temporary file. It copies the lines up to and including the [Module
	''' Startup] heading, writes the three start keys, drops the old section body and copies the
	''' rest of the file from the next heading on. Lines copied before and after the section are
	''' trimmed.
	''' </summary>
	Friend Sub Write_INI_ActivateModules(ByRef GSCSetting As Integer, ByRef XTSSetting As Integer, ByRef SSLSetting As Integer, ByRef PFASetting As Integer, ByRef APSSetting As Integer, ByRef ANSSetting As Integer)
		Dim fp, np As Integer
		Dim CopyFileName As String
		Dim s As String
		Dim temp As String
		Dim tmppath As CPathObj.pathtypeEnum

		tmppath = CPathObj.pathtypeEnum.pathtypeINIFile
		CopyFileName = GetTempFileName(tmppath)
		np = FreeFile()
		FileOpen(np, CopyFileName, OpenMode.Output)
		fp = FreeFile()
		FileOpen(fp, GlobalMod.INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
		s = ""
		Do Until s = "[Module Startup]" Or (EOF(fp) = True)
            s = LineInput(fp)
            s = s.Trim
			PrintLine(np, s)
		Loop
		'If file doesn't have heading then add to end of file
		If s <> "[Module Startup]" Then
			PrintLine(np, " ")
            PrintLine(np, "[Module Startup]")
		End If

		PrintLine(np, "GSCStart= " & CStr(GSCSetting))
		PrintLine(np, "APSStart= " & CStr(APSSetting))
		PrintLine(np, "ANSStart= " & CStr(ANSSetting))
		PrintLine(np, " ")
		temp = ""
        s = temp
        'Skip to next heading
        Do Until (String.IsNullOrEmpty(temp) = False AndAlso temp.Substring(0, 1) = "[") Or EOF(fp)
            temp = LineInput(fp)
        Loop
        ' If no further heading exists, everything after the old section is dropped, and the new
        ' keys end the file.
        If String.IsNullOrEmpty(temp) = False AndAlso temp.Substring(0, 1) = "[" Then
            PrintLine(np, temp)
            temp = ""
            Do Until EOF(fp)
                temp = LineInput(fp)
                temp = temp.Trim
                PrintLine(np, temp)
            Loop
        End If
        FileClose(np)
        FileClose(fp)
        ' The temporary copy replaces the INI file and is then deleted, and the new INI is sent to
        ' the backup folders.
        FileCopy(CopyFileName, GlobalMod.INI_FileName)
        Kill(CopyFileName)
        tmppath = CPathObj.pathtypeEnum.pathtypeINIFile
        BackupFile(tmppath)
	End Sub

    Public Sub Read_INI_PrintPageConfig()
        '-----------------------------------------------------------------------
        'Purpose: Reads in the printpage configuration file. Each page
        '   has a set of components with defined sizes at defined
        '   locations
        'If error then reinitializes to defaults
        '-----------------------------------------------------------------------
        Dim LNomMax As Integer
        Dim LNum As Integer
        Dim FileNum As Integer
        Dim SourceOut As String
        Dim Message As String
        'Open File
        SourceOut = "Opening " & GlobalMod.INI_FileName
        FileNum = FreeFile()
        FileOpen(FileNum, GlobalMod.INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        ' Defaults are loaded before reading, so any value the section does not supply keeps its
        ' default.
        PrinterMod.PrintPageConfigsInitialize(True)
        READMOD.LoadHeadingData(FileNum, "[PrintPageConfig]", LNomMax, False, False)

        If LNomMax = 0 Then
            SourceOut = "Can't find [PrintPageConfig] heading"
            GoTo ReadError  'Can't find heading - error!
        Else
            LNum = 0
            PrintPageConfigRead(SourceOut)
            FileClose(FileNum)
            Exit Sub
        End If
ReadError:
        ' Same end-of-file rule as the module section: a missing heading at end of file causes
        ' default page configurations to be written, and anything else is reported as an error.
        If Not EOF(FileNum) Then
            'There was a problem in the file
            PrinterMod.PrintPageConfigsInitialize(True)
            Message = "Error reading " & GlobalMod.INI_FileName & "  PrinPageConfig. "
            Message = Message & GlobalMod.AppName & " default preferences were used."
            If String.IsNullOrEmpty(SourceOut) = False Then Message = Message & Chr(13) & Chr(10) & SourceOut
            ShowMessage(Message, MessageBoxButtons.OK, MessageBoxIcon.Warning, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
            FileClose(FileNum)
        Else  'Read all defaults onto disk
            PrinterMod.PrintPageConfigsInitialize(True)
            FileClose(FileNum)
            Write_INI_PrintPageConfig()
        End If
    End Sub
End Module
