Option Compare Text

Imports Northwoods.Go

Partial Module WORKMOD

#Region "Workspace edits (copy, cut, paste, delete)"

    ''' <summary>
    ''' Edit ▸ Copy on the workspace: the selected junctions, pipes and annotations go to the
    ''' clipboard as a clip string (BuildClipString), which paste and the cut undo read back.
    ''' </summary>
    Friend Sub WorkspaceCopy()
        Dim ClipString As String = ""
        Dim ErrorFlag As Integer

        If SelectedObjs.NumSelectedJcts() + SelectedObjs.NumSelectedPipes() + SelectedObjs.NumSelectedAnnotations() = 0 Then Exit Sub

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        BuildClipString(ClipString, ErrorFlag)
        If ErrorFlag = 0 Then
            My.Computer.Clipboard.Clear()
            My.Computer.Clipboard.SetText(ClipString)
        End If
        FORMWorkspace.UndoFlag = editEnum.EditCopy
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Cut: the selection is copied to the clipboard, the paste preview (WorkspacePrePasteObject)
    ''' is built from it while it still exists, and the selected objects are deleted.
    ''' SetUndo: the cut is an edit of its own (Edit ▸ Cut, redo), recorded as one undo set and in
    ''' UndoFlag. Without it (the paste preview, which pastes and cuts at once) nothing is recorded.
    ''' DupSpecial: the cut serves Duplicate Special; the preview is marked for it.
    ''' </summary>
    Friend Sub WorkspaceCut(ByVal SetUndo As Boolean, ByVal DupSpecial As Boolean)
        Dim ClipString As String = ""
        Dim ErrorFlag As Integer

        If SelectedObjs.NumSelectedJcts() + SelectedObjs.NumSelectedPipes() + SelectedObjs.NumSelectedAnnotations() = 0 Then Exit Sub

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        BuildClipString(ClipString, ErrorFlag)
        If ErrorFlag <> 0 Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        WorkspacePrePasteObject = New WorkspacePrePaste(FORMWorkspace.DiagramWS.Selection)
        WorkspacePrePasteObject.clipstring = ClipString
        WorkspacePrePasteObject.DupSpecial = DupSpecial

        My.Computer.Clipboard.Clear()
        My.Computer.Clipboard.SetText(ClipString)

        WorkspaceDelete(SetUndo, False, UndoRedoMgr.ActionSetTypeEnum.actionSetCut, True)

        ' The paste preview pastes the clipboard and cuts it again at once (PrePaste); the undo set
        ' of that paste is taken back with it.
        If Not SetUndo And Not DupSpecial Then
            UndoRedoManager.RemoveTopUndoActionSet(UndoRedoMgr.actionListArchetypeEnum.listArchetypeWorkspace)
        End If

        If SetUndo Then
            FORMWorkspace.UndoString = ClipString
            FORMWorkspace.UndoFlag = editEnum.EditCut
        End If

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Deletes the selected junctions, pipes and annotations.
    ''' SetUndo: an edit of its own (Edit ▸ Delete, cut, redo): the objects are recorded as one
    ''' undo set of OriginalActionSetType, and the clip string is kept in UndoString for the
    ''' workspace undo. FromUndoAction: called while an undo or redo is replayed; the opposite step
    ''' is recorded with OriginalActionSetType and the undo manager closes the set.
    ''' FromCut: WorkspaceCut deletes what it has just copied; UndoFlag is then set by the cut.
    ''' </summary>
    Friend Sub WorkspaceDelete(ByVal SetUndo As Boolean, ByVal FromUndoAction As Boolean, ByVal OriginalActionSetType As UndoRedoMgr.ActionSetTypeEnum, ByVal FromCut As Boolean)
        Dim ClipString As String = ""
        Dim ErrorFlag As Integer
        Dim Index As Integer
        Dim TempIndex As Integer
        Dim NeedToReset As Integer
        Dim AnnotationIndex As Integer
        Dim JctTags As New List(Of Integer)
        Dim PipeTags As New List(Of Integer)
        Dim AnnotationIndices As New List(Of Integer)

        If (EXE_Mode) Then
            On Error Resume Next
        End If

        If SelectedObjs.NumSelectedJcts() + SelectedObjs.NumSelectedPipes() + SelectedObjs.NumSelectedAnnotations() = 0 Then Exit Sub

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' The clip string is taken while the selection still exists; it restores the objects.
        BuildClipString(ClipString, ErrorFlag)
        If SetUndo Or FromUndoAction Then
            UndoRedoManager.AddAction_WorkspaceDelete(ClipString, OriginalActionSetType)
        End If

        ' Junctions first, then pipes, then annotations, as WorkspaceUndoPaste deletes. A deletion
        ' moves the last object into the freed slot, so junctions and pipes are found again by
        ' their numbers, and annotations are deleted from the highest index down.
        For Index = 1 To SelectedObjs.NumSelectedJcts()
            JctTags.Add(JctObj(SelectedObjs.GetSelectedJct(Index)).Number)
        Next Index
        For Index = 1 To SelectedObjs.NumSelectedPipes()
            PipeTags.Add(PipeObj(SelectedObjs.GetSelectedPipe(Index)).Number)
        Next Index
        For Index = 1 To SelectedObjs.NumSelectedAnnotations()
            AnnotationIndices.Add(SelectedObjs.GetSelectedAnnotation(Index))
        Next Index
        AnnotationIndices.Sort()
        AnnotationIndices.Reverse()

        For Each Tag As Integer In JctTags
            TempIndex = JctIndexFromTag(Tag)
            If TempIndex > 0 Then SwitchAndDelJct(TempIndex, NeedToReset, False, True)
        Next

        For Each Tag As Integer In PipeTags
            TempIndex = PipeIndexFromTag(Tag)
            If TempIndex > 0 Then SwitchAndDelPipe(TempIndex, NeedToReset, True)
        Next

        For Each AnnotationIndex In AnnotationIndices
            AnnotationMgr.SwitchAndDeleteAnnotation(AnnotationIndex, False, True)
        Next

        NoItemsSelected(False)
        SelectedObjs.ClearAllSelections()

        If SetUndo Then
            UndoRedoManager.FinalizeUndoSet(False)
            If Not FromCut Then
                FORMWorkspace.UndoString = ClipString
                FORMWorkspace.UndoFlag = editEnum.EditDeleted
            End If
        End If

        ' Connections may have changed, so the results no longer fit the model. An undo or redo
        ' leaves that to CheckForClearOutput.
        If Not FromUndoAction Then Call ModelChangeEffect(-1)
        If FORMMenus.tb_View_ShowObjectStatus.Pressed Then AutoConnectAll(True)

        FORMWorkspace.DiagramWS.Invalidate()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Pastes the clip string on the clipboard onto Diagram (ProcessClipStr); the new objects are
    ''' selected and recorded as one undo set (actionSetPaste). offset says where they go (as the
    ''' copies were, the mouse, free space, the preview location). DupIncrement is the number
    ''' increment of Duplicate Special; every caller passes 0.
    ''' </summary>
    Friend Sub WorkspacePasteCopy(ByVal Diagram As AFTDiagram, ByVal offset As ProcessClipStrOffsetEnum, ByVal DupIncrement As Integer)
        Dim ClipString As String
        Dim ErrorFlag As Integer
        Dim PreviousMaxJctIndex As Integer
        Dim PreviousMaxPipeIndex As Integer
        Dim Index As Integer

        If (EXE_Mode) Then
            On Error Resume Next
        End If

        ClipString = My.Computer.Clipboard.GetText()
        If String.IsNullOrEmpty(ClipString) OrElse Not ClipString.StartsWith("NumberOfJunctions") Then Exit Sub

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        PreviousMaxJctIndex = MaxJctIndex
        PreviousMaxPipeIndex = MaxPipeIndex

        NoItemsSelected(False)
        Diagram.Selection.Clear()

        ProcessClipStr(ClipString, ErrorFlag, Diagram, offset, True, UndoRedoMgr.ActionSetTypeEnum.actionSetPaste)
        If UndoRedoManager.LiveActionSetExists Then UndoRedoManager.FinalizeUndoSet(False)

        For Index = PreviousMaxJctIndex + 1 To MaxJctIndex
            JctObj(Index).Selected = True
            JctChangeEffect(Index, True)
        Next Index
        For Index = PreviousMaxPipeIndex + 1 To MaxPipeIndex
            PipeObj(Index).Selected = True
            PipeChangeEffect(Index, True)
        Next Index

        SetSelectedArrays()
        Call ModelChangeEffect(-1)
        If FORMMenus.tb_View_ShowObjectStatus.Pressed Then AutoConnectAll(True)

        FORMWorkspace.UndoFlag = editEnum.EditPasteCopy
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Redo of a paste after a cut: the cut objects on the clipboard are pasted back, as
    ''' WorkspacePasteCopy does; UndoFlag then says the paste was of cut objects.
    ''' </summary>
    Friend Sub WorkspacePasteCut(ByVal Diagram As AFTDiagram, ByVal offset As ProcessClipStrOffsetEnum, ByVal DupIncrement As Integer)
        WorkspacePasteCopy(Diagram, offset, DupIncrement)
        FORMWorkspace.UndoFlag = editEnum.EditPasteCut
    End Sub

    ''' <summary>
    ''' Deletes junction JctIndex from the model, as SwitchAndDelPipe does for a pipe: its label,
    ''' its place in the groups, its tag and the scenario references go, then DestroyJctObject
    ''' frees its slot (the last junction moves in). The pipes that were connected to it are
    ''' reconnected from the diagram afterwards. NeedToResetConditions comes back True when the
    ''' junction had a special condition.
    ''' </summary>
    Friend Sub SwitchAndDelJct(ByRef JctIndex As Integer, ByRef NeedToResetConditions As Integer, Optional ByVal OnlyJctType As Boolean = False, Optional ByVal RemoveGoJunction As Boolean = True)
        Dim ErrFlag As Integer
        Dim JctNumber As Integer
        Dim n As Integer
        Dim PipeIndex As Integer
        Dim ConnectedPipeTags As New List(Of Integer)

        If JctObj Is Nothing Then Exit Sub
        If JctIndex < 1 Or JctIndex > MaxJctIndex Then Exit Sub
        If JctObj(JctIndex) Is Nothing Then Exit Sub

        NeedToResetConditions = 0
        If JctObj(JctIndex).SpecialCondition > 0 Then NeedToResetConditions = True

        JctNumber = JctObj(JctIndex).Number
        For n = 1 To JctObj(JctIndex).NumberOfPipes
            PipeIndex = JUNCTION.GetNthPipeIndex(JctIndex, n, False)
            If PipeIndex > 0 Then ConnectedPipeTags.Add(PipeObj(PipeIndex).Number)
        Next n

        If Not OnlyJctType Then
            SwitchAndDeleteLabel(JctIndex)
            WkspGroups.UpdateGroupsOnPipeJctDelete(objtypesEnum.objtypeJct, JctNumber, JctIndex)
            JctTagRegister.DeleteTag(JctNumber, ScenarioMgr.CurrentPathName)
            ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber).RemoveScenarioJctPipe(1, JctNumber)
            ScenarioMgr.RemoveChildrenTags(1, ScenarioMgr.CurrentPathName, JctNumber)
        End If

        DestroyJctObject(JctIndex, OnlyJctType, ErrFlag, RemoveGoJunction)

        For Each PipeTag As Integer In ConnectedPipeTags
            PipeIndex = PipeIndexFromTag(PipeTag)
            If PipeIndex > 0 Then PipeObj(PipeIndex).SetConnectedJcts(False)
        Next
    End Sub

