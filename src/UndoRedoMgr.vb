Imports System.Text

''' <summary>
''' Keeps separate undo and redo stacks for the workspace and sizing archetypes, with the top of
''' each stack at the end of its list. Actions collect in one live set until it is finalized onto a
''' stack.
''' </summary>
Friend Class UndoRedoMgr
    '------------------------------------------------------------------------------------------------
    '   UndoRedoMgr - manages the undo and redo of actionsets.
    '
    '       An actionset is a group of one or more actions
    '       that have been taken by the user, all of which
    '       can appropriately be undone or redone by a single click of
    '       the mouse
    '
    '   Creation date: 5/21/2010
    '------------------------------------------------------------------------------------------------
    Friend Enum actionListEnum As Integer
        actionListUndo
        actionListRedo
    End Enum
    Friend Enum actionListArchetypeEnum As Integer
        listArchetypeWorkspace
        listArchetypeSizing
    End Enum
    Friend Enum actionObjTypeEnum As Integer
        actionObjTypePipe
        actionObjTypeJct
        actionObjTypeAnnotation
        actionObjTypeLabel
    End Enum
    Friend Enum actionRotateIconDirectionEnum As Integer
        actionRotateIconLeft
        actionRotateIconRight
    End Enum
    Friend Enum ActionSetTypeEnum As Integer
        actionSetUndefined
        actionSetCSGSetting
        actionSetSizeOptions
        actionSetWkspcMovement
        actionSetWkspcAdd
        actionSetWkspcDelete
        actionSetWkspcAnnotResize
        actionSetRenumber
        actionSetReverseFlow
        actionSetFlipVertex
        actionSetLockObject
        actionSetPipeAddVertex
        actionSetPipeRemoveVertex
        actionSetCut
        actionSetPaste
        actionSetRotateSelLeft
        actionSetRotateSelRight
        actionSetAlignPipesJcts
        actionSetAlignPipes
        actionSetAlignJcts
        actionSetMakeOrthog
        actionSetRotateIconLeft
        actionSetRotateIconRight
        actionSetPipeSplit
        actionSetJctMorph
        actionSetMoveToParent
        actionSetWkspcScaleFlip
        actionSetSplitPipeIntermediateElev
        actionSetJoinPipesJcts
        actionSetSnapToGrid
        actionRotatePipeCurved270 = 30
        actionRotatePipeCurved90 = 31
        actionSetAlign = 32
        actionSetJctAlign = 33
        actionSetPipeAlign = 34
    End Enum
    Friend Enum actiontypeEnum As Integer
        actiontypeCSGSetting
        actiontypeSizeOptions
        actiontypeWkspcMovement
        actiontypeWkspcAdd
        actiontypeWkspcDelete
        actiontypePipeSegmentsChanged
        actiontypeRotateIcon
        actiontypeRenumber
        actiontypeReverseFlow
        actiontypeFlipVertex
        actiontypeLockObject
    End Enum
    Private LocalActionSet As ActionSet
    Private UndoListDictionary As Generic.Dictionary(Of actionListArchetypeEnum, Generic.List(Of ActionSet))
    Private RedoListDictionary As Generic.Dictionary(Of actionListArchetypeEnum, Generic.List(Of ActionSet))

    Private Const UndoSetCapacity As Integer = 50
    ''' <summary>
    ''' Nesting of the encoded actions: PARAM separates parameters, COMPONENT separates the parts of
    ''' one value (x┴y, type┴tag), POINT joins a pair of points, and POINTSET separates pairs.
    ''' </summary>
    Private Const PARAM_SEP_TOKEN As String = "║"
    Private Const COMPONENT_SEP_TOKEN As String = "┴"
    Private Const POINT_SEP_TOKEN As String = "╫"
    Private Const POINTSET_SEP_TOKEN As String = "│"

    Public Sub New()
        UndoListDictionary = New Generic.Dictionary(Of actionListArchetypeEnum, Generic.List(Of ActionSet))
        RedoListDictionary = New Generic.Dictionary(Of actionListArchetypeEnum, Generic.List(Of ActionSet))
        'Initialize the undo dictionary
        UndoListDictionary = New Generic.Dictionary(Of actionListArchetypeEnum, Generic.List(Of ActionSet))
        ' Both archetypes must be present, since most members index the dictionaries directly and
        ' a missing key throws KeyNotFoundException.
        UndoListDictionary.Add(actionListArchetypeEnum.listArchetypeWorkspace, New Generic.List(Of ActionSet))
        UndoListDictionary.Add(actionListArchetypeEnum.listArchetypeSizing, New Generic.List(Of ActionSet))
        'Initialize the redo dictionary
        RedoListDictionary = New Generic.Dictionary(Of actionListArchetypeEnum, Generic.List(Of ActionSet))
        RedoListDictionary.Add(actionListArchetypeEnum.listArchetypeWorkspace, New Generic.List(Of ActionSet))
        RedoListDictionary.Add(actionListArchetypeEnum.listArchetypeSizing, New Generic.List(Of ActionSet))
    End Sub

#Region "Undo"
    Friend Function NumUndoSets(ByVal ListArchetype As actionListArchetypeEnum) As Integer
        'Purpose:   Get the current number of undo sets in the undo list
        If UndoListDictionary.ContainsKey(ListArchetype) Then
            Return UndoListDictionary(ListArchetype).Count
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Does nothing on an empty list.
    ''' </summary>
    Friend Sub RemoveTopUndoActionSet(ByVal ListArchetype As actionListArchetypeEnum)
        'Purpose:   Remove the top action set from the undo list
        If UndoListDictionary(ListArchetype).Count > 0 Then
            UndoListDictionary(ListArchetype).RemoveAt(UndoListDictionary(ListArchetype).Count - 1)
        End If
    End Sub
    Friend Sub ClearUndoList(ByVal ListArchetype As actionListArchetypeEnum)
        'Purpose:   Clears the undo list of all actionSets
        If LocalActionSet IsNot Nothing AndAlso LocalActionSet.ActionSetArchetype = ListArchetype Then
            LocalActionSet = Nothing
        End If
        UndoListDictionary(ListArchetype).Clear()
    End Sub
    Friend Function FinalizeUndoSet(Optional ByVal FromRedoList As Boolean = False) As Boolean
        'Purpose:   Add the undoActionSet to the undoList, clearing it if necessary.  If the
        '           actionSet is empty, do not add it to the list; in any case, set
        '           localActionSet to Nothing and clear the redoList

        If LocalActionSet Is Nothing Then
            'nothing to do - just scram
        Else
            If LocalActionSet.NumActions > 0 Then
                'if the item is a pipe-intermediate elevation split OR a join pipes-jcts, the pipe count should not include the second part of the pipe
                If LocalActionSet.ActionSetType = ActionSetTypeEnum.actionSetSplitPipeIntermediateElev Or LocalActionSet.ActionSetType = ActionSetTypeEnum.actionSetJoinPipesJcts Then LocalActionSet.NumPipes -= 1
                LocalActionSet.ListType = actionListEnum.actionListUndo
                'Add the actionSet to the undo list:
                AddActionSetToUndoRedoList(actionListEnum.actionListUndo, LocalActionSet)
            End If
            'initialize the localActionSet since the current one is being finalized
            LocalActionSet = Nothing
            'change the menus
            If FORMMenus.PrimaryWindowActive = PrimaryWindowEnum.SIZING_WINDOW Then PRIMARY.ChangeMenus(MenuChangeParam.menuChangeActionSet)
            'clear the redo list
            If FromRedoList = False Then ClearAllLists(actionListEnum.actionListRedo)
            ' The workspace menus are refreshed even when the finalized set went to the sizing
            ' list.
            LoadUndoRedoMenus(FORMMenus.tb_Workspace_Undo, FORMMenus.ts_Undo, FORMMenus.tb_Workspace_Redo, FORMMenus.ts_Redo, actionListArchetypeEnum.listArchetypeWorkspace)
        End If
    End Function
    ''' <summary>
    ''' Returns the action count of the last set processed, not a batch total. A count below 1
    ''' undoes nothing and returns 0.
    ''' </summary>
    Friend Function UndoActionSet(ByVal ListArchetype As actionListArchetypeEnum, Optional ByVal NumActionSetsToUndo As Integer = 1, Optional ByVal RevertingRedo As Boolean = False, Optional ByVal AddToRedoList As Boolean = True) As Integer
        'Purpose:   Undo NumActionSetsToUndo actions.
        Dim idx As Integer
        Dim WorkingUndoSet As ActionSet
        Dim NumActionsTakenForRetVal As Integer
        If UndoListDictionary(ListArchetype).Count = 0 Then
            Return 0
        End If
        WorkspaceComparer.BuildDiagramRepresentation(False)  'build the compare diagram before undoing
        ' Held True across the whole batch and cleared only after the last set, once
        ' CheckForClearOutput has run.
        SuppressClearOutput = True
        For idx = 1 To NumActionSetsToUndo
            ' NumActionSetsToUndo must not exceed NumUndoSets. Indexing an emptied list at Count -
            ' 1 throws ArgumentOutOfRangeException before the Nothing check below is reached.
            WorkingUndoSet = UndoListDictionary(ListArchetype).Item(UndoListDictionary(ListArchetype).Count - 1)
            UndoListDictionary(ListArchetype).RemoveAt(UndoListDictionary(ListArchetype).Count - 1)
            If WorkingUndoSet Is Nothing Then
                'they asked for too many, so bail out
                Return 0
            End If
            If FORMMenus.PrimaryWindowActive = PrimaryWindowEnum.SIZING_WINDOW Then PRIMARY.ChangeMenus(MenuChangeParam.menuChangeActionSet)
            NumActionsTakenForRetVal = WorkingUndoSet.ProcessActions()
            'cleanup post-actions- if other code needs to run after processing actions, it gets run here:
            PostActionCleanup(WorkingUndoSet)
            ' Whatever ProcessActions left in the live action set is the inverse record. It
            ' becomes the redo entry, or is discarded when AddToRedoList is False.
            If AddToRedoList = True Then
                FinalizeRedoSet()
            Else
                EraseLiveActionSet()
            End If
            ' CheckForClearOutput runs once per batch, with the total count and the opposite list,
            ' and is skipped when this undo reverts a redo.
            If idx = NumActionSetsToUndo Then
                If RevertingRedo = False Then
                    CheckForClearOutput(ListArchetype, NumActionSetsToUndo, actionListEnum.actionListRedo)
                End If
                SuppressClearOutput = False
                Return NumActionsTakenForRetVal
            End If
        Next idx
        SuppressClearOutput = False
    End Function
