' Rewrites the [Tab Style Preferences] section of the INI file through a temporary copy, and loads
' control and grid-display preferences from named INI items into global settings.
' Write_INI_VisualStyle copies the INI into a temp file from GetTempFileName up to the section
' header. FORMMenus.WriteMDIStyle then writes the new section body, the old body is skipped, the
' rest of the file is copied, and the temp file replaces the INI. INIControlsRead and MDPrefRead
' fetch each item by name through GetInputLine and use its value only when the returned error
' number is positive. With AllRequired nonzero, a missing checked item stops the read early.
' Option Compare Text makes the header comparisons ignore case.
Option Compare Text

Imports System.Data.OleDb
Imports System.IO
Imports DevExpress.XtraBars

Partial Module IOFILES

    ''' <summary>
    ''' Runs in two Try blocks. The first copies the INI into the temp file up to and including the
    ''' section header, and the second writes the new section and the rest of the file. Both file
    ''' numbers stay open across the two blocks.
    ''' </summary>
    Friend Sub Write_INI_VisualStyle()
        Dim SKF As Integer
        Dim Line1 As String
        Dim FL As Integer
        Dim tempFilename As String

        Dim PathObjType As CPathObj.pathtypeEnum

        Try

            PathObjType = CPathObj.pathtypeEnum.pathtypeINIFile
            tempFilename = GetTempFileName(PathObjType)

            'open output temp file
            SKF = FreeFile()
            FileOpen(SKF, tempFilename, OpenMode.Output)

            'open initialization file
            FL = FreeFile()
            FileOpen(FL, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)

            'read FL until end of file or [Tab Style Preferences] line
            Line1 = ""
            ' A line is printed after it is read, so the matched header itself is copied. Every
            ' copied line is trimmed, which also lets an indented header match.
            Do Until Line1 = "[Tab Style Preferences]" Or EOF(FL)
                Line1 = LineInput(FL)
                Line1 = Line1.Trim()
                PrintLine(SKF, Line1)
            Loop

            'if EOF and haven't found Tab Style Preferences, add to file
            If Line1 <> "[Tab Style Preferences]" Then
                PrintLine(SKF, " ")
                PrintLine(SKF, "[Tab Style Preferences]")
            End If

            'If EOF, new preferences will be added to end of file
        Catch ex As Exception
            'If the initialization file is missing, create a new (empty) INI file.

            FileClose(FL)
            ' Error 53 is the runtime's file-not-found error. An empty INI is created, the header
            ' is written to the temp file, and the INI is reopened for input, so the drain loop
            ' below reaches EOF at once.
            If Err.Number = 53 Then
                'create new INI file
                FileOpen(FL, INI_FileName, OpenMode.Output)
                FileClose(FL)
                PrintLine(SKF, "[Tab Style Preferences]")
                FileOpen(FL, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
            End If
        End Try

        Try
            ' Must run after the header has been written and before the remaining sections are
            ' copied, so the new entries land inside the section.
            FORMMenus.WriteMDIStyle(SKF)
            PrintLine(SKF, " ")

            'Drain forward in input file for next section header
            Line1 = ""
            ' Discards the old section body. Lines are not trimmed here, so a header counts only
            ' if "[" is its first character. The empty-string check comes first so Substring is
            ' never called on an empty line.
            Do Until (Not String.IsNullOrEmpty(Line1) AndAlso Line1.Substring(0, 1) = "[") Or EOF(FL)
                Line1 = LineInput(FL)
            Loop

            'May have found another good section, or found EOF
            If Not String.IsNullOrEmpty(Line1) AndAlso Line1.Substring(0, 1) = "[" Then
                'Setting Line1 as next header descriptor will allow reading this header next time function is called
                PrintLine(SKF, Line1)

                ' The next header has already been written. Everything after it is copied trimmed.
                ' If the drain loop hit EOF instead, nothing more is copied and the rewritten
                ' section ends the file.
                Line1 = ""
                Do Until EOF(FL)
                    'Copy the rest of the file
                    Line1 = LineInput(FL)
                    Line1 = Line1.Trim
                    PrintLine(SKF, Line1)
                Loop
            End If

            ' Both files are closed before FileCopy, so the temp output is complete and the INI is
            ' not held open while it is overwritten.
            FileClose(SKF)
            FileClose(FL)

            ' The INI is overwritten only here, after the whole temp file has been built. The temp
            ' file is deleted and BackupFile runs only after the copy succeeds.
            FileCopy(tempFilename, INI_FileName)
            Kill(tempFilename)

            PathObjType = CPathObj.pathtypeEnum.pathtypeINIFile
            BackupFile(PathObjType)

        Catch ex As Exception
            Dim tmpStr As String
            ' Any failure in the second block shows this message, closes both file numbers and
            ' deletes the temp file if it exists.
            tmpStr = "Error updating initialization file general preferences. User updates not made. Error #" & ToSTR(Err.Number) & ": " & Err.Description
            ShowMessage(tmpStr, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
            'close all files
            FileClose(SKF)
            FileClose(FL)
            If FileExists(tempFilename) Then Kill(tempFilename)
        End Try

    End Sub

    ''' <summary>
    ''' Always uses the fixed name "arotemp.fil", passed to BuildFilePath with 99 and the path type
    ''' as an integer. PathObjType is ByRef but only read. When the file-redirect debug flag is set,
    ''' the resolved path is also logged.
    ''' </summary>
    Friend Function GetTempFileName(ByRef PathObjType As CPathObj.pathtypeEnum) As String
        Dim tmpstring As String
        Dim FileName As String = "arotemp.fil"

        FileName = BuildFilePath(FileName, 99, CInt(PathObjType))

        If GeneralDebugFlag = gendebugEnum.gendebugFileRedirect Then

            tmpstring = "Temp File: " & FileName
            WriteDebugLineToFile(tmpstring, 0, "", 1, 0, False)

        End If

        GetTempFileName = FileName

    End Function
