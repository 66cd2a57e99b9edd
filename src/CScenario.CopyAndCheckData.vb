' Partial CScenario members that copy one scenario's archives, lists and groups into another,
' snapshot and restore the pipe and junction data lists around file writing, and answer tag and
' name lookups from the totals lists. When a project opens, they also check its custom junctions,
' fittings and losses, and fluids against the loaded databases. Most of them read and write the
' class's mvar fields and the shared COMPDATA object. CopyArchiveDataFrom calls ClearAllArchives
' before it sizes new arrays. A GetDataToWriteToFile call with ResetData False saves the lists
' that a later call with ResetData True restores. The check functions return 0 to go on and a
' negative value to stop.
Option Strict Off
Option Explicit On

Partial Friend Class CScenario
    ''' <summary>
    ''' Joins the visual display flags into one comma-separated string: four fixed zeros, then
    ''' thirteen flags in a fixed order, so the result always has 17 fields. Readers of this string
    ''' depend on that order, so a new flag must go at the end.
    ''' </summary>
    Private Function BuildFullVRShowString(ByRef LocalUDT As VisualPrefInfo) As String

        ' In EXE_Mode a runtime error skips to the next statement, so a failing step leaves a
        ' shorter or default result instead of raising; outside EXE_Mode errors reach the caller.
        ' Every method here that has this guard uses the same pattern.
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim Temp As String
        'VR OPTS!
        Temp = Temp & "0,0,0,0" 'VRBackColor, *VRButtonBackColor, *VRButtonForeColor, *VRTitleColor
        Temp = Temp & "," & ToSTR(LocalUDT.ShowTitle)
        Temp = Temp & "," & ToSTR(LocalUDT.ShowFilename)
        Temp = Temp & "," & ToSTR(LocalUDT.ShowComment)
        Temp = Temp & "," & ToSTR(LocalUDT.ShowUnits)
        Temp = Temp & "," & ToSTR(LocalUDT.ShowOnFirstPipe)
        Temp = Temp & "," & ToSTR(LocalUDT.UseClosedSymbols)
        Temp = Temp & "," & ToSTR(LocalUDT.UseClosedStyle)
        Temp = Temp & "," & ToSTR(LocalUDT.ShowBackgroundPicture)
        Temp = Temp & "," & ToSTR(LocalUDT.ShowGrid)
        Temp = Temp & "," & ToSTR(LocalUDT.ShowScenarioName)
        Temp = Temp & "," & ToSTR(LocalUDT.ShowTime)
        Temp = Temp & "," & ToSTR(LocalUDT.VRShowLinkedPipes)
        Temp = Temp & "," & ToSTR(LocalUDT.ShowWkspcSymbols)

        BuildFullVRShowString = Temp
    End Function
    ''' <summary>
    ''' Sets CustomJctStatusFlag on every junction and counts those whose custom data is missing
    ''' from the database or differs from it. If any are flagged, it shows the verification dialog
    ''' and returns -1 when that dialog is not closed with OK. Otherwise it returns 0.
    ''' </summary>
    Private Function CheckCustomJctDBData() As Integer
        'Checks to see if any custom jct data needs to be reloaded during this open
        'Assumes that this is the FIRST execution of the CScenario.OpenOriginal function since the args were last loaded/verified
        'Checks for any differences between the arg data in the database and the saved data...if there are differences, set the flag to reload the data
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' Batch and viewer runs return 0 at once and leave every junction's status flag unchanged.
        If BatchMode = True Or ViewerVersion = True Then
            CheckCustomJctDBData = 0
            Exit Function
        End If

        'Index out custom jcts in the db
        Dim I As Integer
        Dim MyIndex As Integer
        Dim FoundIndex As Integer

        'Get custom comp names
        Dim nCustomJcts As Integer
        ' CustNames and Data are parallel 1-based caches, one entry per distinct custom name, so
        ' each custom definition is built only once per call.
        Dim CustNames() As String

        Dim Data() As String
        Dim TotalData As String

        Dim NoDB As Integer
        Dim Num As Integer

        Dim Comp As CJctCommon

        Dim LoopLimit As Integer

        Dim PipeDataSource As GlobalMod.datasourceEnum

        Dim DBData As String

        nCustomJcts = 0
        NoDB = 0
        CheckCustomJctDBData = 0


        Dim HoldFormState As Boolean
        HoldFormState = False

        Dim DBVerificationForm As DatabaseVerificationForm

        For I = 1 To MaxJctIndex
            Comp = JctObj(I)
            ' A junction without a custom name has nothing to verify and is marked OK.
            If EmptyString(Comp.CustomName) Then
                Comp.CustomJctStatusFlag = CustomJctStatusEnum.CustomJctStatusOK
                GoTo NextJct
            Else
                ' A result of 0 from GetCustomCompIndex means the custom name is not among the
                ' loaded custom junctions.
                MyIndex = GetCustomCompIndex(Comp.CustomName)
            End If
            If MyIndex = 0 Then
                ' A type 8 junction whose valve data comes from the handbook is accepted even
                ' though its custom name is not found.
                If Comp.JctType = 8 Then
                    If Comp.JValve.ValveSource = valveSourceEnum.ValveSourceHandbook Then
                        Comp.CustomJctStatusFlag = CustomJctStatusEnum.CustomJctStatusOK
                        GoTo NextJct
                    Else
                        NoDB = NoDB + 1
                        Comp.CustomJctStatusFlag = CustomJctStatusEnum.CustomJctStatusNotInDatabase
                    End If
                Else
                    NoDB = NoDB + 1
                    Comp.CustomJctStatusFlag = CustomJctStatusEnum.CustomJctStatusNotInDatabase
                End If
            Else
                ' Linear search of the cache; for example, three junctions that share one custom
                ' name load its data once, and nCustomJcts ends at 1.
                FoundIndex = 0
                For LoopLimit = 1 To nCustomJcts
                    If CustNames(LoopLimit) = Comp.CustomName Then
                        FoundIndex = LoopLimit
                        Exit For
                    End If
                Next
                If FoundIndex = 0 Then
                    nCustomJcts = nCustomJcts + 1
                    FoundIndex = nCustomJcts
                    ReDim Preserve CustNames(nCustomJcts)
                    ReDim Preserve Data(nCustomJcts)
                    CustNames(nCustomJcts) = Comp.CustomName

                    ' The custom object is set up before BuildJctTypeOnlyData reads from it, and
                    ' it stays loaded until the unload loop at the end of this function.
                    COMPDATA.CustomJctObj(MyIndex).SetUpCustomData(Num, "")

                    Data(nCustomJcts) = COMPDATA.CustomJctObj(MyIndex).BuildJctTypeOnlyData()
                End If
