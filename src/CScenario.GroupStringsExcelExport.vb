Partial Friend Class CScenario

    ''' <summary>
    ''' This field is Friend, so writing it directly skips the property setter and leaves the
    ''' model-saved flag unchanged. Use ScenarioGroupDataIsDirty to also flag unsaved output.
    ''' </summary>
    Friend mvarScenarioGroupDataIsDirty As Boolean

    Friend Sub UpdateCurrentScenarioGroups(Optional ByRef ForceFullBuild As Boolean = False)
        'updates CSCENARIO groups when a change has taken place in CGROUP of the SAME group name.  More that one change may have taken place
        ' This will occomplish one of three things: 1) make this CGroup (and thus CScenario) identical to the appropriate CGroup ancestor,
        ' if the group is a simple fluid or simple nonfluid group; 2) create a CGroup from the appropriate CGroup ancestor that is
        ' a General group; or 3) Create a new CGroup altogether.  Case 3 is somewhat of a worst case and WILL eat up more time and memory.

        Dim I As Integer
        Dim CurrentScenarioIndex As Integer
        Dim GroupIndex As Integer
        Dim tempstring As String
        Dim G As Integer
        Dim GroupMRIndex As Integer

        'clear all groups in this scenario
        ClearAllScenarioGroups()


        CurrentScenarioIndex = COMPDATA.ScenarioMgr.GetScenarioIndex(FullPath)
        'copy groups from GROUPS into This scenario AND to all descendant scenarios for fluid/non fluid groups
        For G = 1 To COMPDATA.WkspGroups.NumGroups
            AddScenarioGroup(COMPDATA.WkspGroups(G)) 'add group to scenarios
            GroupMRIndex = COMPDATA.GroupMasterRegistry.GetGroupNameIndex(COMPDATA.WkspGroups(G).GroupName, COMPDATA.WkspGroups(G).GroupType)
            ' An index of 0 means the group is not in the master registry, so no scenario is
            ' recorded for it.
            If GroupMRIndex > 0 Then
                COMPDATA.GroupMasterRegistry(GroupMRIndex).AddScenario(CurrentScenarioIndex)
            End If
        Next
        ' Also deal with removing items to scenarios that should no longer be in the scenarios
        ' two parts first; in parent, if a general scenario group deleted, delete all children General Scenario groups with the same name
        'Second:  Now remove any scenario general groups that do not exist in the parent
        If Not GlobalMod.AllowGeneralScenarioGroups Then
            'Special situation arrising is when a scenario had a group, then deletes the group then does a shift delete on the group
            'The group is gone in the parent scenario and the current scenario.  But the scenario group holding the old group still is member of scenario and all children scenrios.
            Dim SomeGroupsWereAdded As Boolean = False
            For G = 1 To COMPDATA.WkspGroups.NumGroups()
                If COMPDATA.WkspGroups(G).GroupType = CGroup.grouptypeEnum.grouptypeGeneral Then
                    'these were already added above.  Now remove from the children, all cousin scenarios ; grand cousin scenarios, great grand cousins etc (any parent with a different path) all the way to the last child
                    For I = 1 To COMPDATA.ScenarioMgr.NumScenarios
                        ' The current scenario already received every workspace group in the loop
                        ' above.
                        If I <> COMPDATA.ScenarioMgr.CurrentNumber Then
                            ' first remove group from all settings for the cousin, grand cousin etc (everyone not a blood relative)
                            GroupIndex = COMPDATA.ScenarioMgr.Scenario(I).GetScenarioGroupIndex(COMPDATA.WkspGroups(G).GroupName, CGroup.grouptypeEnum.grouptypeGeneral)
                            ' An existing general group is emptied and then re-parsed from the
                            ' workspace group, so it ends up matching the workspace data exactly.
                            If GroupIndex > 0 Then
                                'set all busbars & pipes from scenario group to false; group effectively is non existant in scenario
                                COMPDATA.ScenarioMgr.Scenario(I).ScenarioGroup(GroupIndex).ClearAllObjs(False)
                                'redo the group with the parent data
                                COMPDATA.ScenarioMgr.Scenario(I).ScenarioGroup(GroupIndex).ParseData(COMPDATA.WkspGroups(G).BuildData)
                            Else
                                'the new GENERAL grouptag does not exist in the deeper scenario(s); create it in the scenario
                                COMPDATA.ScenarioMgr.Scenario(I).AddScenarioGroup(COMPDATA.WkspGroups(G))
                                SomeGroupsWereAdded = True
                            End If
                        End If
                    Next
                End If
            Next
            ' Part 2 of situation: Now remove any GENERAL scenario group type that are in the scenario but not in the parent.  This could happen
            ' if a group exists in a child scenario deeper than the parent at the time the group is created
            For I = 1 To COMPDATA.ScenarioMgr.NumScenarios()
                If I <> COMPDATA.ScenarioMgr.CurrentNumber Then
                    ' Walks from the last group down. If a deletion shifts the groups above it
                    ' down, the groups not yet visited keep their indices.
                    For G = COMPDATA.ScenarioMgr.Scenario(I).NumScenarioGroups To 1 Step -1
                        tempstring = COMPDATA.ScenarioMgr.Scenario(I).ScenarioGroup(G).GroupName
                        ' The test is against this scenario's groups. A general group another
                        ' scenario holds that this scenario lacks is removed there.
                        If GetScenarioGroupIndex(tempstring, CGroup.grouptypeEnum.grouptypeGeneral) = 0 Then
                            COMPDATA.ScenarioMgr.Scenario(I).DeleteScenarioGroup(tempstring, CGroup.grouptypeEnum.grouptypeGeneral, True)
                        End If
                    Next
                End If
            Next
            If SomeGroupsWereAdded Then
            End If
        End If

        CompareAndBuildScenarioGroupStrings()
        SetGroupApplyForFluidGroups()

        ' Any scenario still marked dirty after the steps above has its data lines rebuilt. A
        ' scenario not marked dirty keeps its earlier lines.
        For I = 1 To COMPDATA.ScenarioMgr.NumScenarios
            If COMPDATA.ScenarioMgr.Scenario(I).ScenarioGroupDataIsDirty Then
                COMPDATA.ScenarioMgr.Scenario(I).CompareAndBuildScenarioGroupStrings()
            End If
        Next
    End Sub

    Friend Sub CompareAndBuildScenarioGroupStrings()
        'builds the ScenarioGroupDataLine string variables that are used to show in USERMOD
        'the parent scnarioi CScenario is compared to THIS scenario to produce the strings

        'The scenario group will be one of three types:
        'Inherited; all contents identical to parent
        '  Note that the former ModOpInherited flag is no longer used;  instead this situation is flagged by a lack of any ScenarioGroupDataLines for
        '     a scenario group
        ' Changed; For simple fluid and simple NON fluid groups, contents added (or removed, or changed)
        ' New; For special groups only under this type (2)
        ' Deleted; for both simple and special groups (1 & 2)  Deleted could be FALSE if shift is used.

        'Note that we can never delete a SIMPLE group from a scenario.  If a SIMPLE group is deleted,
        ' scenario groups that exist will be changed to reflect their parent settings.
        ' SIMPLE groups can only be inherited or changed from (or to) their parents / never deleted

        Dim PartsRemoved() As Integer
        Dim NumPartsRemoved As Integer
        Dim I As Integer
        Dim ParentScenarioIndex As Integer
        Dim CurrentScenarioGroupIndex As Integer
        Dim TempGroup As New CGroup
        Dim G As Integer
        Dim PartsChanged As Boolean

        Dim PipeIndexList As SortedList(Of Integer, Integer)
        Dim JctIndexList As SortedList(Of Integer, Integer)

        Dim PipeCounter As Integer

        Dim PipesChanged As Boolean
        Dim ScenarioIsFound() As Boolean

        ' Indexed 1 to NumScenarioGroups, matching mvarScenarioGroup. Element 0 is unused.
        ReDim ScenarioIsFound(NumScenarioGroups)
        'First:  clear all of this scenario's group datalines
        ClearScenarioGroupDataLines()

        ParentScenarioIndex = COMPDATA.ScenarioMgr.GetScenarioIndex(Parent)
        ' Without a parent there is nothing to compare against, so the scenario keeps no data
        ' lines and is marked clean.
        If ParentScenarioIndex = 0 Then
            GoTo SetNotDirty
        End If

        'if this is disconnected, all groups are new
        If DisconnectedFlag Then
            For G = 1 To NumScenarioGroups
                If mvarScenarioGroup(G).GroupType = CGroup.grouptypeEnum.grouptypeGeneral And GlobalMod.AllowGeneralScenarioGroups = False Then
                    Continue For
                End If

                With mvarScenarioGroup(G)
                    mvarScenarioGroupDataLineTitle.Add("Group " & CStr(NumScenarioGroupDataLines + 1))
                    mvarScenarioGroupDataOperation.Add("DISCONNECT")
                    mvarScenarioGroupDataGroupName.Add(.GroupName)
                    mvarScenarioGroupDataGroupType.Add(.GroupType)

                    ' Each data line is operation, group name, numeric group type and build data
                    ' joined by commas, for example "DISCONNECT,<name>,<type number>,<build
                    ' data>".
                    mvarScenarioGroupDataLine.Add(mvarScenarioGroupDataOperation(NumScenarioGroupDataLines - 1))

                    mvarScenarioGroupDataLine(NumScenarioGroupDataLines - 1) = mvarScenarioGroupDataLine(NumScenarioGroupDataLines - 1) & "," & mvarScenarioGroupDataGroupName(NumScenarioGroupDataLines - 1)

                    mvarScenarioGroupDataLine(NumScenarioGroupDataLines - 1) = mvarScenarioGroupDataLine(NumScenarioGroupDataLines - 1) & "," & CStr(mvarScenarioGroupDataGroupType(NumScenarioGroupDataLines - 1))

                    mvarScenarioGroupDataLine(NumScenarioGroupDataLines - 1) = mvarScenarioGroupDataLine(NumScenarioGroupDataLines - 1) & "," & .BuildData

                End With
            Next
            GoTo SetNotDirty
        End If

        'check each group in PARENT

        For G = 1 To COMPDATA.ScenarioMgr.Scenario(ParentScenarioIndex).NumScenarioGroups
            'Find the group in its parent
            With COMPDATA.ScenarioMgr.Scenario(ParentScenarioIndex).ScenarioGroup(G)
                If .GroupType = CGroup.grouptypeEnum.grouptypeGeneral And GlobalMod.AllowGeneralScenarioGroups = False Then
                    ' When general groups are not allowed per scenario, they are only marked
                    ' found. They never produce a CHANGED, DELETED or NEW line.
                    CurrentScenarioGroupIndex = GetScenarioGroupIndex(.GroupName, .GroupType) 'a general group that is type simple, but has the same name as a general group type
                    ' could be indicated here
                    If CurrentScenarioGroupIndex > 0 Then
                        ScenarioIsFound(CurrentScenarioGroupIndex) = True
                    End If
                Else
                    'find the group in the current scenario
                    CurrentScenarioGroupIndex = GetScenarioGroupIndex(.GroupName, .GroupType)
                    If CurrentScenarioGroupIndex > 0 Then
                        ' Tags are the keys. SortedList.Add throws on a duplicate key, so each
                        ' pipe or joint tag may appear only once per group.
                        PipeIndexList = New SortedList(Of Integer, Integer)
                        JctIndexList = New SortedList(Of Integer, Integer)
                        For PipeCounter = 1 To .NumPipes
                            PipeIndexList.Add(.PipeTag(PipeCounter), PipeCounter)
                        Next PipeCounter
                        'we now have all pipes and joints that used to be in the group
                        'check if any pipes were deleted, added and or changed
                        For PipeCounter = 1 To mvarScenarioGroup(CurrentScenarioGroupIndex).NumPipes
                            If WORKMOD.PipeIndexFromTag(mvarScenarioGroup(CurrentScenarioGroupIndex).PipeTag(PipeCounter)) > 0 Then
                                JctIndexList.Add(mvarScenarioGroup(CurrentScenarioGroupIndex).PipeTag(PipeCounter), PipeCounter)
                            End If
                        Next
                        PipesChanged = False
                        CommonNumbers.CompareLists(PipeIndexList, JctIndexList, NumPartsRemoved, PartsRemoved)
                        If NumPartsRemoved > 0 Then
                            ' TempGroup is reused for every parent group in this loop. It is
                            ' reloaded from this scenario's group and emptied before use, so it
                            ' carries this group's name and type and holds only the differing
                            ' pipes.
                            PipesChanged = True
                            'partsremoved hold indices from this scenario group that were not in the parent scenario group
                            TempGroup.ParseData(mvarScenarioGroup(CurrentScenarioGroupIndex).BuildData)
                            'now we have a duplicate of the deeper scenario group
                            'add the new parts to TEMPGROUP
                            TempGroup.ClearAllObjs(False)
                            For I = 1 To NumPartsRemoved
                                TempGroup.AddPipe(PartsRemoved(I))
                            Next
                        End If
                        'now check JOINTs for changes/deletions/additions as we did above with pipes
                        PipeIndexList.Clear()
                        JctIndexList.Clear()
                        For PipeCounter = 1 To .NumJcts
                            PipeIndexList.Add(.JctTag(PipeCounter), PipeCounter)
                        Next PipeCounter
                        'we now have all pipes and joints that SHOULD be in the scenario group
                        'check if any pipes were deleted, added and or changed
                        For PipeCounter = 1 To mvarScenarioGroup(CurrentScenarioGroupIndex).NumJcts
                            JctIndexList.Add(mvarScenarioGroup(CurrentScenarioGroupIndex).JctTag(PipeCounter), PipeCounter)
                        Next

                        PartsChanged = False
                        CommonNumbers.CompareLists(PipeIndexList, JctIndexList, NumPartsRemoved, PartsRemoved)
                        If NumPartsRemoved > 0 Then
                            PartsChanged = True
                            ' When pipes already differed, TempGroup already holds this group's
                            ' pipe differences; reloading and clearing it here would discard them,
                            ' so it is prepared only when the joint comparison is the first to
                            ' find a change.
                            If Not PipesChanged Then
                                'partsremoved hold indices from this scenario group that were not in the parent scenario group
                                TempGroup.ParseData(mvarScenarioGroup(CurrentScenarioGroupIndex).BuildData)
                                'now we have a duplicate of the deeper scenario group
                                'add the new parts to TEMPGROUP
                                TempGroup.ClearAllObjs(False)
                            End If
                            For I = 1 To NumPartsRemoved
                                TempGroup.AddJct(PartsRemoved(I))
                            Next
                        End If

                        If PipesChanged Or PartsChanged Then
                            'the group had objects removed or changed
                            mvarScenarioGroupDataLineTitle.Add("Group " & CStr(NumScenarioGroupDataLines + 1))
                            mvarScenarioGroupDataOperation.Add("CHANGED")
                            mvarScenarioGroupDataGroupName.Add(TempGroup.GroupName)
                            mvarScenarioGroupDataGroupType.Add(TempGroup.GroupType)

                            mvarScenarioGroupDataLine.Add(mvarScenarioGroupDataOperation(NumScenarioGroupDataLines - 1))

                            mvarScenarioGroupDataLine(NumScenarioGroupDataLines - 1) = mvarScenarioGroupDataLine(NumScenarioGroupDataLines - 1) & "," & mvarScenarioGroupDataGroupName(NumScenarioGroupDataLines - 1)

                            mvarScenarioGroupDataLine(NumScenarioGroupDataLines - 1) = mvarScenarioGroupDataLine(NumScenarioGroupDataLines - 1) & "," & CStr(mvarScenarioGroupDataGroupType(NumScenarioGroupDataLines - 1))

                            mvarScenarioGroupDataLine(NumScenarioGroupDataLines - 1) = mvarScenarioGroupDataLine(NumScenarioGroupDataLines - 1) & "," & TempGroup.BuildData

                        End If
                        ' Marking the group found keeps the second pass from writing it again as
                        ' NEW.
                        ScenarioIsFound(CurrentScenarioGroupIndex) = True
                    Else
                        ' The parent's group is absent here, so it is recorded as DELETED with
                        ' name and type only and no build data.
                        mvarScenarioGroupDataLineTitle.Add("Group " & CStr(NumScenarioGroupDataLines + 1))
                        mvarScenarioGroupDataOperation.Add("DELETED")
                        mvarScenarioGroupDataGroupName.Add(.GroupName)
                        mvarScenarioGroupDataGroupType.Add(.GroupType)

                        mvarScenarioGroupDataLine.Add(mvarScenarioGroupDataOperation(NumScenarioGroupDataLines - 1))

                        mvarScenarioGroupDataLine(NumScenarioGroupDataLines - 1) = mvarScenarioGroupDataLine(NumScenarioGroupDataLines - 1) & "," & mvarScenarioGroupDataGroupName(NumScenarioGroupDataLines - 1)

                        mvarScenarioGroupDataLine(NumScenarioGroupDataLines - 1) = mvarScenarioGroupDataLine(NumScenarioGroupDataLines - 1) & "," & CStr(mvarScenarioGroupDataGroupType(NumScenarioGroupDataLines - 1))

                        mvarScenarioGroupDataLine(NumScenarioGroupDataLines - 1) = mvarScenarioGroupDataLine(NumScenarioGroupDataLines - 1)
                    End If
                End If
            End With
        Next

        'check each group in SCENARIO
        For G = 1 To NumScenarioGroups
            'check if sceanrio group is still valid (will be false if deleted, above)
            If ScenarioIsFound(G) = False Then
                If mvarScenarioGroup(G).GroupType = CGroup.grouptypeEnum.grouptypeGeneral And GlobalMod.AllowGeneralScenarioGroups = False Then
                    Continue For
                End If
                With mvarScenarioGroup(G)
                    mvarScenarioGroupDataLineTitle.Add("Group " & CStr(NumScenarioGroupDataLines + 1))
                    mvarScenarioGroupDataOperation.Add("NEW")
                    mvarScenarioGroupDataGroupName.Add(.GroupName)
                    mvarScenarioGroupDataGroupType.Add(.GroupType)

                    mvarScenarioGroupDataLine.Add(mvarScenarioGroupDataOperation(NumScenarioGroupDataLines - 1))

                    mvarScenarioGroupDataLine(NumScenarioGroupDataLines - 1) = mvarScenarioGroupDataLine(NumScenarioGroupDataLines - 1) & "," & mvarScenarioGroupDataGroupName(NumScenarioGroupDataLines - 1)

                    mvarScenarioGroupDataLine(NumScenarioGroupDataLines - 1) = mvarScenarioGroupDataLine(NumScenarioGroupDataLines - 1) & "," & CStr(mvarScenarioGroupDataGroupType(NumScenarioGroupDataLines - 1))

                    mvarScenarioGroupDataLine(NumScenarioGroupDataLines - 1) = mvarScenarioGroupDataLine(NumScenarioGroupDataLines - 1) & "," & .BuildData

                End With
            End If
        Next

