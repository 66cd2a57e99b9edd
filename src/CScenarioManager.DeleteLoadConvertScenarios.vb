' Keeps the 1-based scenario array, its name-to-index and hierarchy dictionaries, and the
' multi-scenario output order in step as scenarios are deleted, loaded, copied as disconnected
' scenarios, converted and given group lists. DeleteScenario must run in a set order: it clears
' registrations by path, shifts the array down, re-points the dictionaries, shrinks the array, has
' the data and group registries shift their own index references, and then rebuilds output order.
' LoadNewScenario clears the workspace before asking SetScenario for the new data, and falls back
' to the last or base scenario when that fails. Junction conversion and group setup walk the
' scenario tree from scenario 1 down through children whose Parent matches the parent's FullPath,
' so each parent is handled before its children. mvarLastScenario, mvarNumScenarios and the output
' order arrays are shared by these routines.
Option Strict Off
Option Explicit On
Imports System.Runtime.InteropServices
Imports C1.Win.C1FlexGrid
Imports System.Linq

Partial Friend Class CScenarioManager

    'Scenario dictionaries for quick retrieval of scenario index

    Dim mvarLastScenario As String

    Friend Enum outscenNameEnum
        outscenNameShort = 0
        outscenNameFullPath
    End Enum

    Friend Enum outscenDispCurrentEnum
        outscenDispCurrentFirst = 0
        outscenDispCurrentInOrder
        outscenDispCurrentBoth
    End Enum

    ''' <summary>
    ''' Searches the parent junction or pipe tag arrays, 1-based with NumParentJcts or
    ''' NumParentPipes entries, and returns the slot holding ObjTag. Any other object type, or a tag
    ''' that is not found, gives 0. Example: with parent pipe tags (5, 9, 12), ObjTag 9 returns 2.
    ''' </summary>
    Friend Function FindParentArrayIndex(ByRef ObjType As Integer, ByRef ObjTag As Integer) As Integer
        ' In EXE_Mode a runtime error moves on to the next statement, and the same applies in
        ' every routine here that has this line. Otherwise errors go back to the caller.
        If EXE_Mode Then On Error Resume Next

        Dim i As Integer

        If ObjType = eModelObjectType.CJunction Then
            For i = 1 To NumParentJcts
                If mvarParentJctTags(i) = ObjTag Then
                    FindParentArrayIndex = i
                    Exit Function
                End If
            Next i
        ElseIf ObjType = eModelObjectType.CPipe Then
            For i = 1 To NumParentPipes
                If mvarParentPipeTags(i) = ObjTag Then
                    FindParentArrayIndex = i
                    Exit Function
                End If
            Next i
        End If

        FindParentArrayIndex = 0
    End Function

    Friend Sub DeleteScenario(ByRef ScenarioPathName As String)
        If EXE_Mode Then On Error Resume Next

        Dim i As Integer
        Dim DeleteScenarioIndex As Integer

        ' A path that does not resolve gives index 0, and the routine then returns with nothing
        ' changed.
        DeleteScenarioIndex = GetScenarioIndex(ScenarioPathName)
        If DeleteScenarioIndex = 0 Then Return

        'delete tag registrants
        COMPDATA.PipeTagRegister.RemoveAllTagsForScenario(ScenarioPathName)
        ' The tag registers and annotations are cleared by path name, so they do not depend on the
        ' index shifting done below.
        COMPDATA.JctTagRegister.RemoveAllTagsForScenario(ScenarioPathName)

        'annotations
        COMPDATA.AnnotationMgr.RemoveAllReferenceToScenario(ScenarioPathName)

        'Shift all scenarios down
        For i = DeleteScenarioIndex To mvarNumScenarios - 1
            ' Example: with 4 scenarios, deleting number 2 copies slot 3 into 2 and slot 4 into 3.
            ' Slot 4 still holds the old fourth scenario until it is cleared below.
            mvarScenario(i) = mvarScenario(i + 1)
        Next i

        'Remove Scenario from scenario dictionaries
        RemoveScenarioFromDictionary(DeleteScenarioIndex, ScenarioPathName)

        ' Clearing the duplicated last slot and lowering the count before ReDim Preserve keeps
        ' slot 0 and slots 1 to the new count, with no stale reference left.
        mvarScenario(mvarNumScenarios) = Nothing
        mvarNumScenarios = mvarNumScenarios - 1
        ReDim Preserve mvarScenario(mvarNumScenarios)

        ' The raw data and group registries receive the deleted index after the array has shrunk,
        ' so they can shift their stored scenario indexes down to match.
        COMPDATA.RawDataManager.DeleteAndShiftScenarioReferences(DeleteScenarioIndex)

        'update group names
        COMPDATA.GroupMasterRegistry.DeleteAndShiftScenario(DeleteScenarioIndex)

        ' Output order is rebuilt from each scenario's OutputDisplayOrder, so the order list holds
        ' the new array positions and any gap left by the deleted scenario closes.
        UpdateScenarioOutputOrder()
    End Sub

    ''' <summary>
    ''' Assigning through Item adds or overwrites the key, so each moved full path is pointed at its
    ''' current index. The deleted name is then removed from the name index, from every hierarchy
    ''' list that holds it, and as a hierarchy key. Removing an absent key does nothing.
    ''' </summary>
    Private Sub RemoveScenarioFromDictionary(ByVal BeginIndex As Integer, ByVal DeleteScenarioName As String)
        For i = BeginIndex - 1 To mvarNumScenarios - 1
            mvarScenarioNameIndexDictionary.Item(mvarScenario(i).FullPath) = i
        Next

        mvarScenarioNameIndexDictionary.Remove(DeleteScenarioName)

        For Each Key As String In mvarScenarioHierarchyDictionary.Keys
            If mvarScenarioHierarchyDictionary.Item(Key).Contains(DeleteScenarioName) Then _
                mvarScenarioHierarchyDictionary.Item(Key).Remove(DeleteScenarioName)
        Next

        mvarScenarioHierarchyDictionary.Remove(DeleteScenarioName)

    End Sub

    ''' <summary>
    ''' Moves the name-index entry to newName with index iScen, but only when oldName is present. It
    ''' then swaps the name inside every hierarchy list and re-keys that scenario's own hierarchy
    ''' list.
    ''' </summary>
    Private Sub RenameScenarioDictionaryName(ByVal iScen As Integer, ByVal oldName As String, ByVal newName As String)
        'scen name to index
        If mvarScenarioNameIndexDictionary.ContainsKey(oldName) Then
            mvarScenarioNameIndexDictionary.Remove(oldName)
            mvarScenarioNameIndexDictionary.Add(newName, iScen)
        End If

        'hierarchy
        For Each Key As String In mvarScenarioHierarchyDictionary.Keys
            ' Remove and Add put newName at the end of each list, so a list's order can change
            ' after a rename.
            If mvarScenarioHierarchyDictionary.Item(Key).Contains(oldName) Then
                mvarScenarioHierarchyDictionary.Item(Key).Remove(oldName)
                mvarScenarioHierarchyDictionary.Item(Key).Add(newName)
            End If
        Next

        ' oldName must already be a hierarchy key: Item on a missing key throws, and this routine
        ' has no error handling.
        Dim siblingList = mvarScenarioHierarchyDictionary.Item(oldName)
        mvarScenarioHierarchyDictionary.Remove(oldName)
        mvarScenarioHierarchyDictionary.Add(newName, siblingList)
    End Sub

    ''' <summary>
    ''' Returns True only when ScenarioPathName appears in the hierarchy list stored under
    ''' CheckPathName.
    ''' </summary>
    Friend Function IsScenarioADescendantOf(ByRef ScenarioPathName As String, ByRef CheckPathName As String) As Boolean
        If EXE_Mode Then On Error Resume Next

        ' If CheckPathName is not a key, the lookup raises an error. In EXE_Mode that error is
        ' skipped and the function keeps its default value, False.
        IsScenarioADescendantOf = mvarScenarioHierarchyDictionary.Item(CheckPathName).Contains(ScenarioPathName)
    End Function

    ''' <summary>
    ''' Clears the current objects, output windows, workspace diagram and property panel, then loads
    ''' through SetScenario. A non-empty error string means the load failed, and the routine
    ''' recurses with LoadLast to reload a fallback.
    ''' </summary>
    Friend Sub LoadNewScenario(ByRef ScenarioPathName As String, Optional ByRef LoadLast As Boolean = False, Optional ByVal LoadWkspObjsOnly As Boolean = False)
        If EXE_Mode Then On Error Resume Next

        Dim ErrString As String
        Dim Msg As String
        Dim BaseCaseName As String

        Dim throwAwayB As Boolean
        Dim LoadScenActive As Boolean = False

        ' With LoadLast the passed path is ignored and overwritten with mvarLastScenario, which
        ' also changes the caller's variable because it is ByRef. If no last scenario is recorded,
        ' nothing happens.
        If LoadLast Then
            If EmptyString(mvarLastScenario) Then Exit Sub
            ScenarioPathName = mvarLastScenario
            CurrentPathName = ScenarioPathName
        End If

        Cursor.Current = Cursors.WaitCursor

        ClearScenarioObjects()
        ' LoadScenActive is False, so all five output-window flags are passed as False.
        ClearOutputWindows(LoadScenActive, LoadScenActive, LoadScenActive, LoadScenActive, LoadScenActive)
        FORMWorkspace.DiagramWS.AFTClear()
        FORMMDI.WrkspaceObjProps1.HideData()
        FORMMDI.WrkspaceObjProps1.Text = "Properties"
        FORMMDI.WrkspaceObjProps1.Icon = Nothing

        'Make sure Optimization is off
        FORMMenus.tb_Optimization_ColorLinks.Checked = False
        FORMMenus.tb_Optimization_ColorLinks.Pressed = False

        ErrString = COMPDATA.ScenarioMgr.SetScenario(ScenarioPathName)
        If Not String.IsNullOrEmpty(ErrString) Then
            Cursor.Current = Cursors.Default
            Msg = "An error occurred loading scenario into " & AFTAppName & "."
            Msg = Msg & vbCrLf & ErrString
            ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)

            ' Only a user cancel, when LastScenarioExists also holds, reloads the previous
            ' scenario. Every other failure first points mvarLastScenario at scenario 1 and
            ' reloads that. In both cases BaseCaseName is replaced, because LoadLast is True.
            If ErrString = "User cancelled scenario loading." And LastScenarioExists() Then
                Msg = "The previous will now be loaded."
                ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)

                LoadNewScenario(BaseCaseName, True)
            Else
                Msg = "There has been an error loading a scenario. The Base Scenario will now be loaded."
                ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)

                mvarLastScenario = mvarScenario(1).Name
                LoadNewScenario(BaseCaseName, True)
            End If

            Exit Sub
        End If

        ' The input form is refilled only on a full load and only while it is not minimized.
        If Not LoadWkspObjsOnly Then
            If FORMInput.WindowState <> FormWindowState.Minimized Then
                FormInputFillData()
                ArrangeFormInput()
            End If
        End If


        Cursor.Current = Cursors.Default

        FORMMDI.UpdateStatusBarObjectInfo(False)

        FORMWorkspace.UndefinedObjectsForm1.LoadListBoxes()
    End Sub

    ''' <summary>
    ''' Returns False when there is at most one scenario, when the last name is empty or "None", or
    ''' when it no longer resolves to an index.
    ''' </summary>
    Friend Function LastScenarioExists() As Boolean
        If mvarNumScenarios <= 1 Then
            LastScenarioExists = False
        ElseIf (String.IsNullOrEmpty(mvarLastScenario) = True) Or (mvarLastScenario = "None") Then
            LastScenarioExists = False
        ElseIf GetScenarioIndex(mvarLastScenario) > 0 Then
            LastScenarioExists = True
        Else
            LastScenarioExists = False
            ' Clearing the stale name makes later calls stop at the empty check.
            mvarLastScenario = ""
        End If
    End Function

    Friend Sub SetAllTagRegisters_DEAD()

    End Sub

    ''' <summary>
    ''' Compacts each scenario's OutputDisplayOrder into consecutive positions 1..N and rebuilds the
    ''' output order list from them. Example: with 4 scenarios whose orders are (0, 3, 0, 5),
    ''' ScenOrder grows to 5 and holds 2 at position 3 and 4 at position 5. The second pass moves
    ''' scenario 2 to order 1 and scenario 4 to order 2, so the list becomes (2, 4) and N is 2.
    ''' </summary>
    Friend Sub UpdateScenarioOutputOrder()
        If EXE_Mode Then On Error Resume Next

        Dim DispOrder As Integer
        Dim NumDispOrder As Integer
        Dim scen As Integer
        Dim scen2 As Integer
        Dim Scen3 As Integer
        Dim ScenOrder() As Integer

        DispOrder = 0
        NumDispOrder = 0

        ReDim ScenOrder(mvarNumScenarios)
        For scen = 1 To mvarNumScenarios
            If mvarScenario(scen).OutputDisplayOrder > 0 Then
                ' DispOrder is the highest order seen so far, so this ReDim only ever grows the
                ' array, and only when an order is beyond both its current size and the scenario
                ' count.
                If mvarScenario(scen).OutputDisplayOrder > mvarNumScenarios And mvarScenario(scen).OutputDisplayOrder > DispOrder Then
                    ReDim Preserve ScenOrder(mvarScenario(scen).OutputDisplayOrder)
                End If
                ' When two scenarios share an order, only the lower-indexed one takes the
                ' position. The other keeps its OutputDisplayOrder value but does not appear in
                ' the list.
                If ScenOrder(mvarScenario(scen).OutputDisplayOrder) = 0 Then
                    ScenOrder(mvarScenario(scen).OutputDisplayOrder) = scen
                End If
                If mvarScenario(scen).OutputDisplayOrder > DispOrder Then DispOrder = mvarScenario(scen).OutputDisplayOrder
            Else
                ' Negative orders are reset to 0, which marks the scenario as not shown.
                mvarScenario(scen).OutputDisplayOrder = 0
            End If
        Next scen

        For scen = 1 To DispOrder
            If ScenOrder(scen) = 0 Then
                For Scen3 = scen + 1 To DispOrder
                    ' Under Option Strict Off, a nonzero integer counts as True here.
                    If ScenOrder(Scen3) Then
                        ScenOrder(scen) = ScenOrder(Scen3)
                        mvarScenario(ScenOrder(scen)).OutputDisplayOrder = scen
                        ' NumDispOrder ends at the last filled position, which is the number of
                        ' compacted output scenarios.
                        NumDispOrder = scen
                        ScenOrder(Scen3) = 0
                        Exit For
                    End If
                Next Scen3
            Else
                NumDispOrder = scen
            End If
        Next scen

        mvarNumMSOutputScenarios = NumDispOrder
        ReDim mvarMSOutputScenarioOrder(NumDispOrder)
        ' The error array is re-dimensioned without Preserve, so earlier entries are lost on every
        ' rebuild.
        ReDim mvarMSOutputScenarioError(NumDispOrder)
        For scen = 1 To NumDispOrder
            mvarMSOutputScenarioOrder(scen) = ScenOrder(scen)
        Next scen
    End Sub

    ''' <summary>
    ''' Appends a scenario to the end of the output order and records its position and color on the
    ''' scenario. With ClearFirst, the list and every scenario's display order are reset first. An
    ''' index outside 1..mvarNumScenarios adds nothing, although any clearing still happens.
    ''' Example: adding scenario 3 with ClearFirst and then scenario 1 gives the order (3, 1), with
    ''' orders 1 and 2 on those scenarios.
    ''' </summary>
    Friend Sub AddOutputScenario(ByRef ScenIndex As Integer, ByRef ScenColor As Drawing.Color, Optional ByRef ClearFirst As Boolean = False)
        If EXE_Mode Then On Error Resume Next

        Dim Scen As Integer

        If ClearFirst Then
            mvarNumMSOutputScenarios = 0
            mvarMSOutputScenarioOrder = Nothing
            For Scen = 1 To mvarNumScenarios
                mvarScenario(Scen).OutputDisplayOrder = 0
            Next Scen
        End If

        If ScenIndex > 0 And ScenIndex <= mvarNumScenarios Then
            mvarNumMSOutputScenarios = mvarNumMSOutputScenarios + 1
            ReDim Preserve mvarMSOutputScenarioOrder(mvarNumMSOutputScenarios)
            ReDim Preserve mvarMSOutputScenarioError(mvarNumMSOutputScenarios)
            mvarMSOutputScenarioOrder(mvarNumMSOutputScenarios) = ScenIndex
            With mvarScenario(ScenIndex)
                .OutputDisplayOrder = mvarNumMSOutputScenarios
                .OutputDisplayColor = ScenColor
            End With
        End If
    End Sub

    Friend Function GetMSOutputScenarioOrderNumber(ByRef LocalScenarioIndex As Integer) As Integer
        'Output scenario number in order of display on graphs or in reports
        '  Returns 0 if the scenario is not an output scenario
        Dim iScen As Integer

        GetMSOutputScenarioOrderNumber = 0
        ' A linear search that returns the first position whose entry matches the scenario index.
        For iScen = 1 To mvarNumMSOutputScenarios
            If mvarMSOutputScenarioOrder(iScen) = LocalScenarioIndex Then
                GetMSOutputScenarioOrderNumber = iScen
                Exit Function
            End If
        Next iScen

    End Function

    ''' <summary>
    ''' Passes the group rename to every scenario in turn.
    ''' </summary>
    Friend Sub ChangeFluidGroupsOnGroupRename(ByRef OldName As String, ByRef NewName As String)
        Dim Scen As Integer
        For Scen = 1 To mvarNumScenarios
            mvarScenario(Scen).ChangeFluidGroupsOnGroupRename(OldName, NewName)
        Next Scen
    End Sub

    ''' <summary>
    ''' Makes a disconnected copy of the current scenario. When the listed options are active, pipe
    ''' sizing, GSC solver values and XTS junction values are each called with False before the copy
    ''' and with True after it, so the clone takes the state in between. The current scenario is
    ''' written out first, the clone is flagged and given the current property sections, and then
    ''' the parent is rebuilt and, if asked, reloaded.
    ''' </summary>
    Friend Sub MakeDisconnectedScenario(ByRef NewScenarioName As String, Optional ByVal MakeReadOnly As Boolean = False, Optional ByVal ReloadParent As Boolean = True, Optional ByVal PFAScenario As Boolean = False)
        If EXE_Mode Then On Error Resume Next

        Dim disconnectScenarioIndex As Integer
        Dim DisconnectScenarioName As String
        Dim Msg As String

        Dim i As Integer
        Dim PipeTag As Integer
        Dim JctTag As Integer

        If IsAutomatedSizingUsedAny() Then
            If Optimization.OptimizationData.OptimizeLevel >= 4 Then
                For PipeTag = 1 To MaxPipeIndex
                    PipeObj(PipeTag).SetPipeSizeToOptimum(False)
                Next PipeTag
            End If
        End If

        If FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then GSCManager.TransferSolverValuesToUser(False)
        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
            For JctTag = 1 To MaxJctIndex
                JctObj(JctTag).TransferSolverValuesToUser(solverValueTypeEnum.solverValueTypeXTS, 0, False)
            Next JctTag
        End If

        'write current data to scenario before copy
        mvarScenario(mvarCurrentNumber).UpdateScenario(True)

        'if scenario name does not already have (*) in it, then add it... do not add if we are making a PFA scenario
        If NewScenarioName.IndexOf(DisconnectedScenarioTag) = -1 And PFAScenario = False Then NewScenarioName = NewScenarioName & DisconnectedScenarioTag

        'with option set to no load on copy, clone is set to the name and basic info.
        'After that, stuff is added to it below
        DisconnectScenarioName = mvarCurrentPathName
        ' DisconnectScenarioName holds the current path at this point. The clone's index is taken
        ' from CloneScenario's return value.
        disconnectScenarioIndex = CloneScenario(-mvarCurrentNumber, DisconnectScenarioName, False, NewScenarioName)

        'don't change parent of disconnected scenario
        With mvarScenario(disconnectScenarioIndex)
            ' The clone takes each current property section in turn. Optimization control is
            ' copied only when automated sizing is in use, and groups are copied with False,
            ' unlike the other sections.
            .DisconnectedFlag = True
            If MakeReadOnly Then .ReadOnlyScenarioFlag = eReadOnlyScenarioMode.ReadOnly
            If PFAScenario = True Then .ScenarioTypeFlag = ScenarioType.PFAScenario
            .UpdateCurrentScenarioSysProps(True)
            .UpdateCurrentScenarioSettings(True)
            .UpdateCurrentScenarioOutputData(True)
            .UpdateCurrentScenarioTransientControl(True)
            .UpdateCurrentScenarioVRControl(True)
            If IsAutomatedSizingUsedAny() Then .UpdateCurrentScenarioOptCtrl(True)
            .UpdateCurrentScenarioCostSettings(True)
            .UpdateCurrentScenarioGSCCtrl(True)
            .UpdateCurrentScenarioExcelExportApplyInfo(True)
            .UpdateCurrentScenarioDBConnections(True)
            .UpdateCurrentScenarioGroups(False)
            .GetDataToWriteToFile(False, True)

            ' A PFA clone has all archives cleared.
            If PFAScenario Then .ClearAllArchives()
        End With

        If IsAutomatedSizingUsedAny() Then
            If Optimization.OptimizationData.OptimizeLevel >= 4 Then
                For PipeTag = 1 To MaxPipeIndex
                    PipeObj(PipeTag).SetPipeSizeToOptimum(True)
                Next PipeTag
            End If
        End If

        If FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then GSCManager.TransferSolverValuesToUser(True)

        If FORMMDI.AnalysisType = analysisTypeEnum.analysisTypeTransientXTS Then
            For JctTag = 1 To MaxJctIndex
                JctObj(JctTag).TransferSolverValuesToUser(solverValueTypeEnum.solverValueTypeXTS, 0, True)
            Next JctTag
        End If

        'need to do the below so that scenario data is built in read binary mode
        COMPDATA.ScenarioMgr.BuildParentData(mvarCurrentNumber, False)
        ' The current scenario is rebuilt from parent data and written again after the clone is
        ' finished.
        mvarScenario(mvarCurrentNumber).UpdateScenario(True)
        ' Without ReloadParent, the workspace objects are left as they are instead of being
        ' cleared and reloaded from the current path.
        If ReloadParent Then
            ClearScenarioObjects()
            DisconnectScenarioName = COMPDATA.ScenarioMgr.SetScenario(mvarCurrentPathName)
        End If

        ' The model is marked unsaved with output erasure required, and graph data is marked
        ' unloaded, whether or not the parent was reloaded.
        ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedEraseOutputRequired
        FORMGraphData.GraphDataLoaded = False
    End Sub

    Private Sub ConvertJctInAllScenarios()
        If EXE_Mode Then On Error Resume Next

        'only need first scenario since it checks children
        NumParentJcts = 0
        ' NumParentJcts is reset before the walk starts at scenario 1, the root of the tree.
        ConvertJctRecursive(1)
    End Sub

    ''' <summary>
    ''' Converts depth first. It builds parent data for this scenario, converts its junctions, then
    ''' recurses into each scenario whose Parent equals this FullPath. The search starts at 2
    ''' because scenario 1 is the root.
    ''' </summary>
    Private Sub ConvertJctRecursive(ByRef StartSenarioIndex As Integer)
        If EXE_Mode Then On Error Resume Next

        Dim i As Integer

        Dim ParentScen As String

        ParentScen = mvarScenario(StartSenarioIndex).FullPath

        ' Slot 0 of JctObj is made to exist, even when no junctions are present, and is given a
        ' fresh CJctCommon before parent data is built.
        If MaxJctIndex = 0 Then ReDim JctObj(0)
        JctObj(0) = Nothing
        JctObj(0) = New CJctCommon

        BuildParentData(StartSenarioIndex, False)

        mvarScenario(StartSenarioIndex).ConvertJctsInScenario()

        For i = 2 To mvarNumScenarios
            If mvarScenario(i).Parent = ParentScen Then ConvertJctRecursive(i)
        Next i
    End Sub

    ''' <summary>
    ''' Parses a comma-separated junction line: an optional "DELETED," prefix, then type, tag, data
    ''' ID and format. DataWasConverted is set only for junction lines with a tee ID and format 0,
    ''' or an area-change ID and format 0 or 1. Only then is DataString replaced. Other lines are
    ''' left untouched.
    ''' </summary>
    Friend Sub ConvertJctDataLine(ByRef ParentString As String, ByRef DataString As String, ByRef DataWasConverted As Boolean)
        If EXE_Mode Then On Error Resume Next

        Dim i As Integer
        Dim Depth As Integer

        Dim JctTyp As Integer
        Dim JctTag As Integer
        Dim ObjDataID As Integer
        Dim DataFormat As Integer

        Dim PosCharAfterVersionNo As Integer

        Dim OldData As Boolean
        Dim Deleted As Boolean

        Dim newstring As String

        Depth = 0
        PosCharAfterVersionNo = 1
        DataWasConverted = False
        Deleted = False

        Dim rDEL = DataString.StartsWith("DELETED")
        If rDEL Then
            Deleted = True
            ' "DELETED," is 8 characters long, so parsing resumes at character 9, the first field
            ' after the prefix.
            PosCharAfterVersionNo = 9
        End If

        'read junction parent data line: type  tag  DataID  format
        GetIntegerData(DataString, PosCharAfterVersionNo, sepTypeEnum.sepTypeComma, JctTyp, Depth)
        Select Case JctTyp
            Case eModelObjectType.CJunction

                GetIntegerData(DataString, PosCharAfterVersionNo, sepTypeEnum.sepTypeComma, JctTag, Depth)
                GetIntegerData(DataString, PosCharAfterVersionNo, sepTypeEnum.sepTypeComma, ObjDataID, Depth)
                GetIntegerData(DataString, PosCharAfterVersionNo, sepTypeEnum.sepTypeComma, DataFormat, Depth)

                Select Case ObjDataID
                    Case TJctIDENUM.IDENUM_Tee, TJctIDENUM.IDENUM_TeeDeleted
                        If DataFormat = 0 Then
                            DataWasConverted = True
                        End If

                    Case AreaChange, AreaChangeDeleted
                        If DataFormat <= 1 Then
                            DataWasConverted = True
                        End If

                End Select

            ' Lines for other object types leave DataWasConverted False, so DataString keeps its
            ' value.
            Case Else
        End Select

        If DataWasConverted Then
            If Not Deleted Then
                ' A line that is not deleted is rebuilt in full by BuildJctScenarioData, using the
                ' parent line.
                newstring = BuildJctScenarioData(1, ParentString, DataString, "")

            Else
                'remove delta Q info for deleted
                PosCharAfterVersionNo = 1
                ' For a deleted line the type field is taken from ParentString. Tag, data ID and
                ' format keep the values parsed from DataString, and the rest of the line is
                ' located from the fifth comma.
                GetIntegerData(ParentString, PosCharAfterVersionNo, sepTypeEnum.sepTypeComma, JctTyp, Depth)
                PosCharAfterVersionNo = GetPosOfNthCharacter(DataString, ",", 5)
                newstring = "DELETED" & "," & ToSTR(JctTyp) & "," & ToSTR(JctTag) & "," & ToSTR(ObjDataID) & "," & ToSTR(DataFormat) & RightX(DataString, PosCharAfterVersionNo - 1)

            End If

            DataString = newstring
        End If
    End Sub

    ''' <summary>
    ''' Passes the junction tag change to every scenario.
    ''' </summary>
    Friend Sub ChangeJctDeltaTags(ByRef OldTagValue As Integer, ByRef NewTagValue As Integer)
        If EXE_Mode Then On Error Resume Next

        Dim Scen As Integer

        For Scen = 1 To mvarNumScenarios
            mvarScenario(Scen).ChangeJctDeltaTags(OldTagValue, NewTagValue)
        Next Scen
    End Sub

    'this sub is used to add new workspace groups to the scenario(s) AFTER load new and load changes are complete
    'it is called recursively. The first time it is call, startingScenarioIndex = 1 and ParentScenarioIndex = 0 (Base Case
    'and base case has no parent). The code following is what happens:
    '   1) The new group is added to the base case
    '   2) The base case is read (now)
    '   3) This Sub is called recursively for all scenarios that have parent index = 1
    '       It adds all baes case groups to those scenarios, reads them and then caills this sun again for all scenrios with that have those scneaios as parents
    Private Sub SetupScenarioGroupsRecursive(ByVal StartingSceanarioIndex As Integer, ByVal ParentScnearioIndex As Integer)

        ' In the base branch, the master group registry is cleared and rebuilt from the workspace
        ' groups. In the child branch, a scenario is registered only with groups that already
        ' exist there. A child always copies a parent whose list is already finished, because the
        ' recursion loop runs only after the current scenario's groups are set.
        Dim i As Integer
        Dim ScenGroupIndex As Integer
        Dim sceng As CGroup
        Dim NumWkspGroups As Integer
        Dim NumScenGroups As Integer
        Dim NumParentScenGroups As Integer

        Dim AddOK As Boolean

        'base case has not group (0) as parent index
        If ParentScnearioIndex = 0 Then

            'first clear out groups in array and masterlist
            mvarScenario(StartingSceanarioIndex).ClearAllScenarioGroups()

            'Add groups from models workspace (will have a ' (#) appendend to name... remove this when add
            '  only add the workspace groups since the base scearnio is being loaded
            '  scenario parent group indexes will be set when that scnearios is read
            NumWkspGroups = COMPDATA.WkspGroups.NumGroups
            For i = 1 To NumWkspGroups
                mvarScenario(StartingSceanarioIndex).AddScenarioGroup(COMPDATA.WkspGroups(i))
            Next i

            'any groups in the base case should have their GroupNameIndex set
            mvarScenario(StartingSceanarioIndex).AdjustScenarioGroups()

            'now set the scenarios in the master list
            COMPDATA.GroupMasterRegistry.ClearAllGroups()
            NumWkspGroups = COMPDATA.WkspGroups.NumGroups
            For i = 1 To NumWkspGroups
                ' The master registry gets one entry per workspace group name and type.
                AddOK = COMPDATA.GroupMasterRegistry.AddGroup(COMPDATA.WkspGroups(i).GroupName, COMPDATA.WkspGroups(i).GroupType, True)
            Next i

        Else

            'first clear out groups in array and masterlist
            mvarScenario(StartingSceanarioIndex).ClearAllScenarioGroups()

            'list parent's scenario groups... they will have been updated with the latest version of all scenario groups before child scenarios were built
            NumParentScenGroups = mvarScenario(ParentScnearioIndex).NumScenarioGroups
            For i = 1 To NumParentScenGroups
                mvarScenario(StartingSceanarioIndex).AddScenarioGroup(mvarScenario(ParentScnearioIndex).ScenarioGroup(i))
            Next i

            'any groups in base case should have their GroupNameIndex set
            mvarScenario(StartingSceanarioIndex).AdjustScenarioGroups()

            'now add this scenario to the group in the master list if the group exists (i.e. new copy is deleted and reinstantiated, or use that copy as new base case for several copies)
            NumScenGroups = mvarScenario(StartingSceanarioIndex).NumScenarioGroups
            For i = 1 To NumScenGroups
                ScenGroupIndex = COMPDATA.GroupMasterRegistry.GetGroupNameIndex(mvarScenario(StartingSceanarioIndex).ScenarioGroup(i).GroupName, mvarScenario(StartingSceanarioIndex).ScenarioGroup(i).GroupType)
                ' An index of 0 means the master registry has no group with that name and type, so
                ' the scenario is not added anywhere.
                If ScenGroupIndex > 0 Then
                    COMPDATA.GroupMasterRegistry.Item(ScenGroupIndex).AddScenario(StartingSceanarioIndex)
                End If
            Next i
        End If

        'resurse to scenarios that have StartingScenarioIndex as parent scenario
        For i = 1 To mvarNumScenarios
            ' The i <> StartingSceanarioIndex test stops a scenario whose Parent equals its own
            ' FullPath from recursing into itself.
            If mvarScenario(i).Parent = mvarScenario(StartingSceanarioIndex).FullPath And i <> StartingSceanarioIndex Then
                SetupScenarioGroupsRecursive(i, StartingSceanarioIndex)
            End If
        Next i

    End Sub

    ''' <summary>
    ''' Keys are scenario indexes, and values are full paths or short names depending on
    ''' ReturnFullPathNames. The current scenario is excluded.
    ''' </summary>
    Friend Function GetScenarioSiblingsDictionary(ReturnFullPathNames As Boolean) As Dictionary(Of Integer, String)
        '--------------------------------------------------------------------------------
        ' used for a toolbar button to switch between scenarios bearing the same parent
        '--------------------------------------------------------------------------------
        Dim retDictionary As New Dictionary(Of Integer, String)

        Dim currScenario As Integer = COMPDATA.ScenarioMgr.GetScenarioIndex(COMPDATA.ScenarioMgr.CurrentPathName)
        Dim parentScenario As Integer = COMPDATA.ScenarioMgr.GetScenarioIndex(COMPDATA.ScenarioMgr.Scenario(currScenario).Parent)
        Dim ParentPathName As String
        Dim i As Integer

        ' A scenario whose parent does not resolve, such as the root, has parent index 0, so an
        ' empty dictionary is returned.
        If parentScenario > 0 Then
            ParentPathName = COMPDATA.ScenarioMgr.Scenario(parentScenario).FullPath
            For i = 1 To COMPDATA.ScenarioMgr.NumScenarios
                Dim scen = COMPDATA.ScenarioMgr.Scenario(i)
                If scen.Parent = ParentPathName AndAlso i <> currScenario Then
                    retDictionary.Add(i, If(ReturnFullPathNames, scen.FullPath, scen.Name))
                End If
            Next
        End If

        Return retDictionary
    End Function

    ''' <summary>
    ''' iBasisScenario holds a scenario index as text and is converted with CInt. Example: "3"
    ''' returns every other scenario that shares scenario 3's parent.
    ''' </summary>
    Friend Function GetScenarioSiblingsDictionary(iBasisScenario As String, ReturnFullPathNames As Boolean) As Dictionary(Of Integer, String)
        Dim retDictionary As New Dictionary(Of Integer, String)

        Dim parentScenario As Integer = COMPDATA.ScenarioMgr.GetScenarioIndex(COMPDATA.ScenarioMgr.Scenario(CInt(iBasisScenario)).Parent)
        Dim parentPathName As String
        Dim i As Integer

        If parentScenario > 0 Then
            parentPathName = COMPDATA.ScenarioMgr.Scenario(parentScenario).FullPath
            For i = 1 To COMPDATA.ScenarioMgr.NumScenarios
                Dim scen = COMPDATA.ScenarioMgr.Scenario(i)
                ' Under Option Strict Off the string is converted implicitly for the comparison
                ' with i.
                If scen.Parent = parentPathName AndAlso i <> iBasisScenario Then
                    retDictionary.Add(i, If(ReturnFullPathNames, scen.FullPath, scen.Name))
                End If
            Next
        End If

        Return retDictionary
    End Function

    Friend Sub ClearScenarioPipeJctTotalDoneFlags()
        ' Resets the flag on every scenario, so each one is treated as not done on the next pass.
        For i = 1 To NumScenarios
            mvarScenario(i).ScenarioPipeJctTotalDone = False
        Next i
    End Sub

    Friend Sub ClearScenarioUDTsDoneFlags()
        ' Resets the UDT flag on every scenario in the same way.
        For i = 1 To NumScenarios
            mvarScenario(i).ScenarioUDTslDone = False
        Next i
    End Sub

End Class