#End Region

#Region "Redo"
    Friend Function NumRedoSets(ByVal ListArchetype As actionListArchetypeEnum) As Integer
        'Purpose:   Retturn the current number of redo sets in the redo list
        If RedoListDictionary.ContainsKey(ListArchetype) Then
            Return RedoListDictionary(ListArchetype).Count
        Else
            Return 0
        End If
    End Function
    Friend Sub RemoveTopRedoActionSet(ByVal ListArchetype As actionListArchetypeEnum)
        'Purpose:   Removes the top action set from the redo list
        If RedoListDictionary(ListArchetype).Count > 0 Then
            RedoListDictionary(ListArchetype).RemoveAt(RedoListDictionary(ListArchetype).Count - 1)
        End If
    End Sub
    Friend Sub ClearRedoList(ByVal ListArchetype As actionListArchetypeEnum)
        'Purpose:   Clears the redo list of all actionSets
        If LocalActionSet IsNot Nothing AndAlso LocalActionSet.ActionSetArchetype = ListArchetype Then
            LocalActionSet = Nothing
        End If
        RedoListDictionary(ListArchetype).Clear()
    End Sub
    Friend Function FinalizeRedoSet() As Boolean
        'Purpose:   Add the redoActionSet to the redoList.  If the actionSet is empty, do not
        '           add it to the list; in any case, set localActionSet to Nothing

        If LocalActionSet Is Nothing Then
            'nothing to do - just scram
        Else
            If LocalActionSet.NumActions > 0 Then
                'if the item is a pipe-intermediate elevation split OR a join pipes-jcts, the pipe count should not include the second part of the pipe
                If LocalActionSet.ActionSetType = ActionSetTypeEnum.actionSetSplitPipeIntermediateElev Or LocalActionSet.ActionSetType = ActionSetTypeEnum.actionSetJoinPipesJcts Then LocalActionSet.NumPipes -= 1
                LocalActionSet.ListType = actionListEnum.actionListRedo
                AddActionSetToUndoRedoList(actionListEnum.actionListRedo, LocalActionSet)
            End If
            LocalActionSet = Nothing
            'change the menus
            If FORMMenus.PrimaryWindowActive = PrimaryWindowEnum.SIZING_WINDOW Then PRIMARY.ChangeMenus(MenuChangeParam.menuChangeActionSet)
            LoadUndoRedoMenus(FORMMenus.tb_Workspace_Undo, FORMMenus.ts_Undo, FORMMenus.tb_Workspace_Redo, FORMMenus.ts_Redo, actionListArchetypeEnum.listArchetypeWorkspace)
        End If
    End Function
    ''' <summary>
    ''' Mirrors UndoActionSet: the same single-count return value, the same precondition against
    ''' NumRedoSets, and the same once-per-batch output check.
    ''' </summary>
    Friend Function RedoActionSet(ByVal ListArchetype As actionListArchetypeEnum, Optional ByVal NumActionSetsToRedo As Integer = 1, Optional ByVal RevertingUndo As Boolean = False) As Integer
        'Purpose:   Redo NumActionSetsToRedo actions
        Dim idx As Integer
        Dim WorkingRedoSet As ActionSet
        Dim NumActionsTakenForRetVal As Integer
        If RedoListDictionary(ListArchetype).Count = 0 Then
            Return 0
        End If
        WorkspaceComparer.BuildDiagramRepresentation(False)  'build the compare diagram before redoing
        SuppressClearOutput = True
        For idx = 1 To NumActionSetsToRedo
            WorkingRedoSet = RedoListDictionary(ListArchetype).Item(RedoListDictionary(ListArchetype).Count - 1)
            RedoListDictionary(ListArchetype).RemoveAt(RedoListDictionary(ListArchetype).Count - 1)
            If WorkingRedoSet Is Nothing Then
                'they asked for too many, so bail out
                Return 0
            End If
            If FORMMenus.PrimaryWindowActive = PrimaryWindowEnum.SIZING_WINDOW Then PRIMARY.ChangeMenus(MenuChangeParam.menuChangeActionSet)
            NumActionsTakenForRetVal = WorkingRedoSet.ProcessActions()
            'cleanup post-actions- if other code needs to run after processing actions, it gets run here:
            PostActionCleanup(WorkingRedoSet)
            ' Passing True moves the recorded set onto the undo list without clearing the redo
            ' lists, so the remaining redo entries survive a multi-step redo.
            FinalizeUndoSet(True)
            If idx = NumActionSetsToRedo Then
                If RevertingUndo = False Then
                    CheckForClearOutput(ListArchetype, NumActionSetsToRedo, actionListEnum.actionListUndo)
                End If
                SuppressClearOutput = False
                Return NumActionsTakenForRetVal
            End If
        Next idx
        SuppressClearOutput = False
    End Function
