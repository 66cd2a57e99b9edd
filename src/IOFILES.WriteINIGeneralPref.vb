' Saves user preferences to the INI file named by INI_FileName in one of two ways. Single keys go
' through WritePrivateProfileString, which returns zero when the write fails. Whole sections are
' rebuilt instead: the INI is copied line by line into a temporary file up to the section header,
' the new key lines are emitted, the old section body is skipped up to the next line starting with
' "[", the rest is copied, and then the temporary file is copied over the INI and a backup is
' made. Option Compare Text makes the header and "[" comparisons case-insensitive.
Option Compare Text

Partial Module IOFILES

    ''' <summary>
    ''' Each Guide color is stored as its OLE color integer from ColorTranslator.ToOle, turned
    ''' implicitly into a string, under its own key in the "Guide Settings" section. Exceptions
    ''' raised while writing are caught and dropped here, so the caller never sees them.
    ''' </summary>
    Public Sub Write_INI_GuideColorsXX()
        '-----------------------------------------------------------------
        'This procedure writes the current color options for the Guide settings
        'to the AFT.INI file.
        '-----------------------------------------------------------------
        Dim ColorString As String
        Dim Section As String, Key As String
        Dim ReturnCode As Integer
        Try
            'BUBBLE WINDOW
            Section = "Guide Settings"
            Key = "DirectionBubbleBackColor"
            ' ToOle yields an Integer, and assigning it to the String variable converts it to its
            ' decimal text.
            ColorString = ColorTranslator.ToOle(GuideSettings.DirectionBubbleBackColor)
            ReturnCode = WritePrivateProfileString(Section, Key, ColorString, INI_FileName)

            Section = "Guide Settings"
            Key = "DirectionBubbleTextColor"
            ColorString = ColorTranslator.ToOle(GuideSettings.DirectionBubbleTextColor)
            ReturnCode = WritePrivateProfileString(Section, Key, ColorString, INI_FileName)

            Section = "Guide Settings"
            Key = "DirectionBubbleArrowColor"
            ColorString = ColorTranslator.ToOle(GuideSettings.DirectionBubbleArrowColor)
            ReturnCode = WritePrivateProfileString(Section, Key, ColorString, INI_FileName)

            Section = "Guide Settings"
            Key = "GuideFirstLevelTileBackColor"
            ColorString = ColorTranslator.ToOle(GuideSettings.GuideFirstLevelTileBackColor)
            ReturnCode = WritePrivateProfileString(Section, Key, ColorString, INI_FileName)

            Section = "Guide Settings"
            Key = "GuideSecondLevelTileBackColor"
            ColorString = ColorTranslator.ToOle(GuideSettings.GuideSecondLevelTileBackColor)
            ReturnCode = WritePrivateProfileString(Section, Key, ColorString, INI_FileName)

            Section = "Guide Settings"
            Key = "GuideThridLevelTileBackColor"
            ColorString = ColorTranslator.ToOle(GuideSettings.GuideThridLevelTileBackColor)
            ReturnCode = WritePrivateProfileString(Section, Key, ColorString, INI_FileName)

            ' WritePrivateProfileString returns zero on failure, so zero here means the INI could
            ' not be written.
            If ReturnCode = 0 Then
                Dim Msg = "Updating Guide colors in INI file failed - this is typically caused by a write protected file."
                ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Writes a single key into the "General Preferences" section. Write_INI_GeneralPref
    ''' regenerates that whole section from a fixed list of keys that does not include
    ''' ShowSectioningDetails, so calling it afterwards drops this key from the file.
    ''' </summary>
    Public Sub Write_INI_ShowSectioningDetails()
        '-------------------------------------------------
        'This procedure writes the preference showing the need for detailed rough sectioning tables
        '-------------------------------------------------
        Dim chString As String
        Dim Section As String, Key As String
        Dim ReturnCode As Integer

        Section = "General Preferences"
        Key = "ShowSectioningDetails"
        ' CBooleanWrite supplies the text form of the boolean, which the INI reader is expected to
        ' parse back.
        chString = CBooleanWrite(GeneralPref.ShowSectioningDetails)
        ReturnCode = WritePrivateProfileString(Section, Key, chString, INI_FileName)

        If ReturnCode = 0 Then
            Dim Msg = "Updating CONTROL.AFT failed - this is typically caused by a write protected file."
            ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Stores the tank default for using elevation under key "TankUseElev" in "PARAMETER
    ''' PREFERENCES", and shows an error message if the write returns zero.
    ''' </summary>
    Public Sub Write_INI_TankDefaultUseElevation()
        Dim Msg As String
        Dim chString As String
        Dim Section As String, Key As String
        Dim ReturnCode As Integer

        Section = "PARAMETER PREFERENCES"
        Key = "TankUseElev"
        chString = CBooleanWrite(ParameterData.TankDefaultUseElevation)
        ReturnCode = WritePrivateProfileString(Section, Key, chString, INI_FileName)

        If ReturnCode = 0 Then
            Msg = "Updating Tank defaults in the initialization failed - this is typically caused by a write protected file."
            ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
        End If
    End Sub

    Public Sub Write_INI_ControlValveDefaultAlwaysControl()
        '-------------------------------------------------
        'This procedure writes The default Control Valve preference as to whether to always control
        '-------------------------------------------------
        Dim Msg As String
        Dim chString As String
        Dim Section As String, Key As String
        Dim ReturnCode As Integer

        Section = "PARAMETER PREFERENCES"
        ' The key name contains a space, and readers of this entry must use the same spelling.
        Key = "Always Control"
        chString = CBooleanWrite(ParameterData.ControlValveDefaultAlwaysControl)
        ReturnCode = WritePrivateProfileString(Section, Key, chString, INI_FileName)

        If ReturnCode = 0 Then
            Msg = "Updating Control Valve defaults in the initialization failed - this is typically caused by a write protected file."
            ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Replaces the whole [Annotation Defaults] section with one AnnotDef line holding DataString.
    ''' DataString is passed ByRef but is not changed here. There is no Catch, so an I/O error still
    ''' runs the Finally cleanup and then reaches the caller.
    ''' </summary>
    Public Sub Write_INI_AnnotDefault(ByRef DataString As String)
        '-------------------------------------------------
        'This procedure writes the dataString to the Annotation Defaults
        '-------------------------------------------------
        Dim FN As Integer, FNtemp As Integer
        Dim TempfileName As String, filestring As String

        ' The temporary name is obtained before the Try so that the Finally block can delete the
        ' file.
        TempfileName = GetTempFileName(CPathObj.pathtypeEnum.pathtypeINIFile)
        Try
        ' The temporary file is opened before the second FreeFile call. FreeFile returns the next
        ' unused number, so calling it twice before opening would hand back the same number.
        FNtemp = FreeFile()
        FileOpen(FNtemp, TempfileName, OpenMode.Output, OpenAccess.Default, OpenShare.Default)
        FN = FreeFile()
        FileOpen(FN, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

        filestring = ""
        ' Copies every line, trimmed, into the temporary file up to and including the section
        ' header. For example, if the header is the third line, lines one to three are copied and
        ' the loop stops there.
        Do Until filestring = "[Annotation Defaults]" Or EOF(FN) = True
            filestring = LineInput(FN)
            filestring = filestring.Trim()
            PrintLine(FNtemp, filestring)
        Loop

        ' Reaching end of file without the header means none was found, so the section is appended
        ' at the end after a blank separator line.
        If filestring <> "[Annotation Defaults]" Then
            ' A blank separator line followed by a fresh header is appended at the end of the
            ' copied file.
            PrintLine(FNtemp, " ")
            PrintLine(FNtemp, "[Annotation Defaults]")
        End If
        ' This single line stands in for everything the old section contained.
        PrintLine(FNtemp, "AnnotDef= " & DataString)
        PrintLine(FNtemp, " ")

        filestring = ""
        ' Reads and discards the old section body. The lines read here are not trimmed, and
        ' reading stops at the first non-empty line whose first character is "[" or at the end of
        ' the file.
        Do Until (Not String.IsNullOrEmpty(filestring) AndAlso filestring.Substring(0, 1) = "[") Or EOF(FN)
            filestring = LineInput(FN)
        Loop

        ' The string test rather than EOF decides this, so a header that is the last line of the
        ' file is still kept. If the file ended inside the old section, nothing more is copied.
        If Not String.IsNullOrEmpty(filestring) AndAlso filestring.Substring(0, 1) = "[" Then
            PrintLine(FNtemp, filestring) 'Print the [ xxxxxxxx]Section
            filestring = ""
            Do While EOF(FN) = False
                filestring = LineInput(FN)
                filestring = filestring.Trim()
                PrintLine(FNtemp, filestring) 'Print all of the other lines in this file
            Loop
        End If
        ' Both files are closed before the copy so that the temporary output is complete and the
        ' INI is no longer held open.
        FileClose(FNtemp)
        FileClose(FN)
        ' FileCopy overwrites the INI with the rebuilt text. The temporary file is then removed
        ' and the INI is backed up.
        FileCopy(TempfileName, INI_FileName)
        Kill(TempfileName)
        BackupFile(CPathObj.pathtypeEnum.pathtypeINIFile)
        Finally
            ' This runs on success and on failure. It closes only the numbers that were assigned
            ' and deletes the temporary file if it is still present.
            If FNtemp > 0 Then FileClose(FNtemp)
            If FN > 0 Then FileClose(FN)
            If FileExists(TempfileName) Then Kill(TempfileName)
        End Try

    End Sub

    ''' <summary>
    ''' This has no body, so calling it leaves the INI unchanged.
    ''' </summary>
    Public Sub Write_INI_AddLoss()
        '-------------------------------------------------
        'This procedure updates the name of the additional loss file (from equipment div)
        '-------------------------------------------------

        'This function has been replaced by database - no need to update the phase
        '(can be updated by changing the data types, but for now, it will no longer write the additional loss file to the INI file.

    End Sub

    ''' <summary>
    ''' Rebuilds [Language Preferences] with the same copy, replace, skip and copy steps as
    ''' Write_INI_AnnotDefault. The new section holds the output language and the user language file
    ''' name from LanguageObj.
    ''' </summary>
    Public Sub Write_INI_Language()
        '---------------------------------------------------------------------------
        'This procedure writes out the current output language setting in the
        '   C:\AF\AFT.INI file
        '   C:\AF\CONTROL.AFT
        '---------------------------------------------------------------------------

        Dim TempfileName As String, filestring As String
        Dim FN As Integer, FNtemp As Integer

        'Get the INI section for output language preferences
        TempfileName = GetTempFileName(CPathObj.pathtypeEnum.pathtypeINIFile)
        Try
        FNtemp = FreeFile()
        FileOpen(FNtemp, TempfileName, OpenMode.Output, OpenAccess.Default, OpenShare.Default)
        FN = FreeFile()
        FileOpen(FN, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

        filestring = ""
        ' Copies the lines, trimmed, up to and including the "[Language Preferences]" header.
        Do Until filestring = "[Language Preferences]" Or EOF(FN) = True
            filestring = LineInput(FN)
            filestring = filestring.Trim()
            PrintLine(FNtemp, filestring)
        Loop

        If filestring <> "[Language Preferences]" Then
            PrintLine(FNtemp, " ")
            PrintLine(FNtemp, "[Language Preferences]")
        End If

        ' These two lines replace every entry the old section held. The key names contain spaces
        ' that the reader must match.
        PrintLine(FNtemp, "Output Language= " & LanguageObj.OutputLanguage)
        PrintLine(FNtemp, "User Language File = " & LanguageObj.UserFileName)
        PrintLine(FNtemp, " ")
        filestring = ""
        Do Until (Not String.IsNullOrEmpty(filestring) AndAlso filestring.Substring(0, 1) = "[") Or EOF(FN)
            filestring = LineInput(FN)
        Loop
        ' The string test keeps a next-section header even when it is the final line of the file.
        If Not String.IsNullOrEmpty(filestring) AndAlso filestring.Substring(0, 1) = "[" Then
            PrintLine(FNtemp, filestring) 'Print the [ xxxxxxxx]Section
            filestring = ""
            Do While EOF(FN) = False
                filestring = LineInput(FN)
                filestring = filestring.Trim()
                PrintLine(FNtemp, filestring) 'Print all of the other lines in this file
            Loop
        End If
        ' Same finishing steps as the other rewrites: close both files, overwrite the INI, delete
        ' the temporary file and back up the INI.
        FileClose(FNtemp)
        FileClose(FN)
        FileCopy(TempfileName, INI_FileName)
        Kill(TempfileName)
        BackupFile(CPathObj.pathtypeEnum.pathtypeINIFile)
        Finally
            If FNtemp > 0 Then FileClose(FNtemp)
            If FN > 0 Then FileClose(FN)
            If FileExists(TempfileName) Then Kill(TempfileName)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds [General Preferences] from the GeneralPref fields, plus GraphMaxTotalPoints. Any
    ''' key not written below is lost from the section. Errors are caught and reported, and error 53
    ''' leaves an empty INI file behind.
    ''' </summary>
    Public Sub Write_INI_GeneralPref()
        '---------------------------------------------------------------------------
        'This procedure writes the current COMPDATA.GeneralPref to the file c:\AF\AFT.INI
        '    This procedure will replace individual entries in replacing a single line,
        '    instead it replaces the entire set of lines
        '
        '   C:\AF\CONTROL.AFT
        '
        'Proc Calls:    (none)
        'Called By (max 30): FRMGeneralPref
        '                   FRMAddPumps
        '------------------------------------------------------------------------------------
        Dim TempfileName As String, filestring As String
        Dim FN As Integer, FNtemp As Integer, i As Integer

        Try
            TempfileName = GetTempFileName(CPathObj.pathtypeEnum.pathtypeINIFile)
            FNtemp = FreeFile()
            FileOpen(FNtemp, TempfileName, OpenMode.Output, OpenAccess.Default, OpenShare.Default)
            FN = FreeFile()
            FileOpen(FN, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            filestring = ""
            ' Copies the INI, trimmed, up to and including the "[General Preferences]" header.
            Do Until filestring = "[General Preferences]" Or EOF(FN) = True
                filestring = LineInput(FN)
                filestring = filestring.Trim()
                PrintLine(FNtemp, filestring) 'Needs .Trim or .RTrim to remove the separator blank
            Loop

            ' Whether a new header is appended depends on reaching the end of the file, not on the
            ' text of the last line read.
            If EOF(FN) = True Then
                PrintLine(FNtemp, " ")
                PrintLine(FNtemp, "[General Preferences]")
            End If
            PrintLine(FNtemp, "AutoSave= " & GeneralPref.AutoSave)
            PrintLine(FNtemp, "AutoSaveTime= " & GeneralPref.AutoSaveMinutes)
            PrintLine(FNtemp, "NumberOfBackups= " & GeneralPref.NumBackups)
            PrintLine(FNtemp, "DefaultFolder= " & GeneralPref.DefaultFolder)
            PrintLine(FNtemp, "NumDefaultFolders= " & GeneralPref.NumDefaultFolders)
            ' The list arrays are read from index 1 up to their count, so each array needs at
            ' least count plus one elements. For example, NumDefaultFolders = 3 writes
            ' DefaultFolders1, DefaultFolders2 and DefaultFolders3, each key followed by "= " and
            ' the path.
            For i = 1 To GeneralPref.NumDefaultFolders
                PrintLine(FNtemp, "DefaultFolders" & ToSTR(i) & "= " & GeneralPref.DefaultFolders(i))
            Next
            ' The trailing notes record earlier key names. The reader must look up the new names
            ' written here.
            PrintLine(FNtemp, "SaveLastScenario= " & GeneralPref.SaveLastScenario)          ' REVISED FROM "SaveShortcut="
            PrintLine(FNtemp, "PromptForScenario= " & GeneralPref.PromptWhenOpening)        ' REVISED FROM "ScenarioBoxAtStartup="
            PrintLine(FNtemp, "NumDatabases= " & GeneralPref.NumDatabaseLocations)
            For i = 1 To GeneralPref.NumDatabaseLocations
                PrintLine(FNtemp, "Database" & ToSTR(i) & "= " & GeneralPref.DatabaseLocations(i))
            Next

            PrintLine(FNtemp, "NumBackupLocations= " & GeneralPref.NumBackupLocations)
            For i = 1 To GeneralPref.NumBackupLocations
                PrintLine(FNtemp, "BackupLocation" & ToSTR(i) & "= " & GeneralPref.BackupLocations(i))
            Next

            PrintLine(FNtemp, "TipAtStartUp= " & GeneralPref.ShowTipAtStartup)
            PrintLine(FNtemp, "NextTip= " & GeneralPref.NextTip)

            ' A zero or negative limit is replaced with 50 in memory as well as in the file. For
            ' example, -5 is saved as "MaxDataPointsInTables= 50".
            If GeneralPref.MaxDataPointsInTables <= 0 Then GeneralPref.MaxDataPointsInTables = 50
            PrintLine(FNtemp, "MaxDataPointsInTables= " & GeneralPref.MaxDataPointsInTables)
            PrintLine(FNtemp, "ConfirmClear= " & GeneralPref.ConfirmClearOutput)            ' REVISED FROM "ConfirmDeleteOutput="
            PrintLine(FNtemp, "Highlight= " & CBooleanWrite(GeneralPref.HighlightRequired))
            ' The highlight color is saved as its OLE color integer in text form, the same
            ' encoding as the Guide colors.
            PrintLine(FNtemp, "HighlightColor= " & ToSTR(ColorTranslator.ToOle(GeneralPref.HighlightColor)))
            PrintLine(FNtemp, "Extrapolate= " & GeneralPref.ExtrapolateData)
            PrintLine(FNtemp, "NumFlashes= " & GeneralPref.NumFlashes)
            PrintLine(FNtemp, "ShowStartupWindow= " & GeneralPref.ShowStartUpWindow)
            PrintLine(FNtemp, "ActivateModulesStartup= " & CBooleanWrite(GeneralPref.ShowActivateModulesStartup))
            PrintLine(FNtemp, "ShowOrthoTips= " & CBooleanWrite(GeneralPref.ShowOrthoTips))
            PrintLine(FNtemp, "GraphAnimationFilePreference= " & GeneralPref.GraphAnimationFilePreference)

            PrintLine(FNtemp, "LockAfterRun= " & CBooleanWrite(GeneralPref.LockAfterRun))
            PrintLine(FNtemp, "ScenarioCompareShowAllObjs= " & CBooleanWrite(GeneralPref.ScenCompareShowAllObjs))
            PrintLine(FNtemp, "ScenarioCompareShowAllParams= " & CBooleanWrite(GeneralPref.ScenCompareShowAllParams))
            PrintLine(FNtemp, "ScenarioCompareColorDifferences= " & CBooleanWrite(GeneralPref.ScenCompareColorDifferences))

            ' This value comes from the GraphMaxTotalPoints global, not from GeneralPref.
            PrintLine(FNtemp, "GraphMaxTotalPoints= " & CInteger(GraphMaxTotalPoints, False))
            PrintLine(FNtemp, " ")
            filestring = ""
            ' Skips the old section body, stopping at the next line that starts with "[" or at the
            ' end of the file.
            Do Until (Not String.IsNullOrEmpty(filestring) AndAlso filestring.Substring(0, 1) = "[") Or EOF(FN)
                filestring = LineInput(FN)
            Loop
            ' The next header and everything after it are copied only if lines remain. The
            ' remaining lines are trimmed.
            If EOF(FN) = False Then
                PrintLine(FNtemp, filestring) 'Print the [ xxxxxxxx]Section
                filestring = ""
                Do While EOF(FN) = False
                    filestring = LineInput(FN)
                    filestring = filestring.Trim()
                    PrintLine(FNtemp, filestring) 'Print all of the other lines in this file
                Loop
            End If
            FileClose(FNtemp)
            FileClose(FN)
            ' The INI is overwritten through the GlobalMod-qualified name, and then the temporary
            ' file is deleted and the INI is backed up.
            FileCopy(TempfileName, GlobalMod.INI_FileName)
            Kill(TempfileName)
            BackupFile(CPathObj.pathtypeEnum.pathtypeINIFile)

        Catch ex As Exception
            ' In a Catch block, Err reflects the caught exception, so Err.Number and
            ' Err.Description can be used in the message below.
            FileClose(FN)

            ' Error 53 means the file was not found. In that case an empty INI is created so that
            ' later reads and writes find a file, but the preferences are not saved in this call.
            If Err.Number = 53 Then 'File not found -create a new file
                FileOpen(FN, GlobalMod.INI_FileName, OpenMode.Output, OpenAccess.Default, OpenShare.Default)
                FileClose(FN)
            End If

            Dim Msg As String = "Error updating initialization file general preferences. User updates not made. Error #" & ToSTR(Err.Number) & ": " & Err.Description
            ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)

            ' Closes any handles left open and removes the partial temporary file, so the INI
            ' keeps its previous contents.
            FileClose(FNtemp)
            FileClose(FN)
            If FileExists(TempfileName) Then Kill(TempfileName)
        End Try

    End Sub

End Module
