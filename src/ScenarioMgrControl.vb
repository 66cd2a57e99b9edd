' Shows the scenario list as a tree, rebuilt from ScenarioMgr's flat list by placing each scenario
' under its parent, and turns tree selections and menu clicks into manager calls that load,
' create, rename, clone or delete scenarios. The field mvarCurrentScenarioPath carries the tree's
' selection across rebuilds, because LoadScenarioTreeView clears and refills every node. Each
' action updates the manager first, then sets that field and calls LoadScenarioTreeView, so the
' tree is always redrawn from manager state. DrawNode compares each node's path with
' ScenarioMgr.CurrentPathName to mark the loaded scenario in bold, separately from the selection.
Option Strict Off
Option Explicit On

''' <summary>
''' The scenario tree docked in the main window's Scenario tab. It lists the scenarios as
''' ScenarioMgrForm does, loads the selected one into the workspace, and creates, renames, clones
''' and deletes scenarios from its tool strip.
''' </summary>
Partial Friend Class ScenarioMgrControl
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Full path of the scenario the tree should select after the next rebuild. It is set by
    ''' AfterSelect and by each action, and it can differ from ScenarioMgr.CurrentPathName, which is
    ''' the scenario loaded in the workspace.
    ''' </summary>
    Dim mvarCurrentScenarioPath As String

    ''' <summary>
    ''' Called once the main window is shown. Fills the tree and marks the workspace scenario.
    ''' </summary>
    Friend Sub initialize()
        SetFonts(Me)

        ' OwnerDrawAll is needed for DrawNode to run. DrawNode sets DrawDefault, so only the
        ' colour changes.
        TVW_Scenarios.DrawMode = System.Windows.Forms.TreeViewDrawMode.OwnerDrawAll
        TVW_Scenarios.ShowNodeToolTips = True

        ' The viewer cannot edit the tree.
        If ViewerVersion Then
            tsb_CreateChild.Enabled = False
            tsb_CreateChildNoOutput.Enabled = False
            ContextMenuStrip1.Enabled = False
        End If

        ' True makes the first fill select the scenario loaded in the workspace.
        LoadScenarioTreeView(True)
    End Sub

    ''' <summary>
    ''' Rebuilds the tree from the manager's list, as ScenarioMgrForm does. With
    ''' SelectWorkspaceScenario the scenario on the workspace is selected; otherwise the selection
    ''' the tree had is kept when it still exists.
    ''' </summary>
    Friend Sub LoadScenarioTreeView(ByVal SelectWorkspaceScenario As Boolean)

        ' In EXE_Mode any error jumps to ErrHandler and then to done, so EndUpdate still runs.
        ' Outside EXE_Mode errors go to the caller.
        If EXE_Mode Then On Error GoTo ErrHandler

        Dim FoundOne As Boolean
        Dim NumDone As Integer
        Dim X As Integer, Y As Integer

        ' An empty remembered path, as on the first call, also falls back to the workspace
        ' scenario.
        If SelectWorkspaceScenario OrElse EmptyString(mvarCurrentScenarioPath) Then
            mvarCurrentScenarioPath = ScenarioMgr.CurrentPathName
        End If

        TVW_Scenarios.BeginUpdate()
        TVW_Scenarios.Nodes.Clear()

        With ScenarioMgr
            ' With no scenarios the tree is left empty, and the jump skips Nodes(0).Expand, which
            ' needs a root node.
            If .NumScenarios < 1 Then GoTo done

            ' Placed(X) marks the scenarios already in the tree.
            Dim Placed(.NumScenarios) As Boolean

            'The base scenario is the only root
            TVW_Scenarios.Nodes.Add(.Scenario(1).FullPath, .Scenario(1).Name)
            NumDone = 1
            Placed(1) = True

            ' Each pass adds every scenario whose parent is already in the tree.
            Do
                ' Passes repeat until every scenario is placed or a pass places none. For example,
                ' if C is a child of B but C's index is lower than B's, the first pass places B
                ' after it has already passed C, and the second pass places C. A scenario whose
                ' parent is never found stays out of the tree.
                FoundOne = False
                For X = 2 To .NumScenarios
                    If Not Placed(X) Then
                        ' GetScenarioIndex returns 0 for a path it does not know, so the Y > 0
                        ' test skips scenarios with an unknown parent.
                        Y = .GetScenarioIndex(.Scenario(X).Parent)
                        If Y > 0 AndAlso Placed(Y) Then
                            ' Node keys are scenario full paths, and the search covers all levels.
                            ' The parent is already placed, so at least one match exists.
                            Dim FoundNodes = TVW_Scenarios.Nodes.Find(.Scenario(Y).FullPath, True)
                            FoundNodes(0).Nodes.Add(.Scenario(X).FullPath, .Scenario(X).Name)
                            NumDone = NumDone + 1
                            Placed(X) = True
                            FoundOne = True
                        End If
                    End If
                Next X
            Loop Until NumDone = .NumScenarios Or Not FoundOne
        End With

        ' Only the root is expanded here; deeper levels open as HighlightCurrentNode reveals the
        ' selected node.
        TVW_Scenarios.Nodes(0).Expand()

        ' A remembered path that no longer exists, for example after a delete, falls back to the
        ' base scenario at index 1.
        If ScenarioMgr.GetScenarioIndex(mvarCurrentScenarioPath) = 0 Then mvarCurrentScenarioPath = ScenarioMgr.Scenario(1).FullPath
        HighlightCurrentNode(TVW_Scenarios, mvarCurrentScenarioPath)