#End Region

    ''' <summary>
    ''' Types not listed, such as FlipVertex, LockObject, vertex add and remove, icon rotation,
    ''' annotation resize, and snap to grid, get no cleanup here. A new type needing a model refresh
    ''' must be added to one of these cases.
    ''' </summary>
    Private Sub PostActionCleanup(ByVal WorkingUndoSet As ActionSet)
        'Purpose:   Handle all post-action cleanup required of WorkingUndoSet
        Select Case WorkingUndoSet.ActionSetType
            Case ActionSetTypeEnum.actionSetWkspcMovement, _
                ActionSetTypeEnum.actionSetWkspcAdd, _
                ActionSetTypeEnum.actionSetWkspcDelete, _
                ActionSetTypeEnum.actionSetRenumber, _
                ActionSetTypeEnum.actionSetReverseFlow, _
                ActionSetTypeEnum.actionSetCut, _
                ActionSetTypeEnum.actionSetPaste, _
                ActionSetTypeEnum.actionSetRotateSelLeft, _
                ActionSetTypeEnum.actionSetRotateSelRight, _
                ActionSetTypeEnum.actionSetAlignPipesJcts, _
                ActionSetTypeEnum.actionSetAlignPipes, _
                ActionSetTypeEnum.actionSetAlignJcts, _
                ActionSetTypeEnum.actionSetMakeOrthog, _
                ActionSetTypeEnum.actionSetPipeSplit, _
                ActionSetTypeEnum.actionSetJctMorph, _
                ActionSetTypeEnum.actionSetMoveToParent, _
                ActionSetTypeEnum.actionSetWkspcScaleFlip, _
                ActionSetTypeEnum.actionSetSplitPipeIntermediateElev, _
                ActionSetTypeEnum.actionSetJoinPipesJcts
                ModelChangeEffect(-1, False, False)
                AutoConnectAll(False)
                SetModelStatus(False, False, True)
                FORMMDI.UpdateStatusBarObjectInfo(True)
                UpdateWorkspaceLabels(0)
            Case ActionSetTypeEnum.actionSetCSGSetting, _
                ActionSetTypeEnum.actionSetSizeOptions
                SetOptControlStatus()
        End Select
    End Sub

#Region "Managing"

    ''' <summary>
    ''' The target list is chosen from ActionSetType alone. CSGSetting and SizeOptions go to the
    ''' sizing list; every other type, including actionSetUndefined, goes to the workspace list.
    ''' </summary>
    Private Function AddActionSetToUndoRedoList(ByVal ListType As actionListEnum, ByVal WorkingUndoSet As ActionSet) As actionListArchetypeEnum
        'Purpose:   Add the specified action set to the undo or redo list
        Dim ListArchetype As actionListArchetypeEnum
        Select Case WorkingUndoSet.ActionSetType
            Case ActionSetTypeEnum.actionSetCSGSetting, _
                ActionSetTypeEnum.actionSetSizeOptions
                ListArchetype = actionListArchetypeEnum.listArchetypeSizing
            Case Else
                ListArchetype = actionListArchetypeEnum.listArchetypeWorkspace
        End Select
        'Add the actionSet to the undo list:
        If ListType = actionListEnum.actionListUndo Then
            ' The cap applies to undo lists only. With 50 entries present, index 0 (the oldest) is
            ' removed before the add, so the count stays at 50.
            If UndoListDictionary(ListArchetype).Count >= UndoSetCapacity Then
                'need to clear out the oldest actions actionset:
                UndoListDictionary(ListArchetype).RemoveAt(0)
            End If
            UndoListDictionary(ListArchetype).Add(WorkingUndoSet)
        Else
            RedoListDictionary(ListArchetype).Add(WorkingUndoSet)
        End If
    End Function
    ''' <summary>
    ''' This walks the archetypes by incrementing the enum value from Workspace up to Sizing. The
    ''' values must stay contiguous, and a new archetype added after Sizing needs the bound below
    ''' changed.
    ''' </summary>
    Private Sub ClearAllLists(ByVal ListType As actionListEnum)
        'Purpose:   Clears the entire undo or redo structures of all actionSets
        Dim ListArchetype As actionListArchetypeEnum
        ListArchetype = actionListArchetypeEnum.listArchetypeWorkspace
        Do
            If ListType = actionListEnum.actionListUndo Then
                UndoListDictionary(ListArchetype).Clear()
            Else
                RedoListDictionary(ListArchetype).Clear()
            End If
            'bump
            ListArchetype += 1
            If ListArchetype > actionListArchetypeEnum.listArchetypeSizing Then Exit Do
        Loop
    End Sub

    Friend Function LiveActionSetExists() As Boolean
        'Purpose:   Returns TRUE if there is a current actionSet being recorded, false otherwise
        Return If(LocalActionSet Is Nothing, False, True)
    End Function
    Friend Sub EraseLiveActionSet()
        'Purpose:   Clears the current action set being recorded
        LocalActionSet = Nothing
    End Sub

    ''' <summary>
    ''' The live set is created lazily by the first recorded action and lives until a finalize or
    ''' erase call.
    ''' </summary>
    Private Sub AddActionToActionSet(ByVal ActionString As String, ByVal ActionSetType As ActionSetTypeEnum)
        'Purpose:   Adds an action to the actionset
        If LocalActionSet Is Nothing Then LocalActionSet = New ActionSet
        LocalActionSet.CreateAction(ActionString)
        SetActionSetType(ActionSetType)
    End Sub


