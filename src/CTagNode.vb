Option Strict Off
Option Explicit On

''' <summary>
''' Tracks which scenarios one tag belongs to. A scenario where the tag is deleted stays in the same
''' list as "*!" plus its path, and mvarNumDeleted counts those entries.
''' </summary>
Friend Class CTagNode

    Friend TagNumber As Integer
    Friend ObjJctType As Integer
    Friend NextTagIndex As Integer
    Friend PreviousTagIndex As Integer
    Friend WorkspaceSector As Integer
    Friend WorksapceLabelSector As Integer

    'NEW PROPERTIES AND OBJECTS FOR R4
    Private mvarNumDeleted As Integer

    'To handle multiple tags within scenario.
    Private mvarScenarioList As List(Of String) 'string array of scenarios that tag is in.
    'Second, it is possible (in R4, not R3) for a tag to be available
    '   in only some scenarios if deleted.

#Region "Scenario Functions"

    ''' <summary>
    ''' Only an exact, unmarked match counts. A tag deleted in the original scenario ("*!" entry) is
    ''' not copied to the new one.
    ''' </summary>
    Friend Sub DuplicateScenarioTags(ByRef OriginalScenarioPath As String, ByRef NewScenarioPath As String)
        'Overview: This function is called when a scenario
        '   is created from an existing scenario.  The items
        '   within the original scenario are duplicated in the
        '   new scenario.

        If EXE_Mode Then On Error Resume Next

        'First, search through the scenario list to find
        '   the original scenario.  Then, copy
        '   the tag to the new scenario.
        For i As Integer = 0 To mvarScenarioList.Count - 1
            If mvarScenarioList(i) = OriginalScenarioPath Then
                'add this scenario name
                AddScenario(NewScenarioPath)
                Exit For
            End If
        Next i

    End Sub

    ''' <summary>
    ''' A scenario where the tag is marked deleted does not count, since its entry carries the "*!"
    ''' prefix.
    ''' </summary>
    Friend Function IsTagInCurrentScenario() As Boolean

        If EXE_Mode Then On Error Resume Next

        'If tag is in current scenario, return true
        Dim CurrentPathAndName As String

        CurrentPathAndName = ScenarioMgr.CurrentPathName

        If Me.IsTagInScenario(CurrentPathAndName) = True Then
            IsTagInCurrentScenario = True
            Exit Function
        End If

        IsTagInCurrentScenario = False

    End Function

    ''' <summary>
    ''' Exact string match against stored entries. Deleted entries never match a plain path.
    ''' </summary>
    Friend Function IsTagInScenario(ByVal ScenarioPathName As String) As Boolean


        For i As Integer = 0 To mvarScenarioList.Count - 1
            If mvarScenarioList(i) = ScenarioPathName Then
                'Tag was in this scenario.
                Return True
            End If
        Next i

        'Tag was not in this scenario (either current
        '   scenario or superscenario)
        Return False

    End Function

    ''' <summary>
    ''' Entries are passed as stored, including any with the "*!" prefix.
    ''' </summary>
    Friend Function IsTagUsedInAParentScenario(ByRef ScenarioPathName As String) As Boolean

        If EXE_Mode Then On Error Resume Next

        'Returns true if this tag is used in a parent scenario
        '   of the current scenario, whether in a superscenario or 
        '   in the current sequence of scenarios

        '   ie:  Base->Sub1->Sub2 if current is Sub2, then
        '   need to make sure tag not used in Base

        For i As Integer = 0 To mvarScenarioList.Count - 1
            If ScenarioMgr.IsScenarioADescendantOf(ScenarioPathName, mvarScenarioList(i)) Then
                'True, it is used in a parent scenario
                Return True
            End If
        Next i

        'Not used in a parent scenario
        Return False

    End Function


    ''' <summary>
    ''' An unmarked entry is marked in place, keeping its position in the list. Otherwise a new "*!"
    ''' entry is appended. Each path counts once toward NumDeleted.
    ''' </summary>
    Friend Sub SetAsDeleted(ByRef ScenarioPathName As String)
        '      If at least one scenario in list is deleted then
        '      add this scenario as being deleted

        If EXE_Mode Then On Error Resume Next

        Dim TagDeleted As Boolean
        TagDeleted = False

        'Search through list and see if this tag and scenario combo.
        '   exists.
        For i As Integer = 0 To mvarScenarioList.Count - 1
            If mvarScenarioList(i) = ScenarioPathName Then
                'check if already deleted in current scenario.
                If Not (mvarScenarioList(i).StartsWith("*!")) Then
                    'Not deleted, so mark for deletion.
                    mvarScenarioList(i) = "*!" & mvarScenarioList(i)
                    mvarNumDeleted = mvarNumDeleted + 1
                    TagDeleted = True
                    Exit For
                End If
            End If
        Next i
        If Not (TagDeleted) Then
            'If not deleted, then add the option with the deleted option
            Dim NewScenName As String = "*!" & ScenarioPathName
            '   marked.
            If Not (mvarScenarioList.Contains(NewScenName)) Then mvarNumDeleted = mvarNumDeleted + 1
            AddScenario(NewScenName)
        End If

    End Sub


    ''' <summary>
    ''' Restores only the first marked entry, in place. Nothing changes if the path is not marked.
    ''' </summary>
    Friend Sub UnmarkTagDeletion(ByRef ScenarioPathName As String)
        'Changes the status from delete to a scenario component.  This
        '   is useful when a scenario is currently marked for deletion,
        '   and then is un-deleted.

        If EXE_Mode Then On Error Resume Next

        Dim i As Integer
        Dim DeletedPathName As String
        'DeletedPathName contains the scenario marked for deletion.
        DeletedPathName = "*!" & ScenarioPathName

        'Search through the list of scenarios
        For i = 0 To mvarScenarioList.Count - 1
            If mvarScenarioList(i) = DeletedPathName Then

                'Change the status from deleted to a regular scenario.
                mvarScenarioList(i) = ScenarioPathName 'remove the "*!" teh scene is not deleted anymore
                mvarNumDeleted = mvarNumDeleted - 1
                Exit For
            End If
        Next i

    End Sub
    ''' <summary>
    ''' Tries the plain path first and falls back to its "*!" form. Only removing the marked form
    ''' lowers NumDeleted.
    ''' </summary>
    Friend Sub RemoveScenario(ByRef ScenarioPathName As String)

        If EXE_Mode Then On Error Resume Next

        'Will remove a scenario from the list if not used in that scenario.

        Dim Index As Integer
        Dim FoundDelete As Boolean

        'Allow for the removing of deleted scenarios
        Dim ModScenName As String
        ModScenName = ScenarioPathName

        '       Search the list for the scenario.
        Index = mvarScenarioList.IndexOf(ScenarioPathName)
        If Index < 0 Then

            ModScenName = "*!" & ScenarioPathName
            Index = mvarScenarioList.IndexOf(ModScenName)
            If Index >= 0 Then FoundDelete = True
        End If

        If Index >= 0 Then 'if you found it
            '           Found it, so remove it from the list.
            mvarScenarioList.Remove(ModScenName)
            ' The guard keeps the deleted count from going below zero.
            If FoundDelete And mvarNumDeleted > 0 Then mvarNumDeleted -= 1

        End If


    End Sub
    ''' <summary>
    ''' Duplicates are ignored, but a path and its "*!" form are different strings, so both can be
    ''' present.
    ''' </summary>
    Friend Sub AddScenario(ByRef ScenarioPathName As String)

        If EXE_Mode Then On Error Resume Next

        'Search through list to find current scenario.
        '   if find it, no need to add it.
        '   if don't find it, add to scenario list
        If Not (mvarScenarioList.Contains(ScenarioPathName)) Then
            mvarScenarioList.Add(ScenarioPathName)
        End If

    End Sub

    Friend ReadOnly Property NumDeleted() As Integer
        Get
            NumDeleted = mvarNumDeleted
        End Get
    End Property

    ''' <summary>
    ''' Includes entries marked deleted.
    ''' </summary>
    Friend ReadOnly Property NumScenarios() As Integer
        Get
            NumScenarios = mvarScenarioList.Count
        End Get
    End Property

    ''' <summary>
    ''' Zero-based. An index out of range returns Nothing.
    ''' </summary>
    Default Friend ReadOnly Property ScenarioListItem(ByVal Index As Integer) As String
        Get

            If EXE_Mode Then On Error Resume Next

            If Index >= 0 And Index <= mvarScenarioList.Count - 1 Then
                ScenarioListItem = mvarScenarioList(Index)
            End If

        End Get
    End Property

#End Region

#Region "Object Properties"

    Private Sub Class_Initialize_Renamed()

        TagNumber = 0
        ObjJctType = 0
        NextTagIndex = 0
        PreviousTagIndex = 0
        mvarNumDeleted = 0
        ' Every scenario member reads this list, so it must exist before any of them runs.
        mvarScenarioList = New List(Of String)

    End Sub

    Friend Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub
#End Region

    ''' <summary>
    ''' For each descendant scenario, in order: remove the tag from that scenario, then from this
    ''' list, then from raw data. The loop index i is the scenario number passed to RawDataManager,
    ''' 1-based.
    ''' </summary>
    Friend Sub ClearDeletedChildren(ByRef ObjType As Integer, ByRef ScenarioPathName As String)
        'This function will find the scenarios that are children of the
        '   scenario where this tag was deleted.
        'If one is found, it will remove the tag from that scenario,
        '   from this tag's scenario list, and from
        '   the raw data manager.

        If EXE_Mode Then On Error Resume Next

        Dim CurrentScenario As CScenario

        For i As Integer = 1 To ScenarioMgr.NumScenarios
            CurrentScenario = ScenarioMgr.Scenario(i)
            If ScenarioMgr.IsScenarioADescendantOf(CurrentScenario.FullPath, ScenarioPathName) Then
                'Okay, one of the scenarios is a child of the scenario 
                '   where the tag was deleted.
                CurrentScenario.RemoveScenarioJctPipe(ObjType, TagNumber)
                RemoveScenario(CurrentScenario.FullPath)
                RawDataManager.RemoveAllReferencesOfTag(TagNumber, ObjType, i)
            End If
            'clean up current scenario
            CurrentScenario = Nothing
        Next i

    End Sub

    ''' <summary>
    ''' Runs backwards because RemoveScenario shrinks the list, and lower indices not yet visited
    ''' stay valid. ObjType 1 moves entries to a junction tag and 2 to a pipe tag. For any other
    ''' value the entry is still removed here.
    ''' </summary>
    Friend Sub ChangeChildren(ByRef ObjType As Integer, ByRef ScenarioPathName As String, ByRef NewTag As Integer, ByRef NewIndex As Integer)
        'This function will find the scenarios of this tag that are
        '   children of the given scenario.
        'If one is found, it will move that scenario from this tag
        '   to the tag at the new index.

        If EXE_Mode Then On Error Resume Next

        Dim strScenName As String

        For i As Integer = mvarScenarioList.Count - 1 To 0 Step -1
            If ScenarioMgr.IsScenarioADescendantOf(mvarScenarioList(i), ScenarioPathName) Then
                'Change all current and future references from the oldtag
                '   to the lowtag.
                'Okay, one of the scenarios is a child of the scenario 
                '   where the tag was deleted.
                If ObjType = 1 Then
                    JctTagRegister(NewIndex).AddScenario(mvarScenarioList(i))
                ElseIf ObjType = 2 Then
                    PipeTagRegister(NewIndex).AddScenario(mvarScenarioList(i))
                End If
                strScenName = mvarScenarioList(i)
                RemoveScenario(strScenName)
            End If
        Next i

    End Sub


    ''' <summary>
    ''' Both ObjType branches add the same path. Other ObjType values add nothing, and repeats are
    ''' ignored by AddScenario.
    ''' </summary>
    Friend Sub AddChildren(ByRef ObjType As Integer, ByRef ScenarioPathName As String)
        'This function will find the scenarios that are children of the
        '   given scenario.
        'If one is found, it will add that scenario to this tag's
        '   scenario list.

        If EXE_Mode Then On Error Resume Next

        Dim CurrentScenario As CScenario


        For i As Integer = 1 To ScenarioMgr.NumScenarios
            CurrentScenario = ScenarioMgr.Scenario(i)
            If ScenarioMgr.IsScenarioADescendantOf(CurrentScenario.FullPath, ScenarioPathName) Then
                'Okay, one of the scenarios is a child of the scenario 
                '   where the tag was deleted.
                If ObjType = 1 Then
                    AddScenario(CurrentScenario.FullPath)

                ElseIf ObjType = 2 Then
                    AddScenario(CurrentScenario.FullPath)

                End If
            End If
            'clean up current scenario
            CurrentScenario = Nothing
        Next i

    End Sub

    ''' <summary>
    ''' Renames only the first plain entry. A "*!" entry for the old name keeps that name.
    ''' </summary>
    Friend Sub ChangeScenarioName(ByRef OldName As String, ByRef NewName As String)
        If EXE_Mode Then On Error Resume Next

        'Need to change all occurances of Old to New in list of scenarios.
        'If they are in the list (just changed so if list is given tag, old not changed.)
        'change to if not in list (with new name) then add, change scenario manager
        '   then remove the old).

        'Changes the old scenario name to the new scenario name for this tag.
        Dim index As Integer = mvarScenarioList.IndexOf(OldName)
        If index >= 0 Then
            mvarScenarioList(index) = NewName
        End If


    End Sub

End Class