#Region "INI file"

    ''' <summary>
    ''' A missing item leaves its global unchanged, except roughness, which falls back to -1. Only
    ''' the five items from HideForceSummaryInOutput to ShowPumpSystemCurveExplanation check
    ''' AllRequired. Exiting at one of them also skips every later item, including the optional
    ''' ones.
    ''' </summary>
    Public Sub INIControlsRead(ByRef AllRequired As Integer, ByRef ErrLocation As String)

        Dim tmpstring As String
        Dim DataItem As String
        Dim ErrNum As Integer
        Dim TmpFloat As Single

        ErrLocation = ""
        DataItem = "ForceUpdateConnections"
        GetInputLine(DataItem, ErrNum, tmpstring, ErrLocation)
        If ErrNum > 0 Then
            WorkspacePref.ForceUpdateConnections = CInteger(tmpstring, False)
        End If

        DataItem = "ShowDeveloperMenu"
        GetInputLine(DataItem, ErrNum, tmpstring, ErrLocation)
        If ErrNum > 0 Then
            FormMenus.tb_Developer.Visible = CBoolean(tmpstring)
        End If

        DataItem = "EXE_Mode"
        GetInputLine(DataItem, ErrNum, tmpstring, ErrLocation)
        If ErrNum > 0 Then
            ' Any nonzero integer in the file turns EXE_Mode on, and 0 turns it off.
            EXE_Mode = (CInteger(tmpstring, False) <> 0)
        End If

        DataItem = "MaxVRImages"
        GetInputLine(DataItem, ErrNum, tmpstring, ErrLocation)
        If ErrNum > 0 Then
            VisualOutput.MaxVRImages = CInteger(tmpstring, False)
        End If

        ' The three items guarded by this test are read only when DemoType is demoNone and
        ' ViewerVersion is False. Otherwise their globals keep whatever values they had.
        If DemoType = DemoTypeEnum.demoNone And ViewerVersion = False Then

            DataItem = "LogUsersToFile"
            GetInputLine(DataItem, ErrNum, tmpstring, ErrLocation)
            If ErrNum > 0 Then
                LogUsersToFile = CBoolean(tmpstring)
            End If

        End If

        If DemoType = DemoTypeEnum.demoNone And ViewerVersion = False Then

            DataItem = "UseOldVRDMethods"
            GetInputLine(DataItem, ErrNum, tmpstring, ErrLocation)
            If ErrNum > 0 Then
                UseOldVRDMethods = CBoolean(tmpstring)
            End If

        End If

        If DemoType = DemoTypeEnum.demoNone And ViewerVersion = False Then

            DataItem = "ShowSolutionsGraph"
            GetInputLine(DataItem, ErrNum, tmpstring, ErrLocation)
            If ErrNum > 0 Then
                ShowSolutionsGraph = CBoolean(tmpstring)
            End If

        End If

        DataItem = "HideForceSummaryInOutput"
        GetInputLine(DataItem, ErrNum, tmpstring, ErrLocation)
        ' AllRequired is an Integer used as a flag. Any nonzero value makes a missing item end the
        ' read here.
        If ErrNum = 0 And AllRequired Then
            Exit Sub
        ElseIf ErrNum > 0 Then
            HideForceSummaryInOutput = CBoolean(tmpstring)
        End If

        DataItem = "WriteOutputForceSetNum"
        GetInputLine(DataItem, ErrNum, tmpstring, ErrLocation)
        If ErrNum = 0 And AllRequired Then
            Exit Sub
        ElseIf ErrNum > 0 Then
            WriteOutputForceSetNum = CInteger(tmpstring, False)
        End If

        DataItem = "WriteForceCalcDetails"
        GetInputLine(DataItem, ErrNum, tmpstring, ErrLocation)
        If ErrNum = 0 And AllRequired Then
            Exit Sub
        ElseIf ErrNum > 0 Then
            WriteForceCalcDetails = CInteger(tmpstring, False)
        End If

        DataItem = "ShowPFAFilterOption"
        GetInputLine(DataItem, ErrNum, tmpstring, ErrLocation)
        If ErrNum = 0 And AllRequired Then
            Exit Sub
        ElseIf ErrNum > 0 Then
            ShowPFAFilterOption = CBoolean(tmpstring)
        End If

        DataItem = "ShowPumpSystemCurveExplanation"
        GetInputLine(DataItem, ErrNum, tmpstring, ErrLocation)
        If ErrNum = 0 And AllRequired Then
            Exit Sub
        ElseIf ErrNum > 0 Then
            ShowPumpSystemCurveExplanation = CBoolean(tmpstring)
        End If

        DataItem = "ShowMisaVoMenu"
        GetInputLine(DataItem, ErrNum, tmpstring, ErrLocation)
        If ErrNum > 0 Then
            ShowMisaVoMenu = CBoolean(tmpstring)
        End If

        DataItem = "EnableMisaVoFeatures"
        GetInputLine(DataItem, ErrNum, tmpstring, ErrLocation)
        If ErrNum > 0 Then
            EnableMisaVoFeatures = CBoolean(tmpstring)
        End If

        DataItem = "UserATKFRoughnessInch"
        GetInputLine(DataItem, ErrNum, tmpstring, ErrLocation)
        If ErrNum > 0 Then
            'convert from inches to feet
            TmpFloat = CSingle(tmpstring, False, False)
            ' Stored in feet, so a file value of 0.0018 inches gives 0.00015 feet.
            UserATKFRoughnessFeet = TmpFloat / 12.0!
        Else
            UserATKFRoughnessFeet = -1.0!    'used to verify that roughness was read in from file
        End If

        DataItem = "MinNormalValue"
        GetInputLine(DataItem, ErrNum, tmpstring, ErrLocation)
        If ErrNum > 0 Then
            MinSettingForNormalization = CDouble(tmpstring, False, False)
        End If

        DataItem = "CostDebugStartIter"
        GetInputLine(DataItem, ErrNum, tmpstring, ErrLocation)
        If ErrNum > 0 Then
            OptDebugControl.CostDebugStartIter = CInteger(tmpstring, False)
        End If

        DataItem = "CostDebugEndIter"
        GetInputLine(DataItem, ErrNum, tmpstring, ErrLocation)
        If ErrNum > 0 Then
            OptDebugControl.CostDebugEndIter = CInteger(tmpstring, False)
        End If

    End Sub

