Partial Class CScenario

    'These object lists must correspond in index in order to be consistent

    'Scenario System Properties data

    'Scenario Solution Control data record

    'Scenario Output Control

    'Scenario Transient Control

    'Scenario Cost Information

    'Scenario Optimization Control Info

    'Scenario GSC Control Info

    'Scenario jct deltas

    'Scenario visual report data

    'Scenario workspace scale and position

    'Scenario application checklist

    'Scenario analysis type

    'Scenario GSC access

    'Scenario SSL Model

    'Scenario Sizing Access

    'Scenario cost access

    'Update Current Scenario in MasterScenario
    Friend Sub UpdateScenario(Optional ByRef DoObjcts As Boolean = True)
        'If objcts have not been touched or the enter screen has not been visited then don't waste time saving all the data to
        'the scenario manager. Just append the new button info to the scenario manager.

        If EXE_Mode Then
            ' Only in EXE_Mode is a failing step skipped and the next statement run, which can
            ' leave the scenario partly updated. Otherwise errors go to the caller.
            On Error Resume Next
        End If

        'CLOSE ANY OPEN BINARY OUTPUT FILE
        Dim i As Integer
        Dim iFirst As Integer
        Dim iLast As Integer
        Dim CommaPos As Integer
        Dim ParentTag As Integer
        Dim NewParentData As String
        Dim NewData As String

        Dim ParentFound() As Boolean

        'First close any open binary file
        If (Not TransOutFile Is Nothing) Then
            TransOutFile.CloseFile(False)
        End If

        FORMMDI.displayStatus("Updating Current Scenario -- Solution Control")

        ' ScenarioChecklist must have an upper bound of at least 8 to take these nine entries.
        For i = 0 To 8
            'update the checklist array
            ScenarioChecklist(i) = FORMMDI.CheckList_Status(i)
        Next i

        ScenarioAnalysisType = FORMMDI.AnalysisType
        ScenarioGscAccess = FORMMDI.gscAccess
        ScenarioSizingAccess = FORMMDI.APS_ANS_SizingMode
        ScenarioSSLModel = FORMMDI.SlurryModulesAccess
        ScenarioCostCalcMode = FORMMDI.costcalcMode
        'Save workspace data to scenario
        ScenarioLastWorkspaceXValue = FORMWorkspace.DiagramWS.DocPosition.X
        ScenarioLastWorkspaceYValue = FORMWorkspace.DiagramWS.DocPosition.Y
        ScenarioLastZoom = FORMWorkspace.DiagramWS.DocScale
        If FORMWorkspace.BackgroundPictureExists = True Then
            ScenarioBackgroundPicturePath = FORMWorkspace.BackgroundPicturePath
        Else
            ' An empty path is stored when the workspace has no background picture.
            ScenarioBackgroundPicturePath = ""
        End If

        mvarScenarioOutputFileName = OutputFileName

        'Solution Control Data
        mvarScenarioSolutionCtrl = SolutionData

        Call UpdateCurrentScenarioSettings(False)
        'Update Transient Control data
        ScenarioTransientControlData = TransientControl
        Call UpdateCurrentScenarioTransientControl(False)

        FORMMDI.displayStatus("Updating Current Scenario -- Fluid Data")

        'Update SysProps data
        ScenarioSysProps.CopyMeFrom(SystemData)
        'save applied global fluid properties names
        ScenarioFluidGroupApplied.ClearAllElements()
        With WkspGroups
            For i = 1 To .NumGroups
                If .GroupObj(i).Apply Then
                    ScenarioFluidGroupApplied.AddElement(.GroupObj(i).GroupName, -1)
                End If
            Next i
        End With

        Call UpdateCurrentScenarioSysProps(False)

        FORMMDI.displayStatus("Updating Current Scenario -- Output Control")

        ScenarioOutputData.CopyMeFrom(OutputData)
        NumScenarioJctDeltas = NumJctDeltas
        'new ScenarioJctDeltas is created here to accomodate adding a new jct delta in the expert
        If NumScenarioJctDeltas > 0 Then
            ' ReDim gives bounds 0..N and only 1..N is filled, so element 0 is unused. With no
            ' deltas the array still has slots 0..5.
            ReDim ScenarioJctDeltas(NumScenarioJctDeltas)
        Else
            ReDim ScenarioJctDeltas(5)
        End If

        For i = 1 To NumJctDeltas
            ScenarioJctDeltas(i) = JctDeltas(i)
        Next i
        Call UpdateCurrentScenarioOutputData(False)

        FORMMDI.displayStatus("Updating Current Scenario -- Visual Report Control")

        'Update VRData data
        ScenarioVRData.CopyMeFrom(VisualOutput)
        Call UpdateCurrentScenarioVRControl(False)

        FORMMDI.displayStatus("Updating Current Scenario -- Sizing Control")

        'Update Sizing Control data
        ScenarioOptCtrl.CopyMeFrom(OptimizationData)
        Call UpdateCurrentScenarioOptCtrl(False)

        FORMMDI.displayStatus("Updating Current Scenario -- Cost Settings")

        'Update Cost Settings
        ScenarioCostSettings.CopyMeFrom(CostSettings)
        Call UpdateCurrentScenarioCostSettings(False)

        FORMMDI.displayStatus("Updating Current Scenario -- GSC Control")

        'Update GSC Control Data
        ScenarioGSCCtrl.CopyMeFrom(GSCData)

        Dim GSCV As CgscVariable
        Dim GSCG As CgscGoal

        'save applied gsc variable ids
        ScenarioGSCVariables.ClearAllElements()
        With GSCManager
            For i = 1 To .NumVariables
                GSCV = .VariableObj(i)
                If GSCV.Apply Then
                    ScenarioGSCVariables.AddElement(GSCV.VariableID, -1)
                End If
            Next i
        End With

        'save applied gsc goal ids
        ScenarioGSCGoals.ClearAllElements()
        With GSCManager
            For i = 1 To .NumGoals
                GSCG = .GoalObj(i)
                If GSCG.Apply Then
                    ScenarioGSCGoals.AddElement(GSCG.GoalID, -1)
                End If
            Next i
        End With

        Call UpdateCurrentScenarioGSCCtrl(False)

        FORMMDI.displayStatus("Updating Current Scenario -- Excel Export Apply")

        Call UpdateCurrentScenarioExcelExportApplyInfo(False)

        FORMMDI.displayStatus("Updating Current Scenario -- Connected Databases")

        'Update Which Databases are Connected to this Scenario(or none)
        Call UpdateCurrentScenarioDBConnections(False)

        FORMMDI.displayStatus("Updating Current Scenario -- Groups")
        'Update Item Groups
        Call UpdateCurrentScenarioGroups(False)

        ' When DoObjcts is False, the junction and pipe tag/data lists keep their earlier
        ' contents.
        If DoObjcts = True Then

            'First, Clean up the JctTagReg and the PipeTagReg
            'Any Jct name or Pipe name changes would copy the Obj in the Reg to a temp spot. Values are not updated there so if it was deleted while trying to change
            'its name then the temp spots have the old info. Must update to prevent stale info and conflicting names from duplicating tags.
            JctTagRegister.CleanUpDeletedTags(False)

            PipeTagRegister.CleanUpDeletedTags(False)


            '-------------------------------------------------------------------------------------
            'delete unused GSC variables and unused goals, after all tag registers are synchronized
            GSCManager.ClearAllUnusedTags()

            'clean all deleted groups
            WkspGroups.ClearDeletedObjs()


            ' By this time, all JctTagRegister has been updated with latest data. JctTagList
            ' TagList() contains all Jcts INCLUDING the ones that have been DELETED.
            FORMMDI.displayStatus("Updating Current Scenario -- Junctions")

            'Update Junction tag/data lists
            JctTagRegister.CleanUpDeletedTags(False)
            Call ClearScenarioJctTagLists()
            Call ClearScenarioJctTagTotals()

            ' ReDim gives bounds 0..NumParentJcts with every entry False; only 1..NumParentJcts is
            ' used.
            ReDim ParentFound(ScenarioMgr.NumParentJcts)

            'Append all parents on to the ScenarioMgr.
            'New Junctions in this Analysis will have been added to ScenarioMgr.
            'Changes to old Jcts will update their record in ScenarioMgr.
            'This can all done in one loop of the Obj array
            'Deleted Jcts will remain in ScenarioMgr unless they are deleted in a later Analysis.
            For i = 1 To MaxJctIndex
                ' Parents whose ParentFound entry is still False after this loop are written out
                ' below as deleted junctions.
                Call UpdateScenarioJct(i, ParentFound, True)
            Next i

            'Now tack on the deleted Jcts at the end. Must do Jcts first so they dont get Scn things.
            For i = 1 To ScenarioMgr.NumParentJcts
                ' Deleted junctions go after the live ones, so the live records always come first
                ' in the lists.
                If ParentFound(i) = False Then
                    'get data
                    ScenarioMgr.GetParentJctInfo(i, ParentTag, NewParentData)
                    ' A junction's deleted record keeps the first two fields, drops the third and
                    ' fourth, and keeps the fifth, which is the name. For example, "A,B,C,D,E,F"
                    ' becomes "DELETED,A,B,E". The data must have a comma after the fifth field,
                    ' or the length passed to Substring goes negative.
                    CommaPos = NewParentData.IndexOf(",") + 1
                    CommaPos = NewParentData.IndexOf(",", CommaPos) + 1
                    NewData = "DELETED," & NewParentData.Substring(0, CommaPos)
                    CommaPos = NewParentData.IndexOf(",", CommaPos) + 1
                    CommaPos = NewParentData.IndexOf(",", CommaPos) + 1
                    iFirst = CommaPos
                    CommaPos = NewParentData.IndexOf(",", CommaPos) - 1 'first param after P or S flag. MUST BE NAME.
                    'since its deleted, the on it BY DEFT does not include a parent name and no name means NO PARENT
                    NewData &= NewParentData.Substring(iFirst, CommaPos - iFirst + 1)
                    'copy the old info without Scn stuff
                    mvarScenarioJctTagsList.Add(ParentTag)
                    mvarScenarioJctDataList.Add(NewData)
                End If
            Next i

            Array.Clear(ParentFound, 0, ParentFound.Length)

            'Update Pipe tag/data lists
            FORMMDI.displayStatus("Updating Current Scenario -- Pipes")


            PipeTagRegister.CleanUpDeletedTags(False)
            Call ClearScenarioPipeTagLists()
            Call ClearScenarioPipeTagTotals()

            ' This reallocates a fresh all-False array sized for the pipe parents, so no junction
            ' flags carry over.
            ReDim ParentFound(ScenarioMgr.NumParentPipes)

            'Append all parents on to the ScenarioMgr.
            'New Pipes in this Analysis will have been added to ScenarioMgr.
            'Changes to old Pipes will update their record in ScenarioMgr.
            'This can all done in one loop of the Obj array
            'Deleted Pipes will remain in ScenarioMgr unless they are deleted in a later Analysis.
            Dim TheData As String
            Dim TheTag As Integer
            'Throw away the new PipeTagList() because after the old pipes are
            'added, the tags will be recovered from the Scn Mgr
            For i = 1 To MaxPipeIndex
                ' This runs before BuildData, so the record is built after the end elevations are
                ' taken from the junctions.
                PipeObj(i).SetEndElevationsToJcts()
                TheData = PipeObj(i).BuildData(False)

                TheTag = GetObjTag(appID.Pipe, TheData)
                ' The tag and name are registered before the data is checked, so this happens even
                ' for pipes whose record ends up empty.
                AddPipeTagNameToList(TheTag, PipeObj(i).Name)
                'As pipes are added, deleted or changed, their Scenario Data is
                'rebuilt every time the app enters output. Keep an eye out for
                'performance issues if more changes are made in this area.
                Dim parentIndex As Integer = ScenarioMgr.FindParentArrayIndex(appID.Pipe, TheTag)
                ' A positive index means the pipe already has a parent record. The new data is
                ' merged into it, and the parent is marked so it is not listed as deleted.
                If parentIndex > 0 Then
                    Dim lsScnCurrentData As String = ""
                    ScenarioMgr.GetParentPipeInfo(parentIndex, TheTag, lsScnCurrentData)
                    TheData = ScenarioMgr.BuildPipeScenarioData(appID.Pipe, lsScnCurrentData, TheData, "", False, appNumbers.appNumberCurrent, 0.0F)
                    ParentFound(parentIndex) = True
                End If
                ' A pipe whose data is empty gets no tag or data entry at all, which keeps the two
                ' lists the same length.
                If Not String.IsNullOrEmpty(TheData) Then
                    mvarScenarioPipeTagsList.Add(TheTag)
                    mvarScenarioPipeDataList.Add(TheData)
                End If
            Next i
            'Now tack on the deleted pipes at the end
            For i = 1 To ScenarioMgr.NumParentPipes
                If ParentFound(i) = False Then
                    'get data
                    ScenarioMgr.GetParentPipeInfo(i, TheTag, NewParentData)
                    ' A pipe's deleted record keeps only the first two fields. For example,
                    ' "A,B,C,D" becomes "DELETED,A,B" with no trailing comma. The data needs at
                    ' least two commas, or Substring gets a negative length.
                    CommaPos = NewParentData.IndexOf(",") + 1
                    CommaPos = NewParentData.IndexOf(",", CommaPos)
                    NewData = "DELETED," & NewParentData.Substring(0, CommaPos)
                    'copy the old info without Scn stuff
                    mvarScenarioPipeTagsList.Add(TheTag)
                    mvarScenarioPipeDataList.Add(NewData)
                End If
            Next i
            'zero the data record
            Array.Clear(ParentFound, 0, ParentFound.Length)

            ' Update loss record too.
            ' If there are any custom losses, there can be no copied
            ' custom losses that use the same tag.
            AddLossMgr.UpdateUsedLosses()
        End If

        ' The status bar is left showing the current scenario name once all steps are done.
        Call FORMMDI.displayStatus(CommonStrings.GetTrimmedScenarioName(ScenarioMgr.CurrentPathName, "Scenario: "))

    End Sub

End Class