#End Region

#Region "Adding Actions to LocalActionSet"

    'Parameter Formats:
    '
    ' CSGSetting = 0||
    '   Parameter 1 = Sizing object type = NOT A DRAWING OBJECT!!!
    '   Parameter 2 = Object Tag
    '   Parameter 3 = CGroup.grouptypeEnum
    '   Parameter 4 = Previous Group Name
    '   Parameter 5 = New Group Name
    '
    ' SizeOptions = 1||
    '   Parameter 1 = Sizing object type = NOT A DRAWING OBJECT!!!
    '   Parameter 2 = Object Tag
    '   Parameter 3 = Previous size option (Integer)
    '   Parameter 4 = New size option (Integer)
    '   Parameter 5 = Previous Group Name
    '
    ' WkspcMovement = 2||
    '   Parameter 1 = Object type = actionObjTypeEnum
    '   Parameter 2 = Object Tag
    '   Parameter 3+ = Object Information
    '       Pipes : Pipe vertices
    '       Jcts : Previous x-y pair, New x-y pair
    '       Annotations : Previous x-y pair, New x-y pair, Previous size, New size
    '       Labels : Parent Object Type, Parent Object Tag, Previous x-y pair, New x-y pair
    '
    ' WkspcAdd = 3||
    '   Parameter 1 = Object type = actionObjTypeEnum
    '   Parameter 2 = Object Tag
    '
    ' WkspcDelete = 4||
    '   Parameter 1 = Clipboard string
    '
    ' PipeSegmentsChanged = 5||
    '   Parameter 1 = Pipe Tag
    '   Parameter 2 = Segment action
    '   Parameter 3 = Corner
    '   Parameter 4 = Original number of vertices
    '
    ' RotateIcons = 6||
    '   Parameter 1 = Direction
    '   Paramenter 2-n = Jct Tags
    '
    ' Renumber = 7||
    '   Parameter 1+ = type, oldTag, newTag (triplet)
    '
    ' ReverseFlow = 8||
    '   Parameter 1+ = Pipe tags of pipes whose flow directions were reversed
    '
    ' FlipVertex = 9||
    '   Parameter 1 = Object type = actionObjTypeEnum
    '   Parameter 2 = Object Tag
    '   Parameter 3 = Vertex Tag
    '
    ' LockObject = 10||
    '   Parameter 1 = State.  -1 = Removing a lock.  1 = ADDing a lock
    '   Parameter 2+ = Type-Tag Pairs

    Friend Function AddAction_CSGMCGSetting(ByVal ObjType As SizingCostAssignmentsUC.sizecostTypeEnum, ByVal ObjTag As Integer, ByVal MCGType As CGroup.grouptypeEnum, ByVal PreviousCSGIndex As Integer, ByVal NewCSGIndex As Integer, ByVal ActionSetType As ActionSetTypeEnum) As Boolean
        'Purpose:   Add an Action_CSGMCGSetting action to the localActionSet
        'Sample:    0║1║2║-1║**-1**║CSGCollect3
        Dim NewAction As String
        NewAction = CInt(actiontypeEnum.actiontypeCSGSetting)
        NewAction = NewAction & PARAM_SEP_TOKEN & CInt(ObjType)
        NewAction = NewAction & PARAM_SEP_TOKEN & ObjTag.ToString
        NewAction = NewAction & PARAM_SEP_TOKEN & CInt(MCGType)
        ' An index of 0 or below means no group, is written as the **-1** marker, and never
        ' indexes WkspGroups.
        If PreviousCSGIndex > 0 Then
            NewAction = NewAction & PARAM_SEP_TOKEN & CommonStrings.RemoveFluidComma(WkspGroups(PreviousCSGIndex).GroupName, "", True)
        Else
            NewAction = NewAction & PARAM_SEP_TOKEN & "**-1**"
        End If
        If NewCSGIndex > 0 Then
            NewAction = NewAction & PARAM_SEP_TOKEN & CommonStrings.RemoveFluidComma(WkspGroups(NewCSGIndex).GroupName, "", True)
        Else
            NewAction = NewAction & PARAM_SEP_TOKEN & "**-1**"
        End If

        'Save the action to the undoSet and increment counters:
        AddActionToActionSet(NewAction, ActionSetType)
        ' Anything other than pipes is counted as a junction.
        If ObjType = SizingCostAssignmentsUC.sizecostTypeEnum.sizecostPipes Then
            LocalActionSet.NumPipes += 1
        Else
            LocalActionSet.NumJcts += 1
        End If
    End Function
    Friend Function AddAction_SizeOptions(ByVal ObjType As SizingCostAssignmentsUC.sizecostTypeEnum, ByVal ObjTag As Integer, ByVal PreviousSizeOption As Integer, ByVal NewSizeOption As Integer, ByVal PreviousCSGMCGName As String, ByVal ActionSetType As ActionSetTypeEnum) As Boolean
        'Purpose:   Add an Action_SizeOptions action to the localActionSet
        'Sample:    1║1║2║5║7║CSGBuild3
        Dim NewAction As String
        NewAction = CInt(actiontypeEnum.actiontypeSizeOptions)
        NewAction = NewAction & PARAM_SEP_TOKEN & CInt(ObjType)
        NewAction = NewAction & PARAM_SEP_TOKEN & ObjTag.ToString
        NewAction = NewAction & PARAM_SEP_TOKEN & PreviousSizeOption.ToString
        NewAction = NewAction & PARAM_SEP_TOKEN & NewSizeOption.ToString
        ' The previous name is always written, even when it is empty.
        NewAction &= PARAM_SEP_TOKEN & CommonStrings.RemoveFluidComma(PreviousCSGMCGName, "", True)

        'Save the action to the undoSet and increment counters:
        AddActionToActionSet(NewAction, ActionSetType)
        If ObjType = SizingCostAssignmentsUC.sizecostTypeEnum.sizecostPipes Then
            LocalActionSet.NumPipes += 1
        Else
            LocalActionSet.NumJcts += 1
        End If
    End Function

