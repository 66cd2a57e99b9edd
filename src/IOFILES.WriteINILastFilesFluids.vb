Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports System.Drawing
Imports System.IO


Partial Module IOFILES

#Region "INI File Routines"
    ''' <summary>
    ''' Rewrites the [Guide Settings] section. All other sections are copied unchanged apart from
    ''' trimming, and the old keys in this section are discarded and written again.
    ''' </summary>
    Public Sub Write_INI_GuideSettings()
        'To prevent multiple problems from occuring in the application,
        ' always use a temp file and when completed, rename the ini file
        ' and then delete the intital ini file.
        Dim FileHandle1 As Integer = Nothing
        Dim FileHandle2 As Integer = Nothing
        Dim TempFilePath As String = Nothing
        Dim line As String
        Dim Message As String
        Try
            'Create a temporary file to write to and then
            'delete the original and rename the temp file.
            TempFilePath = GetTempFileName(CPathObj.pathtypeEnum.pathtypeINIFile)
            FileHandle1 = FreeFile()
            FileOpen(FileHandle1, TempFilePath, OpenMode.Output, OpenAccess.Default, OpenShare.Default)

            ' FreeFile must be called after the first FileOpen. It returns the lowest unused
            ' number, so calling it twice in a row would give both files the same handle.
            FileHandle2 = FreeFile()
            FileOpen(FileHandle2, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

            line = ""
            'Read in and put all lines in the temp file until database header.
            Do Until line = "[Guide Settings]" Or EOF(FileHandle2)
                line = LineInput(FileHandle2)
                line = line.Trim
                PrintLine(FileHandle1, line)
            Loop

            'Add the header if not found...
            If line <> "[Guide Settings]" Then
                PrintLine(FileHandle1, " ")
                PrintLine(FileHandle1, "[Guide Settings]")
            End If
            'Write the guide settings values
            PrintLine(FileHandle1, "AutoShowGraphGuide= " + CBooleanWrite(GuideSettings.AutoShowGraphGuide))
            ' Colours are stored as OLE colour integers, for example Color.Red is saved as 255.
            PrintLine(FileHandle1, "DirectionBubbleBackColor= " + CStr(ColorTranslator.ToOle(GuideSettings.DirectionBubbleBackColor)))
            PrintLine(FileHandle1, "DirectionBubbleTextColor= " + CStr(ColorTranslator.ToOle(GuideSettings.DirectionBubbleTextColor)))
            PrintLine(FileHandle1, "DirectionBubbleArrowColor= " + CStr(ColorTranslator.ToOle(GuideSettings.DirectionBubbleArrowColor)))
            PrintLine(FileHandle1, "GuideFirstLevelTileBackColor= " + CStr(ColorTranslator.ToOle(GuideSettings.GuideFirstLevelTileBackColor)))
            PrintLine(FileHandle1, "GuideSecondLevelTileBackColor= " + CStr(ColorTranslator.ToOle(GuideSettings.GuideSecondLevelTileBackColor)))
            PrintLine(FileHandle1, "GuideThridLevelTileBackColor= " + CStr(ColorTranslator.ToOle(GuideSettings.GuideThridLevelTileBackColor)))
            PrintLine(FileHandle1, " ")

            'Skip all lines until the next header is found which would be the Force Units Header
            line = ""
            ' Only a line whose first character is "[" ends the skip; these lines are not trimmed,
            ' so an indented header does not count and is dropped with the old section.
            Do Until (Not String.IsNullOrEmpty(line) AndAlso line.Substring(0, 1) = "[") Or EOF(FileHandle2)
                line = LineInput(FileHandle2)
            Loop
            If Not String.IsNullOrEmpty(line) AndAlso line.Substring(0, 1) = "[" Then
                PrintLine(FileHandle1, line)
                'Put in the remaining lines after the header.
                line = ""
                Do Until EOF(FileHandle2)
                    line = LineInput(FileHandle2)
                    line = line.Trim
                    PrintLine(FileHandle1, line)
                Loop
            End If

            'Close both files
            FileClose(FileHandle1)
            ' Both handles must be closed before the copy so the temp file is flushed and the
            ' settings file is no longer held open for reading.
            FileClose(FileHandle2)

            'After copying the file, kill the temp file.
            FileCopy(TempFilePath, INI_FileName)
            Kill(TempFilePath)

            ' The backup is taken after the copy, so it holds the new contents.
            BackupFile(CPathObj.pathtypeEnum.pathtypeINIFile)

        Catch ex As Exception
            'ini file open error
            FileClose(FileHandle2)
            ' Error 53 is "file not found". An empty settings file is created so that the next
            ' save has a file to read.
            If Err.Number = 53 Then 'file not found (create a file)
                FileOpen(FileHandle2, INI_FileName, OpenMode.Output, OpenAccess.Default, OpenShare.Default)
                FileClose(FileHandle2)
            End If
            Message = "Error updating initialization file guide settings. User updates not made. Error #" & ToSTR(Err.Number) & ": " & Err.Description
            ShowMessage(Message, MessageBoxButtons.OK, MessageBoxIcon.Error)
            FileClose(FileHandle1)
            FileClose(FileHandle2)
            'Kill the temp file path if it exists (it shouldn't)
            If FileExists(TempFilePath) Then
                Kill(TempFilePath)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Writes nothing to the settings file.
    ''' </summary>
    Friend Sub Write_INI_ForceSets()
        'Remove support
    End Sub
    ''' <summary>
    ''' Rewrites the [Last Files] section with up to four recent files and the working folder. There
    ''' is no error handling here, so any file error reaches the caller.
    ''' </summary>
    Public Sub Write_INI_Lastfiles()
        'To prevent multiple problems from occuring in the application,
        ' always use a temp file and when completed, rename the ini file
        ' and then delete the intital ini file.
        Dim FileHandle1, Filehandle2 As Integer
        Dim TempFilePath As String
        Dim line As String
        'Create a temporary file to write to and then
        'delete the original and rename the temp file.
        TempFilePath = GetTempFileName(CPathObj.pathtypeEnum.pathtypeINIFile)
        FileHandle1 = FreeFile()
        FileOpen(FileHandle1, TempFilePath, OpenMode.Output, OpenAccess.Default, OpenShare.Default)

        Filehandle2 = FreeFile()
        Try
            FileOpen(Filehandle2, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        Catch
            FileClose(FileHandle1)
            If FileExists(TempFilePath) Then
                Kill(TempFilePath)
            End If
            Throw
        End Try

        line = ""
        'Read in and put all lines in the temp file until LastFiles Header
        Do Until line = "[Last Files]" Or EOF(Filehandle2)
            line = LineInput(Filehandle2)
            line = line.Trim
            PrintLine(FileHandle1, line)
        Loop

        'Add the header if not found...
        If line <> "[Last Files]" Then
            PrintLine(FileHandle1, " ")
            PrintLine(FileHandle1, "[Last Files]")
        End If

        'Add the Last Files
        If Not String.IsNullOrEmpty(LastFile(1)) Then
            PrintLine(FileHandle1, "1" & "=" & LastFile(1))
        End If
        If Not String.IsNullOrEmpty(LastFile(2)) Then
            PrintLine(FileHandle1, "2" & "=" & LastFile(2))
        End If
        If Not String.IsNullOrEmpty(LastFile(3)) Then
            PrintLine(FileHandle1, "3" & "=" & LastFile(3))
        End If
        If Not String.IsNullOrEmpty(LastFile(4)) Then
            PrintLine(FileHandle1, "4" & "=" & LastFile(4))
        End If
        ' Records the process current directory at the moment of saving.
        PrintLine(FileHandle1, "LastWorkingDir=" & CurDir().Trim)

        PrintLine(FileHandle1, " ")

        'Skip all lines until the next header is found which would be the Force Units Header
        line = ""
        Do Until (Not String.IsNullOrEmpty(line) AndAlso line.Substring(0, 1) = "[") Or EOF(Filehandle2)
            line = LineInput(Filehandle2)
        Loop
        If Not String.IsNullOrEmpty(line) AndAlso line.Substring(0, 1) = "[" Then
            PrintLine(FileHandle1, line)
            'Put in the remaining lines after the header.
            line = ""
            Do Until EOF(Filehandle2)
                line = LineInput(Filehandle2)
                line = line.Trim
                PrintLine(FileHandle1, line)
            Loop
        End If

        'Close both files
        FileClose(FileHandle1)
        FileClose(Filehandle2)

        'After copying the file, kill the temp file.
        FileCopy(TempFilePath, INI_FileName)
        Kill(TempFilePath)
        BackupFile(CPathObj.pathtypeEnum.pathtypeINIFile)
    End Sub

    ''' <summary>
    ''' Rewrites the [Recent Fluids] section. If the settings file is missing, an empty one is
    ''' created and the open is tried once more.
    ''' </summary>
    Private Sub Write_INI_RecentFulids()
        'To prevent multiple problems from occuring in the application,
        ' always use a temp file and when completed, rename the ini file
        ' and then delete the intital ini file.
        Dim FileHandle1, FileHandle2 As Integer
        Dim TempFilePath As String
        Dim line As String
        Dim Message As String
        Dim Index As Integer
        'Create a temporary file to write to and then
        'delete the original and rename the temp file.
        Dim FileRetryCounter As Integer = 0
        'When there is an error or a file not found exception thrown, 
        ' The Cancel shall be presssed and we do not have to retry...
tryagain:
        Try
            FileRetryCounter += 1

            TempFilePath = GetTempFileName(CPathObj.pathtypeEnum.pathtypeINIFile)
            FileHandle1 = FreeFile()
            FileOpen(FileHandle1, TempFilePath, OpenMode.Output, OpenAccess.Default, OpenShare.Default)

            FileHandle2 = FreeFile()
            FileOpen(FileHandle2, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        Catch ex As FileNotFoundException When Not (FileRetryCounter > 1)
            FileClose(FileHandle2)
            ' Opening for Output creates the file, so the retry then finds an empty settings file.
            FileOpen(FileHandle2, INI_FileName, OpenMode.Output, OpenAccess.Default, OpenShare.Default)
            FileClose(FileHandle2)
            FileClose(FileHandle1)
            If FileExists(TempFilePath) Then
                Kill(TempFilePath)
            End If
            GoTo tryagain
        Catch ex As Exception
            Message = "Error updating initialization file recent file list. User updates not made. Error #" & ToSTR(Err.Number) & ": " & Err.Description
            If GeneralDebugFlag = gendebugEnum.gendebugFileRedirect Then
                CommonFiles.WriteDebugLineToFile("INI File error: " & ToSTR(Err.Number) & ", " & Err.Description)
                CommonFiles.WriteDebugLineToFile("INI File path: " & INI_FileName)
            End If
            ShowMessage(Message, MessageBoxButtons.OK, MessageBoxIcon.Error)
            FileClose(FileHandle1)
            FileClose(FileHandle2)
            Err.Clear()
            'Kill the temp file path if it exists (it shouldn't)
            If FileExists(TempFilePath) Then
                Kill(TempFilePath)
            End If
            Exit Sub
        End Try

        Try
            line = ""
            'Read in and put all lines in the temp file until database header.
            Do Until line = "[Recent Fluids]" Or EOF(FileHandle2)
                line = LineInput(FileHandle2)
                line = line.Trim
                PrintLine(FileHandle1, line)
            Loop

            'Add the header if not found...
            If line <> "[Recent Fluids]" Then
                PrintLine(FileHandle1, " ")
                PrintLine(FileHandle1, "[Recent Fluids]")
            End If

            ' The version line and the count come before the entries. When NumRecentFluids is 0,
            ' only these two lines are written.
            PrintLine(FileHandle1, "RecentFluidVersion=1")
            PrintLine(FileHandle1, "NumRecentFluids=" & NumRecentFluids)

            ' RecentFluidList is read from index 1, not 0.
            For Index = 1 To NumRecentFluids
                With RecentFluidList(Index)
                    ' Fields are joined with commas and nothing is quoted or escaped. Their order
                    ' forms the record layout, with FluidString last.
                    line = "Recent" + Index.ToString & "="
                    line += .Name
                    line = line & "," & .FluidDBType
                    line = line & "," & CDecimalWrite(.Pressure.ToString)
                    line = line & "," & .PressureUnits
                    line = line & "," & CDecimalWrite(.Temperature.ToString)
                    line = line & "," & .TemperatureUnits
                    line = line & "," & .FluidIR
                    line = line & "," & .IsMixture
                    line = line & "," & .MassMoleFlag
                    line = line & "," & .Phase
                    line = line & "," & .Accuracy
                    line = line & "," & .ModelHT
                    line = line & "," & .FluidString
                    PrintLine(FileHandle1, line)
                End With
            Next
            PrintLine(FileHandle1, " ")

            'Skip all lines until the next header is found
            line = ""
            Do Until (Not String.IsNullOrEmpty(line) AndAlso line.Substring(0, 1) = "[") Or EOF(FileHandle2)
                line = LineInput(FileHandle2)
            Loop
            If Not String.IsNullOrEmpty(line) AndAlso line.Substring(0, 1) = "[" Then
                PrintLine(FileHandle1, line)
                'Put in the remaining lines after the header.
                line = ""
                Do Until EOF(FileHandle2)
                    line = LineInput(FileHandle2)
                    line = line.Trim
                    PrintLine(FileHandle1, line)
                Loop
            End If

            'Close both files
            FileClose(FileHandle1)
            FileClose(FileHandle2)

            'After copying the file, kill the temp file.
            FileCopy(TempFilePath, INI_FileName)
            Kill(TempFilePath)
            BackupFile(CPathObj.pathtypeEnum.pathtypeINIFile)

        Catch ex As Exception
            'ini file open error
            FileClose(FileHandle2)
            If Err.Number = 53 Then 'file not found (create a file)
                FileOpen(FileHandle2, INI_FileName, OpenMode.Output, OpenAccess.Default, OpenShare.Default)
                FileClose(FileHandle2)
            End If
            Message = "Error updating initialization file recent file list. User updates not made. Error #" & ToSTR(Err.Number) & ": " & Err.Description
            If GeneralDebugFlag = gendebugEnum.gendebugFileRedirect Then
                CommonFiles.WriteDebugLineToFile("INI File error: " & ToSTR(Err.Number) & ", " & Err.Description)
                CommonFiles.WriteDebugLineToFile("INI File path: " & INI_FileName)
            End If
            ShowMessage(Message, MessageBoxButtons.OK, MessageBoxIcon.Error)
            FileClose(FileHandle1)
            FileClose(FileHandle2)
            Err.Clear()
            'Kill the temp file path if it exists (it shouldn't)
            If FileExists(TempFilePath) Then
                Kill(TempFilePath)
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Rewrites the model-data preference section. The section header comes from the first database
    ''' object, and its keys come from Dialog.SaveMDPref.
    ''' </summary>
    Public Sub Write_INI_MDPref()
        'To prevent multiple problems from occuring in the application,
        ' always use a temp file and when completed, rename the ini file
        ' and then delete the intital ini file.
        Dim FileHandle1, FileHandle2 As Integer
        Dim TempFilePath As String
        Dim line, SearchHeader As String
        'Create a temporary file to write to and then
        'delete the original and rename the temp file.
        TempFilePath = GetTempFileName(CPathObj.pathtypeEnum.pathtypeINIFile)
        FileHandle1 = FreeFile()
        FileOpen(FileHandle1, TempFilePath, OpenMode.Output, OpenAccess.Default, OpenShare.Default)

        FileHandle2 = FreeFile()
        Try
            FileOpen(FileHandle2, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        Catch
            FileClose(FileHandle1)
            If FileExists(TempFilePath) Then
                Kill(TempFilePath)
            End If
            Throw
        End Try

        line = ""
        ' Locate the para section header
        SearchHeader = COMPDATA.DatabaseObj(1).GetDBSectionHeader(9, False)
        'Read in and put all lines in the temp file until database header.
        Do Until CommonStrings.ToUpperAFT(line) = SearchHeader Or EOF(FileHandle2)
            line = LineInput(FileHandle2)
            line = line.Trim
            PrintLine(FileHandle1, line)
        Loop

        'Add the header if not found...
        If CommonStrings.ToUpperAFT(line) <> SearchHeader Then
            PrintLine(FileHandle1, " ")
            PrintLine(FileHandle1, SearchHeader)
        End If

        'write the section
        Call Dialog.SaveMDPref(FileHandle1)

        'write a space at the end
        PrintLine(FileHandle1, " ")

        'Skip all lines until the next header is found which would be the Eng Units Header
        line = ""
        Do Until (Not String.IsNullOrEmpty(line) AndAlso line.Substring(0, 1) = "[") Or EOF(FileHandle2)
            line = LineInput(FileHandle2)
        Loop
        If Not String.IsNullOrEmpty(line) AndAlso line.Substring(0, 1) = "[" Then
            PrintLine(FileHandle1, line)
            'Put in the remaining lines after the header.
            line = ""
            Do Until EOF(FileHandle2)
                line = LineInput(FileHandle2)
                line = line.Trim
                PrintLine(FileHandle1, line)
            Loop
        End If

        'Close both files
        FileClose(FileHandle1)
        FileClose(FileHandle2)

        'After copying the file, kill the temp file.
        FileCopy(TempFilePath, INI_FileName)
        Kill(TempFilePath)
        BackupFile(CPathObj.pathtypeEnum.pathtypeINIFile)
    End Sub

#End Region 'INI file routines

End Module