' Every path, including the early jumps for no parent and for a disconnected scenario, ends with
' the data marked clean.
SetNotDirty:
        ScenarioGroupDataIsDirty = False

    End Sub


    ''' <summary>
    ''' FileNum must already be open for output. ScenarioNum is used only to build the section
    ''' title.
    ''' </summary>
    Friend Sub WriteScenarioGroupSettings(ByRef FileNum As Integer, ByRef ScenarioNum As Integer)
        'create the [SCENARIO SETTINGS] section of the file

        Dim I As Integer
        Dim SectionTitle As String

        ' In EXE mode, write errors are skipped and writing continues. In other modes they are
        ' raised to the caller.
        If GlobalMod.EXE_Mode Then
            On Error Resume Next
        End If

        ' An inherited scenario has no data lines and gets no section in the file.
        If NumScenarioGroupDataLines = 0 Then
            Exit Sub
        End If

        ' Scenario 1 gets the plain section title. Every other scenario's title carries its number
        ' and name.
        If ScenarioNum = 1 Then 'this is the parent to all other scenarios
            SectionTitle = "[GROUP SETTINGS]"
        Else
            SectionTitle = "[GROUP SETTINGS -- SCENARIO #" & ToSTR(ScenarioNum) & " -- " & Name & "]"
        End If
        PrintLine(FileNum, "")
        PrintLine(FileNum, SectionTitle)

        For I = 0 To NumScenarioGroupDataLines - 1
            ' Written as "Group 1= CHANGED,<name>,<type number>,<build data>".
            PrintLine(FileNum, mvarScenarioGroupDataLineTitle(I) & "= " & mvarScenarioGroupDataLine(I))
        Next
    End Sub

    Friend Sub ResetGroupManagerToScenario(ByRef LocalGroupManager As CGroupManager, ByVal ResetFluidGroupApply As Boolean)
        'sets the local group manager to the current scenario settings

        Dim G As Integer
        Dim ResultOK As Boolean
        Dim tempstring As String

        ' The local manager is replaced entirely by this scenario's groups. Any group it held
        ' before is lost.
        LocalGroupManager.ClearAllGroups()

        For G = 1 To NumScenarioGroups
            tempstring = mvarScenarioGroup(G).BuildData
            ResultOK = LocalGroupManager.AddGroup(mvarScenarioGroup(G).GroupName, mvarScenarioGroup(G).GroupType, False)
            If ResultOK Then
                ' The parsed data goes to the last group, so this relies on AddGroup appending. A
                ' group that AddGroup rejects is skipped and its data is dropped.
                LocalGroupManager.Group(LocalGroupManager.NumGroups).ParseData(tempstring)
            End If
        Next

    End Sub

    Private Sub SetGroupApplyForFluidGroups()
    End Sub

    Friend Property ScenarioGroupDataIsDirty() As Boolean
        Get
            Return mvarScenarioGroupDataIsDirty
        End Get
        Set(ByVal value As Boolean)
            mvarScenarioGroupDataIsDirty = value
            ' Only a True value touches the saved flag. It marks the model unsaved and requires
            ' output to be erased. Setting False leaves the flag as it was.
            If value Then
                GlobalMod.ModelSavedFlag = GlobalMod.ModelSaveFlagEnum.modelNotSavedEraseOutputRequired
            End If
        End Set
    End Property

    Friend Sub ChangeScenarioGroupTag(ByVal ObjType As COMPDATA.objtypesEnum, ByVal OldTag As Integer, ByRef NewTag As Integer)
        'check if the old tag occurs in this scenario and group ; if so 1st delete the old one, then change the tag to newtag

        Dim GroupLoop As Integer
        Dim ChangesWereMade As Boolean

        'note group index CANNOT be ZERO
        ChangesWereMade = False
        ' Only this scenario's groups change. Descendant scenarios are not visited.
        For GroupLoop = 1 To NumScenarioGroups
            Select Case ObjType
                Case COMPDATA.objtypesEnum.objtypePipe
                    If mvarScenarioGroup(GroupLoop).IsPipeInGroup(OldTag) Then
                        mvarScenarioGroup(GroupLoop).RemovePipe(OldTag, False)
                        ' A NewTag of 0 or less only removes the object.
                        If NewTag > 0 Then
                            mvarScenarioGroup(GroupLoop).AddPipe(NewTag)
                        End If
                        ChangesWereMade = True
                    End If
                Case COMPDATA.objtypesEnum.objtypeJct
                    If mvarScenarioGroup(GroupLoop).IsJctInGroup(OldTag) Then
                        mvarScenarioGroup(GroupLoop).RemoveJct(OldTag, False)
                        If NewTag > 0 Then
                            mvarScenarioGroup(GroupLoop).AddJct(NewTag)
                        End If
                        ChangesWereMade = True
                    End If
            End Select
        Next

        ' The dirty flag is set only when some group actually held the old tag.
        If ChangesWereMade Then
            ScenarioGroupDataIsDirty = True
        End If
    End Sub

    Friend Sub ClearScenarioGroupDataLines()
        'This could be used by either CASENEXCEL, or PRINTING.

        mvarScenarioGroupDataLineTitle.Clear()
        mvarScenarioGroupDataLine.Clear()
        mvarScenarioGroupDataOperation.Clear()
        mvarScenarioGroupDataGroupName.Clear()
        mvarScenarioGroupDataGroupType.Clear()

        'No need to redim for this, simple grows with addition, and is zeroed on clear.

    End Sub


    Friend Sub UpdateGroupsOnPipeJctDelete(ByVal ObjType As COMPDATA.objtypesEnum, ByVal DeletedTag As Integer, ByVal DeletedIndex As Integer, ByVal RemoveFromChildren As Boolean)
        'deletes a jct or pipe from all  scenreio groups

        Dim I As Integer
        Dim J As Integer

        Select Case ObjType
            Case COMPDATA.objtypesEnum.objtypePipe
                For I = 1 To NumScenarioGroups
                    If ScenarioGroup(I).IsPipeInGroup(DeletedTag) Then
                        ScenarioGroup(I).RemovePipe(DeletedTag, True) 'last argument indicates we will delete obj from a scenario  as well
                    End If
                Next
            Case COMPDATA.objtypesEnum.objtypeJct
                For I = 1 To NumScenarioGroups
                    If ScenarioGroup(I).IsJctInGroup(DeletedTag) Then
                        ScenarioGroup(I).RemoveJct(DeletedTag, True) 'last argument indicates we will delete obj from a scenario  as well
                    End If
                Next
        End Select


        ' Descendants repeat the removal. Disconnected descendants are excluded, so their groups
        ' keep the object.
        If RemoveFromChildren Then
            For J = 1 To COMPDATA.ScenarioMgr.NumScenarios
                'THIS NEXT LINE IMPLEMENTS AN IMPORTANT RULE: Disconnected scenarios groups are ALWAYS unique / independent from
                'the parents and all children and grandparents and grandchildren.
                'thus we do not either change /or delet objects from disconnected scenarios when a scenario is
                'deleted from its parent
                If COMPDATA.ScenarioMgr.IsScenarioADescendantOf(COMPDATA.ScenarioMgr.Scenario(J).FullPath, FullPath) And COMPDATA.ScenarioMgr.Scenario(J).DisconnectedFlag = False Then
                    COMPDATA.ScenarioMgr.Scenario(J).UpdateGroupsOnPipeJctDelete(ObjType, DeletedTag, DeletedIndex, True)
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Clears deleted objects from this scenario's groups and from every connected descendant.
    ''' Disconnected descendants are skipped.
    ''' </summary>
    Friend Sub ClearDeletedScenarioGroupObjs()
        Dim G As Integer
        Dim I As Integer

        For G = 1 To Me.NumScenarioGroups
            ScenarioGroup(G).ClearDeletedObjs()
        Next

        For I = 1 To COMPDATA.ScenarioMgr.NumScenarios
            If COMPDATA.ScenarioMgr.IsScenarioADescendantOf(COMPDATA.ScenarioMgr.Scenario(I).FullPath, FullPath) And COMPDATA.ScenarioMgr.Scenario(I).DisconnectedFlag = False Then
                COMPDATA.ScenarioMgr.Scenario(I).ClearDeletedScenarioGroupObjs()
            End If
        Next

    End Sub

    Friend Sub UnDeleteObj(ByVal ObjType As COMPDATA.objtypesEnum, ByVal UnDeletedTag As Integer)
        'called when ObjType is undeleted -- make the objtype active
        'note the calling routine in COmpdata UnDeleteObj calls this afterr this
        ' It deletes entered data of any scenario groups the object is in.  That process
        ' needs to occur for all descendant scenarios as well
        ' search for objs that are not to be there
        'by setting their active flag (that COMPDATA uses to search for a true) to false

        Dim G As Integer
        Dim I As Integer

        ' The same undelete runs on every connected descendant below. Disconnected descendants
        ' keep their own group data.
        For G = 1 To Me.NumScenarioGroups
            ScenarioGroup(G).UnDeleteObj(ObjType, UnDeletedTag)
        Next

        For I = 1 To COMPDATA.ScenarioMgr.NumScenarios
            If COMPDATA.ScenarioMgr.IsScenarioADescendantOf(COMPDATA.ScenarioMgr.Scenario(I).FullPath, FullPath) And COMPDATA.ScenarioMgr.Scenario(I).DisconnectedFlag = False Then
                COMPDATA.ScenarioMgr.Scenario(I).UnDeleteObj(ObjType, UnDeletedTag)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Reads the ExportItemIDs line of the given scenario and merges its IDs into LocalApplyList.
    ''' </summary>
    Private Sub BuildExcelExportApplyInfo(ByRef ScenarioIndex As Integer, ByRef LocalApplyList As List(Of Integer), ByRef ErrLocation As String)
        Dim bRet As Boolean
        Dim tempstring As String

        'Pass in a list to holdreturns
        If GlobalMod.EXE_Mode Then
            On Error Resume Next
        End If
        ErrLocation = ""
        Dim Argcount As Integer
        Dim J As Integer
        Dim sepLTE As Integer

        ' An index of 0 reads from this scenario itself, not from one held by the scenario
        ' manager.
        If ScenarioIndex = 0 Then
            SendDataToReadMod(-5)
        Else
            COMPDATA.ScenarioMgr.Scenario(ScenarioIndex).SendDataToReadMod(-5)
        End If

        GetInputLine("ExportItemIDs", Argcount, tempstring, ErrLocation)
        If Argcount = 0 And bRet Then
            Exit Sub
        End If
        If Argcount > 0 Then
            Dim NumApplyObjs As Integer
            Dim ApplyNum As Integer
            Dim ErrNum As Integer
            Dim position As Integer = 1
            GetIntegerData(tempstring, position, sepLTE, NumApplyObjs, ErrNum)
            If ErrNum = 0 Then
                For J = 1 To NumApplyObjs
                    GetIntegerData(tempstring, position, sepLTE, ApplyNum, ErrNum)
                    ' A parse error stops reading. IDs already added or removed before the error
                    ' stay applied.
                    If ErrNum <> 0 Then
                        Exit For
                    End If
                    ' Positive IDs are added once, with no duplicates. A negative ID removes its
                    ' absolute value. Zero is ignored. This mirrors the positive/negative change
                    ' list built in UpdateCurrentScenarioExcelExportApplyInfo.
                    If ApplyNum > 0 Then
                        If Not LocalApplyList.Contains(ApplyNum) Then
                            LocalApplyList.Add(ApplyNum)
                        End If
                    ElseIf ApplyNum < 0 Then
                        ApplyNum = Math.Abs(ApplyNum)
                        LocalApplyList.Remove(ApplyNum)
                    End If
                Next
            End If
        End If

        If bRet = False Then
            ErrLocation = ""
        End If
    End Sub

    Friend Sub UpdateCurrentScenarioExcelExportApplyInfo(Optional ByRef ForceFullBuild As Boolean = False)
        '  For efficiency we use Only changes sent to children because only these will change.
        ' Also for efficiency ONLY CHANGES are sent.
        Dim DoFullList As Boolean
        Dim ApplyListLocal As List(Of Integer)
        Dim ApplyListLocalChanges As New List(Of Integer)
        Dim ApplyNum As Integer
        Dim NumDeleted As Integer

        ' Cleared first so an earlier build's entry does not persist. Dictionary.Add would
        ' otherwise throw on the existing key.
        mvarExcelExportApplyData.Clear()
        DoFullList = False

        ' The root scenario, a forced build and a disconnected scenario store the full applied
        ' list. Otherwise only the differences from the parent are stored: a positive ID is newly
        ' applied and a negative ID is no longer applied. For example, parent {1,2,3} and current
        ' {2,3,5} give changes 5,-1.
        If COMPDATA.ScenarioMgr.GetScenarioIndex(FullPath) = 1 Then
            DoFullList = True
        ElseIf ForceFullBuild Then
            DoFullList = True
        ElseIf DisconnectedFlag Then
            DoFullList = True
        End If


        ApplyListLocal = GlobalMod.ExcelExportMgr.GetListofAppliedItemIDs

        If DoFullList Then 'full list, resends data ot list
            ' This makes ApplyListLocalChanges refer to the same list object as ApplyListLocal,
            ' not a copy, so any later change to one shows in the other.
            ApplyListLocalChanges = ApplyListLocal
        Else 'partial list (for efficiency) resends only changes
            For Each ApplyNum In ApplyListLocal
                If Not mvarParentExcelExportApply.Contains(ApplyNum) Then
                    ApplyListLocalChanges.Add(ApplyNum)
                End If
            Next

            For Each NumDeleted In mvarParentExcelExportApply
                If Not ApplyListLocal.Contains(NumDeleted) Then
                    ApplyListLocalChanges.Add(0 - NumDeleted)
                End If
            Next
        End If

        ' When there are no changes, no ExportItemIDs entry is stored at all.
        If ApplyListLocalChanges.Count > 0 Then
            mvarExcelExportApplyData.Add("ExportItemIDs", CommonStrings.ConvertListToCommaSepString(ApplyListLocalChanges, True))
        End If

    End Sub

    Friend Sub SetExcelExportSameAsParent()
        'clear all excel export applies in EE manager
        For Each S As CExcelExportItem In GlobalMod.ExcelExportMgr.GetExcelExportItemList
            S.ApplyToExport = False
        Next
        'clears this since we are abouyt to copy
        'value types for the list, so copy and set

        CommonControls.CopyListToList(mvarParentExcelExportApply, mvarScenarioExcelExportApply)
        GlobalMod.ExcelExportMgr.SetAppliedItemIDsFromList(mvarScenarioExcelExportApply)
    End Sub


    Friend Function GetScenarioCostCalcMode() As GlobalMod.costcalcmodeEnum
        'gets the cost mode for this scenario
        Return CType(ScenarioCostCalcMode, GlobalMod.costcalcmodeEnum)
    End Function

    ''' <summary>
    ''' Reuses the list when its count already equals NewCount, and rebuilds it otherwise. False is
    ''' stored as 0 in the integer list.
    ''' </summary>
    Private Sub ResetDoneFlag(ByRef LocalGenericList As List(Of Integer), ByVal NewCount As Integer)
        Dim I As Integer
        Dim J As Integer
        If LocalGenericList.Count = NewCount Then
            For I = 0 To NewCount - 1
                LocalGenericList(I) = False
            Next I
        Else
            LocalGenericList.Clear()
            For J = 0 To NewCount - 1
                LocalGenericList.Add(False)
            Next J
        End If
    End Sub

    ''' <summary>
    ''' Resizes the list to exactly LocalCount. Added entries are always "", and ClearList also
    ''' blanks the entries that remain. For example, 5 entries with LocalCount 3 drops the last 2.
    ''' </summary>
    Private Sub EnsureStringListCount(ByRef LocalGenericStringList As List(Of String), ByVal LocalCount As Integer, ByVal ClearList As Boolean)
        'counts lists ; if new counts is greater than ; last elements that get returned by getlinebyindex are added but should be cleared if specified
        Dim K As Integer

        If LocalGenericStringList.Count = LocalCount Then
            If ClearList Then
                For K = 0 To LocalCount - 1
                    LocalGenericStringList(K) = ""
                Next
            End If
        ElseIf LocalGenericStringList.Count < LocalCount Then
            If ClearList Then
                'these alread exists and just needs clear sent
                For K = 0 To LocalGenericStringList.Count - 1
                    LocalGenericStringList(K) = ""
                Next
            End If
            'add the ones we need
            For K = LocalGenericStringList.Count To LocalCount - 1
                LocalGenericStringList.Add("")
            Next
        Else
            LocalGenericStringList.RemoveRange(LocalCount, LocalGenericStringList.Count - LocalCount)
            If ClearList Then
                For K = 0 To LocalGenericStringList.Count - 1
                    LocalGenericStringList(K) = ""
                Next
            End If
        End If
    End Sub

End Class