done:
        TVW_Scenarios.EndUpdate()
        Exit Sub

ErrHandler:
        GoTo done
    End Sub

    ''' <summary>
    ''' Selects the base scenario, after the caller has loaded it.
    ''' </summary>
    Friend Sub SetScenarioTreeToBase()
        ' Setting the path first and then rebuilding with False keeps it, because the False branch
        ' only replaces an empty path.
        mvarCurrentScenarioPath = ScenarioMgr.Scenario(1).FullPath
        LoadScenarioTreeView(False)
    End Sub

#Region "Tree"

    ''' <summary>
    ''' Nodes whose scenario has an output file are drawn blue, and the workspace scenario bold.
    ''' </summary>
    Private Sub TVW_Scenarios_DrawNode(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawTreeNodeEventArgs) Handles TVW_Scenarios.DrawNode
        Try
            ' Node paths are looked up as scenario paths, so this match works only while the
            ' tree's path separator and the scenario path separator agree.
            Dim RelativeIndex As Integer = ScenarioMgr.GetScenarioIndex(e.Node.FullPath)
            If RelativeIndex > 0 Then
                ' Setting a node's colour repaints it (Mono), so it is set only when it changes.
                Dim NodeColor As Color = SystemColors.ControlText
                If ScenarioMgr.Scenario(RelativeIndex).DoesOutFileExist And e.State <> TreeNodeStates.Selected Then NodeColor = Color.Blue
                If e.Node.ForeColor <> NodeColor Then e.Node.ForeColor = NodeColor
                ' Bold follows the loaded scenario, not the selection, so a user can select one
                ' node while another stays bold.
                If e.Node.FullPath = ScenarioMgr.CurrentPathName Then
                    If e.Node.NodeFont Is Nothing OrElse Not e.Node.NodeFont.Bold Then e.Node.NodeFont = New Font(TVW_Scenarios.Font, FontStyle.Bold)
                ElseIf e.Node.NodeFont IsNot Nothing Then
                    ' Clearing NodeFont makes the node use the tree's own font again.
                    e.Node.NodeFont = Nothing
                End If
            End If
        Catch ex As Exception
        End Try
        ' Mono draws the focused selected node's text in the highlight text colour but leaves out its highlight background.
        If (e.State And TreeNodeStates.Selected) <> 0 AndAlso TVW_Scenarios.Focused Then e.Graphics.FillRectangle(SystemBrushes.Highlight, e.Node.Bounds)
        ' Default drawing runs even when the colour and font step fails, because the Catch above
        ' ignores the error.
        e.DrawDefault = True
    End Sub

    Private Sub TVW_Scenarios_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TVW_Scenarios.AfterSelect
        If e.Node Is Nothing Then Exit Sub
        ' Storing the selection here lets rebuilds with False keep the node the user picked.
        mvarCurrentScenarioPath = e.Node.FullPath
        ' Delete All Children is offered only for a scenario that has children.
        mDeleteAllChildren.Enabled = (e.Node.Nodes.Count > 0)
    End Sub

    Private Sub TVW_Scenarios_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TVW_Scenarios.MouseClick
        Dim tn As System.Windows.Forms.TreeNode = TVW_Scenarios.GetNodeAt(e.Location)
        ' MouseClick fires for every mouse button, so a right click also selects the node under
        ' the pointer, and menu actions then work on that node.
        If tn IsNot Nothing Then TVW_Scenarios.SelectedNode = tn
    End Sub

    Private Sub TVW_Scenarios_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TVW_Scenarios.NodeMouseDoubleClick
        LoadSelectedScenario()
    End Sub

    Private Sub TVW_Scenarios_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TVW_Scenarios.KeyDown
        If TVW_Scenarios.SelectedNode Is Nothing Then Exit Sub
        ' Ctrl+Shift+C is tested first because the Ctrl+C branch below would also match it.
        ' Ctrl+Shift+C puts the project name in front of the path.
        If e.Control And e.Shift And e.KeyCode = Keys.C Then
            With My.Computer.Clipboard
                .Clear()
                .SetText(ProjectName & " :: " & TVW_Scenarios.SelectedNode.FullPath)
            End With
        ElseIf e.Control And e.KeyCode = Keys.C Then
            With My.Computer.Clipboard
                .Clear()
                .SetText(TVW_Scenarios.SelectedNode.FullPath)
            End With
        ElseIf e.KeyCode = Keys.Enter Then
            LoadSelectedScenario()
        End If
    End Sub

