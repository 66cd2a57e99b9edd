' Lists the workspace groups in a tree and applies one group's pipes and junctions to the current
' selection. Load builds the tree: each group node is keyed and tagged "g" plus its number, and
' holds optional Pipes, Junctions and Subgroups nodes with leaf nodes beneath them. Choosing a
' node enables the Select button. Clicking it climbs to the top group node, reads the group number
' back from its tag, and sets or clears Selected on each member pipe and junction according to the
' option buttons. It then refreshes the selection arrays and the workspace and closes the form.
' When EXE_Mode is set, most handlers run under On Error Resume Next.
Partial Friend Class GroupSelectForm
	Inherits System.Windows.Forms.Form
	
	Private Sub BTN_CollapseTree_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_CollapseTree.Click
		If EXE_Mode Then On Error Resume Next
		ExpandEntireTree(False, Me.TVW_CurrentGroups)
	End Sub
	
	Private Sub BTN_ExpandNode_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ExpandNode.Click
		If EXE_Mode Then On Error Resume Next
		ExpandTreeView(True, Me.TVW_CurrentGroups)
	End Sub
	
	Private Sub BTN_ExpandTree_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ExpandTree.Click
		If EXE_Mode Then On Error Resume Next
		ExpandEntireTree(True, Me.TVW_CurrentGroups)
	End Sub
	
	Private Sub GroupSelectForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		Dim KeyCode As Integer = eventArgs.KeyCode
		' Modifier flags sit above bit 16 of KeyData and the key code below it, so integer
		' division by &H10000 shifts the flags down; Shift+F1 gives 1, Control+F1 gives 2.
		Dim Shift As Integer = eventArgs.KeyData \ &H10000
		If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then
			
		ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then 
			BTN_Help_Click(Me.BTN_Help, New System.EventArgs())
		End If
	End Sub
	
    ''' <summary>
    ''' Moves the tree selection from the chosen node up through each parent until it reaches a root
    ''' group node, so callers can read the group tag from SelectedNode; it relies on a node already
    ''' being selected.
    ''' </summary>
    Friend Sub SelectTopParent()
        If EXE_Mode Then On Error Resume Next


        ' An empty tree has no node to climb from, so it returns at once.
        If TVW_CurrentGroups.Nodes.Count = 0 Then Exit Sub


        Dim SelectedNode As TreeNode = TVW_CurrentGroups.SelectedNode


        While (Not SelectedNode.Parent Is Nothing)
            TVW_CurrentGroups.SelectedNode = SelectedNode.Parent
            SelectedNode = SelectedNode.Parent
        End While
        SelectedNode = Nothing
    End Sub

    Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
		Me.Close()
	End Sub
	
	Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
		Get_Help(523)
	End Sub
	
	Private Sub BTN_Select_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Select.Click
		Dim IDX, I, Num As Integer
		Dim GrIdx As String
		Dim Temp As String
		If EXE_Mode Then On Error Resume Next
		
		If TVW_CurrentGroups.Nodes.Count > 0 Then
			SelectTopParent()
			' The top node's tag is "g" followed by the group number, so Mid(...,2) drops the
			' letter; "g12" gives "12" and Num 12.
			GrIdx = CStr(TVW_CurrentGroups.SelectedNode.Tag)
			Temp = Mid(GrIdx, 2)
			Num = CInteger(Temp, False)
			
			'If they are selecting "These items only", deselect everything
			If OPT_SelectionOptions_SelectTheseOnly.Checked Then NoItemsSelected(False)
			
			' A nonzero result from GetObjIndexInGroup is taken to mean the pipe belongs to group
			' Num.
			For I = 1 To MaxPipeIndex
				'add in new workspace code
				IDX = WkspGroups.GetObjIndexInGroup(Num, objtypesEnum.objtypePipe, (PipeObj(I).Number), True, True)
				
				If IDX <> 0 Then
					' Deselect clears members; both other options set them. Under "These items
					' only" everything was cleared first, so only members stay selected; the add
					' option keeps any existing selection.
					If OPT_SelectionOptions_DeselectTheseOnly.Checked Then
						PipeObj(I).Selected = False
					Else
						PipeObj(I).Selected = True
					End If
				End If
			Next I
			
			For I = 1 To MaxJctIndex
				'add in new workspace code
				IDX = WkspGroups.GetObjIndexInGroup(Num, objtypesEnum.objtypeJct, (JctObj(I).Number), True, True)
				If IDX <> 0 Then
					If OPT_SelectionOptions_DeselectTheseOnly.Checked Then
						JctObj(I).Selected = False
					Else
						JctObj(I).Selected = True
					End If
				End If
			Next I
			
			'Update the selection arrays
			SetSelectedArrays()
			' The workspace is refreshed only after SetSelectedArrays has rebuilt the arrays from
			' the Selected flags.
			FORMWorkspace.SelectionWorkspaceUpdate(FORMWorkspace.DiagramWS)
		End If
		' The form closes even when there are no groups to apply.
		Me.Close()
	End Sub
	
	Private Sub GroupSelectForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
			
			Dim NewParentTag, NewNodeTag As String
			Dim NewPipeTag, NewPipeLabel As String
			Dim PipeIDX, PipeNode As TreeNode
			Dim NewGroupNode As TreeNode
			Dim I, J, PipeIndex As Integer
			
		    If EXE_Mode Then On Error Resume Next


        SetFonts(Me)

			
			' The tree is cleared first so a second load does not add duplicate nodes.
			TVW_CurrentGroups.Nodes.Clear()
			For J = 1 To WkspGroups.NumGroups
				' BTN_Select parses this key back into the group number, so the "g" prefix and
				' number format must stay in step with it.
				NewParentTag = "g" & ToSTR(J)
				NewGroupNode = TVW_CurrentGroups.Nodes.Add(NewParentTag, WkspGroups.Item(J).GroupName)
				NewGroupNode.Tag = NewParentTag
				If WkspGroups.Item(J).NumPipes > 0 Then
					' Category tags extend the group tag; for group 3 the pipe category is "g3p0"
					' and its leaves are "g3p1", "g3p2" and so on.
					NewNodeTag = NewParentTag & "p0"
					NewPipeLabel = "Pipes (" & ToSTR(WkspGroups.Item(J).NumPipes) & ")"
					' The category node is found under its group by key, and its Tag is set so the
					' leaves can be added beneath it by the same key.
					PipeIDX = AddNodeToTreeView(TVW_CurrentGroups, NewGroupNode.Tag, NewNodeTag, NewPipeLabel, -1, Nothing)
					PipeIDX.Tag = NewNodeTag
					For I = 1 To WkspGroups.Item(J).NumPipes
						NewPipeTag = NewParentTag & "p" & ToSTR(I)
						PipeIndex = PipeIndexFromTag(WkspGroups.Item(J).PipeTag(I))
						' When the stored tag matches no pipe, the raw tag is shown as the label
						' instead.
						If PipeIndex > 0 Then
							NewPipeLabel = PipeObj(PipeIndex).NumberAndName(False, 1, False)
						Else
							NewPipeLabel = ToSTR(WkspGroups.Item(J).PipeTag(I))
						End If
						PipeNode = AddNodeToTreeView(TVW_CurrentGroups, CStr(PipeIDX.Tag), NewPipeTag, NewPipeLabel, -1, Nothing)
					Next I
				End If
				If WkspGroups.Item(J).NumJcts > 0 Then
					NewNodeTag = NewParentTag & "j0"
					NewPipeLabel = "Junctions (" & ToSTR(WkspGroups.Item(J).NumJcts) & ")"
					PipeIDX = AddNodeToTreeView(TVW_CurrentGroups, NewGroupNode.Tag, NewNodeTag, NewPipeLabel, -1, Nothing)
					PipeIDX.Tag = NewNodeTag
					For I = 1 To WkspGroups.Item(J).NumJcts
						NewPipeTag = NewParentTag & "j" & ToSTR(I)
						PipeIndex = JctIndexFromTag(WkspGroups.Item(J).JctTag(I))
						If PipeIndex > 0 Then
							NewPipeLabel = JctObj(PipeIndex).NumberAndName(False, 1, False)
						Else
							NewPipeLabel = ToSTR(WkspGroups.Item(J).JctTag(I))
						End If
						PipeNode = AddNodeToTreeView(TVW_CurrentGroups, CStr(PipeIDX.Tag), NewPipeTag, NewPipeLabel, -1, Nothing)
					Next I
				End If
				If WkspGroups.Item(J).NumSubGroups > 0 Then
					NewNodeTag = NewParentTag & "s0"
					NewPipeLabel = "Subgroups (" & ToSTR(WkspGroups.Item(J).NumSubGroups) & ")"
					PipeIDX = AddNodeToTreeView(TVW_CurrentGroups, NewGroupNode.Tag, NewNodeTag, NewPipeLabel, -1, Nothing)
					PipeIDX.Tag = NewNodeTag
					' Subgroups are listed by name only and get no tree nodes of their own.
					For I = 1 To WkspGroups.Item(J).NumSubGroups
						NewPipeTag = NewParentTag & "s" & ToSTR(I)
						NewPipeLabel = WkspGroups.Item(J).SubGroupName(I)
						PipeNode = AddNodeToTreeView(TVW_CurrentGroups, CStr(PipeIDX.Tag), NewPipeTag, NewPipeLabel, -1, Nothing)
					Next I
				End If
				
			Next J
			
			' Select stays disabled until AfterSelect reports a chosen node, because BTN_Select
			' reads SelectedNode.
			BTN_Select.Enabled = False
		
	End Sub
	
	Private Sub GroupSelectForm_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
		
		'not doing anything with this form yet
		
	End Sub
	
	Private Sub OPT_SelectionOptions_AddItems_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_SelectionOptions_AddItems.CheckedChanged
		BTN_Select.Text = "&Select"
	End Sub
	
	Private Sub OPT_SelectionOptions_SelectTheseOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_SelectionOptions_SelectTheseOnly.CheckedChanged
		BTN_Select.Text = "&Select"
	End Sub
	
	Private Sub OPT_SelectionOptions_DeselectTheseOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_SelectionOptions_DeselectTheseOnly.CheckedChanged
		' The ampersand marks the access key, and the caption follows whichever action the option
		' performs.
		BTN_Select.Text = "De&select"
	End Sub
	
	Private Sub TV_CurrentGroups_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TVW_CurrentGroups.NodeMouseClick
		
		' A node with no children cannot be expanded further, so only Expand Node is disabled for
		' it.
		If e.Node.Nodes.Count = 0 Then
			BTN_ExpandTree.Enabled = True
			BTN_ExpandNode.Enabled = False
			BTN_CollapseTree.Enabled = True
		Else
			BTN_ExpandTree.Enabled = True
			BTN_ExpandNode.Enabled = True
			BTN_CollapseTree.Enabled = True
		End If
		
	End Sub
	
	Private Sub TVW_CurrentGroups_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TVW_CurrentGroups.AfterSelect
		If TVW_CurrentGroups.SelectedNode IsNot Nothing Then BTN_Select.Enabled = True
	End Sub
End Class
