' Saves projects and preferences. Save Project As asks for an .aro path, stores it in the global
' project path and name, saves the build file with backups forced, locks it, and refreshes the
' recent-file lists and captions. Save Project reuses the current name unless the project is still
' "Untitled". The Save*Pref routines write "Key= value" lines to a file number that the caller has
' already opened and later closes. SaveSuperfile writes an .asf file that holds only a header
' line. Several routines skip failing writes in EXE mode through On Error Resume Next.
Imports System.Data.OleDb
Imports System.Text
Imports System.Windows


Partial Module Dialog

#Region "Member Variable Declarations"

#End Region

#Region "Load, Save, Close, New Options Dialog Procedures Group"

    '--------------------------------------------------------------------------------------------------------
    '   This routine is the Save Project As dialog.  It basically gets a filename and does a Save Project
    '--------------------------------------------------------------------------------------------------------
    Friend Sub SaveProjectAsDialog(ByRef Cancel_Op As Boolean, Optional ByVal ShowStatusMsgs As Boolean = True)

        Dim SaveOK As Boolean

        'check for demo save 
        SaveOK = CheckDemoFileSave()
        ' When CheckDemoFileSave refuses, the sub returns without touching Cancel_Op, so the
        ' caller sees whatever value it passed in.
        If Not SaveOK Then Exit Sub

        Dim dlgResult As DialogResult
        Dim dlgTitle As String
        Dim dlgFilter As String
        Dim dlgExtension As String
        Dim dlgInitFilename As String
        Dim len_Renamed As Integer

        '/// set the default project path
        '/// used for saving project in subsequent file open dialogs and saves
        Dim SaveProjectPathName As String
        Dim SaveProjectName As String
        SaveProjectPathName = ProjectPathName
        SaveProjectName = ProjectName

        'get caption
        dlgTitle = "Save As"
        'get filter
        dlgFilter = "RENVEVIA Arrow (*.aro)|*.aro"
        dlgExtension = ".aro"
        'get filename
        dlgInitFilename = "*.aro"
        ' A named project proposes its own name in the dialog, while an "Untitled" project
        ' proposes an empty name, so the user has to type one.
        If ProjectName <> "Untitled" Then
            dlgInitFilename = ProjectName
        Else
            dlgInitFilename = ""
        End If

        ' The dialog starts in the process's current directory. After OK, the chosen path is read
        ' back from FORMMDI.CMDialogSave rather than from a return value.
        dlgResult = COMMON.DisplaySaveFileDialog(dlgTitle, dlgFilter, dlgExtension, dlgInitFilename, Nothing, Environment.CurrentDirectory, True)

        If dlgResult = DialogResult.OK Then 'do regular file open

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            len_Renamed = FORMMDI.CMDialogSave.FileName.Length
            ProjectPathName = FORMMDI.CMDialogSave.FileName 'save the file name and path
            ' The project name comes from the full path, using the position of the last backslash
            ' that InStrRev finds. For C:\Work\pipe.aro that position is 8.
            ProjectName = CommonStrings.RightX(FORMMDI.CMDialogSave.FileName, InStrRev(FORMMDI.CMDialogSave.FileName, "\"))

            '/// force the backups to occur after doing this save as. Negative backups say do backups even though we are not
            '/// using files that were loaded or previously saved.
            COMPDATA.GeneralPref.NumBackups = -COMPDATA.GeneralPref.NumBackups

            ' Backups are negated before SaveBuildFile and LockBuildFile and restored after both.
            ' For example, 3 becomes -3 for these calls and then 3 again. A value of 0 is
            ' unaffected.
            SaveBuildFile(0, 0, True, ShowStatusMsgs, True)
            LockBuildFile(True, "")

            '/// restore the backups back to normal level
            COMPDATA.GeneralPref.NumBackups = -COMPDATA.GeneralPref.NumBackups

            If DemoType = 0 Or DemoType = 2 Then 'I don't change the INI file in Demo Type 1 or 3 
                'updated list of last files
                Update_INI_LastFiles()
                ' The order matters here: the in-memory last-files list is updated first, then the
                ' menus are rebuilt from it, and only then is the list written to the INI file.
                Update_LastFileOnMenus()
                Write_INI_Lastfiles()

                'update fluid recent list
                UpdateRecentFluidList()

                'modify the app title caption
                SetWindowCaptions()
            End If

            System.Windows.Forms.Cursor.Current = Cursors.Default

        Else
            ' Cancelling is the only path in this sub that sets Cancel_Op. A successful save
            ' leaves it as the caller passed it.
            Cancel_Op = True
            AutoSaveObj.AutoSaveStarted = False
        End If

    End Sub

    ''' <summary>
    ''' The name test upper-cases and trims, so " untitled " also counts as unsaved and goes to Save
    ''' As. A direct save sets Cancel_Op to False explicitly, while Save As decides it on its own
    ''' path.
    ''' </summary>
    Friend Sub SaveProjectDialog(ByRef Cancel_Op As Boolean, Optional ByVal ShowStatusMsgs As Boolean = True)

        If CommonStrings.ToUpperAFT(ProjectName).Trim <> "UNTITLED" Then
            Cancel_Op = False
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            SaveBuildFile(0, 0, True, ShowStatusMsgs, True)
            System.Windows.Forms.Cursor.Current = Cursors.Default
        Else
            SaveProjectAsDialog(Cancel_Op, ShowStatusMsgs)
        End If

    End Sub

    Friend Sub SaveSuperfile()

        Dim dlgResult As DialogResult
        Dim dlgTitle As String
        Dim dlgFilter As String
        Dim dlgExtension As String
        Dim dlgInitFilename As String
        Dim SuperfileData() As String
        Dim ErrString As String
        Dim SFPath As String
        Dim FileNum As Integer

        ' Demo options 1 and 3 only show a warning and write nothing. All other DemoType values go
        ' on to the dialog.
        If DemoType = 1 Or DemoType = 3 Then
            System.Windows.Forms.Cursor.Current = Cursors.Default
            ErrString = "Cannot create Superfiles with Demo Option " & CommonStrings.ToSTR(DemoType) & "."
            COMMON.ShowMessage(ErrString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else

            'get caption
            dlgTitle = "Create " & GlobalMod.AppNameVer & " Superfile"

            'get filter
            dlgFilter = "Arrow Superfile (*.asf)|*.asf"
            dlgExtension = ".asf"

            'get filename
            dlgInitFilename = "*.asf"

            dlgResult = COMMON.DisplaySaveFileDialog(dlgTitle, dlgFilter, dlgExtension, dlgInitFilename, Nothing, Nothing, True)
            ' A cancelled dialog jumps to the label at the end of the sub, so nothing is written.
            If dlgResult = DialogResult.Cancel Then GoTo label_Exit_LoadProject

            If Err.Number <> 0 Then
                Dim message As New StringBuilder
                message.AppendLine("The following error occurred while saving to file:")
                message.AppendLine()
                message.Append(" "c, 6)
                message.AppendLine(CMDialogErrorCheck(Err.Number))
                COMMON.ShowMessage(message, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            ReDim SuperfileData(1)
            SFPath = FORMMDI.CMDialogSave.FileName

            'write superfile header line
            FileNum = FreeFile()
            ' OpenMode.Output creates the file or truncates an existing one. The superfile
            ' therefore always ends up holding just the header line written next.
            FileOpen(FileNum, SFPath, OpenMode.Output)
            ' The header is the upper-cased result of GetAppVersionString(6) followed by "
            ' SUPERFILE".
            PrintLine(FileNum, CommonStrings.ToUpperAFT(VERSION.GetAppVersionString(6)) & " SUPERFILE")
            FileClose(FileNum)

        End If

label_Exit_LoadProject:

    End Sub

    Friend Sub SaveParamPref(ByVal FileNum As Integer)

        ' In EXE mode a failing line is skipped and the remaining keys are still written.
        ' Otherwise the error goes to the caller, leaving a partly written section.
        If EXE_Mode Then On Error Resume Next

        PrintLine(FileNum, "HGL/Pressure= " & COMPDATA.ParameterData.PressureType)
        PrintLine(FileNum, "Flow Rate= " & COMPDATA.ParameterData.FlowType)
        PrintLine(FileNum, "Power/Efficiency= " & COMPDATA.ParameterData.PowerEFFType)
        PrintLine(FileNum, "Loss Model= " & COMPDATA.ParameterData.LossType)
        PrintLine(FileNum, "Elevation Specified= " & CommonNumbers.CBooleanWrite(COMPDATA.ParameterData.ElevationSpecified))
        ' Default Elevation is stored as one line, the decimal value and the trimmed units
        ' separated by ", ". The reader has to split on that comma.
        PrintLine(FileNum, "Default Elevation= " & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(COMPDATA.ParameterData.DefaultElevation)) & ", " & COMPDATA.ParameterData.DefaultElevationUnits.Trim)
        PrintLine(FileNum, "TankUseElev= " & CommonNumbers.CBooleanWrite(COMPDATA.ParameterData.TankDefaultUseElevation))
        PrintLine(FileNum, "Always Control= " & CommonNumbers.CBooleanWrite(COMPDATA.ParameterData.ControlValveDefaultAlwaysControl))
        PrintLine(FileNum, "PipeDesign= " & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(COMPDATA.ParameterData.DesignFactorPipe)))
        PrintLine(FileNum, "PipeDesignLosses= " & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(COMPDATA.ParameterData.DesignFactorPipeLosses)))
        PrintLine(FileNum, "PipeDesignHeatTransfer= " & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(COMPDATA.ParameterData.DesignFactorHeatTransfer)))
        PrintLine(FileNum, "JctDesign= " & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(COMPDATA.ParameterData.DesignFactorJct)))
        PrintLine(FileNum, "PumpDesign= " & CommonNumbers.CDecimalWrite(CommonStrings.ToSTR(COMPDATA.ParameterData.DesignFactorPump)))
        ' UseLastPipe goes through ToSTR rather than CBooleanWrite like the other flags, so its
        ' text form may differ from theirs.
        PrintLine(FileNum, "UseLastPipe= " & CommonStrings.ToSTR(COMPDATA.ParameterData.UseLastPipeAsDefault))
        PrintLine(FileNum, "LastMaterial= " & COMPDATA.ParameterData.LastMaterial)
        PrintLine(FileNum, "LastSize= " & COMPDATA.ParameterData.LastSize)
        PrintLine(FileNum, "LastType= " & COMPDATA.ParameterData.LastType)
        PrintLine(FileNum, "DefaultMaterial= " & COMPDATA.ParameterData.DefaultMaterial)
    End Sub

    Friend Sub SaveFittingAndLossesFavorites(ByVal FileNum As Integer)

        Dim R As CAddLoss.addlossCatEnum
        Dim buf As String

        ' This walks the enum values from Elbow through Expansion inclusive and writes one line
        ' per category. The separator is " = ", unlike the "Key= " form used in the other
        ' sections.
        For R = CAddLoss.addlossCatEnum.addlossCatElbow To CAddLoss.addlossCatEnum.addlossCatExpansion
            buf = COMPDATA.AddLossMgr.GetAddLossCatText(R, 0) & " = " & COMPDATA.AddLossMgr(R).BuildFavoriteString
            PrintLine(FileNum, buf)
        Next R

    End Sub

    Private Sub SaveReferences(ByVal FileNum As Integer)

        ' A line holding one space comes before the [REFERENCE] header. No entries follow the
        ' header.
        PrintLine(FileNum, " ")
        PrintLine(FileNum, "[REFERENCE]")

    End Sub

#End Region 'Load, Save, Close, New Options Dialog Procedures Group

#Region "Preferences Procedure Group"

    Friend Sub SaveUnitPref(ByVal FileNum As Integer)

        Dim i As Integer
        Dim buf As String

        If EXE_Mode Then On Error Resume Next

        ' Custom units are written before the unit system and preferred units, and WriteUnitConfig
        ' runs last, so the section keeps that fixed order.
        WriteCustomUnits(FileNum)

        PrintLine(FileNum, "Unit System= " & COMPDATA.ParameterData.UnitSystem)
        PrintLine(FileNum, "SI Defaults= " & COMPDATA.ParameterData.SIDefault)
        PrintLine(FileNum, "Unit Filter= " & COMPDATA.ParameterData.UnitFilter)
        PrintLine(FileNum, "Unit Industries= " & CommonStrings.ConvertListToCommaSepString(COMPDATA.ParameterData.UnitIndustries, True))

        buf = "Preferred Units= "
        ' This writes exactly 44 entries, indices 0 through 43, with a comma after each one except
        ' the last, so PreferredUnits must hold at least 44 elements. For example, the first three
        ' entries a, b and c start the line as "Preferred Units= a,b,c".
        For i = 0 To 43
            buf = buf & COMPDATA.ParameterData.PreferredUnits(i)
            If i < 43 Then buf = buf & ","
        Next i
        PrintLine(FileNum, buf)

        WriteUnitConfig(FileNum)

    End Sub

#End Region 'Preferences Procedure Group

#Region "GetSetINIValues Dialog Procedures Group"

#End Region 'GetSetINIValues Dialog Procedures Group

#Region "Alert, Input, MsgBox, StyleError Dialog Procedures Group"

#End Region 'Alert, Input, MsgBox, StyleError Dialog Procedures Group

#Region "Utility Dialog Procedures Group"

#End Region 'Utility Dialog Procedures Group

    ''' <summary>
    ''' Writes the body of the visual report preferences section (GRAPHICS.VisualOutput), one "Key= value"
    ''' line each, with the keys and layouts a scenario's visual report section uses; the caller writes
    ''' the section header (GetDBSectionHeader(10)).
    ''' </summary>
    Friend Sub SaveVisualPref(ByVal FileNum As Integer)
        ' In EXE mode a failing write or lookup is skipped rather than raised to the caller.
        If EXE_Mode Then On Error Resume Next
        ' Only the current scenario's lines for GRAPHICS.VisualOutput are written, in the order
        ' the collection enumerates them.
        For Each kvPair As KeyValuePair(Of String, String) In ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).VRDataLines(GRAPHICS.VisualOutput)
            PrintLine(FileNum, kvPair.Key & "= " & kvPair.Value)
        Next kvPair
    End Sub

End Module
