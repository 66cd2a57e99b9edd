Option Explicit On

Imports System.Text
Partial Class CScenarioManager

#Region "Fields"

    ' These variables are used when reading in a file of parent jcts and pipes
    ' to allow scenario to inherit certain junctions and pipes

    ' The disconnected scenario flag is included in the scenario name for both JCT and PIPE List files
    Private Const DisconnectedScenarioTag As String = " (*)"

#End Region
    Friend Function CloneScenario(ByVal ChildScenarioIndex As Integer, ByRef NewParentPathName As String, ByRef IncludeChildren As Boolean, Optional ByRef NewCloneName As String = "") As Integer

        If EXE_Mode Then On Error Resume Next

        Dim CloneName As String
        Dim CopyingNormalScenario As Boolean
        If ChildScenarioIndex > 0 Then

            ' Copying normal scenario
            If NewCloneName.Length = 0 Then
                CloneName = mvarScenario(ChildScenarioIndex).Name
            Else
                CloneName = NewCloneName
            End If
            CopyingNormalScenario = True
        Else

            ' Copying base scenario - only the name will need to change
            ChildScenarioIndex = -ChildScenarioIndex
            CloneName = NewCloneName
            CopyingNormalScenario = False

        End If
        Dim NewScenarioCnn As Integer
        Dim NewName As String = GetNonDupName(CloneName, NewParentPathName)
        Dim NewPathName As String
        If Not String.IsNullOrEmpty(NewParentPathName) Then
            NewPathName = NewParentPathName & ScenarioPathSeparator & NewName
        Else
            NewPathName = NewName
        End If

        NewScenarioCnn = AddScenario(NewName, NewPathName, NewParentPathName, "", 0, False, False, 0, 0, False)

        Dim NewScenarioIndex As Integer = GetScenarioIndex(NewPathName)
        ' A nonzero code from AddScenario or a missing index means the add failed, and 0 is
        ' returned in place of a scenario index.
        If NewScenarioCnn <> 0 Or NewScenarioIndex = 0 Then
            Cursor.Current = Cursors.Default
            Return 0
        End If

        ' Copy my data from the Clone Scenario
        mvarScenario(NewScenarioIndex).CopyMeFrom(mvarScenario(ChildScenarioIndex), CopyingNormalScenario)
        mvarScenario(NewScenarioIndex).CopyArchiveDataFrom(ChildScenarioIndex)

        Call SetRawDataRefForScenarios(NewScenarioIndex)

        ' Check for Children of the cloned scenario to clone as well
        If IncludeChildren Then
            For i = 1 To mvarNumScenarios
                If mvarScenario(i).Parent = mvarScenario(ChildScenarioIndex).FullPath Then
                    ' Children are cloned under the new path with no explicit name, so each keeps
                    ' its own name, made unique by GetNonDupName. Their return values are not
                    ' checked.
                    NewScenarioCnn = CloneScenario(i, NewPathName, IncludeChildren)
                End If
            Next
        End If

        CloneScenario = NewScenarioIndex

    End Function
    Friend Function GetNonDupName(ByRef NewName As String, ByRef ParentPath As String, Optional ByRef ScenarioIndex As Integer = 0) As String

        '   PURPOSE:  This function checks for a scenario name that is unique for the specific scenario hierarchy.
        ''  ARGUMENTS:  ScenarioIndex  An Integer variable containing the Scenario cnn

        If EXE_Mode Then On Error Resume Next

        Dim i As Integer
        Dim NewNameDuplicated As Boolean

        Dim toCheck As String

        Dim DisconnectedFlagSet As Boolean
        ' The disconnected tag is removed before numbering so the counter goes into the base name
        ' rather than after the tag.
        Dim TagIndex As Integer = FindDisconnectTagInName(NewName)
        Dim BaseNewName As String
        If TagIndex >= 0 Then
            BaseNewName = NewName.Substring(0, TagIndex)
            DisconnectedFlagSet = True
        Else
            BaseNewName = NewName
            DisconnectedFlagSet = False
        End If

        Dim NameCount As Integer = 1
        Dim baseCheck As String = BaseNewName
        If DisconnectedFlagSet Then baseCheck = baseCheck & DisconnectedScenarioTag
        Do
            If Not String.IsNullOrEmpty(ParentPath) Then
                toCheck = ParentPath & ScenarioPathSeparator & baseCheck
            Else
                toCheck = baseCheck
            End If

            NewNameDuplicated = False
            For i = 1 To mvarNumScenarios
                ' ScenarioIndex is skipped so that a scenario being renamed does not clash with
                ' its own current path. The default of 0 matches no scenario, because indexes
                ' start at 1.
                If mvarScenario(i).FullPath = toCheck And i <> ScenarioIndex Then
                    NewNameDuplicated = True
                    NameCount = NameCount + 1
                    ' The first suffix is (2), and the scan restarts from the first scenario after
                    ' each hit. For example, if "Wet" and "Wet(2)" already exist under the same
                    ' parent, the result is "Wet(3)". The disconnected tag goes after the suffix,
                    ' as in "Wet(2) (*)".
                    baseCheck = BaseNewName & "(" & ToSTR(NameCount) & ")"
                    If DisconnectedFlagSet Then baseCheck = baseCheck & DisconnectedScenarioTag
                    Exit For
                End If
            Next i
        Loop Until NewNameDuplicated = False

        Return baseCheck

    End Function
    Friend Function DoesCurrentHaveDataAvailable() As Boolean

        If EXE_Mode Then On Error Resume Next

        DoesCurrentHaveDataAvailable = mvarScenario(mvarCurrentNumber).IsThereOutputDataAvailable

    End Function
    Private Sub UpdateCurrentName(ByRef OldPath As String, ByRef NewPath As String, ByRef CalledFromScenarioManagerForm As Boolean)

        If EXE_Mode Then On Error Resume Next

        ' This routine updates the Current scenario's name when it is changed in the scenario manager.

        If mvarCurrentPathName = OldPath Then
            For i = 1 To MaxJctIndex
                If JctObj(i).ScenarioName = OldPath Then JctObj(i).ScenarioName = NewPath
            Next i
            For i = 1 To MaxPipeIndex
                If PipeObj(i).ScenarioName = OldPath Then PipeObj(i).ScenarioName = NewPath
            Next i
            CurrentPathName = NewPath
            If CalledFromScenarioManagerForm Then
                FORMMDI.displayStatus(GetTrimmedScenarioName(mvarCurrentPathName, "Scenario: "))
            End If
        End If

    End Sub

    Friend Sub GetParentJctInfo(ByRef Index As Integer, ByRef Tag As Integer, ByRef DataString As String)

        If EXE_Mode Then On Error Resume Next

        ' This routine will return the parent jct list info on an indexed junction

        If Index > 0 And Index <= NumParentJcts Then
            Tag = mvarParentJctTags(Index)
            DataString = mvarParentJctData(Index)
        End If

    End Sub
    Friend Sub GetParentPipeInfo(ByRef Index As Integer, ByRef Tag As Integer, ByRef DataString As String)

        If EXE_Mode Then On Error Resume Next

        ' This routine will return the parent pipe list info on an indexed pipe

        If Index > 0 And Index <= NumParentPipes Then
            Tag = mvarParentPipeTags(Index)
            DataString = mvarParentPipeData(Index)
        End If

    End Sub

    Friend Sub GetScenarioAncestor(ByRef RefScenarioIndex As Integer, ByRef AncestorPosition As Integer, ByRef AncestorPath As String, ByRef AncestorIndex As Integer)

        ' This function returns the path name and index of a nth ancestor for a given Reference Scenario

        If EXE_Mode Then On Error Resume Next

        Dim CurScenarioIndex As Integer = RefScenarioIndex
        Dim i As Integer = 0

        Dim ParentPath As String

        ' The walk stops with an empty path and index 0 if the chain ends, or a parent path is not
        ' registered, before reaching AncestorPosition. With position 0 the reference scenario's
        ' own index is returned.
        While i < AncestorPosition
            ParentPath = mvarScenario(CurScenarioIndex).Parent
            If String.IsNullOrWhiteSpace(ParentPath) Then
                AncestorPath = ""
                AncestorIndex = 0
                Return
            End If
            CurScenarioIndex = GetScenarioIndex(ParentPath)
            i += 1
            If CurScenarioIndex <= 0 Then
                AncestorPath = ""
                AncestorIndex = 0
                Return
            End If
        End While

        AncestorPath = ParentPath
        AncestorIndex = CurScenarioIndex

    End Sub


    Friend Function GetScenarioIndex(ByRef ScenarioPathName As String) As Integer

        If EXE_Mode Then On Error Resume Next

        Dim ScenarioCnn As Integer

        ' Indexes start at 1, so 0 means the path is not registered.
        If mvarScenarioNameIndexDictionary.ContainsKey(ScenarioPathName) Then
            ScenarioCnn = mvarScenarioNameIndexDictionary(ScenarioPathName)
        Else
            ScenarioCnn = 0
        End If

        GetScenarioIndex = ScenarioCnn

    End Function

    ''' <summary>
    ''' Returns -1 when two scenarios share the simple name in different branches, and 0 when no
    ''' scenario has it.
    ''' </summary>
    Friend Function GetScenarioIndexFromSimpleName(ByVal ScenarioNameOnly As String) As Integer

        Dim ScenarioCandidateIndex As Integer = 0

        For i = 1 To mvarNumScenarios
            If mvarScenario(i).Name = ScenarioNameOnly Then

                ' Found the first match
                If ScenarioCandidateIndex = 0 Then

                    ScenarioCandidateIndex = i

                Else

                    ' Found a second match to the simple name - this is potentially ambiguous
                    Return -1

                End If
            End If
        Next

        ' This will return the first candidate or zero if no match was found
        Return ScenarioCandidateIndex

    End Function


    Friend Function GetScnearioGeneration(ByVal ScenarioPathName As String) As Integer

        ' The generation is the count of separators. For example, "A/B/C" gives 2 and a top-level
        ' name gives 0.
        Dim pathTokens() As String = ScenarioPathName.Split("/"c)
        Dim generation As Integer = pathTokens.Length - 1
        Return generation

    End Function

    Friend Sub PromoteChild(ByRef ChildScenarioIndex As Integer, ByRef CalledFromScenarioManagerForm As Boolean)

        If EXE_Mode Then On Error Resume Next

        ' NOTE:  This routine assumes that you are promoting the child scenario only one level.

        Dim GrandParentIndex As Integer
        Dim GrandParentPath As String
        ' Position 2 is the grandparent. A zero index means there is no grandparent, so a
        ' top-level scenario or its direct child cannot be promoted.
        GetScenarioAncestor(ChildScenarioIndex, 2, GrandParentPath, GrandParentIndex)
        If GrandParentIndex = 0 Then
            ' I should never get here, but return if it happens
            Return
        End If

        ' Remove from Dictionaries
        mvarScenarioHierarchyDictionary(mvarScenario(ChildScenarioIndex).Parent).Remove(mvarScenario(ChildScenarioIndex).FullPath)
        For Each DescendantName As String In mvarScenarioHierarchyDictionary(mvarScenario(ChildScenarioIndex).FullPath)

            mvarScenarioHierarchyDictionary(mvarScenario(ChildScenarioIndex).Parent).Remove(DescendantName)
        Next

        Cursor.Current = Cursors.WaitCursor

        mvarScenario(ChildScenarioIndex).ResetDataAsChildOf(GrandParentIndex, CalledFromScenarioManagerForm, False)

        Cursor.Current = Cursors.Default

    End Sub
    Friend Function InsertScenaroAbove(ByRef SelectedScenarioIndex As Integer, ByVal NewScenarioName As String) As Integer

        If SelectedScenarioIndex < 1 Or SelectedScenarioIndex > mvarNumScenarios Then
            Return 0
        End If

        ' SAVE THE OLD PATH, PARENT PATH, AND SCENARIO NAME FOR THE OLD "SELECTED" SCENARIO
        Dim ScenarioName = Scenario(SelectedScenarioIndex).Name
        Dim OldScenarioPath As String = Scenario(SelectedScenarioIndex).FullPath

        ' Rename the selected scenario - Everything it
        Call RenameScenario(SelectedScenarioIndex, NewScenarioName, False, True, False)


        ' ADD THE NEW BASE SCENARIO ABOVE THE OLD BASE SCENARIO 
        ' (from AddBaseScenarioAtStartup(ByRef ChangeFlag As Integer) As Integer)

        Dim ParentPath As String = Scenario(SelectedScenarioIndex).FullPath
        Dim ParentIndex As Integer = SelectedScenarioIndex
        Dim NewScenarioCnn As Integer
        Dim NewScenarioIndex As Integer
        Dim NewPathName As String
        ' The new scenario takes the selected scenario's original name one level below it, so the
        ' old subtree ends up under a new level above. For example, "Base" renamed to "Top" gives
        ' the new path "Top/Base" with "/" as the separator.
        NewPathName = ParentPath & ScenarioPathSeparator & ScenarioName
        NewScenarioCnn = AddScenario(ScenarioName, NewPathName, ParentPath, Scenario(ParentIndex).Notes, Scenario(ParentIndex).DisconnectedFlag, Scenario(ParentIndex).IncludeInBatchFile, True, 0, 0, False)


        ' FINALIZE THINGS AND RETURN THE NEW SCENARIO INDEX
        NewScenarioIndex = GetScenarioIndex(NewPathName)
        If NewScenarioCnn <> 0 Or NewScenarioIndex = 0 Then
            Cursor.Current = Cursors.Default
            Return 0
        End If

        ' Initialize and Copy MY DEFAULT Common Block Arrays to MY Data Arrays for the New Base Scenario
        mvarScenario(NewScenarioIndex).CopyMeFrom(mvarScenario(ParentIndex), False)
        mvarScenario(NewScenarioIndex).CopyArchiveDataFrom(ParentIndex)

        Call SetRawDataRefForScenarios(NewScenarioIndex)

        ' Add any lines from the Scenario_List_File.SLF that are children to the NEW BASE scenario

        ' Renameing the scenario changed the scenario index
        Call ChangePathsOnRename(OldScenarioPath, NewPathName, True, NewScenarioIndex)


        ' If the new scenario above the original Base Scenario is named "Base Scenario",
        ' ask the user whether to rename the original Base Scenario. If yes, then do it.
        If SelectedScenarioIndex = 1 And mvarScenario(NewScenarioIndex).Name = "Base Scenario" Then
            Dim IAmSure As DialogResult = ShowMessage("A new scenario was inserted above the original Base Scenario. Would you like to change the name of the original Base Scenario?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button2, Nothing)
            If IAmSure = System.Windows.Forms.DialogResult.Yes Then
                Dim RenameBaseForm As NameForm = New NameForm
                With RenameBaseForm
                    .Text = "Rename Original Base Scenario"
                    .LBL_Header.Text = "New Name for Original Base Scenario"
                    ' The separator is blocked in names because it would split the path into extra
                    ' levels.
                    .CharsNotAllowed = COMPDATA.ScenarioMgr.ScenarioPathSeparator
                    If SelectedScenarioIndex = 1 Then
                        .DontAllowOnlyNumericNames = True
                    End If
                    Dim RenameBaseFormResult As DialogResult = .ShowDialog()
                    If RenameBaseFormResult = System.Windows.Forms.DialogResult.OK Then
                        Dim NewName As String = .TXT_Name.Text.Trim
                        Call RenameScenario(NewScenarioIndex, NewName, False, False)
                    End If
                End With
            End If
        End If

        Return NewScenarioIndex

    End Function

    ''' <param name="Index">Index of the Scenario in the Manager</param>
    ''' <param name="NewName">The new name</param>
    ''' <param name="ForceRename">Function insures a unique name by automaticaly appending a version number ' # if required</param>
    ''' <param name="UpdateChildren">Update the names of any children of the scenario being renamed</param>
    Friend Function RenameScenario(ByRef Index As Integer, ByVal NewName As String, ByRef CalledFromScenarioManagerForm As Boolean, Optional ByRef ForceRename As Boolean = False, Optional ByRef UpdateChildren As Boolean = True) As Integer

        If EXE_Mode Then On Error Resume Next

        Dim i As Integer
        Dim toCheck As String  ' FullPath string for candidate new name
        Dim OkName As String
        Dim ReturnValue As Integer = 0
        If Index < 1 Or Index > mvarNumScenarios Then
            ReturnValue = -1
            Return ReturnValue
        End If
        ' Without ForceRename, an empty name or an unchanged name returns -1 and changes nothing.
        If (mvarScenario(Index).Name = NewName Or String.IsNullOrEmpty(NewName)) And Not ForceRename Then
            ReturnValue = -1
            Return ReturnValue
        End If
        ' Disconnected scenarios always carry the tag in their name, which keeps the name matching
        ' the flag in the junction and pipe list files.
        If mvarScenario(Index).DisconnectedFlag Then
            Dim TagIndex As Integer = FindDisconnectTagInName(NewName)
            If TagIndex = -1 Then
                NewName &= DisconnectedScenarioTag
            End If
        End If

        OkName = NewName
        If ForceRename Then
            OkName = GetNonDupName(NewName, mvarScenario(Index).Parent, Index)
        End If
        With mvarScenario(Index)
            If Not String.IsNullOrEmpty(.Parent) Then
                toCheck = .Parent & ScenarioPathSeparator & OkName
            Else
                toCheck = OkName
            End If
        End With
        If Not ForceRename Then
            For i = 1 To mvarNumScenarios
                If mvarScenario(i).FullPath = toCheck Then
                    If ForceRename Then 'Continue, should not occur
                    Else
                        Dim ErrSB As New StringBuilder
                        ErrSB.Append("The scenario name: ").Append(NewName).AppendLine(" is already in use.")
                        ErrSB.AppendLine("Please choose another name.")
                        Call ShowMessage(ErrSB, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
                        ReturnValue = -1
                        Return ReturnValue
                    End If
                End If
            Next i
        End If

        ' The old path is captured before overwriting because the dictionary, the current-scenario
        ' objects, the children, the tag registers and the annotations are all keyed by it.
        Dim oldPath As String
        With mvarScenario(Index)
            oldPath = .FullPath
            .Name = OkName
            .FullPath = toCheck
        End With

        ' Change the name in the ScenarioNameIndexDictionary 

        Call RenameScenarioDictionaryName(Index, oldPath, toCheck)

        ' Update the current scenario if we are renameing the current scenario
        Call UpdateCurrentName(oldPath, toCheck, CalledFromScenarioManagerForm)

        ' Update any children
        If UpdateChildren Then Call ChangePathsOnRename(oldPath, toCheck, CalledFromScenarioManagerForm, 0)

        ' Change the name in my Tag Register classes
        Call COMPDATA.JctTagRegister.ChangeScenarioName(oldPath, toCheck)
        Call COMPDATA.PipeTagRegister.ChangeScenarioName(oldPath, toCheck)

        ' Change the name in my Annotation Manager
        Call COMPDATA.AnnotationMgr.ChangeScenarioName(oldPath, toCheck)

        ReturnValue = 0
        Return ReturnValue

    End Function
    Private Sub SetTagRegisterOnReadIn(ByRef ScenarioNum As Integer, ByRef ParentPipeTagInfo As Dictionary(Of Integer, String))

        If EXE_Mode Then On Error Resume Next
        ' New collections are made for every scenario, so a child's deletions never leak into its
        ' siblings.
        Dim ActivePipeTagInfo As New Dictionary(Of Integer, String)
        Dim DeletedPipeTags As New List(Of Integer)

        FORMMDI.displayStatus("Setting Up Pipe Tag Registries - Scenario #" & ScenarioNum.ToString & " (recursive and not in numerical order)")
        SetPipeTagRegisterOnReadIn(ScenarioNum, mvarScenario(ScenarioNum).NumScenarioPipes, ActivePipeTagInfo, DeletedPipeTags, ParentPipeTagInfo)

    End Sub
    Private Sub SetTagRegisterOnReadIn(ByRef ScenarioNum As Integer, ParentJctTagInfo As Dictionary(Of Integer, Tuple(Of String, Integer)))

        If EXE_Mode Then On Error Resume Next
        Dim ActiveJctTagInfo As New Dictionary(Of Integer, Tuple(Of String, Integer))
        Dim DeletedJctTags As New List(Of Integer)

        FORMMDI.displayStatus("Setting Up Junction Tag Registries - Scenario #" & ScenarioNum.ToString & " (recursive and not in numerical order)")
        SetJctTagRegisterOnReadIn(ScenarioNum, mvarScenario(ScenarioNum).NumScenarioJcts, ActiveJctTagInfo, DeletedJctTags, ParentJctTagInfo)

    End Sub

    Private Sub SetPipeTagRegisterOnReadIn(ScenarioNum As Integer, NumScenarioPipes As Integer, ByRef ActivePipeTagInfo As Dictionary(Of Integer, String), ByRef DeletedPipeTags As List(Of Integer), ParentPipeTagInfo As Dictionary(Of Integer, String))

        With mvarScenario(ScenarioNum)
            Dim ObjData As String
            For j = 0 To NumScenarioPipes - 1
                ObjData = .ScenarioPipeListData(j, False)

                ' A "DELETED" entry blocks that tag from being inherited from the parent. Any
                ' other entry is this scenario's own data and overrides the parent's entry for the
                ' same tag.
                If ObjData.StartsWith("DELETED") Then
                    DeletedPipeTags.Add(GetObjTag(2, ObjData))
                Else
                    ActivePipeTagInfo.Add(GetObjTag(2, ObjData), GetObjName(2, ObjData))
                End If
            Next j

            ' Combine in any parent tags that have not been deleted - ADD THE CURRENT PARENT PIPES
            For Each Tag As Integer In ParentPipeTagInfo.Keys
                ' A parent tag is inherited only if this scenario neither deleted nor redefined
                ' it.
                If Not DeletedPipeTags.Contains(Tag) Then
                    If Not ActivePipeTagInfo.ContainsKey(Tag) Then
                        ActivePipeTagInfo.Add(Tag, ParentPipeTagInfo(Tag))
                    End If
                End If
            Next

            ' Put into the Pipe Tag Register in numerical order - TO ASSIGN CORRECT TAGS TO PIPES

            For Each Tag As Integer In ActivePipeTagInfo.Keys
                PipeTagRegister.AddTag(Tag, .FullPath, 0)

                ' Add the Description onto the Active Pipe List
                .AddPipeTagNameToList(Tag, ActivePipeTagInfo(Tag))

            Next

            ' Do For Each Descendant Scenario of my current scenario
            For Each DecendantName As String In mvarScenarioHierarchyDictionary(.FullPath)
                If mvarScenario(GetScenarioIndex(DecendantName)).Parent <> .FullPath Then
                    Continue For
                End If
                ' Get the Index of the Decended
                Call SetTagRegisterOnReadIn(GetScenarioIndex(DecendantName), ActivePipeTagInfo)
            Next

        End With


    End Sub
    Private Sub SetJctTagRegisterOnReadIn(ScenarioNum As Integer, NumScenarioJcts As Integer, ByRef ActiveJctTagInfo As Dictionary(Of Integer, Tuple(Of String, Integer)), ByRef DeletedJctTags As List(Of Integer), ParentJctTagInfo As Dictionary(Of Integer, Tuple(Of String, Integer)))

        With mvarScenario(ScenarioNum)
            Dim ObjData As String
            For j = 0 To NumScenarioJcts - 1
                ObjData = .ScenarioJctListData(j, False)

                If ObjData.StartsWith("DELETED") Then
                    DeletedJctTags.Add(GetObjTag(1, ObjData))
                Else
                    ActiveJctTagInfo.Add(GetObjTag(1, ObjData), Tuple.Create(GetObjName(1, ObjData), GetObjJctType(ObjData)))
                End If
            Next j

            ' Combine in any parent tags that have not been deleted - ADD THE CURRENT PARENT JUNCTIONS

            For Each Tag As Integer In ParentJctTagInfo.Keys
                If Not DeletedJctTags.Contains(Tag) Then
                    If Not ActiveJctTagInfo.ContainsKey(Tag) Then
                        ActiveJctTagInfo.Add(Tag, Tuple.Create(ParentJctTagInfo(Tag).Item1, ParentJctTagInfo(Tag).Item2))
                    End If
                End If
            Next

            ' Put into the Junction Tag Register in numerical order - TO ASSIGN CORRECT TAGS TO Junctions
            For Each Tag As Integer In ActiveJctTagInfo.Keys
                JctTagRegister.AddTag(Tag, .FullPath, ActiveJctTagInfo(Tag).Item2)

                ' Add the Description onto the Active Junction List
                .AddJctTagNameToList(Tag, ActiveJctTagInfo(Tag).Item1, ActiveJctTagInfo(Tag).Item2)

            Next Tag

            ' Do For Each Descendant Scenario of my current scenario
            For Each DecendantName As String In mvarScenarioHierarchyDictionary(.FullPath)
                If mvarScenario(GetScenarioIndex(DecendantName)).Parent <> .FullPath Then
                    Continue For
                End If
                ' Get the Index of the Decended
                Call SetTagRegisterOnReadIn(GetScenarioIndex(DecendantName), ActiveJctTagInfo)
            Next

        End With

    End Sub

    Friend Sub UpdateCurrentScenario(ByRef UpdateChildren As Boolean)

        If EXE_Mode Then On Error Resume Next


        ' This routine updates the current scenario.
        If mvarCurrentNumber <= 0 Then Exit Sub  ' main code still initializing - or no active scenario

        Scenario(mvarCurrentNumber).UpdateScenario(True)

        ' Get the updated data messages
        Scenario(mvarCurrentNumber).ScenarioDataSavedFlag = CUInt(ModelSavedFlag)

        If OutputData.IsThereOutput Then
            If FORMMDI.gscAccess = gscAccessEnum.gscAccessUse Then ActiveScenario.UnarchiveGSCVariableData(1)
        End If


    End Sub

    ''' <summary>
    ''' Updates run depth-first, with each scenario updated before its direct children.
    ''' </summary>
    Private Sub UpdateScenariosRecursive(ByRef StartScenarioIndex As Integer)

        If EXE_Mode Then On Error Resume Next


        Scenario(StartScenarioIndex).UpdateScenario(True)

        For i As Integer = 1 To mvarNumScenarios
            If mvarScenario(i).Parent = mvarScenario(StartScenarioIndex).FullPath Then
                UpdateScenariosRecursive(i)
            End If
        Next

    End Sub

End Class ' CScenarioManager 