VerifyJctData:
                ' This junction's own type data is built first, so it can be compared with the
                ' database copy cached in Data(FoundIndex).
                TotalData = Comp.SpecificJunctionType.BuildJctTypeData(True)

COMPSDIFFER:
                'Compare default comp jct data with data on-file
                DBData = Comp.SpecificJunctionType.BuildJctTypeScenarioData(3, 2, TotalData, 0, 2, Data(FoundIndex), 0, GlobalMod.sepTypeEnum.SepTypeComma, PipeDataSource)
                ' Fields outside the custom definition are removed, so only custom fields can mark
                ' the junction as changed.
                DBData = Comp.SpecificJunctionType.RemoveNonCustomData(DBData)

                ' Any field still non-null after the comparison counts as a difference and flags
                ' the junction as DataChanged.
                If Not AreAllFieldsNull(DBData, 0) Then
                    NoDB = NoDB + 1
                    Comp.CustomJctStatusFlag = CustomJctStatusEnum.CustomJctStatusDataChanged
                End If
            End If
NextJct:
            ' Every path, including the GoTo jumps, ends here, so the reference is dropped before
            ' the next junction.
            Comp = Nothing
        Next

        If NoDB > 0 Then
            ' The global message form is hidden while the modal dialog is open and shown again
            ' afterwards, only if it was visible before.
            If FormGlobalMesssage.Visible = True Then
                FormGlobalMesssage.Visible = False
                HoldFormState = True
            End If
            DBVerificationForm = New DatabaseVerificationForm
            DBVerificationForm.ShowDialog(FORMMDI)
            If DBVerificationForm.DialogResult <> System.Windows.Forms.DialogResult.OK Then
                CheckCustomJctDBData = -1
            End If
            If HoldFormState = True Then
                FormGlobalMesssage.Visible = True
                FormGlobalMesssage.Refresh()
                HoldFormState = False
            End If
        End If
        ' Unloads each custom definition that the main loop loaded, so every SetUpCustomData call
        ' above has a matching UnloadCustomData.
        For LoopLimit = 1 To nCustomJcts
            MyIndex = GetCustomCompIndex(CustNames(LoopLimit))
            COMPDATA.CustomJctObj(MyIndex).UnloadCustomData()
        Next
    End Function

    ''' <summary>
    ''' Drops every archive array, closes the transient output file and deletes it from disk.
    ''' </summary>
    Friend Sub ClearAllArchives()
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' Only the set count is reset; the per-kind counts keep their values until the next copy
        ' or load. IsThereOutputDataAvailable reads this set count.
        mvarNumArchiveSets = 0
        mvarJctArchiveData = Nothing
        mvarPipeArchiveData = Nothing
        mvarGeneralDataArchive = Nothing
        mvarSpecialValveChange = Nothing
        mvarGenOptDataArchive = Nothing
        mvarLegArchiveData = Nothing
        mvarTransientMessageArchiveNumber = Nothing
        mvarTransientMessageArchive = Nothing
        mvarTransientMessageArchiveJctTag = Nothing
        mvarArtificialTransientArchive = Nothing
        mvarTransientJctExtrapolation = Nothing
        mvarOptPipeArchiveData = Nothing
        mvarOptJctArchiveData = Nothing
        mvarCostJctArchiveData = Nothing
        mvarCostPipeArchiveData = Nothing
        mvarGSCVariableArchiveData = Nothing
        mvarGSCGoalArchiveData = Nothing

        ' The file is closed before Kill, since an open file would make the delete fail.
        If TransOutFile Is Nothing = False Then
            Call TransOutFile.CloseFile(False)
        End If

        ' The name is cleared only when a file was actually deleted.
        If FileExists(mvarTransientOutputFileNameFullPath) Then
            Kill(mvarTransientOutputFileNameFullPath)
            TransientOutputFileName = ""
        End If
    End Sub
    ''' <summary>
    ''' Replaces this scenario's archives with copies of those of the scenario at ScenarioIndex in
    ''' the scenario manager, and gives it its own copy of the transient output file.
    ''' </summary>
    Friend Sub CopyArchiveDataFrom(ByRef ScenarioIndex As Integer)
        'Copies the archive data from the given scenario into this scenario
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' Clearing first also deletes this scenario's existing transient output file, before a new
        ' file name is taken.
        ClearAllArchives()

        Dim k As Integer, i As Integer

        With COMPDATA.ScenarioMgr.Scenario(ScenarioIndex)
            mvarNumArchiveSets = .NumArchiveSets
            mvarNumArchiveJcts = .NumArchiveJcts
            mvarNumArchivePipes = .NumArchivePipes
            mvarNumArchiveGSCVariables = .NumArchiveGSCVariables
            mvarNumArchiveGSCGoals = .NumArchiveGSCGoals

            ' ReDim gives bounds 0..n, but the copy loops fill only indices from 1, so row and
            ' column 0 stay unused.
            ReDim mvarJctArchiveData(mvarNumArchiveJcts, mvarNumArchiveSets)
            ReDim mvarPipeArchiveData(mvarNumArchivePipes, mvarNumArchiveSets)
            ReDim mvarGeneralDataArchive(mvarNumArchiveSets)
            ReDim mvarSpecialValveChange(mvarNumArchiveSets)
            ReDim mvarGenOptDataArchive(mvarNumArchiveSets)

            mvarNumArchiveLegs = .NumArchiveLegs

            ReDim mvarLegArchiveData(mvarNumArchiveLegs, mvarNumArchiveSets)

            ReDim mvarTransientMessageArchiveNumber(mvarNumArchiveSets)
            ReDim mvarTransientMessageArchive(mvarNumArchiveSets, 1)
            ReDim mvarTransientMessageArchiveJctTag(mvarNumArchiveSets, 1)
            ReDim mvarTransientJctExtrapolation(mvarNumArchiveSets)

            ' The opt arrays are sized only when automated sizing is used; otherwise they stay
            ' Nothing after ClearAllArchives, and the copy loop skips them under the same test.
            If IsAutomatedSizingUsedAny() Then
                mvarNumArchiveOptJcts = .NumArchiveOptJcts
                ReDim mvarOptJctArchiveData(mvarNumArchiveOptJcts, mvarNumArchiveSets)
                mvarNumArchiveOptPipes = .NumArchiveOptPipes
                ReDim mvarOptPipeArchiveData(mvarNumArchiveOptPipes, mvarNumArchiveSets)
            End If


            mvarNumArchiveCostJcts = .NumArchiveCostJcts
            ReDim mvarCostJctArchiveData(mvarNumArchiveCostJcts, mvarNumArchiveSets)
            mvarNumArchiveCostPipes = .NumArchiveCostPipes
            ReDim mvarCostPipeArchiveData(mvarNumArchiveCostPipes, mvarNumArchiveSets)

            ' With a count of 0 the array is still sized with one row, so it is never Nothing; the
            ' copy loop does not run for that kind.
            If (mvarNumArchiveGSCVariables) > 0 Then
                ReDim mvarGSCVariableArchiveData(mvarNumArchiveGSCVariables, mvarNumArchiveSets)
            Else
                ReDim mvarGSCVariableArchiveData(1, mvarNumArchiveSets)
            End If

            If (mvarNumArchiveGSCGoals) > 0 Then
                ReDim mvarGSCGoalArchiveData(mvarNumArchiveGSCGoals, mvarNumArchiveSets)
            Else
                ReDim mvarGSCGoalArchiveData(1, mvarNumArchiveSets)
            End If

            ' Copies element by element; for example, 2 sets and 3 junctions copy 6 junction
            ' entries, (1,1) through (3,2).
            For k = 1 To mvarNumArchiveSets
                For i = 1 To mvarNumArchiveJcts
                    mvarJctArchiveData(i, k) = .JctArchiveData(i, k)
                Next i
                For i = 1 To mvarNumArchivePipes
                    mvarPipeArchiveData(i, k) = .PipeArchiveData(i, k)
                Next i
                For i = 1 To mvarNumArchiveGSCVariables
                    mvarGSCVariableArchiveData(i, k) = .GSCVariableArchiveData(i, k)
                Next i
                For i = 1 To mvarNumArchiveGSCGoals
                    mvarGSCGoalArchiveData(i, k) = .GSCGoalArchiveData(i, k)
                Next i

                mvarGeneralDataArchive(k) = .GeneralDataArchive(k)
                mvarSpecialValveChange(k) = .SpecialValveChange(k)
                If IsAutomatedSizingUsedAny() Then
                    mvarGenOptDataArchive(k) = .GenOptDataArchive(k)
                End If
                For i = 1 To mvarNumArchiveLegs
                    mvarLegArchiveData(i, k) = .LegArchiveData(i, k)
                Next i
                If IsAutomatedSizingUsedAny() Then
                    For i = 1 To mvarNumArchiveOptJcts
                        mvarOptJctArchiveData(i, k) = .OptJctArchiveData(i, k)
                    Next i
                    For i = 1 To mvarNumArchiveOptPipes
                        mvarOptPipeArchiveData(i, k) = .OptPipeArchiveData(i, k)
                    Next i
                End If
                For i = 1 To mvarNumArchiveCostJcts
                    mvarCostJctArchiveData(i, k) = .CostJctArchiveData(i, k)
                Next i
                For i = 1 To mvarNumArchiveCostPipes
                    mvarCostPipeArchiveData(i, k) = .CostPipeArchiveData(i, k)
                Next i
            Next k
        End With

        ' make a copy of the output file
        Me.TransientOutputFileName = ""
        ' A fresh file name is taken, so the two scenarios never share one output file; the file
        ' is copied only when the source file exists.
        Me.TransientOutputFileName = GetAvailableTransientOutputFilename()
        If FileExists(COMPDATA.ScenarioMgr.Scenario(ScenarioIndex).TransientOutputFileNameFullPath) Then
            FileCopy(COMPDATA.ScenarioMgr.Scenario(ScenarioIndex).TransientOutputFileNameFullPath, Me.TransientOutputFileNameFullPath)
        End If
    End Sub
    ''' <summary>
    ''' Turns this scenario into a copy of OtherScenario: notes, flags, the pipe and junction lists
    ''' when DoPipeJcts is True, tag registers, totals lists, group data lines and groups.
    ''' </summary>
    Friend Sub CopyMeFrom(ByRef OtherScenario As CScenario, ByRef DoPipeJcts As Boolean)
        'Makes this scenario a copy of the other scenario
        If EXE_Mode Then
            On Error Resume Next
        End If

        Dim Loc As Integer, LoopCount As Integer
        Dim Holdit As String

        Dim tmpFullPath As String
        ' This scenario's output file name is kept here because loading the other scenario runs in
        ' between; afterwards the global output name is set back to it.
        tmpFullPath = mvarScenarioOutputFileName
        Me.Notes = OtherScenario.Notes

        'Load the other scenario data and build this scenario from it
        OtherScenario.LoadScenario(False)
        ' Builds this scenario's data from what OtherScenario.LoadScenario has just loaded.
        Me.BuildScenarioUDTs(False)
        GlobalMod.OutputFileName = tmpFullPath

        ' now get and keep the background picture path
        Me.ScenarioBackgroundPicturePath = mvarParentBackgroundPicturePath

        Me.ScenarioCostCalcMode = CInt(OtherScenario.GetScenarioCostCalcMode())

        'Save any drawing data that needs to be saved to the open scenario
        Me.UpdateScenario(False)
        Me.ReadOnlyScenarioFlag = OtherScenario.ReadOnlyScenarioFlag
        Me.ScenarioTypeFlag = OtherScenario.ScenarioTypeFlag

        'Copy the data from the other scenario pipes and jcts to this scenario lists
        If DoPipeJcts = True Then
            'This is important for copy scenario...not important for select scenario to view...for now, keep this block local to copy scenario section
            With OtherScenario
                ' Lists are 0-based; each data string is stored with its tag, which GetObjTag
                ' takes from the string (1 for junctions, 2 for pipes).
                ClearScenarioJctTagLists()
                For Loc = 0 To .NumScenarioJcts - 1
                    mvarScenarioJctTagsList.Add(COMPDATA.GetObjTag(1, .ScenarioJctListData(Loc, False)))
                    mvarScenarioJctDataList.Add(.ScenarioJctListData(Loc, False))
                Next

                ClearScenarioPipeTagLists()
                For Loc = 0 To .NumScenarioPipes - 1
                    mvarScenarioPipeTagsList.Add(COMPDATA.GetObjTag(2, .ScenarioPipeListData(Loc, False)))
                    mvarScenarioPipeDataList.Add(.ScenarioPipeListData(Loc, False))
                Next
            End With
        End If

        'DuplicateScenarioTags is a UDT function...  should be moved to new class setup in the future if this data storage method is changed
        COMPDATA.PipeTagRegister.DuplicateScenarioTags(OtherScenario.FullPath, Me.FullPath)
        COMPDATA.JctTagRegister.DuplicateScenarioTags(OtherScenario.FullPath, Me.FullPath)


        ' The totals lists are cleared and then rebuilt through the Add methods, using part 1
        ' (tag), part 2 (name) and, for junctions, part 3 (type) from the other scenario's lookup
        ' functions.
        ClearScenarioPipeTagTotals()
        ClearScenarioJctTagTotals()

        With OtherScenario
            'total list (for display) only uses tag
            For LoopCount = 0 To .NumScenarioPipesTotal - 1
                Me.AddPipeTagNameToList(CInt(.GetPipeTagAndNameFromList(LoopCount, 1)), .GetPipeTagAndNameFromList(LoopCount, 2))
            Next LoopCount
            For LoopCount = 0 To .NumScenarioJctsTotal - 1
                Me.AddJctTagNameToList(CInt(.GetJctTagAndNameFromList(LoopCount, 1)), .GetJctTagAndNameFromList(LoopCount, 2), CInt(.GetJctTagAndNameFromList(LoopCount, 3)))
            Next LoopCount
        End With

        With OtherScenario
            ' The five group data lists run in parallel by index, so all five get one entry per
            ' line.
            ClearScenarioGroupDataLines()
            For LoopCount = 0 To .NumScenarioGroupDataLines - 1
                Call mvarScenarioGroupDataLineTitle.Add(.ScenarioGroupDataLineTitle(LoopCount))
                Call mvarScenarioGroupDataLine.Add(.ScenarioGroupDataLine(LoopCount))
                Call mvarScenarioGroupDataOperation.Add(.ScenarioGroupDataOperation(LoopCount))
                Call mvarScenarioGroupDataGroupName.Add(.mvarScenarioGroupDataGroupName(LoopCount))
                Call mvarScenarioGroupDataGroupType.Add(CType(.ScenarioGroupDataGroupType(LoopCount), CGroup.grouptypeEnum))
            Next LoopCount

            ' Marked dirty because the group data lines were replaced.
            Me.ScenarioGroupDataIsDirty = True

            Dim CurrentScenarioIndex As Integer

            ' This scenario's own index, which each matching registry group records below.
            CurrentScenarioIndex = COMPDATA.ScenarioMgr.GetScenarioIndex(Me.FullPath)

            Me.NumScenarioGroups = .NumScenarioGroups
            ReDim mvarScenarioGroup(Me.NumScenarioGroups)
            For LoopCount = 1 To Me.NumScenarioGroups
                mvarScenarioGroup(LoopCount) = New CGroup
                ' A BuildData and ParseData round trip gives a separate CGroup, so later edits to
                ' the copy do not change the other scenario's group.
                Holdit = .ScenarioGroup(LoopCount).BuildData()
                mvarScenarioGroup(LoopCount).ParseData(Holdit)
                Loc = COMPDATA.GroupMasterRegistry.GetGroupNameIndex(mvarScenarioGroup(LoopCount).GroupName, mvarScenarioGroup(LoopCount).GroupType)
                ' Groups that the master registry does not know (index 0) are copied without being
                ' registered.
                If Loc > 0 Then
                    COMPDATA.GroupMasterRegistry(Loc).AddScenario(CurrentScenarioIndex)
                End If
            Next LoopCount
        End With
    End Sub
    ''' <summary>
    ''' With ResetData True, puts the junction and pipe data lists back from the save lists and
    ''' empties them. Otherwise it copies the current lists into the save lists and replaces the
    ''' lists with the full data strings. So a call with False followed by one with True restores
    ''' the lists as they were.
    ''' </summary>
    Friend Sub GetDataToWriteToFile(ByRef ResetData As Boolean, Optional ByRef SetAllData As Boolean = False)
        If EXE_Mode Then
            On Error Resume Next
        End If
        'Converts the junction and pipe lists into 1 string per jct/pipe
        Dim I As Integer, CurNumPipes As Integer, CurNumJcts As Integer

        ' The restore reads the save lists filled by an earlier call with ResetData False; with no
        ' earlier call they are empty and the lists end up empty.
        If ResetData = True Then 'reset this scenario to saved cond
            Dim DataStr As String
            Me.mvarScenarioJctDataList.Clear()
            For Each DataStr In Me.mvarScenarioJctDataSaveList
                Me.mvarScenarioJctDataList.Add(DataStr)
            Next
            Me.mvarScenarioJctDataSaveList.Clear()
            Dim PipeDataStr As String
            Me.mvarScenarioPipeDataList.Clear()
            For Each PipeDataStr In Me.mvarScenarioPipeDataSaveList
                Me.mvarScenarioPipeDataList.Add(PipeDataStr)
            Next
            Me.mvarScenarioPipeDataSaveList.Clear()
        Else 'converting list to totals
            ' The snapshot must be taken before the lists are overwritten below, or a later reset
            ' would have nothing to restore.
            Me.mvarScenarioJctDataSaveList.Clear()

            Dim JctStr As String
            For Each JctStr In Me.mvarScenarioJctDataList
                Me.mvarScenarioJctDataSaveList.Add(JctStr)
            Next

            Me.mvarScenarioPipeDataSaveList.Clear()
            Dim PipeStr As String
            For Each PipeStr In Me.mvarScenarioPipeDataList
                Me.mvarScenarioPipeDataSaveList.Add(PipeStr)
            Next


            ' The loops below read CurNumJcts, CurNumPipes and the Total arrays that this call
            ' fills.
            Me.SetFullDataStrings(CurNumJcts, CurNumPipes, False, GlobalMod.appNumbers.appNumberCurrent, 0)

            ' With SetAllData the tag lists are cleared as well and rebuilt from the new data
            ' strings; otherwise the existing tags stay as they were.
            If SetAllData = True Then
                Me.ClearScenarioJctTagLists()
            Else
                Me.mvarScenarioJctDataList.Clear()
            End If

            ' The Total arrays are 0-based, so entry I-1 fills position I-1 of the list.
            For I = 1 To CurNumJcts
                Me.mvarScenarioJctDataList.Add(Me.mvarScenarioJctDataTotal(I - 1))
                If SetAllData = True Then
                    Me.mvarScenarioJctTagsList.Add(COMPDATA.GetObjTag(1, Me.mvarScenarioJctDataList(I - 1)))
                End If
            Next I


            If SetAllData = True Then
                Me.ClearScenarioPipeTagLists()
            Else
                Me.mvarScenarioPipeDataList.Clear()
            End If

            For I = 1 To CurNumPipes
                Me.mvarScenarioPipeDataList.Add(Me.mvarScenarioPipeDataTotal(I - 1))
                If SetAllData = True Then
                    Me.mvarScenarioPipeTagsList.Add(COMPDATA.GetObjTag(2, Me.mvarScenarioPipeDataList(I - 1)))
                End If
            Next I
        End If
    End Sub
    ''' <summary>
    ''' Part 0 gives the tag followed by the trimmed name in parentheses when a name exists, part 1
    ''' gives the tag only and part 2 gives the raw name; CopyMeFrom reads parts 1 and 2.
    ''' </summary>
    Friend Function GetPipeTagAndNameFromList(ByRef PipeListIndex As Integer, ByRef Part As Integer) As String
        'Return tags, names, etc. for the given pipe from the totals list
        If EXE_Mode Then
            On Error Resume Next
        End If
        ' An index out of range, or any other Part, leaves the result as Nothing.
        If PipeListIndex < 0 Or PipeListIndex >= Me.NumScenarioPipesTotal Then Exit Function
        Select Case Part
            Case 0
                GetPipeTagAndNameFromList = ToSTR(Me.mvarScenarioPipeTagsTotal(PipeListIndex))
                ' For example, tag 12 with name " Main " gives "12  (Main)"; with an empty name it
                ' gives "12".
                If Me.mvarScenarioPipeNameTotal(PipeListIndex) <> "" Then
                    GetPipeTagAndNameFromList = GetPipeTagAndNameFromList & "  (" & Me.mvarScenarioPipeNameTotal(PipeListIndex).Trim & ")"
                End If
            Case 1
                GetPipeTagAndNameFromList = ToSTR(Me.mvarScenarioPipeTagsTotal(PipeListIndex))
            Case 2
                GetPipeTagAndNameFromList = Me.mvarScenarioPipeNameTotal(PipeListIndex)
        End Select
    End Function

    ''' <summary>
    ''' Same parts as the pipe version, plus part 3 for the junction type, which CopyMeFrom passes
    ''' on with the tag and name.
    ''' </summary>
    Friend Function GetJctTagAndNameFromList(ByRef JctListIndex As Integer, ByRef Part As Integer) As String
        'Return tags, names, etc. for the given junction from the totals list
        If EXE_Mode Then
            On Error Resume Next
        End If
        If JctListIndex < 0 Or JctListIndex >= Me.NumScenarioJctsTotal Then Exit Function
        Select Case Part
            Case 0
                GetJctTagAndNameFromList = ToSTR(Me.mvarScenarioJctTagsTotal(JctListIndex))
                If Me.mvarScenarioJctNameTotal(JctListIndex) <> "" Then GetJctTagAndNameFromList = GetJctTagAndNameFromList & "  (" & Me.mvarScenarioJctNameTotal(JctListIndex).Trim & ")"
            Case 1
                GetJctTagAndNameFromList = ToSTR(Me.mvarScenarioJctTagsTotal(JctListIndex))
            Case 2
                GetJctTagAndNameFromList = Me.mvarScenarioJctNameTotal(JctListIndex)
            Case 3
                GetJctTagAndNameFromList = ToSTR(Me.mvarScenarioJctTypeTotal(JctListIndex))
        End Select
    End Function
    ''' <summary>
    ''' Rereads the database settings and keeps a separate copy of each non-static database for this
    ''' scenario.
    ''' </summary>
    Friend Sub InitializeParentDBConnects()
        Dim Loc As Integer
        Dim DBData As String

        If EXE_Mode Then
            On Error Resume Next
        End If


        Call Read_INI_Database()

        ' For example, 5 databases with 2 static ones give 3 connects: databases 3..5 are stored
        ' at 1..3.
        mvarNumParentDBConnects = COMPDATA.NumDatabases - COMPDATA.NumStaticDatabases

        ' With no non-static databases, mvarParentDBObjs is not resized and keeps its earlier
        ' contents.
        If mvarNumParentDBConnects > 0 Then
            ReDim mvarParentDBObjs(mvarNumParentDBConnects)
            For Loc = COMPDATA.NumStaticDatabases + 1 To COMPDATA.NumDatabases
                ' Each copy is a new CDatabaseObject built from the global object's BuildDBString,
                ' not a shared reference.
                DBData = COMPDATA.DatabaseObj(Loc).BuildDBString()
                mvarParentDBObjs(Loc - COMPDATA.NumStaticDatabases) = New CDatabaseObject
                mvarParentDBObjs(Loc - COMPDATA.NumStaticDatabases).ParseDBInfo(DBData, "")
            Next
        End If
    End Sub
    ''' <summary>
    ''' True only when at least one archive set is held in memory; the transient output file is not
    ''' checked.
    ''' </summary>
    Friend Function IsThereOutputDataAvailable() As Boolean
        If mvarNumArchiveSets > 0 Then
            IsThereOutputDataAvailable = True
        Else
            IsThereOutputDataAvailable = False
        End If
    End Function
    Friend Function DoesOutFileExist() As Boolean
        ' Nothing and blank paths are tested first, so FileExists is called only with a non-empty
        ' name.
        If TransientOutputFileNameFullPath Is Nothing Then
            DoesOutFileExist = False
        ElseIf TransientOutputFileNameFullPath.Trim.Length = 0 Then
            DoesOutFileExist = False
        ElseIf FileExists(TransientOutputFileNameFullPath) = True Then
            DoesOutFileExist = True
        Else
            DoesOutFileExist = False
        End If
    End Function

    ''' <summary>
    ''' Lists the pipes whose fittings and losses are not in the loaded fittings and losses data, and
    ''' asks whether to go on. Returns -1 when the user cancels, else 0. Batch and viewer runs return 0.
    ''' </summary>
    Private Function CheckCustomFittingsLosses() As Integer
        If EXE_Mode Then On Error Resume Next

        Dim PipeIndex As Integer
        Dim LossCounter As Integer
        Dim NumErrors As Integer
        Dim Msg As String

        CheckCustomFittingsLosses = 0
        If BatchMode = True Or ViewerVersion = True Then Exit Function

        NumErrors = 0
        Msg = ""
        ' At most one line is added per pipe: the first missing loss ID adds the pipe and ends the
        ' inner loop, so NumErrors counts pipes, not losses.
        For PipeIndex = 1 To MaxPipeIndex
            With PipeObj(PipeIndex).AddLossObj
                For LossCounter = 1 To .NumAddLosses
                    If COMPDATA.AddLossMgr.GetAddLossIndex(.LossID(LossCounter)) = 0 Then
                        NumErrors = NumErrors + 1
                        Msg = Msg & vbCrLf & PipeObj(PipeIndex).NumberAndName(True, 2, False)
                        Exit For
                    End If
                Next LossCounter
            End With
        Next PipeIndex

        If NumErrors > 0 Then
            ' The pipe list is placed between the header and the question; any answer other than
            ' OK returns -1.
            Msg = "The fittings and losses of the following pipes were not found in the databases:" & vbCrLf & Msg & vbCrLf & vbCrLf & "Continue loading?"
            If ShowMessage(Msg, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) <> DialogResult.OK Then
                CheckCustomFittingsLosses = -1
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns -35 after listing every project fluid taken from a database that the loaded databases
    ''' no longer hold. Returns 0 otherwise, and always 0 in batch mode without checking.
    ''' </summary>
    Private Function CheckProjectFluids() As Integer
        If EXE_Mode Then On Error Resume Next

        Dim FluidIndex As Integer
        Dim NumErrors As Integer
        Dim FluidList() As String
        Dim infobox As InfoForm

        CheckProjectFluids = 0
        If BatchMode Then Exit Function

        NumErrors = 0
        For FluidIndex = 1 To SystemData.NumberOfProjectFluids
            With SystemData.ProjectFluid(FluidIndex)
                ' Only fluids with a database source are checked; a fluid not found by name in the
                ' loaded custom fluids is listed.
                If .DBSourceNum > 0 And GetCustomFluidIndex(.FluidName) = 0 Then
                    NumErrors = NumErrors + 1
                    ' FluidList is 1-based and grows one entry per missing fluid, which matches
                    ' the count passed to ShowDataWithArray.
                    ReDim Preserve FluidList(NumErrors)
                    FluidList(NumErrors) = .FluidName
                End If
            End With
        Next FluidIndex

        If NumErrors > 0 Then
            infobox = New InfoForm
            With infobox
                .LBL_Header.Text = "The following project fluids were not found in the databases."
                .ShowDataWithArray(0, 0, FluidList, NumErrors, True, True)
            End With
            infobox.ShowDialog()
            ' -35 is returned once the info box closes, whatever the user did in it.
            CheckProjectFluids = -35
        End If
    End Function
End Class
