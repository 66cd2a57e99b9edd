Option Strict Off
Option Explicit On

Imports EpanetNG
Imports AFT.Calc

Partial Friend Class CScenario

#Region "Variable Declarations - Scenario Group Data"

    Private mvarScenarioJctDataTotal As New List(Of String)
    Private mvarScenarioPipeDataTotal As New List(Of String)

    ''' <summary>
    ''' These lists are parallel by file line: entry j of each comes from line j of the
    ''' group-settings section.
    ''' </summary>
    Private mvarScenarioGroupDataLineTitle As New List(Of String)

    'System Properties Object

    'Control Settings Object

    'Output Settings Object

    'Transient Settings Object
    Private mvarTransientControlData As New Dictionary(Of String, String)

    'Cost Settings Object (scenario)
    Private mvarCostSettingsData As New Dictionary(Of String, String)

    'Op Cntl Settings Object
    Private mvarOptCtrlData As New Dictionary(Of String, String)

    'GSC Ctrl Settings Object (saved in junction database and converted to scenario)
    Private mvarGSCCtrlData As New Dictionary(Of String, String)

    'Excel Export Apply Info Object
    Private mvarExcelExportApplyData As New Dictionary(Of String, String)

    'Routines to store junction deltas for the child scenario

    'Visual Report Setings Objects
    Private mvarVRData As New Dictionary(Of String, String)

    'Database Connection Info

    'What type of cost calculations should be performed for this scenario

#End Region