#End Region

#Region "Pipe segments"

    ''' <summary>
    ''' Adds or removes intermediate vertices of the selected pipes on Diagram.
    ''' NumberOfSegmentsToAdd above 0 adds that many vertices (with a Top or Bottom corner, one
    ''' vertex at that corner of the last segment); below 0 removes that many; 0 removes them all.
    ''' Each pipe's change is recorded (AddAction_PipeSegmentsChanged) unless FromUndoAction; the
    ''' menu (actionSetPipeAddVertex) closes its undo set here, the other callers close theirs.
    ''' </summary>
    Friend Sub SegmentPipes(ByVal NumberOfSegmentsToAdd As Integer, ByVal Diagram As AFTDiagram, ByVal Corner As SegmentCornerEnum, ByVal FromUndoAction As Boolean, ByVal ActionSetType As UndoRedoMgr.ActionSetTypeEnum)
        Dim PipeList As New List(Of Integer)
        Dim Link As GoStroke
        Dim Pts As List(Of PointF)
        Dim OrigVertices As Integer
        Dim k As Integer
        Dim i As Integer
        Dim Longest As Integer
        Dim LongestLen As Double
        Dim SegLen As Double
        Dim A As PointF
        Dim B As PointF

        If EXE_Mode Then On Error Resume Next

        For i = 1 To SelectedObjs.NumSelectedPipes()
            PipeList.Add(SelectedObjs.GetSelectedPipe(i))
        Next i
        If PipeList.Count = 0 Then Exit Sub

        For Each PipeIndex As Integer In PipeList
            Link = CType(PipeObj(PipeIndex).GoPipe.RealLink, GoStroke)
            Pts = New List(Of PointF)
            For i = 0 To Link.PointsCount - 1
                Pts.Add(Link.GetPoint(i))
            Next i
            If Pts.Count < 2 Then Continue For
            OrigVertices = Pts.Count - 2

            If Not FromUndoAction Then
                UndoRedoManager.AddAction_PipeSegmentsChanged(PipeObj(PipeIndex).Number, NumberOfSegmentsToAdd, Corner, OrigVertices, ActionSetType)
            End If

            If NumberOfSegmentsToAdd = 0 Then
                ' Only the two end points remain.
                Pts.RemoveRange(1, Pts.Count - 2)
            ElseIf NumberOfSegmentsToAdd < 0 Then
                ' The last intermediate vertices go first.
                For k = 1 To -NumberOfSegmentsToAdd
                    If Pts.Count <= 2 Then Exit For
                    Pts.RemoveAt(Pts.Count - 2)
                Next k
            ElseIf Corner <> SegmentCornerEnum.None Then
                ' One vertex at the upper or lower corner of the rectangle the last segment spans.
                A = Pts(Pts.Count - 2)
                B = Pts(Pts.Count - 1)
                If (Corner = SegmentCornerEnum.Top) = (A.Y < B.Y) Then
                    Pts.Insert(Pts.Count - 1, New PointF(B.X, A.Y))
                Else
                    Pts.Insert(Pts.Count - 1, New PointF(A.X, B.Y))
                End If
            Else
                ' Each new vertex halves the longest segment.
                For k = 1 To NumberOfSegmentsToAdd
                    Longest = 0
                    LongestLen = -1
                    For i = 0 To Pts.Count - 2
                        SegLen = Math.Sqrt((Pts(i + 1).X - Pts(i).X) ^ 2 + (Pts(i + 1).Y - Pts(i).Y) ^ 2)
                        If SegLen > LongestLen Then
                            LongestLen = SegLen
                            Longest = i
                        End If
                    Next i
                    A = Pts(Longest)
                    B = Pts(Longest + 1)
                    Pts.Insert(Longest + 1, New PointF((A.X + B.X) / 2, (A.Y + B.Y) / 2))
                Next k
            End If

            Link.SetPoints(Pts.ToArray)
            PipeObj(PipeIndex).UpdateLabel()
        Next PipeIndex

        If Not FromUndoAction And ActionSetType = UndoRedoMgr.ActionSetTypeEnum.actionSetPipeAddVertex Then
            If UndoRedoManager.LiveActionSetExists Then UndoRedoManager.FinalizeUndoSet(False)
        End If

        ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput
        Diagram.Invalidate()
    End Sub

#End Region

#Region "Pipe handles"

    ''' <summary>
    ''' Shows the handles of pipe PipeIndex on the workspace. The diagram draws a pipe's handles
    ''' while its link is selected, so the link is added to the workspace selection when it is
    ''' not there yet.
    ''' </summary>
    Friend Sub ShowPipeHandles(ByVal PipeIndex As Integer)
        If EXE_Mode Then On Error Resume Next
        If PipeIndex < 1 Or PipeIndex > MaxPipeIndex Then Exit Sub
        With FORMWorkspace.DiagramWS.Selection
            If Not .Contains(PipeObj(PipeIndex).GoPipe) Then .Add(PipeObj(PipeIndex).GoPipe)
        End With
    End Sub

