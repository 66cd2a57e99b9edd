' Builds two tree views for the sizing summary form and the count labels that go with them. The
' links tree shows common size groups, linked pipes, dependent design links, broken links and
' pipes in no group. The constraints tree shows each design requirement set with the pipes, pumps,
' control valves and general junctions that use it. ShowCommonSizeGroups walks the pipes in
' display order three times, and later passes find their parents by keys that earlier passes
' created, so the passes must stay in this order. Helpers add counts of counted children to node
' texts and copy a subtree with fresh DiagramTreeNode tags.
Imports System.Math
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars

Partial Friend Class SizingSummary
	Inherits System.Windows.Forms.Form

#Region "Tree View methods"

	''' <summary>
	''' Rebuilds TVW_Links from scratch and sets the three pipe-count labels. Pipes are visited
	''' through PipeIndexes, so tree order follows display order, not object order.
	''' </summary>
	Private Sub ShowCommonSizeGroups()

		Dim NumUnoptimized As Integer
		Dim NumLinked As Integer

		Dim nd As DiagramTreeNode
		Dim PtrNode As DiagramTreeNode
		' Key scheme: "B" plus a pipe tag is a group node, "D" plus a tag is a pipe placed in or
		' under a group, "C" plus a tag is a pipe outside any group, and "Z" is the Broken Links
		' root. Pass two relies on a group node's key ending in the tag that member pipes store in
		' LinkData.
		Dim CommonSizeGroupKey As String = "AP1"
		Dim GroupNodeKey As String = "B"
		Dim PipeKey As String = "C"
		Dim GroupPipeKey As String = "D"
		Dim NodeKey As String
		Dim BrokenLinksKey As String = "Z"
		Dim SizedNotInGroupNode As TreeNode
		Dim NotSizedNotInGroupNode As TreeNode
		Dim ParentNode As TreeNode
		Dim ParentPipeIndex As Integer
		Dim CurrentPipeIndex As Integer

		' In EXE_Mode any failing statement is skipped and the tree is built from whatever
		' succeeds.
		If EXE_Mode Then On Error Resume Next

		LstCommonSizeGroupNodes.Clear()

		' add sizing cost assignment summary here
		TVW_Links.Nodes.Clear()
		TVW_Links.ImageList = LinkingIcons
		' The size-cost summary goes in first, then the Common Size Groups root, then the maximum
		' cost groups, so that is their order at the top level.
		TVW_Links.Nodes.Add(Me.ShowSizeCostAssignments)

		ParentNode = CommonControls.AddNodeToTreeView(TVW_Links, "", CommonSizeGroupKey, "Common Size Groups", 0, Nothing)
		TVW_Links.Nodes.AddRange(Me.ShowMaximumCostGroups)

		nd = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeCommonSizeGroups, 0, True)
		ParentNode.Tag = nd

		NumUnoptimized = 0
		' Pass one places free design variables: a pipe with LinkData of zero or less and
		' OptimizeFlag 5. It also places unsized pipes that have LinkData 0 and OptimizeFlag 0.
		For ParentPipeIndex = 1 To MaxPipeIndex
			CurrentPipeIndex = PipeIndexes(ParentPipeIndex)
			With PipeObj(CurrentPipeIndex)
				If .LinkData <= 0 And .OptimizeFlag = 5 Then
					NumUnoptimized = NumUnoptimized + 1
					NumLinked = NumLinkedPipes(.Number, False)
					' LinkData -1 marks the pipe that heads a common size group. It gets a group
					' node and, under that, its own "D" node, which dependent links in pass three
					' may attach to.
					If .LinkData = -1 Then
						nd = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeCommonSizeGroup, GetPipeCommonSizeGroupName(CurrentPipeIndex), True)
						PtrNode = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypePipe, CurrentPipeIndex, True)
						Dim pn1 As TreeNode
						' The key uses the pipe's tag, not its object index, because LinkData on
						' member pipes holds a tag.
						pn1 = CommonControls.AddNodeToTreeView(TVW_Links, CommonSizeGroupKey, GroupNodeKey & CommonStrings.ToSTR(PipeTags(ParentPipeIndex)), GetPipeCommonSizeGroupName(CurrentPipeIndex), 1, Nothing)
						pn1.Tag = nd
						Dim pn2 As TreeNode
						pn2 = CommonControls.AddNodeToTreeView(TVW_Links, GroupNodeKey & CommonStrings.ToSTR(PipeTags(ParentPipeIndex)), GroupPipeKey & CommonStrings.ToSTR(PipeTags(ParentPipeIndex)), .NumberAndName(True, 1, False), 0, Nothing)
						pn2.Tag = PtrNode
						' LstCommonSizeGroupNodes collects only group nodes, not the placeholder
						' nodes for pipes outside groups.
						LstCommonSizeGroupNodes.Add(pn1)
					Else
						' The placeholder parent is created lazily on the first qualifying pipe,
						' so it does not appear when no pipe qualifies.
						If SizedNotInGroupNode Is Nothing Then
							PtrNode = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeCommonSizeGroupNotIn, "NoCommonSizeGroup1", False)
							SizedNotInGroupNode = CommonControls.AddNodeToTreeView(TVW_Links, CommonSizeGroupKey, "NoCommonSizeGroup1", "", 1, Nothing)
							SizedNotInGroupNode.Tag = PtrNode
						End If
						nd = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypePipe, CurrentPipeIndex, True)
						CommonControls.AddNodeToTreeView(TVW_Links, "NoCommonSizeGroup1", PipeKey & CommonStrings.ToSTR(PipeTags(ParentPipeIndex)), .NumberAndName(True, 1, False), 2, Nothing).Tag = nd
					End If

				' These pipes are not added to NumUnoptimized, so they end up in the remainder
				' shown in LBL_NumberUnoptimizedPipes.
				ElseIf .LinkData = 0 And .OptimizeFlag = 0 Then
					If NotSizedNotInGroupNode Is Nothing Then
						PtrNode = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeCommonSizeGroupNotIn, "NoCommonSizeGroup2", False)
						NotSizedNotInGroupNode = CommonControls.AddNodeToTreeView(TVW_Links, CommonSizeGroupKey, "NoCommonSizeGroup2", "", 1, Nothing)
						NotSizedNotInGroupNode.Tag = PtrNode
					End If
					nd = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypePipe, CurrentPipeIndex, True)
					CommonControls.AddNodeToTreeView(TVW_Links, "NoCommonSizeGroup2", PipeKey & CommonStrings.ToSTR(PipeTags(ParentPipeIndex)), .NumberAndName(True, 1, False), 2, Nothing).Tag = nd

				End If

			End With
		Next ParentPipeIndex

		' Each placeholder was created where its first pipe appeared, among the group nodes.
		' Removing it and adding it again moves it after every group under the root.
		If SizedNotInGroupNode IsNot Nothing Then
			SizedNotInGroupNode.Text = "*Not In Group and Sized"
			' move to end of list
			With SizedNotInGroupNode.Parent
				.Nodes.Remove(SizedNotInGroupNode)
				.Nodes.Add(SizedNotInGroupNode)
			End With
		End If

		If NotSizedNotInGroupNode IsNot Nothing Then
			NotSizedNotInGroupNode.Text = "*Not in Group and Not Sized"
			' move to end of list
			With NotSizedNotInGroupNode.Parent
				.Nodes.Remove(NotSizedNotInGroupNode)
				.Nodes.Add(NotSizedNotInGroupNode)
			End With
		End If

		' The design variable count is the number of pipes with OptimizeFlag 5 and LinkData of
		' zero or less.
		Me.LBL_NumberOfDesignVariables.Text = CommonStrings.ToSTR(NumUnoptimized)


		Dim NumOptimized As Integer
		Dim PreviousUlPipeIndex As Integer

		NumOptimized = 0
		' add the links
		For ParentPipeIndex = 1 To MaxPipeIndex
			CurrentPipeIndex = PipeIndexes(ParentPipeIndex)
			With PipeObj(CurrentPipeIndex)
				' Pass two places linked members, meaning LinkData greater than 0 and OptimizeFlag
				' 4 or 5, under the group node keyed by the tag in LinkData. If no group node has
				' that key, the pipe goes under Broken Links instead.
				If .LinkData > 0 And .OptimizeFlag >= 4 Then
					NumOptimized = NumOptimized + 1
					NumLinked = NumLinkedPipes(.Number, False)
					NodeKey = GroupNodeKey & CommonStrings.ToSTR(.LinkData)
					If CommonControls.FindTreeNodeByNameKey(TVW_Links, NodeKey) IsNot Nothing Then
						nd = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypePipe, CurrentPipeIndex, True)
						ParentNode = CommonControls.AddNodeToTreeView(TVW_Links, NodeKey, GroupPipeKey & CommonStrings.ToSTR(PipeTags(ParentPipeIndex)), .NumberAndName(True, 1, False), 0, Nothing)
						ParentNode.Tag = nd
					Else
						NodeKey = BrokenLinksKey
						' The Broken Links root is created only once, by whichever of passes two
						' and three needs it first.
						If CommonControls.FindTreeNodeByNameKey(TVW_Links, NodeKey) Is Nothing Then
							ParentNode = CommonControls.AddNodeToTreeView(TVW_Links, "", NodeKey, "Broken Links", 5, Nothing)
						End If
						ParentNode = CommonControls.AddNodeToTreeView(TVW_Links, NodeKey, GroupPipeKey & CommonStrings.ToSTR(PipeTags(ParentPipeIndex)), .NumberAndName(True, 1, False), 0, Nothing)
					End If
				End If
			End With
		Next ParentPipeIndex

		' now add the linking errors
		' (dependent linked design variables)
		For ParentPipeIndex = 1 To MaxPipeIndex
			CurrentPipeIndex = PipeIndexes(ParentPipeIndex)
			With PipeObj(CurrentPipeIndex)
				' Pass three places dependent design links (OptimizeFlag 1). It runs after pass
				' two so that the "D" nodes of linked members already exist to parent them.
				If .LinkData > 0 And .OptimizeFlag = 1 Then
					NumOptimized = NumOptimized + 1
					' A dependent pipe whose link chain gives no ultimate pipe index above 0 is
					' listed as a Linking Error directly under the Common Size Groups root.
					If .GetUltimateLinkPipeIndex(False) > 0 Then
						PreviousUlPipeIndex = PipeIndexFromTag(.LinkData)
						NumLinked = NumLinkedPipes(.Number, False)
						' The parent key depends on the pipe linked to directly. A group head (-1)
						' or a linked pipe has a "D" node. A pipe with LinkData 0 has a "C" node,
						' from pass one. A dependent whose target is another dependent finds it
						' only if that target was placed earlier in this same loop.
						If PipeObj(PreviousUlPipeIndex).LinkData = -1 Then		' dependent linked links directly to unoptimized
							NodeKey = GroupPipeKey & CommonStrings.ToSTR(.LinkData)
						ElseIf PipeObj(PreviousUlPipeIndex).LinkData = 0 Then	' dependent links directly to a value
							NodeKey = PipeKey & CommonStrings.ToSTR(.LinkData)
						Else									' dependent linked links to linked links
							NodeKey = GroupPipeKey & CommonStrings.ToSTR(.LinkData)
						End If
						If CommonControls.FindTreeNodeByNameKey(TVW_Links, NodeKey) IsNot Nothing Then
							nd = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypePipe, CurrentPipeIndex, True)
							ParentNode = CommonControls.AddNodeToTreeView(TVW_Links, NodeKey, GroupPipeKey & CommonStrings.ToSTR(PipeTags(ParentPipeIndex)), .NumberAndName(True, 1, False) & " -- Dependent Design Link", 4, Nothing)
							ParentNode.Tag = nd
						Else
							NodeKey = BrokenLinksKey
							If CommonControls.FindTreeNodeByNameKey(TVW_Links, NodeKey) Is Nothing Then
								ParentNode = CommonControls.AddNodeToTreeView(TVW_Links, "", NodeKey, "Broken Links", 5, Nothing)
							End If
							ParentNode = CommonControls.AddNodeToTreeView(TVW_Links, NodeKey, GroupPipeKey & CommonStrings.ToSTR(PipeTags(ParentPipeIndex)), .NumberAndName(True, 1, False) & " -- Dependent Design Link", 4, Nothing)
						End If
					Else
						ParentNode = CommonControls.AddNodeToTreeView(TVW_Links, CommonSizeGroupKey, GroupPipeKey & CommonStrings.ToSTR(PipeTags(ParentPipeIndex)), .NumberAndName(True, 1, False) & " -- Linking Error", 5, Nothing)
					End If
				End If
			End With
		Next ParentPipeIndex


		' end here
		Me.LBL_NumberOfLinkedPipes.Text = CommonStrings.ToSTR(NumOptimized)
		' Whatever is in neither count is shown as unoptimized. For example, 20 pipes with 6
		' linked and 5 design variables give 20 - 6 - 5 = 9.
		Me.LBL_NumberUnoptimizedPipes.Text = CommonStrings.ToSTR(MaxPipeIndex - NumOptimized - NumUnoptimized)
		ParentNode = Nothing

	End Sub