#End Region
#Region "Adding Actions for workspace elements"

    Friend Sub AddAction_PipeMovement(ByVal PipeTag As Integer, ByVal PipePoints As Generic.List(Of Tuple(Of PointF, PointF)), ByVal ActionSetType As ActionSetTypeEnum)
        'Purpose:   Add an Action_PipeMovement action to the local undoActionSet
        'Sample:    2║0║tag║x1┴y1╫x1┴y1│x2┴y2╫x2┴y2
        Dim NewAction As New StringBuilder
        Dim FirstPoint As Boolean
        NewAction.Append(CInt(actiontypeEnum.actiontypeWkspcMovement))
        NewAction.Append(PARAM_SEP_TOKEN & CInt(actionObjTypeEnum.actionObjTypePipe) & PARAM_SEP_TOKEN & PipeTag.ToString)
        ' Each tuple becomes one point pair, with POINTSET_SEP_TOKEN only between pairs. Tag 7
        ' with ((1,2),(3,4)) and ((5,6),(7,8)) gives 2║0║7║1┴2╫3┴4│5┴6╫7┴8; an empty list leaves
        ' 2║0║7║ with no points.
        NewAction.Append(PARAM_SEP_TOKEN)
        FirstPoint = True
        For Each ptPair As Tuple(Of PointF, PointF) In PipePoints
            If FirstPoint = True Then
                FirstPoint = False
            Else
                NewAction.Append(POINTSET_SEP_TOKEN)
            End If
            ' Single values are turned to text by VB string concatenation using the current
            ' culture's number format, so reading them back must use the same culture.
            NewAction.Append(ptPair.Item1.X & COMPONENT_SEP_TOKEN & ptPair.Item1.Y & POINT_SEP_TOKEN _
                         & ptPair.Item2.X & COMPONENT_SEP_TOKEN & ptPair.Item2.Y)
        Next

        'Save the action to the undoSet and increment counters:
        AddActionToActionSet(NewAction.ToString, ActionSetType)
        LocalActionSet.NumPipes += 1
    End Sub

    Friend Sub AddAction_JunctionMovement(ByVal JctTag As Integer, ByVal PreviousWkspPoint As PointF, ByVal NewWkspPoint As PointF, ByVal ActionSetType As ActionSetTypeEnum)
        'Purpose:   Add an Action_JunctionMovement action to the local undoActionSet
        'Sample:    2║1║tag║prevX┴prevY║newX┴newY
        Dim NewAction As New StringBuilder
        NewAction.Append(CInt(actiontypeEnum.actiontypeWkspcMovement))
        NewAction.Append(PARAM_SEP_TOKEN & CInt(actionObjTypeEnum.actionObjTypeJct) & PARAM_SEP_TOKEN & JctTag.ToString)
        NewAction.Append(PARAM_SEP_TOKEN & PreviousWkspPoint.X & COMPONENT_SEP_TOKEN & PreviousWkspPoint.Y _
                         & PARAM_SEP_TOKEN & NewWkspPoint.X & COMPONENT_SEP_TOKEN & NewWkspPoint.Y)

        'Save the action to the undoSet and increment counters:
        AddActionToActionSet(NewAction.ToString, ActionSetType)
        ' The check reads the set's type, which comes from its first action, not this call's
        ' ActionSetType. Junction moves inside a FlipVertex set are not counted.
        If LocalActionSet.ActionSetType <> ActionSetTypeEnum.actionSetFlipVertex Then LocalActionSet.NumJcts += 1
    End Sub

    Friend Sub AddAction_AnnotationMovement(ByVal AnnotationIndex As Integer, ByVal PreviousWkspPoint As PointF, ByVal NewWkspPoint As PointF, ByVal PreviousSize As SizeF, ByVal NewSize As SizeF, ByVal ActionSetType As ActionSetTypeEnum)
        'Purpose:   Add an Action_AnnotationMovement action to the local undoActionSet
        'Sample:    2║2║tag║prevX┴prevY║newX┴newY║prevWidth┴prevHeight║newWidth┴newHeight
        Dim NewAction As New StringBuilder
        NewAction.Append(CInt(actiontypeEnum.actiontypeWkspcMovement))
        NewAction.Append(PARAM_SEP_TOKEN & CInt(actionObjTypeEnum.actionObjTypeAnnotation) & PARAM_SEP_TOKEN & AnnotationIndex.ToString)
        NewAction.Append(PARAM_SEP_TOKEN & PreviousWkspPoint.X & COMPONENT_SEP_TOKEN & PreviousWkspPoint.Y _
                         & PARAM_SEP_TOKEN & NewWkspPoint.X & COMPONENT_SEP_TOKEN & NewWkspPoint.Y)
        NewAction.Append(PARAM_SEP_TOKEN & PreviousSize.Width & COMPONENT_SEP_TOKEN & PreviousSize.Height _
                         & PARAM_SEP_TOKEN & NewSize.Width & COMPONENT_SEP_TOKEN & NewSize.Height)

        'Save the action to the undoSet and increment counters:
        AddActionToActionSet(NewAction.ToString, ActionSetType)
        ' Same rule as junction movement: annotation moves recorded inside a FlipVertex set add
        ' nothing to NumAnnotations.
        If LocalActionSet.ActionSetType <> ActionSetTypeEnum.actionSetFlipVertex Then LocalActionSet.NumAnnotations += 1
    End Sub

    Friend Sub AddAction_LabelMovement(ByVal ParentObjType As actionObjTypeEnum, ByVal ParentObjTag As Integer, ByVal PreviousWkspPoint As PointF, ByVal NewWkspPoint As PointF, ByVal ActionSetType As ActionSetTypeEnum)
        'Purpose:   Add an Action_LabelMovement action to the local undoActionSet
        'Sample:    2║3║parentObjType║parentObjTag║prevX┴prevY║newX┴newY
        Dim NewAction As New StringBuilder
        NewAction.Append(CInt(actiontypeEnum.actiontypeWkspcMovement))
        ' Labels store the parent's type and tag in place of their own tag, so four fields precede
        ' the points instead of three.
        NewAction.Append(PARAM_SEP_TOKEN & CInt(actionObjTypeEnum.actionObjTypeLabel) & PARAM_SEP_TOKEN & CInt(ParentObjType) & PARAM_SEP_TOKEN & ParentObjTag.ToString)
        NewAction.Append(PARAM_SEP_TOKEN & PreviousWkspPoint.X & COMPONENT_SEP_TOKEN & PreviousWkspPoint.Y _
                         & PARAM_SEP_TOKEN & NewWkspPoint.X & COMPONENT_SEP_TOKEN & NewWkspPoint.Y)

        'Save the action to the undoSet and increment counters:
        AddActionToActionSet(NewAction.ToString, ActionSetType)
        'A label movement is considered a pipe revision to make sure that the system
        'flags the affected pipes as having been re-checked.
        LocalActionSet.NumPipes += 1
    End Sub

    Friend Sub AddAction_WorkspaceAdd(ByVal ObjType As actionObjTypeEnum, ByVal ObjTag As Integer, ByVal ActionSetType As ActionSetTypeEnum)
        'Purpose:   Add an Action_WorkspaceAdd action to the local undoActionSet
        'Sample:    3║ObjType║tag
        Dim NewAction As New StringBuilder
        NewAction.Append(CInt(actiontypeEnum.actiontypeWkspcAdd))
        NewAction.Append(PARAM_SEP_TOKEN & CInt(ObjType) & PARAM_SEP_TOKEN & ObjTag)
        ' Junction adds carry a third parameter, the junction type. The junction must already
        ' exist, because its index is looked up from the tag at record time.
        If ObjType = actionObjTypeEnum.actionObjTypeJct Then NewAction.Append(PARAM_SEP_TOKEN & JctObj(JctIndexFromTag(ObjTag)).JctType)

        'Save the action to the undoSet and increment counters:
        AddActionToActionSet(NewAction.ToString, ActionSetType)
        Select Case ObjType
            ' Labels added to the workspace are recorded but not counted.
            Case actionObjTypeEnum.actionObjTypePipe : LocalActionSet.NumPipes += 1
            Case actionObjTypeEnum.actionObjTypeJct : LocalActionSet.NumJcts += 1
            Case actionObjTypeEnum.actionObjTypeAnnotation : LocalActionSet.NumAnnotations += 1
        End Select
    End Sub

    Friend Sub AddAction_WorkspaceDelete(ByVal ClipString As String, ByVal ActionSetType As ActionSetTypeEnum)
        'Purpose:   Add an Action_WorkspaceDelete action to the local undoActionSet
        'Sample:    4║STUFF_TO_RESTORE_TO_THE_WORKSPACE
        Dim NewAction As New StringBuilder
        NewAction.Append(CInt(actiontypeEnum.actiontypeWkspcDelete))
        NewAction.Append(PARAM_SEP_TOKEN & ClipString)

        'Save the action to the undoSet and increment counters:
        AddActionToActionSet(NewAction.ToString, ActionSetType)
        ' Counts come from the current selection at call time, so this must be recorded before the
        ' selection changes.
        LocalActionSet.NumPipes += SelectedObjs.NumSelectedPipes
        LocalActionSet.NumJcts += SelectedObjs.NumSelectedJcts
        LocalActionSet.NumAnnotations += SelectedObjs.NumSelectedAnnotations
    End Sub

    Friend Sub AddAction_PipeSegmentsChanged(ByVal PipeTag As Integer, ByVal SegmentAction As Integer, ByVal Corner As SegmentCornerEnum, ByVal OrigNumVertices As Integer, ByVal ActionSetType As ActionSetTypeEnum, Optional ByVal AddPipeCount As Boolean = True)
        'Purpose:   Add an Action_PipeSegmentsChanged action to the local undoActionSet
        'Sample:    5║PipeTag║SegmentAction║CornerFrom║numVerticesOLD
        Dim NewAction As New StringBuilder
        NewAction.Append(CInt(actiontypeEnum.actiontypePipeSegmentsChanged))
        NewAction.Append(PARAM_SEP_TOKEN & PipeTag)
        NewAction.Append(PARAM_SEP_TOKEN & SegmentAction)
        NewAction.Append(PARAM_SEP_TOKEN & CInt(Corner))
        NewAction.Append(PARAM_SEP_TOKEN & OrigNumVertices)

        'Save the action to the undoSet and increment counters:
        AddActionToActionSet(NewAction.ToString, ActionSetType)
        'This follows the scheme of one action per t-r pair on an object.
        'So if multiple verticies are added to a pipe, we don't want to add another part T-R pair
        If AddPipeCount = True Then LocalActionSet.NumPipes += 1
    End Sub

    Friend Sub AddAction_RotateIcons(ByVal RotationDirection As actionRotateIconDirectionEnum, ByVal SelectedJctTags As List(Of Integer), ByVal ActionSetType As ActionSetTypeEnum)
        'Purpose:   Add an Action_RotateIcon action to the local undoActionSet
        'Sample:    6║direction║jctTag1║jctTag2║etc
        Dim NewAction As New StringBuilder
        NewAction.Append(CInt(actiontypeEnum.actiontypeRotateIcon))
        NewAction.Append(PARAM_SEP_TOKEN & CInt(RotationDirection))

        For Each Tag As Integer In SelectedJctTags
            NewAction.Append(PARAM_SEP_TOKEN & Tag)
        Next

        'Save the action to the undoSet and increment counters:
        AddActionToActionSet(NewAction.ToString, ActionSetType)
        ' The count is assigned, not added, so a second call in the same live set replaces the
        ' earlier junction count.
        LocalActionSet.NumJcts = SelectedJctTags.Count
    End Sub

    Friend Sub AddAction_Renumber(ByVal TagChanges As List(Of Tuple(Of actionObjTypeEnum, Integer, Integer)), ByVal ActionSetType As ActionSetTypeEnum)
        'Purpose:   Add an Action_Renumber action to the local undoActionSet
        'Sample:    7║objType┴oldTag┴newTag║objType┴oldTag┴newTag
        Dim NewAction As New StringBuilder
        NewAction.Append(CInt(actiontypeEnum.actiontypeRenumber))
        For Each ChgTuple As Tuple(Of actionObjTypeEnum, Integer, Integer) In TagChanges
            ' One triplet per change; a pipe renumbered from 12 to 15 is written as 0┴12┴15.
            NewAction.Append(PARAM_SEP_TOKEN & CInt(ChgTuple.Item1) & COMPONENT_SEP_TOKEN & ChgTuple.Item2 & COMPONENT_SEP_TOKEN & ChgTuple.Item3)
        Next
        'Save the action to the undoSet and increment counters:
        AddActionToActionSet(NewAction.ToString, ActionSetType)
        'First change is usually (100000,100000) which is a just a placeholder in the undo bloc
        For Each ChgTuple As Tuple(Of actionObjTypeEnum, Integer, Integer) In TagChanges
            ' Entries with 100000 as the old or new tag are still written but not counted. Any
            ' non-pipe type is counted as a junction.
            If ChgTuple.Item1 = actionObjTypeEnum.actionObjTypePipe Then
                If ChgTuple.Item2 <> 100000 And ChgTuple.Item3 <> 100000 Then LocalActionSet.NumPipes += 1
            Else
                If ChgTuple.Item2 <> 100000 And ChgTuple.Item3 <> 100000 Then LocalActionSet.NumJcts += 1
            End If
        Next
    End Sub

    Friend Sub AddAction_ReverseFlow(ByVal ReversedPipes As List(Of Integer), ByVal ActionSetType As ActionSetTypeEnum)
        'Purpose:   Add an Action_ReverseFlow action to the local undoActionSet
        'Sample:    8║reversedPipeTag║reversedPipeTag2║etc
        Dim NewAction As New StringBuilder
        NewAction.Append(CInt(actiontypeEnum.actiontypeReverseFlow))
        For Each ReversedTag As Integer In ReversedPipes
            NewAction.Append(PARAM_SEP_TOKEN & ReversedTag)
        Next
        'Save the action to the undoSet and increment counters:
        AddActionToActionSet(NewAction.ToString, ActionSetType)
        ' Assigned, not added: only the last call's pipe count remains in the set.
        LocalActionSet.NumPipes = ReversedPipes.Count
    End Sub

    Friend Sub AddAction_LockObject(ByVal State As Integer, ByVal PipeTags As List(Of Integer), ByVal JctTags As List(Of Integer), ByVal AnnotationIndices As List(Of Integer), ByVal ActionSetType As ActionSetTypeEnum)
        'Purpose:   Add an Action_LockObject action to the local undoActionSet
        'Sample:    10║State║Type┴pipeTag║Type┴jctTag║Type┴annotationIndex
        Dim NewAction As New StringBuilder
        NewAction.Append(CInt(actiontypeEnum.actiontypeLockObject))
        ' State is -1 for removing a lock and 1 for adding one. State 1 with pipe 3 and junction 5
        ' gives 10║1║0┴3║1┴5; with all lists empty, only 10║1 is written.
        NewAction.Append(PARAM_SEP_TOKEN & State)

        If PipeTags.Count > 0 Then
            For Each PipeTag As Integer In PipeTags
                NewAction.Append(PARAM_SEP_TOKEN & CInt(actionObjTypeEnum.actionObjTypePipe))
                NewAction.Append(COMPONENT_SEP_TOKEN & PipeTag)
            Next
        End If
        If JctTags.Count > 0 Then
            For Each JctTag As Integer In JctTags
                NewAction.Append(PARAM_SEP_TOKEN & CInt(actionObjTypeEnum.actionObjTypeJct))
                NewAction.Append(COMPONENT_SEP_TOKEN & JctTag)
            Next
        End If
        If AnnotationIndices.Count > 0 Then
            For Each AnnotationIndex As Integer In AnnotationIndices
                NewAction.Append(PARAM_SEP_TOKEN & CInt(actionObjTypeEnum.actionObjTypeAnnotation))
                NewAction.Append(COMPONENT_SEP_TOKEN & AnnotationIndex)
            Next
        End If

        'Save the action to the undoSet and increment counters:
        AddActionToActionSet(NewAction.ToString, ActionSetType)
        ' These counts are assigned, not added. Each list must not be Nothing, since Count is read
        ' on all three.
        LocalActionSet.NumPipes = PipeTags.Count
        LocalActionSet.NumJcts = JctTags.Count
        LocalActionSet.NumAnnotations = AnnotationIndices.Count
    End Sub