#End Region

#Region "Junction property windows"

    ''' <summary>
    ''' Opens the property window of junction FORMWorkspace.WorkspaceJctIndex (0 is the scratch
    ''' junction JctObj(0) of the global edit and the custom junction windows) for its type, as
    ''' OpenSpecWindow opens PipeForm for a pipe. ShowMode 0: opened from the workspace, the
    ''' junction is selected there first. Cancelled comes back True when the window is cancelled.
    ''' On OK WorkspaceJctIndex/WorkspacePipeIndex are left at the object the window jumps to (or
    ''' 0), on Cancel both are 0, so OpenSpecWindow's loop ends. ObjectIndex is the caller's row
    ''' or node of the object; the window takes the junction from WorkspaceJctIndex.
    ''' </summary>
    Friend Sub ShowJctSpecForm(ByVal ShowMode As Integer, ByRef Cancelled As Boolean, ByVal FormUsage As specwinUsageEnum, ByVal ObjectIndex As Integer)
        Dim JctIndex As Integer
        Dim SpecForm As Form
        Dim CommonForm As JUNCTION.iCommonJunctionForm
        Dim Result As DialogResult

        JctIndex = FORMWorkspace.WorkspaceJctIndex
        Cancelled = True
        If JctObj Is Nothing OrElse JctIndex > UBound(JctObj) OrElse JctObj(JctIndex) Is Nothing Then
            FORMWorkspace.WorkspaceJctIndex = 0
            FORMWorkspace.WorkspacePipeIndex = 0
            Exit Sub
        End If

        Select Case JctObj(JctIndex).JctType
            Case JunctionTypeEnum.BRANCH : SpecForm = New BranchForm
            Case JunctionTypeEnum.TANK : SpecForm = New TankForm
            Case JunctionTypeEnum.FLOW_KNOWN : SpecForm = New FlowJctForm
            Case JunctionTypeEnum.PRESSURE_KNOWN : SpecForm = New PressureJctForm
            Case JunctionTypeEnum.ELBOW : SpecForm = New ElbowForm
            Case JunctionTypeEnum.TEE_AND_WYE : SpecForm = New TeeWyeForm
            Case JunctionTypeEnum.VALVE : SpecForm = New ValveForm
            Case JunctionTypeEnum.CONTROL_VALVE : SpecForm = New ControlValveForm
            Case JunctionTypeEnum.CHECK_VALVE : SpecForm = New CheckValveForm
            Case JunctionTypeEnum.DEAD_END : SpecForm = New DeadendForm
            Case JunctionTypeEnum.ORIFICE : SpecForm = New OrificeForm
            Case JunctionTypeEnum.VENTURI : SpecForm = New VenturiForm
            Case JunctionTypeEnum.SCREEN_LOSS : SpecForm = New ScreenForm
            Case JunctionTypeEnum.HEAT_EXCH : SpecForm = New HexForm
            Case JunctionTypeEnum.SPRAY : SpecForm = New SprayForm
            Case JunctionTypeEnum.PUMP : SpecForm = New PumpForm
            Case JunctionTypeEnum.GENCOMP : SpecForm = New GeneralComponentForm
            Case JunctionTypeEnum.RELIEF_VALVE : SpecForm = New ReliefValveForm
            Case Else
                SpecForm = Nothing
        End Select

        If SpecForm Is Nothing Then
            ShowMessage("There is no property window for a " & JunctionTypeText(JctObj(JctIndex).JctType) & " junction.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
            FORMWorkspace.WorkspaceJctIndex = 0
            FORMWorkspace.WorkspacePipeIndex = 0
            Exit Sub
        End If

        If ShowMode = 0 And JctIndex > 0 Then SelectObjectGraphics(JctIndex, False)

        CommonForm = TryCast(SpecForm, JUNCTION.iCommonJunctionForm)
        If CommonForm IsNot Nothing Then
            CommonForm.cCurrentJctIndex = JctIndex
            CommonForm.cFormUsage = FormUsage
            CommonForm.cSetupFormBeforeLoad()
        End If

        Result = SpecForm.ShowDialog()
        FORMWorkspace.OpeningSpecWindow = False

        If Result = DialogResult.Cancel Then
            Cancelled = True
            FORMWorkspace.WorkspaceJctIndex = 0
            FORMWorkspace.WorkspacePipeIndex = 0
        Else
            Cancelled = False
            FORMWorkspace.WorkspaceJctIndex = 0
            FORMWorkspace.WorkspacePipeIndex = 0
            If CommonForm IsNot Nothing Then
                If CommonForm.cJumpToJctIndex > 0 Then
                    FORMWorkspace.WorkspaceJctIndex = CommonForm.cJumpToJctIndex
                ElseIf CommonForm.cJumpToPipeIndex > 0 Then
                    FORMWorkspace.WorkspacePipeIndex = CommonForm.cJumpToPipeIndex
                End If
            End If
            If JctIndex > 0 Then FORMWorkspace.UndefinedObjectsForm1.LoadListBoxes()
        End If

        SpecForm.Dispose()
    End Sub

#End Region

#Region "Edit menus"

    ''' <summary>
    ''' Sets the workspace undo and redo buttons from the workspace undo lists (LoadUndoRedoMenus)
    ''' and the cut, copy, delete and paste items from the selection and the clipboard.
    ''' </summary>
    Friend Sub UpdateEditMenus()
        Dim NumSelected As Integer
        Dim ClipHasObjects As Boolean

        If FORMMenus Is Nothing Then Exit Sub
        If EXE_Mode Then On Error Resume Next

        NumSelected = 0
        If SelectedObjs IsNot Nothing Then
            NumSelected = SelectedObjs.NumSelectedJcts() + SelectedObjs.NumSelectedPipes() + SelectedObjs.NumSelectedAnnotations()
        End If
        ClipHasObjects = ClipboardHoldsWorkspaceObjects()

        With FORMMenus
            If .PrimaryWindowActive = PrimaryWindowEnum.WORKSPACE_WINDOW Then
                .tb_Edit_Cut.Enabled = NumSelected > 0
                .tb_Edit_Copy.Enabled = NumSelected > 0
                .tb_Edit_Delete.Enabled = NumSelected > 0
                .tb_Edit_Duplicate.Enabled = NumSelected > 0
                .tb_Edit_Paste.Enabled = ClipHasObjects
            End If
            .tb_Workspace_Cut.Enabled = NumSelected > 0
            .tb_Workspace_Copy.Enabled = NumSelected > 0
            .tb_Workspace_Delete.Enabled = NumSelected > 0
            .tb_Workspace_Duplicate.Enabled = NumSelected > 0
            .tb_Workspace_Paste.Enabled = ClipHasObjects

            ' The items that act on a selection are on only when it is there: the shortest path
            ' runs between two selected junctions, the icon dialog takes one junction, a database
            ' component is made from the selected junction, the pipe items take selected pipes.
            If SelectedObjs IsNot Nothing Then
                .ts_sm_Edit_SelectShortestPath_AtoB.Enabled = SelectedObjs.NumSelectedJcts() >= 2
                .ts_sm_Edit_SelectShortestPath_BtoA.Enabled = SelectedObjs.NumSelectedJcts() >= 2
                .tb_Edit_CustomIcon.Enabled = SelectedObjs.NumSelectedJcts() = 1
                .tb_P_CustomIcon.Enabled = SelectedObjs.NumSelectedJcts() = 1
                .tb_Workspace_SelectIcon.Enabled = SelectedObjs.NumSelectedJcts() = 1
                .tb_Database_AddComponent.Enabled = SelectedObjs.NumSelectedJcts() > 0
                .BTN_SplitPipeIntermediateElev.Enabled = SelectedObjs.NumSelectedPipes() > 0
                .TB_Edit_JoinSelectedPipes.Enabled = SelectedObjs.NumSelectedPipes() > 0
                .tb_Arrange_ReverseDirection.Enabled = SelectedObjs.NumSelectedPipes() > 0
                .tb_Workspace_Reverse.Enabled = SelectedObjs.NumSelectedPipes() > 0
            End If
        End With

        If UndoRedoManager IsNot Nothing Then
            LoadUndoRedoMenus(FORMMenus.tb_Workspace_Undo, FORMMenus.ts_Undo, FORMMenus.tb_Workspace_Redo, FORMMenus.ts_Redo, UndoRedoMgr.actionListArchetypeEnum.listArchetypeWorkspace)
        End If
    End Sub

    ''' <summary>
    ''' True when the clipboard holds a clip string of workspace objects (as WorkspaceCopy puts
    ''' there), so Paste has something to paste. A clipboard held by another program counts as
    ''' holding none.
    ''' </summary>
    Friend Function ClipboardHoldsWorkspaceObjects() As Boolean
        Try
            If My.Computer.Clipboard.ContainsText() Then
                Return My.Computer.Clipboard.GetText().StartsWith("NumberOfJunctions")
            End If
        Catch ex As Exception
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Enables the undo and redo buttons when their lists of ListArchetype hold action sets, and
    ''' fills their drop-down menus with one item per set, newest first; an item's UserData is the
    ''' number of sets it undoes (or redoes), which MNU_EditUndo_SubItemClick and
    ''' MNU_EditRedo_SubItemClick pass on.
    ''' </summary>
    Friend Sub LoadUndoRedoMenus(ByVal UndoItem As RENVEVIABarButtonItem, ByVal UndoMenu As DevExpress.XtraBars.PopupMenu, ByVal RedoItem As RENVEVIABarButtonItem, ByVal RedoMenu As DevExpress.XtraBars.PopupMenu, ByVal ListArchetype As UndoRedoMgr.actionListArchetypeEnum)
        Dim Texts As List(Of String)
        Dim Item As RENVEVIABarButtonItem
        Dim i As Integer

        If EXE_Mode Then On Error Resume Next

        UndoItem.Enabled = UndoRedoManager.NumUndoSets(ListArchetype) > 0
        RedoItem.Enabled = UndoRedoManager.NumRedoSets(ListArchetype) > 0

        If UndoMenu IsNot Nothing Then
            UndoMenu.ItemLinks.Clear()
            Texts = UndoRedoManager.GetAllActionSetsText(ListArchetype, UndoRedoMgr.actionListEnum.actionListUndo)
            For i = 0 To Texts.Count - 1
                Item = New RENVEVIABarButtonItem
                Item.Text = Texts(i)
                Item.UserData = i + 1
                AddHandler Item.ItemClick, AddressOf FORMMDI.MNU_EditUndo_SubItemClick
                UndoMenu.ItemLinks.Add(Item)
            Next i
        End If

        If RedoMenu IsNot Nothing Then
            RedoMenu.ItemLinks.Clear()
            Texts = UndoRedoManager.GetAllActionSetsText(ListArchetype, UndoRedoMgr.actionListEnum.actionListRedo)
            For i = 0 To Texts.Count - 1
                Item = New RENVEVIABarButtonItem
                Item.Text = Texts(i)
                Item.UserData = i + 1
                AddHandler Item.ItemClick, AddressOf FORMMDI.MNU_EditRedo_SubItemClick
                RedoMenu.ItemLinks.Add(Item)
            Next i
        End If
    End Sub

#End Region

End Module