#End Region

#Region "Actions"

    Private Sub tsLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsLoad.Click
        LoadSelectedScenario()
    End Sub

    ''' <summary>
    ''' Keeps the workspace scenario's data, then loads the selected scenario into the workspace.
    ''' </summary>
    Private Sub LoadSelectedScenario()

        If EXE_Mode Then On Error GoTo ErrHandler

        If TVW_Scenarios.SelectedNode Is Nothing Then Exit Sub
        mvarCurrentScenarioPath = TVW_Scenarios.SelectedNode.FullPath
        ' Choosing the scenario that is already loaded does nothing, so the workspace is not
        ' reloaded for no reason.
        If mvarCurrentScenarioPath = ScenarioMgr.CurrentPathName Then Exit Sub

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' The workspace data is stored while CurrentPathName still names the outgoing scenario.
        ' The path changes only after this.
        ScenarioMgr.UpdateCurrentScenario(True)
        FORMWorkspace.ClearLastView()
        ' CurrentPathName is set before LoadNewScenario runs, so it already names the incoming
        ' scenario.
        ScenarioMgr.CurrentPathName = mvarCurrentScenarioPath
        ScenarioMgr.LoadNewScenario(mvarCurrentScenarioPath, False)

        ' True selects the scenario just loaded, and the redraw moves the bold mark to it.
        LoadScenarioTreeView(True)

done:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub

ErrHandler:
        GoTo done
    End Sub

    Private Sub tsb_CreateChild_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsb_CreateChild.Click
        CreateChild(True)
    End Sub

    Private Sub tsb_CreateChildNoOutput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsb_CreateChildNoOutput.Click
        CreateChild(False)
    End Sub

    ''' <summary>
    ''' Adds a child under the selected scenario, as ScenarioMgrForm does. KeepOutput True copies
    ''' the parent's archive references to the child; False clears them.
    ''' </summary>
    Private Sub CreateChild(ByVal KeepOutput As Boolean)
        Dim NewScenarioName, NewScenarioFullPath As String
        Dim ParentScenarioFullPath As String
        Dim ParentScenarioNum, NewScenarioNum As Integer
        Dim ErrNum As Integer

        If EXE_Mode Then On Error GoTo ErrHandler
        If TVW_Scenarios.SelectedNode Is Nothing Then Exit Sub

        ParentScenarioFullPath = TVW_Scenarios.SelectedNode.FullPath
        ParentScenarioNum = ScenarioMgr.GetScenarioIndex(ParentScenarioFullPath)
        ' A node whose path the manager no longer knows is ignored.
        If ParentScenarioNum = 0 Then Exit Sub

        Dim NameForm = New NameForm
        With NameForm
            .Text = "Create Child Scenario"
            .LBL_Header.Text = "New Child Scenario Name"
            ' The name becomes one segment of a path, so the path separator is not allowed in it.
            .CharsNotAllowed = ScenarioMgr.ScenarioPathSeparator
            If Not (.ShowDialog = System.Windows.Forms.DialogResult.OK) Then Exit Sub
            NewScenarioName = .TXT_Name.Text.Trim
            If String.IsNullOrEmpty(NewScenarioName) Then
                Call ShowMessage("You must specify a name for the scenario.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
                Exit Sub
            End If
        End With
        NameForm.Close()

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' The child's path is the parent's path, then the separator, then the trimmed name. A
        ' parent P and the name "Hot" give P, separator, "Hot".
        NewScenarioFullPath = String.Concat(ParentScenarioFullPath, ScenarioMgr.ScenarioPathSeparator, NewScenarioName)

        ErrNum = ScenarioMgr.AddScenario(NewScenarioName, NewScenarioFullPath, ParentScenarioFullPath, "", 0, False, False, 0, 0, False)
        NewScenarioNum = ScenarioMgr.GetScenarioIndex(NewScenarioFullPath)
        ' If AddScenario reports an error or the new path cannot be found, nothing is copied and
        ' the tree is not rebuilt.
        If ErrNum <> 0 Or NewScenarioNum = 0 Then GoTo done

        ClearVR()
        ' The child gets its data from the parent before its raw data references and archives are
        ' set. The steps after this one work on the copied data.
        ScenarioMgr.Scenario(NewScenarioNum).CopyMeFrom(ScenarioMgr.Scenario(ParentScenarioNum), False)
        ScenarioMgr.SetRawDataRefForScenarios(NewScenarioNum)

        If KeepOutput Then
            ScenarioMgr.Scenario(NewScenarioNum).CopyArchiveDataFrom(ParentScenarioNum)
        Else
            ScenarioMgr.Scenario(NewScenarioNum).ClearAllArchives()
        End If

        ' The child shows the same annotations as the parent.
        AnnotationMgr.SetShownAnnotSameAsScenario(ParentScenarioFullPath, NewScenarioFullPath)

        ' When the parent names a KBase output file that exists, the child gets its own next file
        ' name and a copy of the parent's file. When the named file is missing, the child's name
        ' is set to "None". When the parent names none, the child keeps whatever the copy step
        ' above gave it.
        If Not EmptyString(ScenarioMgr.Scenario(ParentScenarioNum).KBaseOutputFileName) Then
            If FileExists(ScenarioMgr.Scenario(ParentScenarioNum).KBaseOutputFileNameFullPath) Then
                ScenarioMgr.GetNextKBaseFileName(NewScenarioNum)
                FileCopy(ScenarioMgr.Scenario(ParentScenarioNum).KBaseOutputFileNameFullPath, ScenarioMgr.Scenario(NewScenarioNum).KBaseOutputFileNameFullPath)
            Else
                ScenarioMgr.Scenario(NewScenarioNum).KBaseOutputFileName = "None"
            End If
        End If

        mvarCurrentScenarioPath = NewScenarioFullPath
        LoadScenarioTreeView(False)

        ' A new child marks the model unsaved, with output to be erased.
        ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedEraseOutputRequired

done:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub

ErrHandler:
        GoTo done
    End Sub

    Private Sub mRename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mRename.Click
        Dim NewScenarioName, CurrentScenarioName, CurrentScenarioFullPath As String
        Dim ScenarioNum As Integer

        If EXE_Mode Then On Error GoTo ErrHandler
        If TVW_Scenarios.SelectedNode Is Nothing Then Exit Sub

        ' The node text is the last path segment, which is the name shown to edit.
        CurrentScenarioName = TVW_Scenarios.SelectedNode.Text
        CurrentScenarioFullPath = TVW_Scenarios.SelectedNode.FullPath
        ScenarioNum = ScenarioMgr.GetScenarioIndex(CurrentScenarioFullPath)
        If ScenarioNum = 0 Then Exit Sub

        Dim NameForm = New NameForm
        With NameForm
            .Text = "Rename Scenario"
            .LBL_Header.Text = "New Scenario Name"
            .CharsNotAllowed = ScenarioMgr.ScenarioPathSeparator
            ' Only the base scenario at index 1 is barred from an all-numeric name.
            If (ScenarioNum = 1) Then .DontAllowOnlyNumericNames = True
            .TXT_Name.Text = CurrentScenarioName
            If Not (.ShowDialog = System.Windows.Forms.DialogResult.OK) Then Exit Sub
            NewScenarioName = .TXT_Name.Text.Trim
        End With
        NameForm.Close()

        ScenarioMgr.RenameScenario(ScenarioNum, NewScenarioName, True, False)

        ' The path is read again after the rename, because renaming changes the scenario's full
        ' path.
        mvarCurrentScenarioPath = ScenarioMgr.Scenario(ScenarioNum).FullPath
        LoadScenarioTreeView(False)

        ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedEraseOutputRequired

done:
        Exit Sub

ErrHandler:
        GoTo done
    End Sub

    Private Sub mCloneWithoutChildren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mCloneWithoutChildren.Click
        CloneScenario(False)
    End Sub

    Private Sub mCloneWithChildren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mCloneWithChildren.Click
        CloneScenario(True)
    End Sub

    ''' <summary>
    ''' The clone goes under the same parent as the source, under a name not already used there.
    ''' </summary>
    Private Sub CloneScenario(ByVal IncludeChildren As Boolean)
        Dim NewScenarioName, NewParentName As String
        Dim ScenarioNum As Integer

        If EXE_Mode Then On Error GoTo ErrHandler
        If TVW_Scenarios.SelectedNode Is Nothing Then Exit Sub

        ScenarioNum = ScenarioMgr.GetScenarioIndex(TVW_Scenarios.SelectedNode.FullPath)
        ' The base scenario has no parent to clone it under.
        If ScenarioNum <= 1 Then Exit Sub

        NewParentName = ScenarioMgr.Scenario(ScenarioNum).Parent
        ' The suggested name is made unique under the same parent. The user may still edit it in
        ' the dialog.
        NewScenarioName = ScenarioMgr.GetNonDupName(ScenarioMgr.Scenario(ScenarioNum).Name, NewParentName)

        Dim NameForm = New NameForm
        With NameForm
            .Text = "Clone Scenario"
            .LBL_Header.Text = "New Cloned Scenario Name"
            .CharsNotAllowed = ScenarioMgr.ScenarioPathSeparator
            .TXT_Name.Text = NewScenarioName
            If Not (.ShowDialog = System.Windows.Forms.DialogResult.OK) Then Exit Sub
            NewScenarioName = .TXT_Name.Text.Trim
        End With
        NameForm.Close()

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' The returned index is used to select the clone after the rebuild.
        Dim NewScenarioNum As Integer = ScenarioMgr.CloneScenario(ScenarioNum, NewParentName, IncludeChildren, NewScenarioName)
        mvarCurrentScenarioPath = ScenarioMgr.Scenario(NewScenarioNum).FullPath
        LoadScenarioTreeView(False)

        ' A clone leaves the model unsaved but keeps existing output, unlike create and rename,
        ' which ask for output to be erased.
        ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput

done:
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        Exit Sub

ErrHandler:
        GoTo done
    End Sub

    ''' <summary>
    ''' Deletes every scenario below the selected one. When the workspace scenario is among them,
    ''' the base scenario is loaded.
    ''' </summary>
    Private Sub mDeleteAllChildren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mDeleteAllChildren.Click
        Dim ScenarioNum As Integer
        Dim ScenarioName As String

        If EXE_Mode Then On Error GoTo ErrHandler
        If TVW_Scenarios.SelectedNode Is Nothing Then Exit Sub

        ScenarioName = TVW_Scenarios.SelectedNode.FullPath
        ScenarioNum = ScenarioMgr.GetScenarioIndex(ScenarioName)
        If ScenarioNum = 0 Then Exit Sub

        ' The menu item is already disabled for a node with no children, so this message covers
        ' any other path that reaches here.
        If TVW_Scenarios.SelectedNode.Nodes.Count = 0 Then
            Call ShowMessage("There are no scenarios below the one selected.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
            Exit Sub
        End If

        ' No is the default button, so pressing Enter does not delete anything.
        If ShowMessage("This will delete ALL the CHILDREN of the selected scenario. Do you want to delete all the scenarios below " & TVW_Scenarios.SelectedNode.Text & "?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, , MessageBoxDefaultButton.Button2) <> System.Windows.Forms.DialogResult.Yes Then Exit Sub

        ' The workspace data is stored before any deletion, while its scenario still exists.
        ScenarioMgr.UpdateCurrentScenario(True)
        DeleteChildren(TVW_Scenarios.SelectedNode)

        ' The workspace scenario is among those deleted when its path can no longer be found. In
        ' that case the base scenario is loaded.
        If ScenarioMgr.GetScenarioIndex(ScenarioMgr.CurrentPathName) = 0 Then
            ScenarioMgr.LoadNewScenario(ScenarioMgr.Scenario(1).FullPath, False)
        End If
        ' The selection stays on the scenario whose children were removed, and that scenario still
        ' exists.
        mvarCurrentScenarioPath = ScenarioName
        LoadScenarioTreeView(False)
        ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput

done:
        Exit Sub

ErrHandler:
        GoTo done
    End Sub

    ''' <summary>
    ''' Deletes the scenarios below a node, deepest first, with their transient output files.
    ''' </summary>
    Private Sub DeleteChildren(ByVal ParentNode As TreeNode)
        ' Each child's own children are deleted before the child, so the deepest scenarios go
        ' first. Only the manager changes here; the tree nodes stay in place until the rebuild, so
        ' this loop is not disturbed.
        For Each ChildNode As TreeNode In ParentNode.Nodes
            DeleteChildren(ChildNode)
            Dim ChildIndex As Integer = ScenarioMgr.GetScenarioIndex(ChildNode.FullPath)
            If ChildIndex > 0 Then
                ' The transient file path comes from the scenario object, so the file is deleted
                ' before the scenario.
                Call DeleteFile(ScenarioMgr.Scenario(ChildIndex).TransientOutputFileNameFullPath)
                ScenarioMgr.DeleteScenario(ChildNode.FullPath)
            End If
        Next
    End Sub

    Private Sub mSaveTreeNameToFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mSaveTreeNameToFile.Click
        ' This writes the tree with node names only, while the full-path item below writes every
        ' node's full path.
        SaveTreeToFile(TVW_Scenarios, 3, False, "Save Scenario Tree As")
    End Sub

    Private Sub mSaveTreeFullPathToFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mSaveTreeFullPathToFile.Click
        SaveTreeToFile(TVW_Scenarios, 0, True, "Save Scenario Paths As")
    End Sub

#End Region

End Class