#End Region

#Region "GetActionSet Text"

    ''' <summary>
    ''' Walks from the end so the newest set comes first; each line is the type text followed by the
    ''' object text.
    ''' </summary>
    Friend Function GetAllActionSetsText(ByVal ListArchetype As actionListArchetypeEnum, ByVal ListType As actionListEnum) As List(Of String)
        'Purpose:   Buildup and return a list of descriptive actionSet text
        Dim arOut As New List(Of String)
        Dim CurList As List(Of ActionSet) = If(ListType = actionListEnum.actionListUndo, UndoListDictionary(ListArchetype), RedoListDictionary(ListArchetype))
        For idx As Integer = CurList.Count - 1 To 0 Step -1
            arOut.Add(CurList.Item(idx).GetActionSetTypeText & CurList.Item(idx).GetActionObjectText)
        Next
        Return arOut
    End Function


    Friend Function GetTopActionText(ByVal ListArchetype As actionListArchetypeEnum, ByVal ListType As actionListEnum) As String
        'Purpose:   Return the actionSetAsString for the actionSet at the top of the specified list
        Dim CurList As List(Of ActionSet) = If(ListType = actionListEnum.actionListUndo, UndoListDictionary(ListArchetype), RedoListDictionary(ListArchetype))
        ' The chosen list must be non-empty; Count - 1 of an empty list throws
        ' ArgumentOutOfRangeException.
        Return CurList.Item(CurList.Count - 1).GetActionSetTypeText & CurList.Item(CurList.Count - 1).GetActionObjectText
    End Function

#End Region

    ''' <summary>
    ''' Only the first type assigned to a live set sticks; later calls leave it unchanged.
    ''' LocalActionSet must already exist when this is called.
    ''' </summary>
    Friend Sub SetActionSetType(ByVal ActionSetTypeIn As ActionSetTypeEnum)
        'Purpose:   Sets the type for the actionSet
        'Note:      This sub is needed to that non-actionset actions can be recorded as flips
        If LocalActionSet.ActionSetType = ActionSetTypeEnum.actionSetUndefined Then
            LocalActionSet.ActionSetType = ActionSetTypeIn
        End If
    End Sub

End Class
