' Reads workspace and visual report preferences from a text preferences file, and writes database
' connections, added-loss names, workspace preferences and flow symbol settings as "Name=value"
' lines. Each reader can first try a file given by a database default (GetDBDefault), and falls
' back to INI_FileName when that default does not name one or lacks the section heading. After
' LoadHeadingData finds the heading, each reader calls that section's parsing routines; if they
' report an error, it shows a message and restores defaults. The writers only print lines to a
' file number the caller has already opened, reading the shared module state WorkspacePref,
' DatabaseObj and AddLossDefs.
Option Compare Text
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileSystem
Imports C1.Win.C1FlexGrid


Partial Module IOFILES

#Region "File input"
    ''' <summary>
    ''' With SourceType 1 the database default for section 5 is tried first; with 0, or when that
    ''' default does not name a file, INI_FileName is read. Fills WorkspacePref, then pushes the
    ''' result to the open diagram through UpdateViewSettings.
    ''' </summary>
    Public Sub Read_INI_WorkspacePref(ByVal SourceType As Integer)

        ' purpose is to load the Workspace Preferences
        ' Sourcetype = 1 (from compdata) 0 (from hard coded default)

        Dim DefaultType As Integer
        Dim DefaultFileNum As Integer
        Dim FileName As String
        Dim Msg As String
        Dim Msg2 As String
        Dim FN As Integer
        Dim HeadingNum As Integer

        Dim SaveWkSpaceUDT As WorkspaceInfo

        ' ******************************************
        ' either get INI file from COMPDATA, OR open the INI.FIL
        ' *******************************************

        If SourceType = 1 Then

            ' Index 5 is the same one passed to GetDBSectionHeader below, so the default lookup
            ' and the heading search refer to one preference section.
            GetDBDefault(5, DefaultType, DefaultFileNum)
            Select Case DefaultType

                ' Types 0 and 2 switch to the INI_FileName path below; only type 1 opens a
                ' database file here.
                Case 0, 2
                    SourceType = 0
                Case 1
                    FileName = DatabaseObj(DefaultFileNum).CheckDBFileName
                    Msg = "Opening " & FileName & " file"
                    FN = FreeFile()
                    FileOpen(FN, FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared,)

            End Select

        End If

' Reached a second time only from the missing-heading case with SourceType set to 0, and a second
' miss goes to LeaveRead, so this retries at most once.
TryAgain:
        If SourceType = 0 Then

            ' open the binary input file
            Msg = "Opening " & INI_FileName
            ' Defaults are loaded only on this path; on the database path WorkspacePref keeps
            ' whatever it already held before parsing.
            LoadWorkspacePrefDefaults()

            FN = FreeFile()
            FileOpen(FN, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared,)

        End If

        ' The heading text always comes from DatabaseObj(1), whichever file FN refers to.
        With DatabaseObj(1)
            LoadHeadingData(FN, .GetDBSectionHeader(5, False), HeadingNum, False, False)
        End With

        ' HeadingNum stays 0 when the heading is not found; a database file is then closed and the
        ' INI_FileName file is tried instead.
        If HeadingNum = 0 Then
            ' heading is missing
            If SourceType = 0 Then
                Msg = "Can't find heading " & DatabaseObj(1).GetDBSectionHeader(5, False)
                GoTo LeaveRead
            Else
                FileClose(FN)
                SourceType = 0
                GoTo TryAgain
            End If
        End If

        ' --------------------------------------------------------
        ' read in junction label colors
        ' --------------------------------------------------------
        Dim ErrNum As Integer
        ErrNum = 0
        WorkspacePrefRead(ErrNum, Msg)

        ' With Option Strict Off, True becomes -1 and is And-ed bitwise with ErrNum, so this needs
        ' both a message and a nonzero ErrNum: Msg "x" with ErrNum 3 gives -1 And 3 = 3 (leave),
        ' while an empty Msg gives 0 And 3 = 0 (continue).
        If (Not String.IsNullOrEmpty(Msg)) And ErrNum Then GoTo LeaveRead

        ' --------------------------------------------------------
        ' read in flow symbol parameters
        ' --------------------------------------------------------
        WorkspaceFlowSymbolRead(ErrNum, Msg)
        If (Not String.IsNullOrEmpty(Msg)) And ErrNum Then GoTo LeaveRead

        ' In EXE_Mode a failure while refreshing views is skipped so the file is still closed
        ' below.
        If EXE_Mode = True Then On Error Resume Next
        ' need to update existing windows with new workspace preferences
        UpdateViewSettings(WorkspacePref, FORMWorkspace.DiagramWS, SaveWkSpaceUDT, True)


        ' Discards any error swallowed by Resume Next during the view update.
        Err.Clear()
        FileClose(FN)
        Exit Sub


' The warning appears and defaults are reloaded only when the file is not at its end; at end of
' file the values already read are kept and the file is just closed.
LeaveRead:
        ' ---------------------------------------------------------------
        ' we get here on an error condition
        ' ---------------------------------------------------------------
        If Not EOF(FN) Then
            Msg2 = "Error reading " & INI_FileName & " custom workspace preferences. "
            Msg2 = Msg2 & AppName & " default workspace preferences were used."
            If Not String.IsNullOrEmpty(Msg) Then Msg2 = Msg2 & vbNewLine & Msg
            COMMON.ShowMessage(Msg2, MessageBoxButtons.OK, MessageBoxIcon.Error, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
            ' Reloading defaults discards any partially read values.
            LoadWorkspacePrefDefaults()

        End If
        FileClose(FN)

    End Sub
    ''' <summary>
    ''' Same source choice and retry as Read_INI_WorkspacePref, but for section 10, filling
    ''' LocalOutputUDT through ResetVRSettings and BuildVRControlData.
    ''' </summary>
    Public Sub Read_INI_VisualPref(ByVal SourceType As Integer, ByVal LocalOutputUDT As VisualPrefInfo)

        ' Sourcetype = 1 (from the binary file) 0 (from hard coded default)

        Dim DefaultType As Integer
        Dim DefaultFileNum As Integer
        Dim FileName As String
        Dim Msg As String
        Dim Msg2 As String
        Dim FN As Integer
        Dim HeadingNum As Long

        ' ******************************************
        ' either get INI file from COMPDATA, OR open the INI.FIL
        ' *******************************************

        If SourceType = 1 Then

            GetDBDefault(10, DefaultType, DefaultFileNum)
            Select Case DefaultType

                Case 0, 2
                    SourceType = 0
                Case 1
                    FileName = DatabaseObj(DefaultFileNum).CheckDBFileName
                    Msg = "Opening " & FileName & " file"
                    FN = FreeFile()
                    ' Opened with OpenShare.Default, whereas the workspace reader uses
                    ' OpenShare.Shared.
                    FileOpen(FN, FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Default,)

            End Select

        End If

TryAgain:
        ' Unlike the workspace reader, no defaults are loaded here; the settings are reset only
        ' after the heading is found.
        If SourceType = 0 Then

            ' open the binary input file
            Msg = "Opening " & INI_FileName
            FN = FreeFile()
            FileOpen(FN, INI_FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Default,)

        End If


        With DatabaseObj(1)
            LoadHeadingData(FN, .GetDBSectionHeader(10, False), HeadingNum, False, False)
        End With

        ' HeadingNum is a Long; False converts to 0, so this is the same not-found test as the
        ' workspace reader.
        If HeadingNum = False Then
            ' heading is missing
            If SourceType = 0 Then
                Msg = "Can't find heading " & DatabaseObj(1).GetDBSectionHeader(10, False)
                GoTo LeaveRead
            Else
                FileClose(FN)
                SourceType = 0
                GoTo TryAgain
            End If
        End If
        ' Clears LocalOutputUDT before it is rebuilt, so nothing from an earlier load remains.
        ResetVRSettings(LocalOutputUDT)

        Dim ErrNum As Integer
        Dim PlotControlIndex As Integer
        ErrNum = 0
        PlotControlIndex = -1
        Dim VRGraphCode As String
        VRGraphCode = ""
        ' Msg is cleared so that only a message set by BuildVRControlData leads to LeaveRead; no
        ' error number is checked here.
        Msg = ""
        BuildVRControlData(PlotControlIndex, LocalOutputUDT, VRGraphCode, Msg)

        If Not String.IsNullOrEmpty(Msg) Then GoTo LeaveRead

        FileClose(FN)
        Exit Sub

LeaveRead:
        ' ---------------------------------------------------------------
        ' we get here on an error condition
        ' ---------------------------------------------------------------
        If Not EOF(FN) Then
            Msg2 = "Error reading " & INI_FileName & " custom visual report preferences. " & AppName & " default visual report preferences were used."
            If Not String.IsNullOrEmpty(Msg) Then Msg2 = Msg2 & vbNewLine & Msg
            COMMON.ShowMessage(Msg2, MessageBoxButtons.OK, MessageBoxIcon.Warning, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
        End If
        FileClose(FN)
        ' Runs whether or not the message was shown, so after any failure LocalOutputUDT is left
        ' in its reset state.
        ResetVRSettings(LocalOutputUDT)


    End Sub

#End Region

#Region "File output"
    ''' <summary>
    ''' Writes a count line and then one "DatabaseN=" line per connection, grouped as category 1,
    ''' then 2 or 3, then 5, with N running on across groups. The count covers every non-static
    ''' database, so with 2 static of 6 and extra categories 1, 4, 2, 5 the header says 4 but only
    ''' Database1 to Database3 are written.
    ''' </summary>
    Public Sub SaveDBConnects(ByRef FileNum As Integer)

        If EXE_Mode = True Then On Error Resume Next

        ' ------------------------------------------
        ' store number of database connections
        ' note: excludes compdata and temp files
        ' ------------------------------------------
        PrintLine(FileNum, "Number of Databases= " & (NumDatabases - NumStaticDatabases))

        Dim Count As Integer
        Dim Index As Integer
        Count = 0

        ' ------------------------------------------
        ' database connects
        ' ------------------------------------------
        For Index = NumStaticDatabases + 1 To NumDatabases
            If DatabaseObj(Index).DBCategory = 1 Then
                Count = Count + 1
                PrintLine(FileNum, "Database" & ToSTR(Count) & "= " & DatabaseObj(Index).BuildDBString())
            End If
        Next Index


        ' ------------------------------------------
        ' blob IO. this need first to maintain backward compatibility and secondly accommodate both ASCII and XML files.
        ' ------------------------------------------
        For Index = NumStaticDatabases + 1 To NumDatabases
            ' Categories 2 and 3 share one group, so they are written interleaved in index order.
            If DatabaseObj(Index).DBCategory = 2 Or DatabaseObj(Index).DBCategory = 3 Then
                Count = Count + 1
                PrintLine(FileNum, "Database" & ToSTR(Count) & "= " & DatabaseObj(Index).BuildDBString())
            End If
        Next Index

        ' ------------------------------------------
        ' network IO. lets save this too
        '-------------------------------------------
        For Index = NumStaticDatabases + 1 To NumDatabases
            If DatabaseObj(Index).DBCategory = 5 Then
                Count = Count + 1
                PrintLine(FileNum, "Database" & ToSTR(Count) & "= " & DatabaseObj(Index).BuildDBString())
            End If
        Next Index
    End Sub

    ''' <summary>
    ''' Writes the seven loss names at indexes 1 to 7 under fixed labels in this order.
    ''' </summary>
    Public Sub SaveAddLoss(ByRef FileNum As Integer)

        If EXE_Mode = True Then On Error Resume Next

        PrintLine(FileNum, "Bends =" & AddLossDefs.LossName(1))
        PrintLine(FileNum, "Valves =" & AddLossDefs.LossName(2))
        PrintLine(FileNum, "Check Valves =" & AddLossDefs.LossName(3))
        PrintLine(FileNum, "Orifices =" & AddLossDefs.LossName(4))
        PrintLine(FileNum, "Area Changes =" & AddLossDefs.LossName(5))
        PrintLine(FileNum, "Entrances =" & AddLossDefs.LossName(6))
        PrintLine(FileNum, "Others =" & AddLossDefs.LossName(7))

    End Sub
    Public Sub SaveWorkspacePref(ByRef FileNum As Integer)

        ' --------------------------------------------------------
        ' Save Junction Labels
        ' --------------------------------------------------------
        If EXE_Mode Then On Error Resume Next

        ' Colors are stored as OLE color integers via ColorTranslator.ToOle.
        PrintLine(FileNum, "JunctionLabelColor=" & ColorTranslator.ToOle(WorkspacePref.JctLabelColor))
        PrintLine(FileNum, "PipeLabelColor=" & ColorTranslator.ToOle(WorkspacePref.PipeLabelColor))
        PrintLine(FileNum, "PipeColor=" & ColorTranslator.ToOle(WorkspacePref.PipeColor))
        PrintLine(FileNum, "SelectColor=" & ColorTranslator.ToOle(WorkspacePref.SelectColor))
        PrintLine(FileNum, "WorkspaceColor=" & ColorTranslator.ToOle(WorkspacePref.WorkspaceBaseColor))
        PrintLine(FileNum, "WorkspaceChildColor=" & ColorTranslator.ToOle(WorkspacePref.WorkspaceChildColor))
        PrintLine(FileNum, "WorkspaceGrandChildColor=" & ColorTranslator.ToOle(WorkspacePref.WorkspaceGrandChildColor))
        PrintLine(FileNum, "WorkspaceGen3Color=" & ColorTranslator.ToOle(WorkspacePref.WorkspaceGen3Color))
        PrintLine(FileNum, "WorkspaceGen4Color=" & ColorTranslator.ToOle(WorkspacePref.WorkspaceGen4Color))
        PrintLine(FileNum, "WorkspaceOptimizedColor=" & ColorTranslator.ToOle(WorkspacePref.WorkspaceOptimizedColor))
        PrintLine(FileNum, "WorkspaceGridColor=" & ColorTranslator.ToOle(WorkspacePref.GridColor))
        PrintLine(FileNum, "UndefinedColor=" & ColorTranslator.ToOle(WorkspacePref.UndefinedColor))
        PrintLine(FileNum, "ClosedJctColor=" & ColorTranslator.ToOle(WorkspacePref.ClosedJctColor))

        PrintLine(FileNum, "GridSize=" & WorkspacePref.GridSizeIndex)
        PrintLine(FileNum, "GridShow=" & CBooleanWrite(WorkspacePref.ShowGrid))
        ' When the grid is hidden a negative line style is raised to 0 and that change is kept in
        ' WorkspacePref, so saving also alters the live setting; when shown, the value is written
        ' unchanged.
        If WorkspacePref.ShowGrid = True Then
            PrintLine(FileNum, "GridLineStyle=" & WorkspacePref.GridLineStyle)
        Else
            If WorkspacePref.GridLineStyle < 0 Then WorkspacePref.GridLineStyle = 0
            PrintLine(FileNum, "GridLineStyle=" & WorkspacePref.GridLineStyle)
        End If

        PrintLine(FileNum, "GridOn=" & WorkspacePref.SnapToGrid)
        PrintLine(FileNum, "Pipe Thickness=" & WorkspacePref.PipeLineThickness)
        PrintLine(FileNum, "Vary Thickness=" & WorkspacePref.VaryThickness)

        Dim r1 As String
        ' Four thickness values on one line, comma separated, in the order (1,1), (1,2), (2,1),
        ' (2,2).
        r1 = "Thickness Parameters=" & CDecimalWrite(ToSTR(WorkspacePref.DiaThickValues(1, 1))) & ","
        r1 = r1 & CDecimalWrite(ToSTR(WorkspacePref.DiaThickValues(1, 2))) & ","
        r1 = r1 & CDecimalWrite(ToSTR(WorkspacePref.DiaThickValues(2, 1))) & ","
        r1 = r1 & CDecimalWrite(ToSTR(WorkspacePref.DiaThickValues(2, 2)))

        PrintLine(FileNum, r1)
        PrintLine(FileNum, "Thick Units=" & WorkspacePref.DiaThickUnits)

        PrintLine(FileNum, "Closed Pipe Style=" & WorkspacePref.ClosedPipeStyle)
        PrintLine(FileNum, "Junction Size=" & WorkspacePref.JunctionIconSize)
        PrintLine(FileNum, "Workspace Font Name=" & WorkspacePref.WkspFont.Name)
        PrintLine(FileNum, "Workspace Font Size=" & CDecimalWrite(CStr(WorkspacePref.WkspFont.Size)))
        PrintLine(FileNum, "Workspace Font Bold=" & WorkspacePref.WkspFont.Bold)
        PrintLine(FileNum, "Workspace Font Italic=" & WorkspacePref.WkspFont.Italic)


        ' No "Workspace Labels" line is written when AllJctTypeObj is Nothing or when its labels
        ' use the default location with IconIndex above 1; otherwise it holds
        ' CheckAndSetIconColors(0) or the text True.
        If AllJctTypeObj Is Nothing = False Then
            If AllJctTypeObj.WSLabelDefaultLocation = True Then
                If AllJctTypeObj.IconIndex <= 1 Then
                    PrintLine(FileNum, "Workspace Labels = " & AllJctTypeObj.CheckAndSetIconColors(0))
                End If

            Else
                PrintLine(FileNum, "Workspace Labels = True")
            End If

        End If

        PrintLine(FileNum, "Reverse CTRL=" & WorkspacePref.ReverseCTRL)
        PrintLine(FileNum, "Use Shift For Labels=" & WorkspacePref.UseShiftForLabelDrags)
        PrintLine(FileNum, "ShowNameNumber=" & WorkspacePref.ShowNameNum)
        PrintLine(FileNum, "JunctionLableLocation=" & WorkspacePref.JctLabelLoc)
        PrintLine(FileNum, "JunctionIconStyle=" & WorkspacePref.JctIconStyle)
        PrintLine(FileNum, "AutoIncPipe=" & WorkspacePref.AutoIncPipeLabel)
        PrintLine(FileNum, "AutoIncJct=" & WorkspacePref.AutoIncJctLabel)
        PrintLine(FileNum, "PipeArrow=" & WorkspacePref.ArrowsOnPipes)

        PrintLine(FileNum, "ReverseSelectBehavior=" & WorkspacePref.ReverseSelectBehavior)
        PrintLine(FileNum, "Popup=" & CBooleanWrite(WorkspacePref.Popup))
        PrintLine(FileNum, "AutoAdjust=" & CBooleanWrite(WorkspacePref.AutoAdjust))

        PrintLine(FileNum, "BackgroundPictureScaling=" & CDecimalWrite(ToSTR(WorkspacePref.BackgroundPictureScaling)))

        ' PipeDrawMode is stored under the key OrthogonalGridOnly, so any reader must match that
        ' key, not the field name.
        PrintLine(FileNum, "OrthogonalGridOnly=" & WorkspacePref.PipeDrawMode)

    End Sub
    ''' <summary>
    ''' Writes the flow and closed-item symbol settings from WorkspacePref, one "Name=value" line
    ''' each in fixed order; in EXE_Mode a failing line is skipped and the rest are still written.
    ''' </summary>
    Public Sub SaveWorkspaceSymbPref(ByRef FileNum As Integer)

        If EXE_Mode = True Then On Error Resume Next

        PrintLine(FileNum, "Use Flow Symbols=" & WorkspacePref.UseFlowSymbols)
        PrintLine(FileNum, "Inflow=" & WorkspacePref.InflowSymbol)
        PrintLine(FileNum, "Outflow=" & WorkspacePref.OutflowSymbol)
        PrintLine(FileNum, "Use Closed Symbols=" & WorkspacePref.UseClosedSymbols)
        PrintLine(FileNum, "Show Closed Jct Border=" & WorkspacePref.ShowClosedJctBorder)
        PrintLine(FileNum, "Pipes=" & WorkspacePref.ClosedPipeSymbol)
        PrintLine(FileNum, "Junctions=" & WorkspacePref.ClosedJctSymbol)
        PrintLine(FileNum, "Pipe Fittings=" & WorkspacePref.PipeFittingSymbol)
        PrintLine(FileNum, "Transient Data=" & WorkspacePref.TransientExistsSymbol)
        PrintLine(FileNum, "Transient Special Con=" & WorkspacePref.TransientSpecialConditionSymbol)
        PrintLine(FileNum, "GSC Variable=" & WorkspacePref.GSCVariable)
        PrintLine(FileNum, "GSC Goal=" & WorkspacePref.GSCGoal)

    End Sub
#End Region
End Module