#Region " Set Tree Node counts "

	' create methods for setting node counts for tree viewer

	Public Sub SetTreeNodeCounts(ByRef tvw As TreeView)
		Dim nd As TreeNode
		' Runs the recursive overload on each root, so the whole tree is covered.
		For Each nd In tvw.Nodes
			SetTreeNodeCounts(nd)
		Next
	End Sub

	''' <summary>
	''' For a node with children, the count is appended as " (n)" only when n is above zero, and the
	''' text without the count is kept in TextWithoutCount on the node's DiagramTreeNode. The
	''' recursion then works down through each child.
	''' </summary>
	Public Sub SetTreeNodeCounts(ByRef nd As TreeNode)
		Dim CtNodes As Integer
		Dim dTreeNode As TreeNode
		Dim CtNodeTreeNode As DiagramTreeNode

		If nd.Nodes.Count > 0 Then
			' The DiagramTreeNode is fetched through the diagram document from the node's tag, so
			' each node in the tree needs a tag the document recognises.
			CtNodeTreeNode = Me.DiagramTree1.Doc.GetDiagramTreeNodeFromTreeNodeTag(nd)
			CtNodes = GetNodeCounts(nd)
			If CtNodes > 0 Then
				CtNodeTreeNode.TextWithoutCount = nd.Text
				CtNodeTreeNode.TextCount = CStr(GetNodeCounts(nd))
				nd.Text = nd.Text & " (" & CtNodeTreeNode.TextCount & ")"
			Else
				CtNodeTreeNode.TextWithoutCount = nd.Text
				CtNodeTreeNode.TextCount = ""
				nd.Text = nd.Text & ""
			End If

			For Each dTreeNode In nd.Nodes
				SetTreeNodeCounts(dTreeNode)
			Next
		Else
			' A leaf never shows a count, and its text is also copied to the GoNode that its
			' DiagramTreeNode converts to.
			CtNodeTreeNode = Me.DiagramTree1.Doc.GetDiagramTreeNodeFromTreeNodeTag(nd)
			CtNodeTreeNode.TextWithoutCount = nd.Text
			CtNodeTreeNode.TextCount = ""
			CType(CtNodeTreeNode, Northwoods.Go.GoNode).Text = nd.Text
		End If
	End Sub

	''' <summary>
	''' Counts only the direct children whose DiagramTreeNode has Counted set, so grandchildren and
	''' uncounted children do not add to the number.
	''' </summary>
	Public Function GetNodeCounts(ByVal nd As TreeNode) As Integer
		' only count direct leaves of node nd

		Dim counts As Integer
		Dim ndt As DiagramTreeNode
		Dim dnd As TreeNode
		counts = 0
		For Each dnd In nd.Nodes
			ndt = Me.DiagramTree1.Doc.GetDiagramTreeNodeFromTreeNodeTag(dnd)
			If ndt.Counted Then counts = counts + 1
		Next
		GetNodeCounts = counts
	End Function
#End Region

	Private Sub SSTab_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SSTab.SelectedPageChanged

	End Sub

	''' <summary>
	''' Rebuilds TVW_Constraints. There is a section for each category (pipe, pump, control valve,
	''' general junction) that has at least one constraint set. Each section has a root, one node
	''' per set, and under each set every object that names it.
	''' </summary>
	Private Sub ShowConstraints()
		' show constraint sets and linked pipes

		If EXE_Mode Then On Error Resume Next

		Dim ConstraintSetIndex As Integer
		Dim Key As String
		Dim NumPCons As Integer
		Dim ParentNode As TreeNode
		Dim pn As TreeNode
		Dim PipeIndex As Integer
		Dim JctIndex As Integer
		Dim i, j As Integer
		' The category keys live in a separate tree from TVW_Links, so reusing "AP1" here does not
		' clash with the Common Size Groups key.
		Dim ReqKey As String = "AP1"
		Dim JctReqKey As String = "AJ1"
		Dim PmpReqKey As String = "AM1"
		Dim CVReqKey As String = "AC1"
		Dim ConstraintSetPipeKey As String = ReqKey & "C"
		Dim ConstraintSetPumpKey As String = PmpReqKey & "C"
		Dim ConstraintSetCVKey As String = CVReqKey & "C"
		Dim ConstraintSetJctKey As String = JctReqKey & "C"
		Dim nd, nd1 As DiagramTreeNode
		Dim NumCV As Integer

		TVW_Constraints.Nodes.Clear()
		TVW_Constraints.ImageList = Me.ConstraintSetIcons
		With PipeConstraints
			If .NumConstraintSets > 0 Then
				nd = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeDesignRequirementsPipes, 0, True)
				ParentNode = CommonControls.AddNodeToTreeView(TVW_Constraints, "", ReqKey, "Pipe Design Requirements", 0, Nothing)
				ParentNode.Tag = nd
				For ConstraintSetIndex = 1 To .NumConstraintSets
					NumPCons = Me.NumPipesUsingConstraint(.ConstraintSet(ConstraintSetIndex).SetName)
					nd1 = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeDesignRequirementsPipe, .ConstraintSet(ConstraintSetIndex).SetName, True)
					' Set nodes are placed by passing the category root node directly, with an
					' empty parent key. Their keys are the category key plus "C" plus the set's
					' position.
					pn = CommonControls.AddNodeToTreeView(TVW_Constraints, "", ConstraintSetPipeKey & CommonStrings.ToSTR(ConstraintSetIndex), .ConstraintSet(ConstraintSetIndex).SetName, 4, ParentNode)
					pn.Tag = nd1
				Next
				For PipeIndex = 1 To MaxPipeIndex
					j = PipeIndexes(PipeIndex)
					With PipeObj(j)
						' An object that names several constraints appears once under each of
						' those sets.
						For i = 1 To .NumConstraints
							ConstraintSetIndex = PipeConstraints.GetConstraintSetIndex(.ConstraintName(i))
							' Example: a pipe at object index 17 that uses set 2 goes under
							' "AP1C2" with key "AP1C217". The object index is used here, not the
							' tag.
							Key = ConstraintSetPipeKey & CommonStrings.ToSTR(ConstraintSetIndex)
							nd = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypePipe, j, True)
							pn = CommonControls.AddNodeToTreeView(TVW_Constraints, Key, Key & CommonStrings.ToSTR(j), .NumberAndName(True, 1, False), 5, Nothing)
							pn.Tag = nd
						Next i
					End With
				Next PipeIndex
			End If
		End With

		With PumpConstraints
			If .NumConstraintSets > 0 Then
				nd = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeDesignRequirementsPumps, 0, True)
				ParentNode = CommonControls.AddNodeToTreeView(TVW_Constraints, "", PmpReqKey, "Pump Design Requirements", 1, Nothing)
				ParentNode.Tag = nd

				For ConstraintSetIndex = 1 To .NumConstraintSets
					nd1 = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeDesignRequirementsPump, .ConstraintSet(ConstraintSetIndex).SetName, True)
					pn = CommonControls.AddNodeToTreeView(TVW_Constraints, "", ConstraintSetPumpKey & CommonStrings.ToSTR(ConstraintSetIndex), .ConstraintSet(ConstraintSetIndex).SetName, 4, ParentNode)
					pn.Tag = nd1
				Next

				' Walks every junction in display order but keeps only pumps, reading constraint
				' names from the pump part of each junction.
				For PipeIndex = 1 To MaxJctIndex
					JctIndex = JctIndexes(PipeIndex)
					If JctObj(JctIndex).JctType = JunctionTypeEnum.JctTypePump Then
						With JctObj(JctIndex).JPump
							For i = 1 To .NumConstraints
								ConstraintSetIndex = PumpConstraints.GetConstraintSetIndex(.ConstraintName(i))
								Key = ConstraintSetPumpKey & CommonStrings.ToSTR(ConstraintSetIndex)
								nd = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypePump, JctIndex, True)
								pn = CommonControls.AddNodeToTreeView(TVW_Constraints, Key, Key & CommonStrings.ToSTR(JctIndex), JctObj(JctIndex).NumberAndName(True, 1, False), 6, Nothing)
								pn.Tag = nd
							Next i
						End With
					End If
				Next PipeIndex
			End If
		End With

		With CVConstraints
			If .NumConstraintSets > 0 Then
				nd = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeDesignRequirementsControlValves, 0, True)
				ParentNode = CommonControls.AddNodeToTreeView(TVW_Constraints, "", CVReqKey, "Control Valve Design Requirements", 2, Nothing)
				ParentNode.Tag = nd
				For ConstraintSetIndex = 1 To .NumConstraintSets
					NumCV = Me.NumJctsUsingConstraint(.ConstraintSet(ConstraintSetIndex).SetName, JunctionTypeEnum.JctTypeControlValve)
					nd1 = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeDesignRequirementsControlValve, .ConstraintSet(ConstraintSetIndex).SetName, True)
					pn = CommonControls.AddNodeToTreeView(TVW_Constraints, "", ConstraintSetCVKey & CommonStrings.ToSTR(ConstraintSetIndex), .ConstraintSet(ConstraintSetIndex).SetName, 4, ParentNode)
					pn.Tag = nd1
				Next

				' Control valves are handled the same way. Their set index comes from
				' Optimization.CVConstraints.
				For PipeIndex = 1 To MaxJctIndex
					JctIndex = JctIndexes(PipeIndex)
					If JctObj(JctIndex).JctType = JunctionTypeEnum.JctTypeControlValve Then
						With JctObj(JctIndex).JControlValve
							For i = 1 To .NumConstraints
								ConstraintSetIndex = Optimization.CVConstraints.GetConstraintSetIndex(.ConstraintName(i))
								Key = ConstraintSetCVKey & CommonStrings.ToSTR(ConstraintSetIndex)
								nd = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeControlValve, JctIndex, True)
								pn = CommonControls.AddNodeToTreeView(TVW_Constraints, Key, Key & CommonStrings.ToSTR(JctIndex), JctObj(JctIndex).NumberAndName(True, 1, False), 7, Nothing)
								pn.Tag = nd
							Next i
						End With
					End If
				Next PipeIndex
			End If
		End With

		With JctConstraints
			If .NumConstraintSets > 0 Then
				nd = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeDesignRequirementsGeneralJunctions, 0, True)
				ParentNode = CommonControls.AddNodeToTreeView(TVW_Constraints, "", JctReqKey, "General Junction Design Requirements", 3, Nothing)
				ParentNode.Tag = nd
				For ConstraintSetIndex = 1 To .NumConstraintSets
					NumCV = Me.NumJctsUsingConstraint(.ConstraintSet(ConstraintSetIndex).SetName, JunctionTypeEnum.JctTypeNull)
					nd1 = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeDesignRequirementsGeneralJunction, .ConstraintSet(ConstraintSetIndex).SetName, True)
					pn = CommonControls.AddNodeToTreeView(TVW_Constraints, "", ConstraintSetJctKey & CommonStrings.ToSTR(ConstraintSetIndex), .ConstraintSet(ConstraintSetIndex).SetName, 4, ParentNode)
					pn.Tag = nd1
				Next

				For PipeIndex = 1 To MaxJctIndex
					JctIndex = JctIndexes(PipeIndex)
					With JctObj(JctIndex).SpecificJunctionType
						' Pumps and control valves are left out here because they already appear
						' in their own sections.
						If (.JctHasConstraints And (JctObj(JctIndex).JctType <> JunctionTypeEnum.JctTypePump) And (JctObj(JctIndex).JctType <> JunctionTypeEnum.JctTypeControlValve)) Then
							For i = 1 To .NumConstraints
								ConstraintSetIndex = JctConstraints.GetConstraintSetIndex(.ConstraintName(i))
								Key = ConstraintSetJctKey & CommonStrings.ToSTR(ConstraintSetIndex)
								nd = New DiagramTreeNode(DiagramTreeNodeTypeEnum.TreeNodeTypeGeneralJunction, JctIndex, True)
								pn = CommonControls.AddNodeToTreeView(TVW_Constraints, Key, Key & CommonStrings.ToSTR(JctIndex), JctObj(JctIndex).NumberAndName(True, 1, False), 8, Nothing)
								pn.Tag = nd
							Next i
						End If
					End With
				Next PipeIndex
			End If
		End With

		pn = Nothing

	End Sub

	''' <summary>
	''' Makes a detached deep copy of a subtree. Text and image index are copied, and the image
	''' index is also used as the selected image. Each copy gets a new DiagramTreeNode with the same
	''' type and key. Every node in the subtree must carry a DiagramTreeNode in its Tag.
	''' </summary>
	Function LoadNodes(ByVal nd As TreeNode) As TreeNode

		Dim t2 As TreeNode
		LoadNodes = New TreeNode(nd.Text, nd.ImageIndex, nd.ImageIndex)
		Dim nd2 As DiagramTreeNode
		nd2 = New DiagramTreeNode(DirectCast(nd.Tag, DiagramTreeNode).TreeNodeType, DirectCast(nd.Tag, DiagramTreeNode).Key, True)
		LoadNodes.Tag = nd2
		For Each t2 In nd.Nodes
			LoadNodes.Nodes.Add(LoadNodes(t2))
		Next

	End Function

#End Region

End Class
