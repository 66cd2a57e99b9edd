' Keeps the control's checkbox grids and scenario tree in step with the user's choices. Each grid
' marks group header rows with RowData 0 and option rows with a nonzero tag. For each grid, the
' MouseEnterCell, BeforeMouseDown and Click handlers share per-grid fields: the hovered row and
' column, the pointer position and the header's collapse state before the click. Click then
' toggles one option, or a whole group from its header, and refreshes the header's tri-state
' check. The buttons apply all, none, invert, workspace or dialog selections, and count helpers
' feed the "Selected: n of m" labels.
Partial Public Class AncestralDataSelect_UC
    Inherits System.Windows.Forms.UserControl

    'Master Data

    Friend Function CollapseToSelectedNodes(
        Optional ByVal Node As TreeNode = Nothing) As Object

        ' With no node given, the walk starts at the tree's root node, looked up by RootNodeKey.
        If Node Is Nothing Then
            Node = TVW_ScenList.Nodes(RootNodeKey)
        End If

        ' Only the top-level call reaches the root, so the whole tree is expanded once before
        ' recursion. The recursive calls then collapse only the branches that hold nothing
        ' checked.
        If Node.Tag = RootNodeKey Then
            ExpandOrContractAllNodes(True)
        End If

        ' A branch stays open while any node anywhere beneath it is checked. Example: root has A,
        ' with checked child A1, and B, with nothing checked. A stays expanded, B is collapsed,
        ' and A1 is visited and collapsed, which has no visible effect on a leaf.
        If AnyChildNodesSelected(Node) Then
            For Each ChildNode As TreeNode In Node.Nodes
                CollapseToSelectedNodes(ChildNode)
            Next
        Else
            Node.Collapse()
        End If

    End Function

    ''' <summary>
    ''' Depth-first search for any checked node below TestNode, not counting TestNode itself. It
    ''' returns on the first hit, so an empty or fully unchecked subtree is walked completely and
    ''' yields False.
    ''' </summary>
    Private Function AnyChildNodesSelected(
        ByVal TestNode As TreeNode) As Boolean

        Dim ChildNodesSelected As Boolean = False
        For Each Node As TreeNode In TestNode.Nodes
            If Node.Checked Then Return True
            ChildNodesSelected = AnyChildNodesSelected(Node)
            If ChildNodesSelected Then Return True
        Next
        Return False

    End Function

#Region " Control Panel Checkbox Grids "

#Region "Master Data"

    ''' <summary>
    ''' Runs before Click. For a header row (RowData 0) it records whether the group was collapsed,
    ''' so Click can tell whether this press toggled the outline rather than the checkbox.
    ''' </summary>
    Private Sub GRD_MDPipes_BeforeMouseDown(
        ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) _
        Handles GRD_MDPipes.BeforeMouseDown

        ' MouseRow_MDPipe is whatever MouseEnterCell last stored, so this relies on MouseEnterCell
        ' having fired for the cell under the pointer.
        If GRD_MDPipes.RowData(MouseRow_MDPipe) = 0 Then
            Collapsed_MDPipes = GRD_MDPipes.IsCollapsed(MouseRow_MDPipe)
        End If

        ' Click receives no coordinates, so the press position is kept here for the region test in
        ' the Click handler.
        MouseX_MDPipe = e.X
        MouseY_MDPipe = e.Y

    End Sub
    ''' <summary>
    ''' Tracks the cell under the pointer; the Click handler acts on this row and column rather than
    ''' on the grid's current selection.
    ''' </summary>
    Private Sub GRD_MDPipes_MouseEnterCell(
        ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) _
        Handles GRD_MDPipes.MouseEnterCell

        MouseCol_MDPipe = e.Col
        MouseRow_MDPipe = e.Row

    End Sub
    ''' <summary>
    ''' Only clicks in column 0, the checkbox column, change anything. The pipe grid is handled as a
    ''' single group whose header is row 0, so both branches refresh row 0's tri-state.
    ''' </summary>
    Private Sub GRD_MDPipes_Click(
        ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles GRD_MDPipes.Click

        ' The X/Y captured in BeforeMouseDown decide whether the click landed somewhere
        ' GridClickedInValidRegion accepts; otherwise nothing is changed.
        If GRAPHICS.GridClickedInValidRegion(GRD_MDPipes, MouseX_MDPipe, MouseY_MDPipe) = False Then Exit Sub
        If MouseCol_MDPipe = 0 Then
            ' Option row: its check is flipped between Checked and Unchecked.
            If Not GRD_MDPipes.RowData(MouseRow_MDPipe) = 0 Then
                If GRD_MDPipes.GetCellCheck(MouseRow_MDPipe, 0) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
                    GRD_MDPipes.SetCellCheck(MouseRow_MDPipe, 0, C1.Win.C1FlexGrid.CheckEnum.Unchecked)
                Else
                    GRD_MDPipes.SetCellCheck(MouseRow_MDPipe, 0, C1.Win.C1FlexGrid.CheckEnum.Checked)
                End If
                CheckboxGrid_SetHeaderCheckState(GRD_MDPipes, 0, 0)
            Else
                ' If the collapse state differs from the one captured at mouse-down, this click
                ' expanded or collapsed the header, so the checks are left alone.
                If Not Collapsed_MDPipes = GRD_MDPipes.IsCollapsed(MouseRow_MDPipe) Then Exit Sub
                ' A header that is fully checked (TSChecked) or partly checked (TSGrayed) clears
                ' every option. Only an unchecked header checks them all. Example: 1 of 3 checked
                ' shows grayed, and a click leaves 0 of 3.
                If GRD_MDPipes.GetCellCheck(MouseRow_MDPipe, 0) = C1.Win.C1FlexGrid.CheckEnum.TSChecked _
                    Or GRD_MDPipes.GetCellCheck(MouseRow_MDPipe, 0) = C1.Win.C1FlexGrid.CheckEnum.TSGrayed Then
                    ' Every row from 1 to the end is touched because this grid is treated as one
                    ' group under row 0.
                    For i = 1 To GRD_MDPipes.Rows - 1
                        GRD_MDPipes.SetCellCheck(i, 0, C1.Win.C1FlexGrid.CheckEnum.Unchecked)
                    Next
                Else
                    For i = 1 To GRD_MDPipes.Rows - 1
                        GRD_MDPipes.SetCellCheck(i, 0, C1.Win.C1FlexGrid.CheckEnum.Checked)
                    Next
                End If
                CheckboxGrid_SetHeaderCheckState(GRD_MDPipes, 0, 0)
            End If

            ' Refreshes the selected-input text after any change made in column 0.
            UpdateInputSelectedText()
        End If

    End Sub
    ''' <summary>
    ''' Gives the grid focus as soon as the pointer enters it, without needing a click.
    ''' </summary>
    Private Sub GRD_MDPipes_MouseEnter(
        ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles GRD_MDPipes.MouseEnter

        GRD_MDPipes.Focus()

    End Sub

    'Junctions

    Private Sub GRD_MDJcts_BeforeMouseDown(
        ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) _
        Handles GRD_MDJcts.BeforeMouseDown

        ' Same pre-click capture as the pipe grid, using the junction grid's own set of fields.
        If GRD_MDJcts.RowData(MouseRow_MDJct) = 0 Then
            Collapsed_MDJcts = GRD_MDJcts.IsCollapsed(MouseRow_MDJct)
        End If

        MouseX_MDJct = e.X
        MouseY_MDJct = e.Y

    End Sub
    Private Sub GRD_MDJcts_MouseEnterCell(
        ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) _
        Handles GRD_MDJcts.MouseEnterCell

        MouseCol_MDJct = e.Col
        MouseRow_MDJct = e.Row

    End Sub
    ''' <summary>
    ''' Unlike the pipe grid, the junction grid holds several groups. Each header covers the option
    ''' rows that follow it up to the next RowData 0 row.
    ''' </summary>
    Private Sub GRD_MDJcts_Click(
        ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles GRD_MDJcts.Click

        If GRAPHICS.GridClickedInValidRegion(GRD_MDJcts, MouseX_MDJct, MouseY_MDJct) = False Then Exit Sub
        If MouseCol_MDJct = 0 Then

            If Not GRD_MDJcts.RowData(MouseRow_MDJct) = 0 Then
                If GRD_MDJcts.GetCellCheck(MouseRow_MDJct, 0) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
                    GRD_MDJcts.SetCellCheck(MouseRow_MDJct, 0, C1.Win.C1FlexGrid.CheckEnum.Unchecked)
                Else
                    GRD_MDJcts.SetCellCheck(MouseRow_MDJct, 0, C1.Win.C1FlexGrid.CheckEnum.Checked)
                End If
                ' After an option toggles, the header of the group that owns that row is found and
                ' its tri-state recomputed.
                CheckboxGrid_SetHeaderCheckState(GRD_MDJcts, CheckboxGrid_GetGridHeaderRowFromChildRow(GRD_MDJcts, MouseRow_MDJct, 0), 0)
            Else
                ' Skips check changes when this click only expanded or collapsed the group.
                If Not Collapsed_MDJcts = GRD_MDJcts.IsCollapsed(MouseRow_MDJct) Then Exit Sub
                If GRD_MDJcts.GetCellCheck(MouseRow_MDJct, 0) = C1.Win.C1FlexGrid.CheckEnum.TSChecked _
                    Or GRD_MDJcts.GetCellCheck(MouseRow_MDJct, 0) = C1.Win.C1FlexGrid.CheckEnum.TSGrayed Then
                    ' Walks forward from the clicked header and stops at the next header. Only
                    ' that group's options change; for the last group the walk ends at the grid's
                    ' final row.
                    For i = MouseRow_MDJct + 1 To GRD_MDJcts.Rows - 1
                        If GRD_MDJcts.RowData(i) = 0 Then Exit For
                        GRD_MDJcts.SetCellCheck(i, 0, C1.Win.C1FlexGrid.CheckEnum.Unchecked)
                    Next
                Else
                    For i = MouseRow_MDJct + 1 To GRD_MDJcts.Rows - 1
                        If GRD_MDJcts.RowData(i) = 0 Then Exit For
                        GRD_MDJcts.SetCellCheck(i, 0, C1.Win.C1FlexGrid.CheckEnum.Checked)
                    Next
                End If
                ' The clicked row is itself the header here, so it is passed directly.
                CheckboxGrid_SetHeaderCheckState(GRD_MDJcts, MouseRow_MDJct, 0)
            End If

            UpdateInputSelectedText()
        End If

    End Sub
    Private Sub GRD_MDJcts_MouseEnter(
        ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles GRD_MDJcts.MouseEnter

        GRD_MDJcts.Focus()

    End Sub

    ' General
    Private Sub GRD_General_BeforeMouseDown(
        ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) _
        Handles GRD_General.BeforeMouseDown

        ' Same pre-click capture for the general grid, kept in the Collapsed_General and
        ' MouseX/Y_General fields.
        If GRD_General.RowData(MouseRow_General) = 0 Then
            Collapsed_General = GRD_General.IsCollapsed(MouseRow_General)
        End If

        MouseX_General = e.X
        MouseY_General = e.Y

    End Sub
    Private Sub GRD_General_MouseEnterCell(
        ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) _
        Handles GRD_General.MouseEnterCell

        MouseCol_General = e.Col
        MouseRow_General = e.Row

    End Sub
    ''' <summary>
    ''' Same grouped logic as the junction grid. It finishes by refreshing the object and general
    ''' selection labels instead of the selected-input text.
    ''' </summary>
    Private Sub GRD_General_Click(
        ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles GRD_General.Click

        If GRAPHICS.GridClickedInValidRegion(GRD_General, MouseX_General, MouseY_General) = False Then Exit Sub
        If MouseCol_General = 0 Then

            If Not GRD_General.RowData(MouseRow_General) = 0 Then
                If GRD_General.GetCellCheck(MouseRow_General, 0) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
                    GRD_General.SetCellCheck(MouseRow_General, 0, C1.Win.C1FlexGrid.CheckEnum.Unchecked)
                Else
                    GRD_General.SetCellCheck(MouseRow_General, 0, C1.Win.C1FlexGrid.CheckEnum.Checked)
                End If
                ' Recomputes the tri-state of the header that owns the toggled option row.
                CheckboxGrid_SetHeaderCheckState(GRD_General, CheckboxGrid_GetGridHeaderRowFromChildRow(GRD_General, MouseRow_General, 0), 0)
            Else
                If Not Collapsed_General = GRD_General.IsCollapsed(MouseRow_General) Then Exit Sub
                If GRD_General.GetCellCheck(MouseRow_General, 0) = C1.Win.C1FlexGrid.CheckEnum.TSChecked _
                    Or GRD_General.GetCellCheck(MouseRow_General, 0) = C1.Win.C1FlexGrid.CheckEnum.TSGrayed Then
                    ' Clears or sets only the options between this header and the next RowData 0
                    ' row.
                    For i = MouseRow_General + 1 To GRD_General.Rows - 1
                        If GRD_General.RowData(i) = 0 Then Exit For
                        GRD_General.SetCellCheck(i, 0, C1.Win.C1FlexGrid.CheckEnum.Unchecked)
                    Next
                Else
                    For i = MouseRow_General + 1 To GRD_General.Rows - 1
                        If GRD_General.RowData(i) = 0 Then Exit For
                        GRD_General.SetCellCheck(i, 0, C1.Win.C1FlexGrid.CheckEnum.Checked)
                    Next
                End If
                CheckboxGrid_SetHeaderCheckState(GRD_General, MouseRow_General, 0)
            End If
            ' The general grid's count is one of the three labels UpdateObjectSelectionCount
            ' writes.
            UpdateObjectSelectionCount()
        End If

    End Sub
    Private Sub GRD_General_MouseEnter(
        ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles GRD_General.MouseEnter

        GRD_General.Focus()

    End Sub

#End Region

#Region "Selected Objects"

    ''' <summary>
    ''' Every selection button below changes the grid's checks first and then refreshes the counts,
    ''' so the labels always reflect the new state.
    ''' </summary>
    Private Sub BTN_SelectPipes_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectPipes_All.Click
        CheckboxGrid_SelectAll(GRD_ShowPipes, 0)
        UpdateObjectSelectionCount()
    End Sub
    Private Sub BTN_SelectPipes_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectPipes_None.Click
        CheckboxGrid_SelectNone(GRD_ShowPipes, 0)
        UpdateObjectSelectionCount()
    End Sub
    Private Sub BTN_SelectPipes_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectPipes_Invert.Click
        CheckboxGrid_SelectInvert(GRD_ShowPipes, 0)
        UpdateObjectSelectionCount()
    End Sub
    ''' <summary>
    ''' Replaces the pipe grid's checks with the workspace selection. A row is checked exactly when
    ''' its RowData tag is among SelectedObjs' selected pipe tags; every other row is cleared.
    ''' </summary>
    Private Sub BTN_SelectPipes_Workspace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectPipes_Workspace.Click

        For r = 1 To GRD_ShowPipes.Rows - 1

            If SelectedObjs.GetSelectedPipeTags.Contains(GRD_ShowPipes.RowData(r)) Then
                GRD_ShowPipes.SetCellCheck(r, 0, C1.Win.C1FlexGrid.CheckEnum.Checked)
            Else
                GRD_ShowPipes.SetCellCheck(r, 0, C1.Win.C1FlexGrid.CheckEnum.Unchecked)
            End If

        Next
        ' The pipe grid is one group with its header at row 0, so a single header refresh after
        ' the loop is enough.
        CheckboxGrid_SetHeaderCheckState(GRD_ShowPipes, 0, 0)
        UpdateObjectSelectionCount()
    End Sub

    ''' <summary>
    ''' Opens SelectSpecialForm limited to object type 2 and, unless it is cancelled, copies each
    ''' pipe's check from the form's list into the pipe grid.
    ''' </summary>
    Private Sub BTN_SelectSpecialPipes_Click(
        ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles BTN_SelectSpecialPipes.Click

        ' The wait cursor covers building the form and preparing its list; it is restored before
        ' the modal dialog opens.
        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim Form As New SelectSpecialForm
        With Form
            .AllowOnlyObjType = 2
            Dim Tag As Integer
            Dim TablePosition As Integer
            ' For each list position, looks up the position that AFTListGetIndex returns for that
            ' item's tag. It then gives that position the check state currently held at position
            ' i.
            For i As Integer = 0 To .LST_ShowPipes.AFTList.Count - 1
                Tag = .LST_ShowPipes.AFTList(i).Value
                TablePosition = .LST_ShowPipes.AFTListGetIndex(Tag)
                If .LST_ShowPipes.GetItemChecked(i) Then
                    .LST_ShowPipes.SetItemChecked(TablePosition, True)
                Else
                    .LST_ShowPipes.SetItemChecked(TablePosition, False)
                End If
            Next i
        End With
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Form.ShowDialog()
        ' A cancelled dialog is disposed and the grid is left exactly as it was.
        If CommonControls.FormWasCancelled(Form) Then Form.Dispose() : Exit Sub
        With Form
            Dim Tag As Integer
            ' Every pipe in the list is applied, unchecked ones included, so pipes cleared in the
            ' dialog are also cleared in the grid.
            For i As Integer = 0 To .LST_ShowPipes.AFTList.Count - 1
                Tag = .LST_ShowPipes.AFTList(i).Value
                If .LST_ShowPipes.GetItemChecked(i) Then
                    SelectPipeIndexInGrid(Tag, True)
                Else
                    SelectPipeIndexInGrid(Tag, False)
                End If
            Next i
        End With
        ' Disposed explicitly because a form shown with ShowDialog is not disposed when it closes.
        Form.Dispose()
        UpdateObjectSelectionCount()

    End Sub

    Private Sub BTN_SelectJcts_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectJcts_All.Click
        CheckboxGrid_SelectAll(GRD_ShowJcts, 0)
        UpdateObjectSelectionCount()
    End Sub
    Private Sub BTN_SelectJcts_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectJcts_None.Click
        CheckboxGrid_SelectNone(GRD_ShowJcts, 0)
        UpdateObjectSelectionCount()
    End Sub
    Private Sub BTN_SelectJcts_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectJcts_Invert.Click
        CheckboxGrid_SelectInvert(GRD_ShowJcts, 0)
        UpdateObjectSelectionCount()
    End Sub
    ''' <summary>
    ''' Rebuilds the junction grid's checks from the workspace selection. Header rows (RowData 0)
    ''' are never matched against tags; they only trigger a tri-state refresh.
    ''' </summary>
    Private Sub BTN_SelectJcts_Workspace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectJcts_Workspace.Click

        For r = 1 To GRD_ShowJcts.Rows - 1
            ' Reaching a header means the previous group has just been filled, so its header is
            ' found from row r - 1 and refreshed.
            If GRD_ShowJcts.RowData(r) = 0 Then
                CheckboxGrid_SetHeaderCheckState(GRD_ShowJcts, _
                CheckboxGrid_GetGridHeaderRowFromChildRow(GRD_ShowJcts, r - 1, 0), 0)
            ElseIf SelectedObjs.GetSelectedJctTags.Contains(GRD_ShowJcts.RowData(r)) Then
                GRD_ShowJcts.SetCellCheck(r, 0, C1.Win.C1FlexGrid.CheckEnum.Checked)
            Else
                GRD_ShowJcts.SetCellCheck(r, 0, C1.Win.C1FlexGrid.CheckEnum.Unchecked)
            End If
        Next
        ' The last group has no header after it, so it is refreshed here from the grid's final
        ' row.
        CheckboxGrid_SetHeaderCheckState(GRD_ShowJcts, _
        CheckboxGrid_GetGridHeaderRowFromChildRow(GRD_ShowJcts, GRD_ShowJcts.Rows - 1, 0), 0)
        UpdateObjectSelectionCount()
    End Sub

    ''' <summary>
    ''' Same flow as the special pipe selection, with the form limited to object type 1 and the
    ''' junction list and grid.
    ''' </summary>
    Private Sub BTN_SelectSpecialJcts_Click(
        ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles BTN_SelectSpecialJcts.Click

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Dim Form As New SelectSpecialForm
        With Form
            .AllowOnlyObjType = 1
            Dim Tag As Integer
            Dim TablePosition As Integer
            ' Gives the item at the position AFTListGetIndex returns for each tag the check state
            ' read from list position i.
            For i As Integer = 0 To .LST_ShowJcts.AFTList.Count - 1
                Tag = .LST_ShowJcts.AFTList(i).Value
                TablePosition = .LST_ShowJcts.AFTListGetIndex(Tag)
                If .LST_ShowJcts.GetItemChecked(i) Then
                    .LST_ShowJcts.SetItemChecked(TablePosition, True)
                Else
                    .LST_ShowJcts.SetItemChecked(TablePosition, False)
                End If
            Next i
        End With
        System.Windows.Forms.Cursor.Current = Cursors.Default
        Form.ShowDialog()
        ' Cancelling leaves the junction grid untouched.
        If CommonControls.FormWasCancelled(Form) Then Form.Dispose() : Exit Sub
        With Form
            Dim Tag As Integer
            ' Applies every junction's state, checked or not, back into the grid by tag.
            For i As Integer = 0 To .LST_ShowJcts.AFTList.Count - 1
                Tag = .LST_ShowJcts.AFTList(i).Value
                If .LST_ShowJcts.GetItemChecked(i) Then
                    SelectJctIndexInGrid(Tag, True)
                Else
                    SelectJctIndexInGrid(Tag, False)
                End If
            Next i
        End With
        Form.Dispose()
        UpdateObjectSelectionCount()

    End Sub


    ''' <summary>
    ''' Produces text such as "3 of 10 selected.". The first number comes from the recursive tree
    ''' count and the second from the scenario manager's total.
    ''' </summary>
    Private Sub UpdateNumScenariosSelectedInTreeText()
        LBL_ScenariosSelected.Text = NumScenariosSelectedInTree() & " of " & COMPDATA.ScenarioMgr.NumScenarios & " selected."
    End Sub


    ''' <summary>
    ''' Counts checked nodes in the subtree rooted at Node, Node itself included, defaulting to the
    ''' whole tree. Example: root unchecked with two checked children and one checked grandchild
    ''' gives 0 + 1 + 1 + 1 = 3.
    ''' </summary>
    Friend Function NumScenariosSelectedInTree(
        Optional ByVal Node As TreeNode = Nothing) As Integer

        Dim NumSelected As Integer = 0
        If Node Is Nothing Then Node = TVW_ScenList.Nodes(RootNodeKey)
        If Node.Checked Then
            NumSelected += 1
        End If
        For Each ChildNode As TreeNode In Node.Nodes
            NumSelected += NumScenariosSelectedInTree(ChildNode)
        Next
        Return NumSelected
    End Function

#End Region

#Region " General Input Parameters "

    ''' <summary>
    ''' These buttons act on the pipe parameter grid and refresh the selected-input text, not the
    ''' object counts.
    ''' </summary>
    Private Sub BTN_AllPipeParams_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_AllPipeParams.Click
        CheckboxGrid_SelectAll(GRD_MDPipes, 0)
        UpdateInputSelectedText()
    End Sub
    Private Sub BTN_NoPipeParams_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_NoPipeParams.Click
        CheckboxGrid_SelectNone(GRD_MDPipes, 0)
        UpdateInputSelectedText()
    End Sub
    Private Sub BTN_InvertPipeParams_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_InvertPipeParams.Click
        CheckboxGrid_SelectInvert(GRD_MDPipes, 0)
        UpdateInputSelectedText()
    End Sub
    ''' <summary>
    ''' CheckedChanged fires when the option is cleared as well as when it is set, so this also runs
    ''' on the clearing transition.
    ''' </summary>
    Private Sub OPT_ExpandMDPipes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ExpandMDPipes.CheckedChanged
        CheckboxGrid_ExpandAll(GRD_MDPipes, 0)
    End Sub
    Private Sub OPT_CollapseSelectedMDPipes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_CollapseSelectedMDPipes.CheckedChanged
        CheckboxGrid_ExpandSelected(GRD_MDPipes, 0)
    End Sub
    Private Sub OPT_CollapseMDPipes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_CollapseMDPipes.CheckedChanged
        CheckboxGrid_CollapseAll(GRD_MDPipes, 0)
    End Sub
    Private Sub BTN_AllJctParams_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_AllJctParams.Click
        CheckboxGrid_SelectAll(GRD_MDJcts, 0)
        UpdateInputSelectedText()
    End Sub
    Private Sub BTN_NoJctParams_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_NoJctParams.Click
        CheckboxGrid_SelectNone(GRD_MDJcts, 0)
        UpdateInputSelectedText()
    End Sub
    Private Sub BTN_InvertJctParams_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_InvertJctParams.Click
        CheckboxGrid_SelectInvert(GRD_MDJcts, 0)
        UpdateInputSelectedText()
    End Sub
    Private Sub OPT_ExpandJctMD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ExpandJctMD.CheckedChanged
        CheckboxGrid_ExpandAll(GRD_MDJcts, 0)
    End Sub
    Private Sub OPT_CollapseSelectedJctMD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_CollapseSelectedJctMD.CheckedChanged
        CheckboxGrid_ExpandSelected(GRD_MDJcts, 0)
    End Sub
    Private Sub OPT_OPT_CollapseJctMD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_CollapseJctMD.CheckedChanged
        CheckboxGrid_CollapseAll(GRD_MDJcts, 0)
    End Sub

    ''' <summary>
    ''' Returns (checked options, total options) for the pipe parameter grid. Header rows (RowData
    ''' 0) are excluded from both numbers, and only fully Checked cells count as selected.
    ''' </summary>
    Private Function GetNumSelectedAndTotalPipeParams() _
        As Tuple(Of Integer, Integer)

        Dim NumParamsSelected As Integer = 0
        Dim NumTotalOptions As Integer = 0
        ' Row 0 is included in the scan, but it adds nothing when its RowData is 0.
        For r = 0 To GRD_MDPipes.Rows - 1
            If Not GRD_MDPipes.RowData(r) = 0 Then
                NumTotalOptions += 1
                If GRD_MDPipes.GetCellCheck(r, 0) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
                    NumParamsSelected += 1
                End If
            End If
        Next
        Return Tuple.Create(NumParamsSelected, NumTotalOptions)
    End Function

    ''' <summary>
    ''' Same count over the junction parameter grid: Item1 is the checked options and Item2 is all
    ''' option rows.
    ''' </summary>
    Private Function GetNumSelectedAndTotalJctParams() _
        As Tuple(Of Integer, Integer)

        Dim NumParamsSelected As Integer = 0
        Dim NumTotalOptions As Integer = 0
        For r = 0 To GRD_MDJcts.Rows - 1
            If Not GRD_MDJcts.RowData(r) = 0 Then
                NumTotalOptions += 1
                If GRD_MDJcts.GetCellCheck(r, 0) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
                    NumParamsSelected += 1
                End If
            End If
        Next
        Return Tuple.Create(NumParamsSelected, NumTotalOptions)
    End Function

    ''' <summary>
    ''' Same count over the general grid. Its result is shown by UpdateObjectSelectionCount.
    ''' </summary>
    Private Function GetNumSelectedAndTotalGeneralParams() _
        As Tuple(Of Integer, Integer)

        Dim NumParamsSelected As Integer = 0
        Dim NumTotalOptions As Integer = 0
        For r = 0 To GRD_General.Rows - 1
            If Not GRD_General.RowData(r) = 0 Then
                NumTotalOptions += 1
                If GRD_General.GetCellCheck(r, 0) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
                    NumParamsSelected += 1
                End If
            End If
        Next
        Return Tuple.Create(NumParamsSelected, NumTotalOptions)
    End Function


    ''' <summary>
    ''' Counts pipes in the pipe selection grid. Rows with RowData 0 are skipped, so only tagged
    ''' object rows enter either number.
    ''' </summary>
    Private Function GetNumSelectedAndTotalPipes() _
        As Tuple(Of Integer, Integer)

        Dim NumSelected As Integer = 0
        Dim NumTotal As Integer = 0
        For r = 0 To GRD_ShowPipes.Rows - 1
            If Not GRD_ShowPipes.RowData(r) = 0 Then
                NumTotal += 1
                If GRD_ShowPipes.GetCellCheck(r, 0) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
                    NumSelected += 1
                End If
            End If
        Next
        Return Tuple.Create(NumSelected, NumTotal)
    End Function

    ''' <summary>
    ''' Counts junctions. Group header rows have RowData 0, so each group's header is left out of
    ''' both numbers.
    ''' </summary>
    Private Function GetNumSelectedAndTotalJcts() _
        As Tuple(Of Integer, Integer)

        Dim NumSelected As Integer = 0
        Dim NumTotal As Integer = 0
        For r = 0 To GRD_ShowJcts.Rows - 1
            If Not GRD_ShowJcts.RowData(r) = 0 Then
                NumTotal += 1
                If GRD_ShowJcts.GetCellCheck(r, 0) = C1.Win.C1FlexGrid.CheckEnum.Checked Then
                    NumSelected += 1
                End If
            End If
        Next
        Return Tuple.Create(NumSelected, NumTotal)
    End Function

    ''' <summary>
    ''' Recomputes all three counts from the grids' current checks and writes them as "Selected: n
    ''' of m". Every handler that changes those grids calls this afterwards.
    ''' </summary>
    Private Sub UpdateObjectSelectionCount()

        Dim PipeCount = GetNumSelectedAndTotalPipes()
        Dim JctCount = GetNumSelectedAndTotalJcts()
        Dim ParamsSelected = GetNumSelectedAndTotalGeneralParams()

        LBL_PipeCount.Text = "Selected: " & PipeCount.Item1 & " of " & PipeCount.Item2
        LBL_JctCount.Text = "Selected: " & JctCount.Item1 & " of " & JctCount.Item2
        LBL_NumSelectedGeneral.Text = "Selected: " & ParamsSelected.Item1 & " of " & ParamsSelected.Item2

    End Sub


    ''' <summary>
    ''' Reloads the input parameters with only the first of the three flags set.
    ''' </summary>
    Private Sub BTN_MDPipeParams_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_MDPipeParams.Click
        LoadInputParameters(True, False, False)
    End Sub

    ''' <summary>
    ''' Reloads the input parameters with only the second flag set.
    ''' </summary>
    Private Sub BTN_MDJctParams_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_MDJctParams.Click
        LoadInputParameters(False, True, False)
    End Sub

#End Region

#End Region

End Class