#Region "Read/Write Routines"

    Friend Sub ReadScenarioGroupSettings(ByRef FileNum As Integer, ByRef ScenarioNum As Integer, ByRef OrigFileAppNum As appNumbers, ByRef OrigFileVer As Single, ByRef ErrLocation As String)

        ' Under EXE_Mode every error is skipped and reading continues with the next statement.
        If EXE_Mode Then On Error Resume Next

        Dim InvalidHeader As Boolean
        Dim NumLines As Integer, TmpStr As String
        Dim i As Integer, j As Integer, CharCount As Integer
        Dim k As Integer
        Dim IntData As Integer

        ' Set first so that, when an error is not suppressed, the caller can tell which section
        ' failed. It is cleared only after reading completes.
        ErrLocation = "Scenario Group Settings"

        'Search out scenario group settings header
        If ScenarioNum = 1 Then
            TmpStr = "[GROUP SETTINGS]"
            NEWLoadHeadingData(FileNum, TmpStr, NumLines, False, False, InvalidHeader)
            If NumLines = 0 Then
                'For version 6.1 file there may not be a heading
                '---------------------------------------------------------------
                TmpStr = "[GROUP SETTINGS -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Me.Name & "]"
                NEWLoadHeadingData(FileNum, TmpStr, NumLines, False, False, InvalidHeader)
            End If
        Else
            TmpStr = "[GROUP SETTINGS -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Me.Name & "]"
            NEWLoadHeadingData(FileNum, TmpStr, NumLines, False, False, InvalidHeader)
        End If

        'If data read from file then store in screen memory arrays
        If NumLines > 0 Then
            'First clear any scenario group data that made be present in the object from prior work
            Me.ClearScenarioGroupDataLines()

            ReturnLinesStored(mvarScenarioGroupDataLineTitle, mvarScenarioGroupDataLine)
            ' i starts at 1 for each line and is shared by the three reads, which take operation,
            ' group name and group type in that order.
            For j = 0 To NumLines - 1
                CharCount = 0
                i = 1
                GetStringData(mvarScenarioGroupDataLine(j), i, CharCount, TmpStr, k, True)
                Me.mvarScenarioGroupDataOperation.Add(TmpStr)
                GetStringData(mvarScenarioGroupDataLine(j), i, CharCount, TmpStr, k, True)
                Me.mvarScenarioGroupDataGroupName.Add(TmpStr)
                GetIntegerData(mvarScenarioGroupDataLine(j), i, CharCount, IntData, k)
                ' CType from Integer to an enum does not check the range, so an unknown type
                ' number is stored as is.
                Me.mvarScenarioGroupDataGroupType.Add(CType(IntData, CGroup.grouptypeEnum))
            Next j
        End If

        ErrLocation = ""

    End Sub

    Friend Sub ReadScenarioVRControl(ByRef FileNum As Integer, ByRef ScenarioNum As Integer, ByRef OrigFileAppNum As appNumbers, ByRef OrigFileVer As Single, ByRef ErrLocation As String)

        If EXE_Mode Then On Error Resume Next

        Dim NumLines As Integer, TmpStr As String
        Dim XPosition As Single, YPosition As Single
        Dim NewScDict As Dictionary(Of String, String), Key As String, Key2 As String

        ErrLocation = "Scenario Visual Report Control"

        If ScenarioNum = 1 Then
            'Search out Scenario visual Report header
            TmpStr = DatabaseObj(1).GetDBSectionHeader(10, False)
            NEWLoadHeadingData(FileNum, TmpStr, NumLines, False, False, True)
            If NumLines = 0 Then
                'For version 6.1 file there may not be a heading
                '---------------------------------------------------------------
                TmpStr = DatabaseObj(1).GetDBSectionHeader(10, True) & " -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Me.Name & "]"
                NEWLoadHeadingData(FileNum, TmpStr, NumLines, False, False, True)
            End If
        Else
            TmpStr = DatabaseObj(1).GetDBSectionHeader(10, True) & " -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Me.Name & "]"
            NEWLoadHeadingData(FileNum, TmpStr, NumLines, False, False, True)
        End If

        ' With no lines read, mvarVRData keeps whatever it held before, and the conversion below
        ' still runs on it.
        If NumLines > 0 Then
            'Return the lines of data that were stored in memory via NewLoadHeadingData
            ReturnLinesStoredAsDictionary(mvarVRData)
        End If

        '-----------------
        'Convert pre-version 4.1 data to new screen objects (done first)
        '----------------------------------------------------------------
        If (OrigFileAppNum = appNumbers.appNumberFathom And OrigFileVer <= 7) Or (OrigFileAppNum = appNumbers.appNumberArrow And OrigFileVer <= 4) Or (OrigFileAppNum = appNumbers.appNumberImpulse And OrigFileVer <= 4) Or (OrigFileAppNum = appNumbers.appNumberMercury And OrigFileVer <= 7) Or (OrigFileAppNum = appNumbers.appNumberTitan And OrigFileVer <= 4) Then
            '--> Convert XY Location version 4.0 control for versions earlier than 4.1 (update graph location to pixel locations and not screen location)
            NewScDict = New Dictionary(Of String, String)

            ' Converted values are collected in NewScDict and written back after the loop.
            ' Assigning into mvarVRData while its Keys are being enumerated throws on .NET
            ' Framework.
            For Each Key In mvarVRData.Keys
                If ToUpperAFT(Key) = "VRTITLELOCATION" Then
                    ReadXYValues(mvarVRData(Key), XPosition, YPosition, ErrLocation)
                    ' Only positions with both coordinates above zero are converted; others are
                    ' written back unchanged.
                    If XPosition > 0 And YPosition > 0 Then
                        XPosition = ConvertTwipsToPixelsX(XPosition)
                        YPosition = ConvertTwipsToPixelsY(YPosition)
                    End If
                    NewScDict.Add(Key, XPosition.ToString & "," & YPosition.ToString)
                End If
                If ToUpperAFT(Key) = "VRLEGENDLOCATION" Then
                    ReadXYValues(mvarVRData(Key), XPosition, YPosition, ErrLocation)
                    If XPosition > 0 And YPosition > 0 Then
                        XPosition = ConvertTwipsToPixelsX(XPosition)
                        YPosition = ConvertTwipsToPixelsY(YPosition)
                    End If
                    NewScDict.Add(Key, XPosition.ToString & "," & YPosition.ToString)
                End If
            Next

            'Now update the config object
            For Each Key2 In NewScDict.Keys
                mvarVRData(Key2) = NewScDict(Key2)
            Next
        End If

        ErrLocation = ""

    End Sub

    Friend Sub ResetDataAsChildOf(ByRef NewParentIndex As Integer, ByRef CalledFromScenarioManagerForm As Boolean, ByRef ConvertingData As Boolean)

        If EXE_Mode Then On Error Resume Next

        Dim LoadResult As String
        Dim ParentJctIdx As Integer, ScenarioJctIndex As Integer
        Dim JctTag As Integer, CommaLoc1 As Integer, CommaLoc2 As Integer, CommaLoc3 As Integer, CommaLoc4 As Integer, CommaLoc5 As Integer
        Dim SavLen As Integer
        Dim JctFoundHere() As Boolean, TotNumJcts As Integer
        Dim PipeTag As Integer, JctChanged As String, PipeChanged As String
        Dim ScenarioIndex As Integer, Iterator As Integer, SavJctData As String
        Dim ParentPipeIdx As Integer
        Dim TotNumPipes As Integer

        ' When ConvertingData is True, nothing is loaded and BuildParentData is not called. The
        ' totals, the data lists and the parent data in ScenarioMgr must therefore already be
        ' current for NewParentIndex.
        If Not ConvertingData Then
            'First load the child scenario info. This will set all mvarScenarioJctDataTotal and mvarScenarioPipeDataTotal properties
            LoadResult = Me.LoadScenario(False)
        End If

        If Not ConvertingData Then
            'Find number of available total lines of data in this scenario
            Call Me.SetFullDataStrings(TotNumJcts, TotNumPipes, False, appNumbers.appNumberCurrent, 0)
            Call ScenarioMgr.BuildParentData(NewParentIndex, True)
        Else
            TotNumJcts = Me.NumScenarioJctsTotal
            TotNumPipes = Me.NumScenarioPipesTotal
        End If

        'Redo the junction data list
        Call ClearScenarioJctTagLists()
        ' Parent indexes run from 1 to NumParentJcts, so ReDim to that bound gives one flag per
        ' parent junction and leaves element 0 unused.
        ReDim JctFoundHere(ScenarioMgr.NumParentJcts)

        For ScenarioJctIndex = 0 To TotNumJcts - 1
            System.Windows.Forms.Application.DoEvents()
            If Not FormCancelGlobal Is Nothing Then
                If FormCancelGlobal.DialogResult = Windows.Forms.DialogResult.Cancel Then
                    ' Cancelling returns with the junction lists already cleared and only partly
                    ' rebuilt. Parent, the name and the settings are not changed yet.
                    Exit Sub
                End If
            End If

            JctChanged = mvarScenarioJctDataTotal(ScenarioJctIndex)
            JctTag = GetObjTag(1, JctChanged)

            'Look to see if the junction is present in the parent and also modified
            ParentJctIdx = ScenarioMgr.FindParentArrayIndex(1, JctTag)
            ' An index of 0 or less means the junction exists only in this scenario, so its child
            ' data is kept unchanged.
            If ParentJctIdx > 0 Then
                'The scenario junction is found in the parent object (it is a modified junction)
                Call ScenarioMgr.GetParentJctInfo(ParentJctIdx, JctTag, SavJctData)
                JctChanged = ScenarioMgr.BuildJctScenarioData(2, SavJctData, JctChanged, "")
                'Keep track of the old parent junctions to ensure that not duplication of tag numbers
                JctFoundHere(ParentJctIdx) = True
            End If

            ' An empty merge result leaves the junction out of both lists. A nonzero Length
            ' converts to True under Option Strict Off.
            If JctChanged.Length Then
                Call mvarScenarioJctTagsList.Add(JctTag)
                Call mvarScenarioJctDataList.Add(JctChanged)
            End If
        Next ScenarioJctIndex

        'Other deleted parent junctions
        '-------------------------------
        For ParentJctIdx = 1 To ScenarioMgr.NumParentJcts
            ' Every parent junction not matched above is missing from this scenario and is
            ' recorded as a DELETED line.
            If JctFoundHere(ParentJctIdx) = False Then
                Call ScenarioMgr.GetParentJctInfo(ParentJctIdx, JctTag, SavJctData)

                'Find where units are stored on the line
                CommaLoc1 = SavJctData.IndexOf(",") + 1
                CommaLoc2 = SavJctData.IndexOf(",", CommaLoc1) + 1

                'Build the new string
                JctChanged = "DELETED," & SavJctData.Substring(0, CommaLoc2)

                'Find the comma positions for the elevations and the demand
                CommaLoc3 = SavJctData.IndexOf(",", CommaLoc2) + 1 'Comma after elevation start location
                CommaLoc4 = SavJctData.IndexOf(",", CommaLoc3) + 1 'Comma before demand start location
                CommaLoc5 = CommaLoc4
                CommaLoc4 = SavJctData.IndexOf(",", CommaLoc4) - 1 ' Comma after demand.
                SavLen = CommaLoc4 - CommaLoc5 + 1
                'These will be deleted just save the name, elevation and demand category heading

                JctChanged = JctChanged & SavJctData.Substring(CommaLoc5, SavLen)
                Call mvarScenarioJctTagsList.Add(JctTag)
                Call mvarScenarioJctDataList.Add(JctChanged)
            End If
        Next ParentJctIdx
        Array.Clear(JctFoundHere, 0, JctFoundHere.Length)

        'Redo the pipe data list
        '------------------------
        Call ClearScenarioPipeTagLists()
        ' The same flag array is reused for pipes, sized to the parent pipe count with index 0
        ' unused.
        ReDim JctFoundHere(ScenarioMgr.NumParentPipes)

        For ScenarioIndex = 0 To TotNumPipes - 1
            System.Windows.Forms.Application.DoEvents()
            If Not FormCancelGlobal Is Nothing Then
                If FormCancelGlobal.DialogResult = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                End If
            End If

            PipeChanged = mvarScenarioPipeDataTotal(ScenarioIndex)
            PipeTag = GetObjTag(2, PipeChanged)

            'Look to see if the pipe is present in the parent and also modified
            ParentPipeIdx = ScenarioMgr.FindParentArrayIndex(2, PipeTag)
            If ParentPipeIdx > 0 Then
                'The scenario pipe is found in the parent object (it is a modified pipe)
                Call ScenarioMgr.GetParentPipeInfo(ParentPipeIdx, PipeTag, SavJctData)
                PipeChanged = ScenarioMgr.BuildPipeScenarioData(2, SavJctData, PipeChanged, "", False, appNumbers.appNumberCurrent, 0)
                'Keep track of the old parent pipe to ensure that not duplication of tag numbers
                JctFoundHere(ParentPipeIdx) = True
            End If

            If PipeChanged.Length Then
                Call mvarScenarioPipeTagsList.Add(PipeTag)
                Call mvarScenarioPipeDataList.Add(PipeChanged)
            End If
        Next ScenarioIndex

        For Iterator = 1 To ScenarioMgr.NumParentPipes
            If JctFoundHere(Iterator) = False Then
                Call ScenarioMgr.GetParentPipeInfo(Iterator, PipeTag, SavJctData)
                CommaLoc1 = SavJctData.IndexOf(",") + 1
                ' Unlike the junction case, this keeps the first two fields with no trailing
                ' comma. For example, "A,B,C" gives CommaLoc1 = 3 and "DELETED,A,B". A line with
                ' fewer than two commas makes Substring throw.
                CommaLoc1 = SavJctData.IndexOf(",", CommaLoc1)

                PipeChanged = "DELETED," & SavJctData.Substring(0, CommaLoc1)
                Call mvarScenarioPipeTagsList.Add(PipeTag)
                Call mvarScenarioPipeDataList.Add(PipeChanged)
            End If
        Next Iterator
        Array.Clear(JctFoundHere, 0, JctFoundHere.Length)

        ' Nothing below runs when converting data, so Parent, the name, the deltas and the copied
        ' settings are left as they were.
        If Not ConvertingData Then
            'Get the scenario index so that we can update here
            ScenarioIndex = ScenarioMgr.GetScenarioIndex(Me.FullPath)
            Me.Parent = ScenarioMgr.Scenario(NewParentIndex).FullPath 'Set new parent, which will update ScenarioMgr

            'Assign name and full path
            PipeChanged = Me.Name
            Iterator = ScenarioMgr.RenameScenario(ScenarioIndex, PipeChanged, CalledFromScenarioManagerForm, True, True)

            'Load the new elements into this scenario by updating this scenario's UDTs and key unique scenario settings
            Call BuildScenarioUDTs(False)

            'Make the number of new junction deltas for this scenario the same as for the new parent
            Me.NumScenarioJctDeltas = COMPDATA.NumJctDeltas 'Set to one beyond the 0 interger of the array
            ' The array is sized 0 To NumScenarioJctDeltas and filled from 1, so element 0 stays
            ' unused; with 3 deltas it has 4 elements. With no deltas it still gets six elements,
            ' so it is never left Nothing.
            If NumScenarioJctDeltas > 0 Then
                ReDim ScenarioJctDeltas(NumScenarioJctDeltas)
            Else
                ReDim ScenarioJctDeltas(5)
            End If

            'Store the parent junction delta changes in this new scenario
            For Iterator = 1 To COMPDATA.NumJctDeltas
                ScenarioJctDeltas(Iterator) = COMPDATA.JctDeltas(Iterator)
            Next Iterator
            'Set parent settings into child
            Call Me.UpdateCurrentScenarioSysProps(False)
            Call Me.UpdateCurrentScenarioSettings(False)
            Call Me.UpdateCurrentScenarioOutputData(False)
            Call Me.UpdateCurrentScenarioTransientControl(False)
            Call Me.UpdateCurrentScenarioVRControl(False)
            Call Me.UpdateCurrentScenarioOptCtrl(False)
            Call Me.UpdateCurrentScenarioCostSettings(False)
            Call Me.UpdateCurrentScenarioDBConnections(False)
            Call Me.UpdateCurrentScenarioGSCCtrl(False)
            Call Me.UpdateCurrentScenarioExcelExportApplyInfo(False)
            Call Me.UpdateCurrentScenarioGroups(False)
        End If

    End Sub

    ''' <summary>
    ''' Picks which stored settings dictionary to hand to the file reader by section code; a code
    ''' not listed does nothing.
    ''' </summary>
    Friend Sub SendDataToReadMod(ByRef DataType As Integer)

        If EXE_Mode Then On Error Resume Next

        Dim NumLines As Integer

        Select Case DataType
            Case 2
                NumLines = Me.NumSysPropLines
                Call PutLinesStoredAsDictionary(NumLines, mvarSysPropData)
            Case 0
                NumLines = Me.NumSettingsLines
                Call PutLinesStoredAsDictionary(NumLines, mvarSettingsData)
            Case 1
                NumLines = Me.NumOutputLines
                Call PutLinesStoredAsDictionary(NumLines, mvarOutputData)
            Case 5
                NumLines = Me.NumTransientControlLines
                Call PutLinesStoredAsDictionary(NumLines, mvarTransientControlData)
            Case 4
                NumLines = Me.NumOptCtrlLines
                Call PutLinesStoredAsDictionary(NumLines, mvarOptCtrlData)
            Case -1
                NumLines = Me.NumDBConnectionLines
                Call PutLinesStoredAsDictionary(NumLines, mvarDBConnection)
            Case -2
                NumLines = Me.NumVRLines
                Call PutLinesStoredAsDictionary(NumLines, mvarVRData)
            Case -3
                NumLines = Me.NumGSCCtrlLines
                Call PutLinesStoredAsDictionary(NumLines, mvarGSCCtrlData)
            Case -4
                NumLines = Me.NumCostSettingsLines
                Call PutLinesStoredAsDictionary(NumLines, mvarCostSettingsData)
            Case -5
                NumLines = Me.NumExcelExportApplyLines
                Call PutLinesStoredAsDictionary(NumLines, mvarExcelExportApplyData)
        End Select

    End Sub

    ''' <summary>
    ''' Mode 0 when the cost level is none, whatever OldCSTModuleSet is; otherwise 2 with the old
    ''' module set and 1 without.
    ''' </summary>
    Friend Sub ConvertCostSettings(ByRef OldCSTModuleSet As Boolean)

        If ScenarioCostSettings.CostLevel = Optimization.costlevelEnum.clNone Then
            ScenarioCostCalcMode = 0
        Else
            If OldCSTModuleSet Then
                ScenarioCostCalcMode = 2
            Else
                ScenarioCostCalcMode = 1
            End If
        End If

        ' Updating an existing key avoids the ArgumentException that Add throws for a duplicate.
        ' This routine has no error handler, so mvarSettingsData must already exist.
        If Me.mvarSettingsData.ContainsKey("CostCalcMode") Then
            Me.mvarSettingsData("CostCalcMode") = CDecimalWrite(ToSTR(ScenarioCostCalcMode))
        Else
            Me.mvarSettingsData.Add("CostCalcMode", CDecimalWrite(ToSTR(ScenarioCostCalcMode)))
        End If

    End Sub

#End Region

End Class