#End Region

#Region "Details"

    ''' <summary>
    ''' Reads the selected pipe and junction parameter lists, then the grid colors and display
    ''' options. OrigFileAppNum and OrigFileVer are passed unchanged to each SetMDParam call. Every
    ''' item read here checks AllRequired, so a missing one stops the read when AllRequired is
    ''' nonzero.
    ''' </summary>
    Public Sub MDPrefRead(ByRef AllRequired As Integer, ByRef ErrLocation As String, Optional ByRef OrigFileAppNum As appNumbers = appNumbers.appNumberCurrent, Optional ByRef OrigFileVer As Single = 0.0!)

        Dim tmpstring As String
        Dim DataItem As String
        Dim DataErr As Integer
        Dim ErrVal As Integer
        Dim NumWords As Integer
        Dim ColumnVal As Integer
        Dim MDColor As Color
        Dim NewColor As Integer
        Dim ParamID As Integer
        Dim TotalColors As Integer
        Dim ColorCount As Integer
        Dim ItemCount As Integer
        Dim JctType As Integer
        Dim sepType As Integer = 0

        ErrLocation = ""

        DataItem = "Pipe Parameters"
        GetInputLine(DataItem, ErrVal, tmpstring, ErrLocation)
        If ErrVal = 0 And AllRequired Then
            Exit Sub
        ElseIf ErrVal > 0 Then
            ' The line holds a count followed by that many parameter IDs, read in order by
            ' repeated GetIntegerData calls starting at word 1. For example, "3 5 7 12" clears all
            ' selections and then selects 5, 7 and 12. Clearing first makes the stored list
            ' replace the previous selection rather than add to it.
            NumWords = 1
            GeneralPipeDataObj.ClearAllMDParams()
            'first value is # params
            GetIntegerData(tmpstring, NumWords, sepType, ColumnVal, DataErr)
            For ItemCount = 1 To ColumnVal
                GetIntegerData(tmpstring, NumWords, sepType, ParamID, DataErr)
                GeneralPipeDataObj.SetMDParam(ParamID, True, OrigFileAppNum, OrigFileVer)
            Next ItemCount
        End If

        ' Junction types 1 to 29 are tried, but only those valid for the current application are
        ' looked up, under names such as "Junction Parameters(7)". Each list uses the same
        ' count-then-IDs format as the pipe list.
        For JctType = 1 To 29

            If IsJctTypeValidForApp(JctType) Then
                DataItem = "Junction Parameters(" & ToSTR(JctType) & ")"
                GetInputLine(DataItem, ErrVal, tmpstring, ErrLocation)
                If ErrVal = 0 And AllRequired Then
                    Exit Sub
                ElseIf ErrVal > 0 Then
                    NumWords = 1
                    AllJctTypeObj.ClearAllMDParams(JctType)
                    'first value is # params
                    GetIntegerData(tmpstring, NumWords, sepType, ColumnVal, DataErr)
                    For ItemCount = 1 To ColumnVal
                        GetIntegerData(tmpstring, NumWords, sepType, ParamID, DataErr)
                        AllJctTypeObj.SetMDParam(JctType, ParamID, True, OrigFileAppNum, OrigFileVer)
                    Next ItemCount
                End If
            End If
        Next JctType

        DataItem = "MDDisplayType"
        GetInputLine(DataItem, ErrVal, tmpstring, ErrLocation)
        If ErrVal = 0 And AllRequired Then
            Exit Sub
        ElseIf ErrVal > 0 Then
            MDPref.MDDisplayType = CInteger(tmpstring, False)
        End If

        DataItem = "MDScenario Colors"
        GetInputLine(DataItem, ErrVal, tmpstring, ErrLocation)
        If ErrVal = 0 And AllRequired Then
            Exit Sub
        ElseIf ErrVal > 0 Then
            NumWords = 1
            ColorCount = 0
            GetIntegerData(tmpstring, NumWords, sepType, TotalColors, DataErr)
            ' ReDim sizes the array with indices 0 to TotalColors, and colors are stored from
            ' index 1. Only values read without error are counted. If the second of three values
            ' fails, the two good ones go to slots 1 and 2, NumScenarioColors becomes 2, and slot
            ' 3 stays unset.
            ReDim MDPref.ScenarioColors(TotalColors)
            For ItemCount = 1 To TotalColors
                GetIntegerData(tmpstring, NumWords, sepType, NewColor, DataErr)
                If DataErr = 0 Then
                    ColorCount = ColorCount + 1
                    'convert long values to clr values
                    MDColor = ColorTranslator.FromOle(NewColor)
                    MDPref.ScenarioColors(ColorCount) = MDColor
                End If
            Next ItemCount
            MDPref.NumScenarioColors = ColorCount
        End If

        DataItem = "GridHeaderColor"
        GetInputLine(DataItem, ErrVal, tmpstring, ErrLocation)
        If ErrVal = 0 And AllRequired Then
            Exit Sub
        ElseIf ErrVal > 0 Then
            ' Grid colors are stored in the file as OLE integers, like the scenario colors.
            MDPref.HeaderColor = ColorTranslator.FromOle(CInteger(tmpstring, False))
        End If

        DataItem = "GridFixedColumnColor"
        GetInputLine(DataItem, ErrVal, tmpstring, ErrLocation)
        If ErrVal = 0 And AllRequired Then
            Exit Sub
        ElseIf ErrVal > 0 Then
            MDPref.FixedColColor = ColorTranslator.FromOle(CInteger(tmpstring, False))
        End If

        DataItem = "ShowGridsBW"
        GetInputLine(DataItem, ErrVal, tmpstring, ErrLocation)
        If ErrVal = 0 And AllRequired Then
            Exit Sub
        ElseIf ErrVal > 0 Then
            MDPref.ShowGridsBW = CBoolean(tmpstring)
        End If

        DataItem = "MDChangeType"
        GetInputLine(DataItem, ErrVal, tmpstring, ErrLocation)
        If ErrVal = 0 And AllRequired Then
            Exit Sub
        ElseIf ErrVal > 0 Then
            MDPref.DataChangeType = CInteger(tmpstring, False)
        End If

        DataItem = "MDChangeColor"
        GetInputLine(DataItem, ErrVal, tmpstring, ErrLocation)
        If ErrVal = 0 And AllRequired Then
            Exit Sub
        ElseIf ErrVal > 0 Then
            MDPref.DataChangeColor = ColorTranslator.FromOle(CInteger(tmpstring, False))
        End If

        DataItem = "PipeElevStyle"
        GetInputLine(DataItem, ErrVal, tmpstring, ErrLocation)
        If ErrVal = 0 And AllRequired Then
            Exit Sub
        ElseIf ErrVal > 0 Then
            MDPref.PipeElevStyle = CInteger(tmpstring, False)
        End If

        DataItem = "ShowJctCurveData"
        GetInputLine(DataItem, ErrVal, tmpstring, ErrLocation)
        If ErrVal = 0 And AllRequired Then
            Exit Sub
        ElseIf ErrVal > 0 Then
            MDPref.ShowJctRawData = CInteger(tmpstring, False)
        End If

        DataItem = "ShowDesignAlerts"
        GetInputLine(DataItem, ErrVal, tmpstring, ErrLocation)
        If ErrVal = 0 And AllRequired Then
            Exit Sub
        ElseIf ErrVal > 0 Then
            MDPref.ShowDesignAlerts = CInteger(tmpstring, False)
        End If

        DataItem = "IncludeBillOfMaterials"
        GetInputLine(DataItem, ErrVal, tmpstring, ErrLocation)
        If ErrVal = 0 And AllRequired Then
            Exit Sub
        ElseIf ErrVal > 0 Then
            MDPref.IncludeBillOfMaterials = CInteger(tmpstring, False)
        End If

        ' In optional mode, ErrLocation is cleared at the end, so callers see no location even if
        ' items were missing.
        If Not AllRequired Then ErrLocation = ""

    End Sub

#End Region

End Module
