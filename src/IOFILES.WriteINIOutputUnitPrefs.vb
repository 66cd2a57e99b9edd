Option Compare Text
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports C1.Win.C1FlexGrid
Imports System.IO
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.Utils
Imports DevExpress.Spreadsheet

Imports Northwoods.Go

Partial Module IOFILES
    
    ''' <summary>
    ''' Rewrites the whole INI file through a temp copy, replacing only the [Output Preferences]
    ''' body. For example, lines [A], a=1, header, old=1, [B], b=2 become [A], a=1, header, the new
    ''' lines, a blank line, [B], b=2. Copied lines come out trimmed.
    ''' </summary>
    Public Sub Write_INI_OutputPref()

        'This routine will update the INI files [Output Preferences] section.
        Dim fileNumINI, filenumTemp As Integer
        Dim CurLine, Filename_Temp, DBSectionHeader As String

        Filename_Temp = GetTempFileName(CPathObj.pathtypeEnum.pathtypeINIFile)
        ' FileOpen must come before the second FreeFile call. FreeFile keeps returning the same
        ' number until that number is opened. Note that fileNumINI is the temp output file and
        ' filenumTemp is the INI being read.
        fileNumINI = FreeFile()
        FileOpen(fileNumINI, Filename_Temp, OpenMode.Output)

        'Open INI file
        filenumTemp = FreeFile()
        ' Shared access lets other readers and writers keep the INI file open during the scan.
        FileOpen(filenumTemp, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

        'Read INI file until [Output Preferences] is found [Output Preferences] will always be the fourth
        'database section header (based on databaseobject collection).
        CurLine = ""
        DBSectionHeader = DatabaseObj(1).GetDBSectionHeader(4)
        ' Option Compare Text makes this "=" case-insensitive. The matching header line is itself
        ' copied before the loop stops.
        Do Until (CommonStrings.ToUpperAFT(CurLine) = DBSectionHeader) Or EOF(filenumTemp)
            CurLine = LineInput(filenumTemp)
            CurLine = CurLine.Trim()
            PrintLine(fileNumINI, CurLine)
        Loop

        ' If the header was not found, it is appended after a blank line, so the new section still
        ' sits under its own header.
        If CommonStrings.ToUpperAFT(CurLine) <> DBSectionHeader Then
            PrintLine(fileNumINI, " ")
            PrintLine(fileNumINI, DBSectionHeader)
        End If

        'Write out [Output Preferences]
        Dialog.SaveOutputPref(fileNumINI)
        PrintLine(fileNumINI, " ")

        'Write out remaining db section headers
        CurLine = ""
        ' Discard the old section body. A line counts as the next section only if its first
        ' character is "[". These lines are not trimmed, so an indented header is skipped as body
        ' text. AndAlso binds tighter than Or, so this reads (non-empty AndAlso starts with "[")
        ' Or EOF, and Substring never sees an empty line.
        Do Until Not String.IsNullOrEmpty(CurLine) AndAlso CurLine.Substring(0, 1) = "[" Or EOF(filenumTemp)
            CurLine = LineInput(filenumTemp)
        Loop

        ' The header that ended the skip is written untrimmed, then every remaining line is copied
        ' trimmed. If the skip ran to end of file without a header, nothing after the old section is copied.
        If Not String.IsNullOrEmpty(CurLine) AndAlso CurLine.Substring(0, 1) = "[" Then
            PrintLine(fileNumINI, CurLine)
            CurLine = ""
            Do While Not EOF(filenumTemp)
                CurLine = LineInput(filenumTemp)
                CurLine = CurLine.Trim()
                PrintLine(fileNumINI, CurLine)
            Loop
        End If

        'Close pending files
        'There could be a problem if occurs after file has been opened but no declared.
        On Error GoTo FileNotOpen
        ' This handler stays in effect through the copy, delete and backup below. Errors raised
        ' before this point go to the caller while the INI file has only been read.
        FileClose(fileNumINI)
        FileClose(filenumTemp)

' The INI file is overwritten only here, from the finished temp file.
PopulateFile:
        'Copy Temp to INI file
        FileCopy(Filename_Temp, INI_FileName)
        Kill(Filename_Temp)
        'Backup file
        BackupFile(CPathObj.pathtypeEnum.pathtypeINIFile)

        Exit Sub

FileNotOpen:
        ' File has not yet been opened.
        FileClose(filenumTemp)
        ' Error 53 is "file not found". In that case an empty INI file is created and the copy is
        ' retried. Any other error is reported and ends the sub without reaching the remaining steps.
        If Err.Number = 53 Then
            FileOpen(filenumTemp, INI_FileName, OpenMode.Output)
            FileClose(filenumTemp)
            Resume PopulateFile
        Else
            ShowMessage("Error updating initialization file. User updates not made.", MessageBoxButtons.OK, MessageBoxIcon.Error)
            If FileExists(Filename_Temp) Then Kill(Filename_Temp)
        End If


    End Sub

    ''' <summary>
    ''' Writes one search path from PathObj(UpdateParameter) into the [SEARCH PATHS] section of
    ''' Control.aft, using FileKeyWord as the key and FullPathString as the value. Returns False
    ''' after showing an error message when the write fails.
    ''' </summary>
    Friend Function UpdateControlAFT(ByRef UpdateParameter As Integer) As Boolean

        'This routine will populate the Control.aft file with searchpath parameter 'UpdateParameter'.
        'The parameter Update parameter is defined in Global.bas
        Dim filenum, Result As Integer
        Dim Filename_Control, Msg As String
        filenum = FreeFile()
        'filename_Control is the Version specific control.aft file.
        Filename_Control = BuildFilePath("Control.aft", 8)

        ' Lookup order: the location from BuildFilePath(…, 8), then the fixed AFT Products folder
        ' for AFTAppNameVer, then the location from BuildFilePath(…, 1). The first one that exists
        ' is used.
        If Not (FileExists(Filename_Control)) Then
            Filename_Control = "C:\AFT Products\" & AFTAppNameVer & "\Control.aft"
        End If

        If Not (FileExists(Filename_Control)) Then
            Filename_Control = BuildFilePath("Control.aft", 1)
        End If

        ' When none of the three exists, an empty file is created at the BuildFilePath(…, 1)
        ' location, so the profile write always has a target.
        If Not (FileExists(Filename_Control)) Then
            ' Need to create the file at this point.
            Filename_Control = BuildFilePath("Control.aft", 1)
            FileOpen(filenum, Filename_Control, OpenMode.Output)
            FileClose(filenum)

        End If

        'Make sure the control file exists, if not - there is nothing to update.
        With PathObj(UpdateParameter)
            ' WritePrivateProfileString replaces an existing key's value or adds the key and
            ' section if absent, leaving the other entries alone.
            Result = WritePrivateProfileString("SEARCH PATHS", .FileKeyWord, .FullPathString, Filename_Control)
        End With

        ' The Win32 call returns zero on failure.
        If (Result = 0) Then
            'Definitely an error case.
            Msg = "Updating CONTROL.AFT failed - this is typically caused by a write protected file."
            ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Error)
            UpdateControlAFT = False
        Else
            UpdateControlAFT = True
        End If

    End Function


    ''' <summary>
    ''' Same rewrite as Write_INI_OutputPref, for database section header 7, with the body written
    ''' by Dialog.SaveParamPref.
    ''' </summary>
    Public Sub Write_INI_ParamPref()

        'This routine will update the INI files [Parameter Preferences] section.
        Dim fileNumINI, filenumTemp As Integer
        Dim CurLine, Filename_Temp, DBSectionHeader As String

        Filename_Temp = GetTempFileName(CPathObj.pathtypeEnum.pathtypeINIFile)
        fileNumINI = FreeFile()
        FileOpen(fileNumINI, Filename_Temp, OpenMode.Output)

        'Open INI file
        filenumTemp = FreeFile()
        FileOpen(filenumTemp, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

        'Read INI file until [Parameter Preferences] is found.
        CurLine = ""
        DBSectionHeader = DatabaseObj(1).GetDBSectionHeader(7)
        Do Until (CommonStrings.ToUpperAFT(CurLine) = DBSectionHeader) Or EOF(filenumTemp)
            CurLine = LineInput(filenumTemp)
            CurLine = CurLine.Trim()
            PrintLine(fileNumINI, CurLine)
        Loop

        If CommonStrings.ToUpperAFT(CurLine) <> DBSectionHeader Then
            PrintLine(fileNumINI, " ")
            PrintLine(fileNumINI, DBSectionHeader)
        End If

        'Write out [Parameter Preferences]
        Dialog.SaveParamPref(fileNumINI)
        ' The blank line keeps the rewritten body apart from the section copied next.
        PrintLine(fileNumINI, " ")

        'Write out remaining db section headers
        CurLine = ""
        ' Same skip rule as in Write_INI_OutputPref: only a line whose first character is "[" ends
        ' the old body.
        Do Until Not String.IsNullOrEmpty(CurLine) AndAlso CurLine.Substring(0, 1) = "[" Or EOF(filenumTemp)
            CurLine = LineInput(filenumTemp)
        Loop

        If Not String.IsNullOrEmpty(CurLine) AndAlso CurLine.Substring(0, 1) = "[" Then
            PrintLine(fileNumINI, CurLine)
            CurLine = ""
            Do While Not EOF(filenumTemp)
                CurLine = LineInput(filenumTemp)
                CurLine = CurLine.Trim()
                PrintLine(fileNumINI, CurLine)
            Loop
        End If

        'Close pending files
        'There could be a problem if occurs after file has been opened but not declared.
        On Error GoTo FileNotOpen
        FileClose(fileNumINI)
        FileClose(filenumTemp)

PopulateFile:
        'Copy Temp to INI file
        FileCopy(Filename_Temp, INI_FileName)
        Kill(Filename_Temp)
        'Backup file
        BackupFile(CPathObj.pathtypeEnum.pathtypeINIFile)

        Exit Sub

FileNotOpen:
        ' File has not yet been opened.
        FileClose(filenumTemp)
        If Err.Number = 53 Then
            FileOpen(filenumTemp, INI_FileName, OpenMode.Output)
            FileClose(filenumTemp)
            Resume PopulateFile
        End If


    End Sub

    '-----------------------------------------------------------------
    'Fitting and Losses Favorites Preferences
    '-----------------------------------------------------------------
    Public Sub Write_INI_FittingAndLossesFavorites()

        'This routine will update the INI files fitting and losses favorites section.
        Dim fileNumINI, filenumTemp As Integer
        Dim CurLine, Filename_Temp, DBSectionHeader As String

        ' Same rewrite, for header 22. There is no On Error here, so a failure while closing,
        ' copying or backing up goes to the caller.
        Filename_Temp = GetTempFileName(CPathObj.pathtypeEnum.pathtypeINIFile)
        fileNumINI = FreeFile()
        FileOpen(fileNumINI, Filename_Temp, OpenMode.Output)

        'Open INI file
        filenumTemp = FreeFile()
        FileOpen(filenumTemp, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

        CurLine = ""
        DBSectionHeader = DatabaseObj(1).GetDBSectionHeader(22)
        Do Until (CommonStrings.ToUpperAFT(CurLine) = DBSectionHeader) Or EOF(filenumTemp)
            CurLine = LineInput(filenumTemp)
            CurLine = CurLine.Trim()
            PrintLine(fileNumINI, CurLine)
        Loop

        If CommonStrings.ToUpperAFT(CurLine) <> DBSectionHeader Then
            PrintLine(fileNumINI, " ")
            PrintLine(fileNumINI, DBSectionHeader)
        End If

        ' Write out the preferences.
        Dialog.SaveFittingAndLossesFavorites(fileNumINI)

        PrintLine(fileNumINI, " ")

        'Write out remaining db section headers
        CurLine = ""
        Do Until Not String.IsNullOrEmpty(CurLine) AndAlso CurLine.Substring(0, 1) = "[" Or EOF(filenumTemp)
            CurLine = LineInput(filenumTemp)
        Loop

        If Not String.IsNullOrEmpty(CurLine) AndAlso CurLine.Substring(0, 1) = "[" Then
            PrintLine(fileNumINI, CurLine)
            CurLine = ""
            Do While Not EOF(filenumTemp)
                CurLine = LineInput(filenumTemp)
                CurLine = CurLine.Trim()
                PrintLine(fileNumINI, CurLine)
            Loop
        End If

        'Close pending files
        FileClose(fileNumINI)
        FileClose(filenumTemp)

PopulateFile:
        'Copy Temp to INI file
        FileCopy(Filename_Temp, INI_FileName)
        Kill(Filename_Temp)
        'Backup file
        BackupFile(CPathObj.pathtypeEnum.pathtypeINIFile)

        Exit Sub

    End Sub

    ''' <summary>
    ''' Differs from the other writers: it matches a literal header, uses a fixed temp name from
    ''' BuildFilePath("arotemp.fil", 3), opens the INI without shared access, and takes no backup.
    ''' Its error labels are not armed by any On Error statement.
    ''' </summary>
    Public Sub Write_INI_LocalIterationPreferences()
        ' This routine saves the local iteration preferences to the INI file.  This is done using
        ' a stand alone func.  If we do it this way, a change from set.ini - at the time of exit prompts - will
        ' not re-write the initialization file a second time.
        Dim filenumTemp, fileNumINI As Integer
        Dim strLine, FilenameTemp As String
        Dim varLocalIterationMode, varRepetitiveSolutionMode As Integer
        FilenameTemp = BuildFilePath("arotemp.fil", 3)
        fileNumINI = FreeFile()
        FileOpen(fileNumINI, FilenameTemp, OpenMode.Output)

        'Open INI file
        filenumTemp = FreeFile()
        FileOpen(filenumTemp, INI_FileName, OpenMode.Input)

        'Read INI file until [Local Iteration Preferences] is found
        strLine = ""
        ' Still case-insensitive under Option Compare Text, but it must match the header text
        ' exactly apart from case and surrounding spaces.
        Do Until (strLine = "[Local Iteration Preferences]") Or EOF(filenumTemp)
            strLine = LineInput(filenumTemp)
            strLine = strLine.Trim()
            PrintLine(fileNumINI, strLine)
        Loop

        If strLine <> "[Local Iteration Preferences]" Then
            PrintLine(fileNumINI, " ")
            PrintLine(fileNumINI, "[Local Iteration Preferences]")
        End If

        'Write out [Local Iteration Preferences] section
        SOLVMOD2.GetLocalIterationVars(varLocalIterationMode, varRepetitiveSolutionMode)
        ' Both modes are written as whole numbers through ToSTR. The key AutoDetectLocal carries
        ' varRepetitiveSolutionMode.
        PrintLine(fileNumINI, "LocalIterationMode=" & ToSTR(varLocalIterationMode))
        PrintLine(fileNumINI, "AutoDetectLocal=" & ToSTR(varRepetitiveSolutionMode))
        PrintLine(fileNumINI, " ")

        'Write out remaining sections
        strLine = ""
        Do Until Not String.IsNullOrEmpty(strLine) AndAlso strLine.Substring(0, 1) = "[" Or EOF(filenumTemp)
            strLine = LineInput(filenumTemp)
        Loop

        If Not String.IsNullOrEmpty(strLine) AndAlso strLine.Substring(0, 1) = "[" Then
            PrintLine(fileNumINI, strLine)
            strLine = ""
            Do While Not EOF(filenumTemp)
                strLine = LineInput(filenumTemp)
                strLine = strLine.Trim()
                PrintLine(fileNumINI, strLine)
            Loop
        End If

        'Close pending files
        FileClose(fileNumINI)
        FileClose(filenumTemp)

' No BackupFile call follows here, unlike the other section writers.
PopulateFile:
        'Copy Temp to INI file
        FileCopy(FilenameTemp, INI_FileName)
        Kill(FilenameTemp)

        Exit Sub

FileNotOpen:
        ' File has not yet been opened.
        On Error GoTo PopulateFile
        FileClose(filenumTemp)
        If Err.Number = 53 Then
            FileOpen(filenumTemp, INI_FileName, OpenMode.Output)
            FileClose(filenumTemp)
            Resume PopulateFile
        End If

ErrorHandler:
        Dim Msg As String
        Msg = "Error updating initialization file. User updates not made."
        ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Error)
        On Error GoTo 0

        FileClose(fileNumINI)
        FileClose(filenumTemp)
        Kill(FilenameTemp)

    End Sub


    ''' <summary>
    ''' Same rewrite, for header 8, with the body written by Dialog.SaveUnitPref.
    ''' </summary>
    Public Sub Write_INI_UnitPref()

        'This routine will update the INI files [Unit Preferences] section.
        Dim fileNumINI, filenumTemp As Integer
        Dim CurLine, Filename_Temp, DBSectionHeader As String

        Filename_Temp = GetTempFileName(CPathObj.pathtypeEnum.pathtypeINIFile)
        fileNumINI = FreeFile()
        FileOpen(fileNumINI, Filename_Temp, OpenMode.Output)

        'Open INI file
        filenumTemp = FreeFile()
        FileOpen(filenumTemp, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

        'Read INI file until [Unit Preferences] is found [Unit Preferences] will always be the eighth
        'database section header (based on databaseobject collection).
        CurLine = ""
        DBSectionHeader = DatabaseObj(1).GetDBSectionHeader(8)
        Do Until (CommonStrings.ToUpperAFT(CurLine) = DBSectionHeader) Or EOF(filenumTemp)
            CurLine = LineInput(filenumTemp)
            CurLine = CurLine.Trim()
            PrintLine(fileNumINI, CurLine)
        Loop

        If CommonStrings.ToUpperAFT(CurLine) <> DBSectionHeader Then
            PrintLine(fileNumINI, " ")
            PrintLine(fileNumINI, DBSectionHeader)
        End If

        'Write out [Unit Preferences] section
        Dialog.SaveUnitPref(fileNumINI)
        PrintLine(fileNumINI, " ")

        'Write out remaining sections
        CurLine = ""
        Do Until Not String.IsNullOrEmpty(CurLine) AndAlso CurLine.Substring(0, 1) = "[" Or EOF(filenumTemp)
            CurLine = LineInput(filenumTemp)
        Loop

        If Not String.IsNullOrEmpty(CurLine) AndAlso CurLine.Substring(0, 1) = "[" Then
            PrintLine(fileNumINI, CurLine)
            CurLine = ""
            Do While Not EOF(filenumTemp)
                CurLine = LineInput(filenumTemp)
                CurLine = CurLine.Trim()
                PrintLine(fileNumINI, CurLine)
            Loop
        End If

        'Close pending files
        'There could be problem if occurs after file has been opened but not declared.
        On Error GoTo FileNotOpen
        FileClose(fileNumINI)
        FileClose(filenumTemp)

PopulateFile:
        'Copy Temp to INI file
        FileCopy(Filename_Temp, INI_FileName)
        Kill(Filename_Temp)
        'Backup file
        BackupFile(CPathObj.pathtypeEnum.pathtypeINIFile)

        Exit Sub

FileNotOpen:
        ' File has not yet been opened.
        FileClose(filenumTemp)
        If Err.Number = 53 Then
            FileOpen(filenumTemp, INI_FileName, OpenMode.Output)
            FileClose(filenumTemp)
            Resume PopulateFile
        End If

    End Sub

    ''' <summary>
    ''' Same rewrite, for header 10, with the body written by Dialog.SaveVisualPref.
    ''' </summary>
    Public Sub Write_INI_VisualPreferences()

        'This routine will update the INI files [Visual Preferences] section.
        Dim fileNumINI, filenumTemp As Integer
        Dim CurLine, Filename_Temp, DBSectionHeader As String

        Filename_Temp = GetTempFileName(CPathObj.pathtypeEnum.pathtypeINIFile)
        fileNumINI = FreeFile()
        FileOpen(fileNumINI, Filename_Temp, OpenMode.Output)

        'Open INI file
        filenumTemp = FreeFile()
        FileOpen(filenumTemp, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

        'Read INI file until [Visual Preferences] is found [Visual Preferences] will always be the tenth
        'database section header (based on databaseobject collection).
        CurLine = ""
        DBSectionHeader = DatabaseObj(1).GetDBSectionHeader(10)
        ' Both sides go through ToUpperAFT here. The other writers compare against the header as
        ' returned.
        Do Until (CommonStrings.ToUpperAFT(CurLine) = CommonStrings.ToUpperAFT(DBSectionHeader)) Or EOF(filenumTemp)
            CurLine = LineInput(filenumTemp)
            CurLine = CurLine.Trim()
            PrintLine(fileNumINI, CurLine)
        Loop

        If CommonStrings.ToUpperAFT(CurLine) <> CommonStrings.ToUpperAFT(DBSectionHeader) Then
            PrintLine(fileNumINI, " ")
            PrintLine(fileNumINI, DBSectionHeader)
        End If

        'Write out [Visual Preferences] section
        Dialog.SaveVisualPref(fileNumINI)
        PrintLine(fileNumINI, " ")

        'Write out remaining sections
        CurLine = ""
        Do Until Not String.IsNullOrEmpty(CurLine) AndAlso CurLine.Substring(0, 1) = "[" Or EOF(filenumTemp)
            CurLine = LineInput(filenumTemp)
        Loop

        If Not String.IsNullOrEmpty(CurLine) AndAlso CurLine.Substring(0, 1) = "[" Then
            PrintLine(fileNumINI, CurLine)
            CurLine = ""
            Do While Not EOF(filenumTemp)
                CurLine = LineInput(filenumTemp)
                CurLine = CurLine.Trim()
                PrintLine(fileNumINI, CurLine)
            Loop
        End If

        'Close pending files
        'There could be a problem if occurs after file has been opened but not declared.
        On Error GoTo FileNotOpen
        FileClose(fileNumINI)
        FileClose(filenumTemp)

PopulateFile:
        'Copy Temp to INI file
        FileCopy(Filename_Temp, INI_FileName)
        Kill(Filename_Temp)
        'Backup file
        BackupFile(CPathObj.pathtypeEnum.pathtypeINIFile)

        Exit Sub

FileNotOpen:
        ' File has not yet been opened.
        FileClose(filenumTemp)
        If Err.Number = 53 Then
            FileOpen(filenumTemp, INI_FileName, OpenMode.Output)
            FileClose(filenumTemp)
            Resume PopulateFile
        End If

    End Sub

    ''' <summary>
    ''' Same rewrite, for header 5. There is no On Error here, so failures go to the caller.
    ''' </summary>
    Public Sub Write_INI_WorkspacePref()

        'This routine will update the INI files [Workspace Preferences] section.
        Dim fileNumINI, filenumTemp As Integer
        Dim CurLine, Filename_Temp, DBSectionHeader As String

        Filename_Temp = GetTempFileName(CPathObj.pathtypeEnum.pathtypeINIFile)
        fileNumINI = FreeFile()
        FileOpen(fileNumINI, Filename_Temp, OpenMode.Output)

        'Open INI file
        filenumTemp = FreeFile()
        FileOpen(filenumTemp, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

        CurLine = ""
        DBSectionHeader = DatabaseObj(1).GetDBSectionHeader(5)
        Do Until (CommonStrings.ToUpperAFT(CurLine) = DBSectionHeader) Or EOF(filenumTemp)
            CurLine = LineInput(filenumTemp)
            CurLine = CurLine.Trim()
            PrintLine(fileNumINI, CurLine)
        Loop

        If CommonStrings.ToUpperAFT(CurLine) <> DBSectionHeader Then
            PrintLine(fileNumINI, " ")
            PrintLine(fileNumINI, DBSectionHeader)
        End If

        ' Write out the preferences.
        SaveWorkspacePref(fileNumINI)
        ' Both writers fill the same section in this order. The single blank separator follows the
        ' second one.
        SaveWorkspaceSymbPref(fileNumINI)

        PrintLine(fileNumINI, " ")

        'Write out remaining db section headers
        CurLine = ""
        Do Until Not String.IsNullOrEmpty(CurLine) AndAlso CurLine.Substring(0, 1) = "[" Or EOF(filenumTemp)
            CurLine = LineInput(filenumTemp)
        Loop

        If Not String.IsNullOrEmpty(CurLine) AndAlso CurLine.Substring(0, 1) = "[" Then
            PrintLine(fileNumINI, CurLine)
            CurLine = ""
            Do While Not EOF(filenumTemp)
                CurLine = LineInput(filenumTemp)
                CurLine = CurLine.Trim()
                PrintLine(fileNumINI, CurLine)
            Loop
        End If

        'Close pending files
        FileClose(fileNumINI)
        FileClose(filenumTemp)

PopulateFile:
        'Copy Temp to INI file
        FileCopy(Filename_Temp, INI_FileName)
        Kill(Filename_Temp)
        'Backup file
        BackupFile(CPathObj.pathtypeEnum.pathtypeINIFile)


    End Sub

End Module
