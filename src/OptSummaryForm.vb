' Builds an optimization summary window with four tree views: design requirement sets, common size
' groups, pipe links and cost database links, all read from the global pipe, junction, constraint
' and database collections. On load it fills the image lists and builds sorted index arrays for
' pipes and junctions. Each Show routine then clears and rebuilds one tree, walking objects
' through those arrays so nodes come out in sorted order. Nodes are addressed by string keys made
' of short prefixes plus set or object numbers, and children attach by looking up a parent key, so
' parents must be added first. The toolbar acts on the selected tab, and copy and save first
' flatten that tree into the hidden list through FillList, then emit its item names.
Partial Class OptSummaryForm
	''' <summary>
	''' Only the designer setup runs here; image lists and trees are filled later by the Load
	''' handler, after the controls exist.
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	''' <summary>
	''' One-based array sized by SortPipesAndJunctions, with slot 0 unused. It holds each pipe's
	''' Number and stays parallel to PipeIndexes, so position k pairs a tag with a PipeObj index;
	''' ShowLinks builds its node keys from these tags.
	''' </summary>
	Private PipeTags() As Integer
	''' <summary>
	''' Position k holds the PipeObj index of the k-th pipe in display order. Display loops read
	''' PipeObj(PipeIndexes(k)) rather than PipeObj(k), so output follows whatever order the sort
	''' helper leaves.
	''' </summary>
	Private PipeIndexes() As Integer
	''' <summary>
	''' Junction counterpart of PipeTags, filled from JctObj(...).Number.
	''' </summary>
	Private JctTags() As Integer
	''' <summary>
	''' Junction counterpart of PipeIndexes, read by the junction cost and constraint loops.
	''' </summary>
	Private JctIndexes() As Integer
	''
	Private Sub SetOptSummaryImages()
		''
		'' Set Summary Images
		''
		With CostDBIcons
			' The Count = 0 guard stops a repeated call from appending a second copy of the
			' images. Image positions are the values of costdbimageEnum, so these Add calls must
			' stay in enum order; for example, costdbimageNoData = 10 selects the eleventh image
			' added here.
			If .Images.Count = 0 Then
				.Images.Add(My.Resources.COSTDB_CostItem)
				.Images.Add(My.Resources.COSTDB_PipeCost)
				.Images.Add(My.Resources.COSTDB_JctCost)
				.Images.Add(My.Resources.COSTDB_AddLossCost)
				.Images.Add(My.Resources.COSTDB_FlangeCost)
				.Images.Add(My.Resources.COSTDB_PipeRangeSet)
				.Images.Add(My.Resources.COSTDB_Pipe)
				.Images.Add(My.Resources.COSTDB_AddLoss)
				.Images.Add(My.Resources.COSTDB_Junction)
				.Images.Add(My.Resources.OptSumry_EnergyCost)
				.Images.Add(My.Resources.renvevia16_cancel)
			End If
		End With
		' Four images indexed by rangeSetEnum 0 to 3. Adding, removing or reordering one shifts
		' every icon in the size group tree.
		With RangeSetIcons
			If .Images.Count = 0 Then
				.Images.Add(My.Resources.COSTDB_RangeSets)
				.Images.Add(My.Resources.COSTDB_PipeRangeSet)
				.Images.Add(My.Resources.COSTDB_Pipe)
				.Images.Add(My.Resources.renvevia16_cancel)
			End If
		End With
		' Six images indexed by linkEnum 0 to 5, kept in enum order.
		With LinkingIcons
			If .Images.Count = 0 Then
				.Images.Add(My.Resources.COSTDB_Pipe)
				.Images.Add(My.Resources.COSTDB_LinkBasis)
				.Images.Add(My.Resources.COSTDB_LinkError)
				.Images.Add(My.Resources.COSTDB_LinkedPipe)
				.Images.Add(My.Resources.COSTDB_DependentDesign)
				.Images.Add(My.Resources.COSTDB_LinkError)
			End If
		End With
		' Nine images indexed by constraintEnum 0 to 8: the four section icons first, then the set
		' icon, then one icon for each specific object kind.
		With ConstraintSetIcons
			If .Images.Count = 0 Then
				.Images.Add(My.Resources.COSTDB_PipeConstraints)
				.Images.Add(My.Resources.COSTDB_PumpConstraints)
				.Images.Add(My.Resources.COSTDB_CVConstraints)
				.Images.Add(My.Resources.COSTDB_JctConstraints)
				.Images.Add(My.Resources.TabIcon_Constraints)
				.Images.Add(My.Resources.COSTDB_Pipe)
				.Images.Add(My.Resources.COSTDB_Pump)
				.Images.Add(My.Resources.COSTDB_ControlValve)
				.Images.Add(My.Resources.COSTDB_Junction)
			End If
		End With
	End Sub
	''
	Private Sub BTN_CollapseTree_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_CollapseTree.Click
		''
		''   Collapse Entire Tree
		''
		If EXE_Mode Then
			' When EXE_Mode is set, a runtime error in this handler moves on to the next statement
			' instead of surfacing.
			On Error Resume Next
		End If
		
		Dim CurrentTreeView As System.Windows.Forms.TreeView
		' Tab positions map to trees as 0 constraints, 1 size groups, 2 links and 3 cost
		' databases. The same mapping is repeated in the expand, copy and save handlers, so
		' reordering the tabs means changing all of them.
		Select Case SSTab.SelectedIndex
			Case 0
				CurrentTreeView = TVW_Constraints
			Case 1
				CurrentTreeView = TVW_RangeSets
			Case 2
				CurrentTreeView = TVW_Links
			Case 3
				CurrentTreeView = TVW_CostDBs
		End Select
		' False makes the shared helper collapse rather than expand every node.
		CommonControls.ExpandEntireTree(False, CurrentTreeView)
		CurrentTreeView = Nothing
	End Sub
	''
	Private Sub BTN_ExpandNode_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ExpandNode.Click
		''
		''   Expand Node
		''
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		Dim CurrentTreeView As System.Windows.Forms.TreeView
		Select Case SSTab.SelectedIndex
			Case 0
				CurrentTreeView = TVW_Constraints
			Case 1
				CurrentTreeView = TVW_RangeSets
			Case 2
				CurrentTreeView = TVW_Links
			Case 3
				CurrentTreeView = TVW_CostDBs
		End Select
		' This button calls the node-level helper ExpandTreeView, while the other two buttons use
		' ExpandEntireTree.
		CommonControls.ExpandTreeView(True, CurrentTreeView)
		With CurrentTreeView
			' Focus returns without effect on a hidden or disabled control, so it is only
			' requested when the tree can take it.
			If .Enabled And .Visible Then
				.Focus()
			End If
		End With
		CurrentTreeView = Nothing
	End Sub
	''
	Private Sub BTN_ExpandTree_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ExpandTree.Click
		''
		'' expand all nodes in the tree view
		''
		
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		Dim CurrentTreeView As System.Windows.Forms.TreeView
		Select Case SSTab.SelectedIndex
			Case 0
				CurrentTreeView = TVW_Constraints
			Case 1
				CurrentTreeView = TVW_RangeSets
			Case 2
				CurrentTreeView = TVW_Links
			Case 3
				CurrentTreeView = TVW_CostDBs
		End Select
		' True makes the same helper used by the collapse button expand every node.
		CommonControls.ExpandEntireTree(True, CurrentTreeView)
		With CurrentTreeView
			If .Enabled And .Visible Then
				.Focus()
			End If
		End With
		CurrentTreeView = Nothing
	End Sub
	''
	Private Sub OptSummaryForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		Dim KeyCode As Integer = eventArgs.KeyCode
		' KeyData keeps the key code in the low 16 bits and the modifier flags above them. Integer
		' division by &H10000 leaves just the modifiers: Shift gives 1, Control 2, Alt 4, and
		' Ctrl+Shift 3.
		Dim Shift As Integer = eventArgs.KeyData \ &H10000
		''
		''   process keyboard events
		''
		If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then
		ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then
			' F1 reuses the Help button handler, so both routes choose the same help topic.
			BTN_Help_Click(BTN_Help, New System.EventArgs())
		End If
	End Sub
	''
	Private Sub LoadJctCostsDBLinks(ByRef DBIndex As Integer, ByRef FieldNum As Integer, ByRef SectionKey As String)
		''
		'' Add Junction Cost database entries to summary
		''
		If EXE_Mode Then
			On Error Resume Next
		End If
		Dim OK As Boolean
		' Objects are tied to a database by this description text rather than by DBIndex. Only
		' category 4 compares CostDBIndex directly.
		Dim DBName As String = DatabaseObj(DBIndex).Description
		Dim j As Integer
		Dim ObjIndex As Integer
		Dim LinkKey As String
		Dim NewTreeNode As System.Windows.Forms.TreeNode
		' Categories 2 and 3 list junctions and test whether data exists for their type text.
		' Category 5 only lists junctions that use the database. Category 4 lists junctions that
		' own an IsKBaseCost cost item in this database.
		Select Case DatabaseObj(DBIndex).DBCategory
			Case 2, 3
				'Check if the junction is using the selected database
				For j = 1 To MaxJctIndex
					ObjIndex = JctIndexes(j)
					With JctObj(ObjIndex)
						'Check to see if the junction is optimizing
						If .JctOptimizationLevel >= 2 Then
							If .IsCostDBUsed(DBName, False) Then
								'Create a link key
								LinkKey = SectionKey & "-j" & ToSTR(ObjIndex)
								OK = False
								'Check to see if the junction has a valid cost database link
								Dim LocalJunctionType As String = JunctionTypeText(.JctType) & ", " & .CustomName
								If JctCostDatabase.DoesCostForObjectExist(LocalJunctionType, DatabaseObj(DBIndex).Description, objtypesEnum.objtypeBoth) Then
									OK = True
								' A standard pump with more than one configuration gets a second
								' lookup that appends the text for its current configuration. This
								' finds data keyed per configuration when the plain name has no
								' entry.
								ElseIf .JctType = JctEnum.PumpJunction Then
									If .JPump.NumConfigs > 1 And .JPump.PumpType = PumpEnum.StandarDPump Then
										LocalJunctionType = LocalJunctionType & " " & BuildPumpConfigReferToText(.JPump.PumpConfig(.JPump.CurrentConfig))
										If JctCostDatabase.DoesCostForObjectExist(LocalJunctionType, DatabaseObj(DBIndex).Description, objtypesEnum.objtypeBoth) Then
											OK = True
										End If
									End If
								End If
								''
								If OK Then
									' A found entry gets the junction icon. A missing one gets the
									' suffix "  **no data**" and the no-data icon, so gaps stand
									' out in the list.
									NewTreeNode = AddNodeToTreeView(TVW_CostDBs, SectionKey, LinkKey, .NumberAndName(True, 1, False), costdbimageEnum.costdbimageJunction, Nothing)
								Else
									NewTreeNode = AddNodeToTreeView(TVW_CostDBs, SectionKey, LinkKey, .NumberAndName(True, 1, False) & "  **no data**", costdbimageEnum.costdbimageNoData, Nothing)
								End If
							End If
						End If
					End With
				Next
			' Category 5 calls IsCostDBUsed with True and makes no existence test, so every match
			' gets the plain junction icon.
			Case 5
				'Check if the junction is using the selected database
				For j = 1 To MaxJctIndex
					ObjIndex = JctIndexes(j)
					With JctObj(ObjIndex)
						'Check to see if the junction is optimizing
						If .JctOptimizationLevel >= 2 Then
							'Check if junction costdb is in the current database
							If .IsCostDBUsed(DBName, True) Then
								'Create a link key
								LinkKey = SectionKey & "-j" & ToSTR(ObjIndex)
								NewTreeNode = AddNodeToTreeView(TVW_CostDBs, SectionKey, LinkKey, .NumberAndName(True, 1, False), costdbimageEnum.costdbimageJunction, Nothing)
							End If
						End If
					End With
				Next j
			Case 4
				''
				'' Add all junctions that have a valid cost item...
				''
				For j = 1 To MaxJctIndex
					ObjIndex = JctIndexes(j)
					With JctObj(ObjIndex)
						'Check to see if the junction is optimizing
						If .JctOptimizationLevel >= 2 Then
							'Check if junction costdb is in the current database
							If .IsCostDBUsed(DBName, False) Then
								Dim LocalCostIndex As Integer
								' Every junction cost item is scanned. A match needs IsKBaseCost,
								' the same database index and an ObjTag that maps back to this
								' junction object through JctIndexFromTag.
								For LocalCostIndex = 1 To JctCostDatabase.NumberOfCostItems
									If JctCostDatabase.CostItem(LocalCostIndex).IsKBaseCost And JctCostDatabase.CostItem(LocalCostIndex).CostDBIndex = DBIndex Then
										If ObjIndex = JctIndexFromTag(JctCostDatabase.CostItem(LocalCostIndex).ObjTag) Then
											'Create a link key
											LinkKey = SectionKey & "-j" & ToSTR(ObjIndex)
											NewTreeNode = AddNodeToTreeView(TVW_CostDBs, SectionKey, LinkKey, JctObj(ObjIndex).NumberAndName(True, 1, False), costdbimageEnum.costdbimageJunction, Nothing)
											' Leaving on the first match adds at most one node for
											' each junction, even when several cost items qualify.
											Exit For 'Break out of loop if a respective cost item found
										End If
									End If
								Next LocalCostIndex
							End If
						End If
					End With
				Next j
		End Select
		NewTreeNode = Nothing
	End Sub
	''
	Private Sub LoadPipeTypeCostsDBLinks(ByRef DBIndex As Integer, ByRef FieldNum As Integer, ByRef SectionKey As String)
		''
		'' Add Pipe and Fitting & Loss Cost database entries to summary
		''
		Dim PipeTypeText As String
		If EXE_Mode Then
			On Error Resume Next
		End If
		Dim LossName As String
		Dim LossID As Integer
		Dim LossIndex As Integer
		Dim LossNum As Integer
		Dim CostIndex As Integer
		Dim DBName As String = DatabaseObj(DBIndex).Description
		Dim NewTreeNode As System.Windows.Forms.TreeNode
		Dim Index As Integer
		Dim PipeIndex As Integer
		Dim PipeKey As String
		Dim LossKey As String
		Dim RangeSetKey As String
		Dim RangeSetIndex As Integer
		' FieldNum chooses the data: 12 lists pipe cost entries and 13 lists fitting and loss
		' entries, matching the field numbers that ShowDatabase dispatches.
		Select Case DatabaseObj(DBIndex).DBCategory
			Case 2, 3
				'Pipes in common size groups that use the selected database
				For RangeSetIndex = 1 To NumberOfProjectPipeSizeRanges
					If IsRangeSetCostDBUsed(RangeSetIndex, DBName) Then
						' Group keys nest under the section: "d3-pc" with group 2 gives
						' "d3-pc-rs2", and member pipe 7 then becomes "d3-pc-rs2-p7".
						RangeSetKey = SectionKey & "-rs" & ToSTR(RangeSetIndex)
						NewTreeNode = AddNodeToTreeView(TVW_CostDBs, SectionKey, RangeSetKey, "Common Size Group: " & PipeSizeRange(RangeSetIndex).Name, costdbimageEnum.costdbimagePipeRangeSet, Nothing)
						For Index = 1 To MaxPipeIndex
							PipeIndex = PipeIndexes(Index)
							With PipeObj(PipeIndex)
								' Membership is by exact group name, and only pipes for which
								' IsPipeDiscreteOrDependent is true are listed.
								If .PipeSizeRangeName = PipeSizeRange(RangeSetIndex).Name And .IsPipeDiscreteOrDependent Then
									PipeKey = RangeSetKey & "-p" & ToSTR(PipeIndex)
									' Pipe cost entries are looked up by the text "material, size,
									' material type".
									PipeTypeText = .Material & ", " & .Size & ", " & .MaterialType
									Select Case FieldNum
										Case 12
											If PipeCostDatabase.DoesCostForObjectExist(PipeTypeText, DatabaseObj(DBIndex).Description, objtypesEnum.objtypePipe) Then
												NewTreeNode = AddNodeToTreeView(TVW_CostDBs, RangeSetKey, PipeKey, .NumberAndName(True, 1, False), costdbimageEnum.costdbimagePipe, Nothing)
											Else
												NewTreeNode = AddNodeToTreeView(TVW_CostDBs, RangeSetKey, PipeKey, .NumberAndName(True, 1, False) & "  **no data**", costdbimageEnum.costdbimageNoData, Nothing)
											End If
										Case 13
											' Each nonzero additional loss slot is checked against
											' the loss cost data by its LossID as text. The node
											' added shows the pipe itself, with the fitting icon
											' when data exists and the no-data marker when it does
											' not.
											For LossNum = 1 To PipeObj(PipeIndex).AddLossObj.NumAddLosses
												If PipeObj(PipeIndex).AddLossObj(LossNum) <> 0 Then
													LossID = PipeObj(PipeIndex).AddLossObj.LossID(LossNum)
													LossIndex = PipeObj(PipeIndex).AddLossObj.LossIndex(LossNum)
													LossName = AddLossMgr.AddLossItem(LossIndex).GetDisplayName(2, False)
													LossKey = PipeKey & "-ali" & ToSTR(LossID)
													If AddLossCostDatabase.DoesCostForObjectExist(ToSTR(LossID), DatabaseObj(DBIndex).Description, objtypesEnum.objtypeBoth) Then
														NewTreeNode = AddNodeToTreeView(TVW_CostDBs, RangeSetKey, PipeKey, .NumberAndName(True, 1, False), costdbimageEnum.costdbimageFittingLoss, Nothing)
													Else
														NewTreeNode = AddNodeToTreeView(TVW_CostDBs, RangeSetKey, PipeKey, .NumberAndName(True, 1, False) & "  **no data**", costdbimageEnum.costdbimageNoData, Nothing)
													End If
												End If
											Next LossNum
									End Select
								End If
							End With
						Next Index
					End If
				Next RangeSetIndex
				''
				'Individually sized pipes that use the selected database
				For Index = 1 To MaxPipeIndex
					PipeIndex = PipeIndexes(Index)
					With PipeObj(PipeIndex)
						' Only pipes with OptimizeFlag equal to 2 count as individually sized
						' here, and their nodes hang directly under the section.
						If .OptimizeFlag = 2 Then
							If .IsCostDBUsed(DBName) Then
								PipeKey = SectionKey & "-p" & ToSTR(PipeIndex)
								PipeTypeText = .Material & ", " & .Size & ", " & .MaterialType
								Select Case FieldNum
									Case 12
										If PipeCostDatabase.DoesCostForObjectExist(PipeTypeText, DatabaseObj(DBIndex).Description, objtypesEnum.objtypePipe) Then
											NewTreeNode = AddNodeToTreeView(TVW_CostDBs, SectionKey, PipeKey, .NumberAndName(True, 1, False), costdbimageEnum.costdbimagePipe, Nothing)
										Else
											NewTreeNode = AddNodeToTreeView(TVW_CostDBs, SectionKey, PipeKey, .NumberAndName(True, 1, False) & "  **no data**", costdbimageEnum.costdbimageNoData, Nothing)
										End If
									Case 13
										For LossNum = 1 To PipeObj(PipeIndex).AddLossObj.NumAddLosses
											If PipeObj(PipeIndex).AddLossObj(LossNum) <> 0 Then
												LossID = PipeObj(PipeIndex).AddLossObj.LossID(LossNum)
												LossIndex = PipeObj(PipeIndex).AddLossObj.LossIndex(LossNum)
												LossName = AddLossMgr.AddLossItem(LossIndex).GetDisplayName(2, False)
												LossKey = PipeKey & "-ali" & ToSTR(LossID)
												If AddLossCostDatabase.DoesCostForObjectExist(ToSTR(LossID), DatabaseObj(DBIndex).Description, objtypesEnum.objtypeBoth) Then
													NewTreeNode = AddNodeToTreeView(TVW_CostDBs, SectionKey, PipeKey, .NumberAndName(True, 1, False), costdbimageEnum.costdbimageFittingLoss, Nothing)
												Else
													NewTreeNode = AddNodeToTreeView(TVW_CostDBs, SectionKey, PipeKey, .NumberAndName(True, 1, False) & "  **no data**", costdbimageEnum.costdbimageNoData, Nothing)
												End If
											End If
										Next LossNum
								End Select
							End If
						End If
					End With
				Next Index
			' Category 4 lists each pipe that has an IsKBaseCost cost item with this database
			' index and an ObjTag that maps back to the pipe.
			Case 4
				'Pipes with cost items tied to the selected database
				For Index = 1 To MaxPipeIndex
					PipeIndex = PipeIndexes(Index)
					With PipeObj(PipeIndex)
						' The text after the pipe name is its group name when OptimizeFlag is
						' above 2 and the group resolves to a positive number. It is the material
						' text when OptimizeFlag is 2.
						If .OptimizeFlag > 2 Then
							RangeSetIndex = GetPipeSizeRangeNumber(.PipeSizeRangeName)
							If RangeSetIndex > 0 Then
								PipeTypeText = "Common Size Group: " & .PipeSizeRangeName
							End If
						ElseIf .OptimizeFlag = 2 Then
							PipeTypeText = .Material & ", " & .Size & ", " & .MaterialType
						End If
						If .IsCostDBUsed(DBName) Then
							' "None" is a sentinel for no matching cost item. Only a match
							' replaces it with a real key, so a pipe without one gets no node.
							PipeKey = "None"
							Select Case FieldNum
								Case 12
									With PipeCostDatabase
										' Field 12 scans the pipe cost items and field 13 the loss
										' cost items, and the first match ends the scan.
										For CostIndex = 1 To .NumberOfCostItems
											If .CostItem(CostIndex).IsKBaseCost And .CostItem(CostIndex).CostDBIndex = DBIndex Then
												If PipeIndex = PipeIndexFromTag(.CostItem(CostIndex).ObjTag) Then
													PipeKey = SectionKey & "-p" & ToSTR(PipeIndex)
													Exit For
												End If
											End If
										Next CostIndex
									End With
								Case 13
									With AddLossCostDatabase
										For CostIndex = 1 To .NumberOfCostItems
											If .CostItem(CostIndex).IsKBaseCost And .CostItem(CostIndex).CostDBIndex = DBIndex Then
												If PipeIndex = PipeIndexFromTag(.CostItem(CostIndex).ObjTag) Then
													PipeKey = SectionKey & "-p" & ToSTR(PipeIndex)
													Exit For
												End If
											End If
										Next CostIndex
									End With
							End Select
							If PipeKey <> "None" Then
								NewTreeNode = AddNodeToTreeView(TVW_CostDBs, SectionKey, PipeKey, .NumberAndName(True, 1, False) & " - " & PipeTypeText, costdbimageEnum.costdbimagePipe, Nothing)
							End If
						End If
					End With
				Next Index
		End Select
		NewTreeNode = Nothing
	End Sub
	''
	Private Sub ShowDatabase()
		''
		'' display the current pipe database in the tree view
		''
		If EXE_Mode Then
			On Error Resume Next
		End If
		''
		Dim dbIndex As Integer
		Dim dbKey As String
		Dim NewTreeNode As System.Windows.Forms.TreeNode
		Dim SectionKey As String
		'Clear the items in the treeview on the cost database form
		TVW_CostDBs.Nodes.Clear()
		''
		TVW_CostDBs.ImageList = CostDBIcons
		''
		Dim dbId As Integer
		' Only databases of categories 2 to 5 appear. Each gets a root node keyed "d" plus its
		' number, so database 3 is "d3".
		For dbId = 1 To NumDatabases
			If DatabaseObj(dbId).DBCategory = 2 Or DatabaseObj(dbId).DBCategory = 3 Or DatabaseObj(dbId).DBCategory = 4 Or DatabaseObj(dbId).DBCategory = 5 Then
				dbKey = "d" & ToSTR(dbId)
				NewTreeNode = TVW_CostDBs.Nodes.Add(dbKey, DatabaseObj(dbId).Description, costdbimageEnum.costdbimageCostDatabase, costdbimageEnum.costdbimageCostDatabase)
				'Add each data field
				For dbIndex = 1 To DatabaseObj(dbId).NumberOfFields
					' Only connected fields produce a section. Fields 11 and 15 go to the junction
					' loader, and fields 12 and 13 go to the pipe loader, which receives the field
					' number to choose between pipe and loss costs.
					If DatabaseObj(dbId).IsDBFieldConnected(dbIndex) Then
						Select Case dbIndex
							Case 11 '  Junction Cost
								'a junction cost database
								SectionKey = dbKey & "-jc"
								NewTreeNode = AddNodeToTreeView(TVW_CostDBs, dbKey, SectionKey, "Junction Costs", costdbimageEnum.costdbimageJunctionCost, Nothing)
								' The section node must exist before the loader runs, because each
								' child node is attached by looking up SectionKey.
								LoadJctCostsDBLinks(dbId, dbIndex, SectionKey)
							Case 15 '  Energy Cost
								SectionKey = dbKey & "-ec"
								NewTreeNode = AddNodeToTreeView(TVW_CostDBs, dbKey, SectionKey, "Compressor/Fan Energy Costs", costdbimageEnum.costdbimageEnergyCost, Nothing)
								LoadJctCostsDBLinks(dbId, dbIndex, SectionKey)
							Case 12 '  Pipe "Cost" data field
								'a pipe cost database
								SectionKey = dbKey & "-pc"
								NewTreeNode = AddNodeToTreeView(TVW_CostDBs, dbKey, SectionKey, "Pipe Costs", costdbimageEnum.costdbimagePipeCost, Nothing)
								LoadPipeTypeCostsDBLinks(dbId, dbIndex, SectionKey)
							Case 13 '  Add Loss "Cost1" data field
								'a fitting/valve loss database
								SectionKey = dbKey & "-alc"
								NewTreeNode = AddNodeToTreeView(TVW_CostDBs, dbKey, SectionKey, "Fitting & Loss Costs", costdbimageEnum.costdbimageFittingLossCost, Nothing)
								LoadPipeTypeCostsDBLinks(dbId, dbIndex, SectionKey)
						End Select
					End If
				Next
			End If
		Next
		NewTreeNode = Nothing
	End Sub
	''
	Private Sub SortPipesAndJunctions()
		''
		'' Sort the Pipes and Junctions
		''
		If EXE_Mode Then
			On Error Resume Next
		End If
		''
		Dim Index As Integer
		''
		'
		'   Sort Pipes
		'
		If MaxPipeIndex > 0 Then
			''
			ReDim PipeTags(MaxPipeIndex)
			' ReDim gives indexes 0 to MaxPipeIndex. Slot 0 stays unused because every loop that
			' reads these arrays starts at 1.
			ReDim PipeIndexes(MaxPipeIndex)
			' The index array starts as the identity 1 to MaxPipeIndex beside each pipe's Number.
			' Given both arrays and the count, the helper can reorder the indexes together with
			' the numbers.
			For Index = 1 To MaxPipeIndex
				PipeTags(Index) = PipeObj(Index).Number
				PipeIndexes(Index) = Index
			Next
			' This must run before any Show routine, since they all read PipeIndexes and PipeTags.
			' With MaxPipeIndex 0 the block is skipped and those display loops run zero times.
			Call Sort_Integer_Array_With_IntegerData(PipeTags, PipeIndexes, MaxPipeIndex, False)
		End If
		''
		'
		'   Sort Junctions
		'
		If MaxJctIndex > 0 Then
			''
			ReDim JctTags(MaxJctIndex)
			ReDim JctIndexes(MaxJctIndex)
			For Index = 1 To MaxJctIndex
				JctTags(Index) = JctObj(Index).Number
				JctIndexes(Index) = Index
			Next
			Call Sort_Integer_Array_With_IntegerData(JctTags, JctIndexes, MaxJctIndex, False)
		End If
	End Sub
	''
	Private Sub BTN_Close_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Close.Click
		''
		''   Exit button - unload current form
		''
		If EXE_Mode Then
			On Error Resume Next
		End If
		Me.Close()
	End Sub
	''
	Private Sub BTN_Copy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Copy.Click
		''
		''   Copy current list to Clipboard
		''
		' Define local variables
		Dim TextToCopy As String
		Dim Index As Integer
		' The list is refilled from the current tree on every click, so the copied text matches
		' the tree as it is now.
		Try
			''
			' Put mouse icon in "hourglass" mode
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
			''
			' Fill the list
			Select Case SSTab.SelectedIndex 'The user-selected SSTab
				Case 0
					FillList(optSummaryEnum.optSummaryConstraints)
				Case 1
					FillList(optSummaryEnum.optSummaryRangeSets)
				Case 2
					FillList(optSummaryEnum.optSummaryLinking)
				Case 3
					FillList(optSummaryEnum.optSummaryCostDatabases)
			End Select
			''
			'Copy the listbox contents to the string for the clipboard
			With LST_Summary
				' An empty list leaves the clipboard untouched and only restores the cursor.
				If .AFTList.Count = 0 Then
					' Put mouse icon back to normal
					System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
					Exit Sub
				End If
				' Items are joined with carriage return and line feed, so items A, B and C become
				' A, CRLF, B, CRLF, C, with no trailing break.
				TextToCopy = LST_Summary.AFTList.Item(0).Name
				''
				For Index = 1 To .AFTList.Count - 1
					TextToCopy = TextToCopy & Chr(13) & Chr(10) & LST_Summary.AFTList.Item(Index).Name
				Next Index
			End With
			''
			' Clear clipboard and copy the above string to it
			My.Computer.Clipboard.Clear()
			' The clipboard is cleared first so no earlier formats stay alongside this text.
			My.Computer.Clipboard.SetText(TextToCopy)

			' Put mouse icon back to normal
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

		Catch ex As System.Exception
			' Restore the cursor
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

			' Report the error
			ShowMessage(ex, Me, "")
		End Try
	End Sub
	''
	Private Sub BTN_File_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_File.Click
		''
		''   Save list to file
		''
		''   Define local variables
		Dim MyResult As System.Windows.Forms.DialogResult
		Dim Index As Integer
		Dim StreamID As Integer
		Try

			' Specify user information and options for the dialog box
			MyResult = DisplaySaveFileDialog("Save Summary Data As", "Text (*.txt)|*.txt|Data (*.dat)|*.dat", ".txt", "*.txt", Me, Nothing, True)

			' if a file was selected via the dialog box
			If MyResult = System.Windows.Forms.DialogResult.OK Then
				' Put mouse icon in "hourglass" mode
				System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

				' Fill the list
				Select Case SSTab.SelectedIndex 'The user-selected SSTab
					Case 0
						FillList(optSummaryEnum.optSummaryConstraints)
					Case 1
						FillList(optSummaryEnum.optSummaryRangeSets)
					Case 2
						FillList(optSummaryEnum.optSummaryLinking)
					Case 3
						FillList(optSummaryEnum.optSummaryCostDatabases)
				End Select
				''
				StreamID = FreeFile()
				''
				FileOpen(StreamID, FORMMDI.CMDialogSave.FileName, OpenMode.Output, OpenAccess.Default, OpenShare.Default, -1)
				With LST_Summary
					For Index = 0 To .AFTList.Count - 1
						' PrintLine ends each item with a line break, so unlike the clipboard text
						' the file ends with one.
						PrintLine(StreamID, LST_Summary.AFTList.Item(Index).Name)
					Next Index
				End With
				FileClose(StreamID)
			End If

		Catch ex As System.Exception
			' Report the error
			ShowMessage(ex, Me, "")
		End Try
		''' Clear mouse icon
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub
	''' <summary>
	''' The help topic depends on whether automated sizing is in use, the same test that picks the
	''' tab layout in the Load handler.
	''' </summary>
	Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
		'' Get context-sensitive help
		If IsAutomatedSizingUsedAny() Then
			Get_Help(2501)
		Else
			Get_Help(605)
		End If
	End Sub
	'
	Private Sub OptSummaryForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		''
		''   Initialize form
		''
		SetFonts(Me)
		SetFormStyles(Me, 0)

		'Set the images on the cost database form
		SetOptSummaryImages()
		' The list control stays hidden; it only serves as the flat buffer that FillList fills for
		' copy and save.
		LST_Summary.Visible = False
		With Me
			.ForeColor = System.Drawing.SystemColors.WindowText
		End With
		' Sorting must come before the Show routines, which all walk the sorted index arrays.
		Call SortPipesAndJunctions()
		''
		If IsAutomatedSizingUsedAny() Then
			ShowConstraints()
			ShowRangeSets()
			ShowLinks()
			ShowDatabase()
			SSTab.SelectedIndex = 0
		Else
			Me.Text = "Cost Summary"
			SSTab_ConstraintSets.TabVisible = False
			SSTab_RangeSets.TabVisible = False
			SSTab_Linking.TabVisible = False
			SSTab_CostDatabases.TabVisible = True
			ShowDatabase()
		End If
	End Sub
	''
	Private Sub ShowLinks()
		''
		''   Show the common size groups
		''
		Dim LinkKey As String
		' Key prefixes are the root "AP1", basis pipes "B" plus tag, unlinked design variables "C"
		' plus tag, linked and dependent pipes "D" plus tag, and the shared broken-links root "Z".
		Const AllPipesKey As String = "AP1"
		Const LinkErrorKey As String = "AJ1"
		Const LinkBasisKey As String = "B"
		Const LinkCriticalKey As String = "C"
		Const LinkNotLinkedKey As String = "D"
		Const LinkDependentKey As String = "E"
		Const BrokenLinksKey As String = "Z"
		'
		Dim PipeIndex As Integer
		Dim i_Pipe As Integer
		Dim LinkText As String
		If EXE_Mode Then
			On Error Resume Next
		End If
		''
		'   Clear the listing
		TVW_Links.Nodes.Clear()
		'   Set the image list
		TVW_Links.ImageList = LinkingIcons
		'   Set the default node
		Dim NewTreeNode As System.Windows.Forms.TreeNode = AddNodeToTreeView(TVW_Links, "", AllPipesKey, "Pipe Links", linkEnum.linkPipes, Nothing)
		' First pass: pipes with LinkData 0 or less and OptimizeFlag optComDia count as design
		' variables and hang under the root. LinkData -1 marks a link basis keyed "B" plus tag; 0
		' gives "C" plus tag, labelled Not Linked.
		Dim NumDesignVars As Integer = 0
		For PipeIndex = 1 To MaxPipeIndex
			i_Pipe = PipeIndexes(PipeIndex)
			With PipeObj(i_Pipe)
				'
				'   Check for design variables which are
				'       linkdata = 0
				If .LinkData <= 0 And .OptimizeFlag = OptimizationEnum.optComDia Then
					'   Design variable
					NumDesignVars = NumDesignVars + 1
					'''
					Dim LocalNumLinks As Integer = Optimization.NumLinkedPipes(.Number, False)
					' Link count text: 1 gives " [1 link]", 4 gives " [4 links]", and 0 or less
					' gives nothing.
					Select Case LocalNumLinks
						Case 1
							LinkText = " [1 link]"
						Case Is > 0
							LinkText = " [" & ToSTR(LocalNumLinks) & " links]"
						Case Else
							LinkText = ""
					End Select
					'''
					If .LinkData = -1 Then
						'   Link basis
						NewTreeNode = AddNodeToTreeView(TVW_Links, AllPipesKey, LinkBasisKey & ToSTR(PipeTags(PipeIndex)), .NumberAndName(True, 1, False) & " -- Link Basis" & LinkText, linkEnum.linkBasis, Nothing)
					Else
						' got an un-linked design variable
						NewTreeNode = AddNodeToTreeView(TVW_Links, AllPipesKey, LinkCriticalKey & ToSTR(PipeTags(PipeIndex)), .NumberAndName(True, 1, False) & " --  Not Linked" & LinkText, linkEnum.linkNone, Nothing)
					End If
				End If
			End With
		Next PipeIndex
		LBL_NumberOfDesignVariables.Text = ToSTR(NumDesignVars)
		''
		'   Common Diameter Group classifications
		Dim NumLinkedPipes As Integer = 0
		' Second pass: pipes with positive LinkData and OptimizeFlag at least optComDiaBasis go
		' under the node "B" plus their LinkData. That match needs LinkData to equal the basis
		' pipe's tag, and it relies on the first pass having already added every basis node.
		For PipeIndex = 1 To MaxPipeIndex
			i_Pipe = PipeIndexes(PipeIndex)
			With PipeObj(i_Pipe)
				If .LinkData > 0 And .OptimizeFlag >= OptimizationEnum.optComDiaBasis Then
					NumLinkedPipes = NumLinkedPipes + 1
					''
					Dim LocalNumLinks As Integer = Optimization.NumLinkedPipes(.Number, False)
					Select Case LocalNumLinks
						Case 1
							LinkText = " [1 link]"
						Case Is > 0
							LinkText = " [" & ToSTR(LocalNumLinks) & " links]"
						Case Else
							LinkText = ""
					End Select
					LinkKey = LinkBasisKey & ToSTR(.LinkData)
					''
					If FindTreeNodeByNameKey(TVW_Links, LinkKey) IsNot Nothing Then
						' Regular link (to existing basis node)
						NewTreeNode = AddNodeToTreeView(TVW_Links, LinkKey, LinkNotLinkedKey & ToSTR(PipeTags(PipeIndex)), .NumberAndName(True, 1, False) & LinkText, linkEnum.linkRegular, Nothing)
					Else
						' With no such basis node, the pipe goes under a top-level "Broken Links"
						' node. That node is created on first need and shared with the third pass.
						LinkKey = BrokenLinksKey
						' Broken link (create basis node)
						If FindTreeNodeByNameKey(TVW_Links, LinkKey) Is Nothing Then
							NewTreeNode = AddNodeToTreeView(TVW_Links, "", LinkKey, "Broken Links", linkEnum.LinkErr, Nothing)
						End If
						' Show the link as a regular link
						NewTreeNode = AddNodeToTreeView(TVW_Links, LinkKey, LinkNotLinkedKey & ToSTR(PipeTags(PipeIndex)), .NumberAndName(True, 1, False) & LinkText, linkEnum.linkRegular, Nothing)
					End If
				End If
			End With
		Next PipeIndex
		''
		'   Now do all dependent pipes
		For PipeIndex = 1 To MaxPipeIndex
			i_Pipe = PipeIndexes(PipeIndex)
			With PipeObj(i_Pipe)
				' Third pass: dependent pipes are counted as linked whether or not their link
				' resolves. One whose GetUltimateLinkPipeIndex is not positive is shown under the
				' root as a linking error.
				If .LinkData > 0 And .OptimizeFlag = OptimizationEnum.optScaleDiaDependent Then
					NumLinkedPipes = NumLinkedPipes + 1
					If .GetUltimateLinkPipeIndex(False) > 0 Then
						' The parent key comes from the linked pipe's own LinkData: -1 means a
						' basis ("B"), 0 an unlinked design variable ("C"), and a positive value a
						' linked or dependent pipe ("D"). A "D" parent is found only if its node
						' was added earlier.
						Dim i_link_pipe As Integer = PipeIndexFromTag(.LinkData)
						Dim LocalNumLinks As Integer = Optimization.NumLinkedPipes(.Number, False)
						Select Case LocalNumLinks
							Case 1
								LinkText = " [1 link]"
							Case Is > 0
								LinkText = " [" & ToSTR(LocalNumLinks) & " links]"
							Case Else
								LinkText = ""
						End Select
						''
						If PipeObj(i_link_pipe).LinkData = -1 Then
							LinkKey = LinkBasisKey & ToSTR(.LinkData)
						ElseIf PipeObj(i_link_pipe).LinkData = 0 Then
							LinkKey = LinkCriticalKey & ToSTR(.LinkData)
						Else
							LinkKey = LinkNotLinkedKey & ToSTR(.LinkData)
						End If
						''
						If FindTreeNodeByNameKey(TVW_Links, LinkKey) IsNot Nothing Then
							NewTreeNode = AddNodeToTreeView(TVW_Links, LinkKey, LinkNotLinkedKey & ToSTR(PipeTags(PipeIndex)), .NumberAndName(True, 1, False) & " -- Dependent Design Link" & LinkText, linkEnum.linkDependent, Nothing)
						Else
							LinkKey = BrokenLinksKey
							''
							If FindTreeNodeByNameKey(TVW_Links, LinkKey) Is Nothing Then
								NewTreeNode = AddNodeToTreeView(TVW_Links, "", LinkKey, "Broken Links", linkEnum.LinkErr, Nothing)
							End If
							NewTreeNode = AddNodeToTreeView(TVW_Links, LinkKey, LinkNotLinkedKey & ToSTR(PipeTags(PipeIndex)), .NumberAndName(True, 1, False) & " -- Dependent Design Link" & LinkText, linkEnum.linkDependent, Nothing)
						End If
					Else
						' *** link error ***
						NewTreeNode = AddNodeToTreeView(TVW_Links, AllPipesKey, LinkNotLinkedKey & ToSTR(PipeTags(PipeIndex)), .NumberAndName(True, 1, False) & " -- Linking Error" & LinkText, linkEnum.LinkErr, Nothing)
					End If
				End If
			End With
		Next PipeIndex
		LBL_NumberOfLinkedPipes.Text = ToSTR(NumLinkedPipes)
		' The remaining pipes are reported as unoptimized, so 10 pipes with 3 design variables and
		' 4 linked pipes give 3.
		LBL_NumberUnoptimizedPipes.Text = ToSTR(MaxPipeIndex - NumLinkedPipes - NumDesignVars)
		NewTreeNode = Nothing
	End Sub
	''' <summary>
	''' The handler is empty because each tree is built once at load and a tab change needs no
	''' rebuild.
	''' </summary>
	Private Sub SSTab_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SSTab.SelectedPageChanged
		''
		''   tab selection has changed
		''
	End Sub
	''
	Private Sub ShowConstraints()
		'
		'   show the constraint information
		'
		If EXE_Mode Then
			On Error Resume Next
		End If
		Dim ConstraintIndex As Integer
		Dim ConstraintSetIndex As Integer
		Dim ConstraintSetKey As String
		Dim PumpConstraintSetKey As String
		Dim CVConstraintSetKey As String
		Dim JctConstraintSetKey As String
		Dim PipeConstraintSetKey As String
		Dim SectionNode As System.Windows.Forms.TreeNode
		Dim NewTreeNode As System.Windows.Forms.TreeNode
		Dim ObjIndex As Integer
		Dim Index As Integer
		Dim NumJcts As Integer
		Dim NumPipes As Integer
		Dim LocalText As String
		Dim i_Pipe As Integer
		' Section keys are "AP1" for pipes, "AJ1" for junctions, "AM1" for pumps and "AC1" for
		' control valves. Set keys add "C", so pump set 2 is "AM1C2".
		Const PipeConstraintsKey As String = "AP1"
		Const JctConstraintsKey As String = "AJ1"
		Const PumpConstraintsKey As String = "AM1"
		Const CVConstraintsKey As String = "AC1"
		PumpConstraintSetKey = PumpConstraintsKey & "C"
		CVConstraintSetKey = CVConstraintsKey & "C"
		JctConstraintSetKey = JctConstraintsKey & "C"
		PipeConstraintSetKey = PipeConstraintsKey & "C"
		''
		'   Clear the listing
		TVW_Constraints.Nodes.Clear()
		'   Set the image list
		TVW_Constraints.ImageList = ConstraintSetIcons
		'  Start with Pipes...
		'   Add pipe design requirements for pipes
		With PipeConstraints
			' A section appears only when at least one set of that kind exists.
			If .NumConstraintSets > 0 Then
				SectionNode = AddNodeToTreeView(TVW_Constraints, "", PipeConstraintsKey, "Pipe Design Requirements", constraintEnum.constraintPipes, Nothing)
				For ConstraintSetIndex = 1 To .NumConstraintSets
					' Each set label carries a usage count, such as " (1 pipe)" or " (3 pipes)",
					' and nothing when the set is unused.
					NumPipes = Me.NumPipesUsingConstraint(.ConstraintSet(ConstraintSetIndex).SetName)
					If NumPipes = 1 Then
						LocalText = " (1 pipe)"
					ElseIf NumPipes > 0 Then
						LocalText = " (" & ToSTR(NumPipes) & " pipes)"
					Else
						LocalText = ""
					End If
					' Set nodes pass an empty parent key with SectionNode as the final argument.
					' The object nodes added below pass the set key instead.
					NewTreeNode = AddNodeToTreeView(TVW_Constraints, "", PipeConstraintSetKey & ToSTR(ConstraintSetIndex), .ConstraintSet(ConstraintSetIndex).SetName & LocalText, constraintEnum.ConstraintSet, SectionNode)
				Next
				'For each pipe with constraint sets
				For Index = 1 To MaxPipeIndex
					i_Pipe = PipeIndexes(Index)
					With PipeObj(i_Pipe)
						For ConstraintIndex = 1 To .NumConstraints
							' Each constraint name a pipe lists is resolved to its set position.
							' The pipe node key is the set key plus the object index, so set 2 and
							' pipe 5 give "AP1C25".
							ConstraintSetIndex = PipeConstraints.GetConstraintSetIndex(.ConstraintName(ConstraintIndex))
							ConstraintSetKey = PipeConstraintSetKey & ToSTR(ConstraintSetIndex)
							NewTreeNode = AddNodeToTreeView(TVW_Constraints, ConstraintSetKey, ConstraintSetKey & ToSTR(i_Pipe), PipeObj(i_Pipe).NumberAndName(True, 1, False), constraintEnum.constraintSpecificPipe, Nothing)
						Next
					End With
				Next Index
			End If
		End With
		'   Next up for pumps letting the junction classification follow...
		''
		With PumpConstraints
			If .NumConstraintSets > 0 Then
				SectionNode = AddNodeToTreeView(TVW_Constraints, "", PumpConstraintsKey, "Pump Design Requirements", constraintEnum.constraintPumps, Nothing)
				For ConstraintSetIndex = 1 To .NumConstraintSets
					' Pump usage counts filter on pump junctions only.
					NumJcts = NumJctsUsingConstraint(.ConstraintSet(ConstraintSetIndex).SetName, JctEnum.PumpJunction)
					If NumJcts = 1 Then
						LocalText = " (1 pump)"
					ElseIf NumJcts > 0 Then
						LocalText = " (" & ToSTR(NumJcts) & " pumps)"
					Else
						LocalText = ""
					End If
					NewTreeNode = AddNodeToTreeView(TVW_Constraints, "", PumpConstraintSetKey & ToSTR(ConstraintSetIndex), .ConstraintSet(ConstraintSetIndex).SetName & LocalText, constraintEnum.ConstraintSet, SectionNode)
				Next
				For Index = 1 To MaxJctIndex
					ObjIndex = JctIndexes(Index)
					' Only pump junctions are read here, through their JPump constraint list.
					If JctObj(ObjIndex).JctType = JctEnum.PumpJunction Then
						With JctObj(ObjIndex).JPump
							For ConstraintIndex = 1 To .NumConstraints
								ConstraintSetIndex = PumpConstraints.GetConstraintSetIndex(.ConstraintName(ConstraintIndex))
								ConstraintSetKey = PumpConstraintSetKey & ToSTR(ConstraintSetIndex)
								NewTreeNode = AddNodeToTreeView(TVW_Constraints, ConstraintSetKey, ConstraintSetKey & ToSTR(i_Pipe), JctObj(ObjIndex).NumberAndName(True, 1, False), constraintEnum.constraintSpecificPump, Nothing)
							Next
						End With
					End If
				Next Index
			End If
		End With
		'   Next up for control valves
		With CVConstraints
			If .NumConstraintSets > 0 Then
				SectionNode = AddNodeToTreeView(TVW_Constraints, "", CVConstraintsKey, "Control Valve Design Requirements", constraintEnum.constraintCVs, Nothing)
				For ConstraintSetIndex = 1 To .NumConstraintSets
					' Control valve usage counts filter on control junctions only.
					NumJcts = NumJctsUsingConstraint(.ConstraintSet(ConstraintSetIndex).SetName, JctEnum.ControlJunction)
					If NumJcts = 1 Then
						LocalText = " (1 control valve)"
					ElseIf NumJcts > 0 Then
						LocalText = " (" & ToSTR(NumJcts) & " control valves)"
					Else
						LocalText = ""
					End If
					NewTreeNode = AddNodeToTreeView(TVW_Constraints, "", CVConstraintSetKey & ToSTR(ConstraintSetIndex), .ConstraintSet(ConstraintSetIndex).SetName & LocalText, constraintEnum.ConstraintSet, SectionNode)
				Next
				For Index = 1 To MaxJctIndex
					ObjIndex = JctIndexes(Index)
					If JctObj(ObjIndex).JctType = JctEnum.ControlJunction Then
						With JctObj(ObjIndex).JControlValve
							For ConstraintIndex = 1 To .NumConstraints
								ConstraintSetIndex = CVConstraints.GetConstraintSetIndex(.ConstraintName(ConstraintIndex))
								ConstraintSetKey = CVConstraintSetKey & ToSTR(ConstraintSetIndex)
								NewTreeNode = AddNodeToTreeView(TVW_Constraints, ConstraintSetKey, ConstraintSetKey & ToSTR(i_Pipe), JctObj(ObjIndex).NumberAndName(True, 1, False), constraintEnum.constraintSpecificCV, Nothing)
							Next
						End With
					End If
				Next Index
			End If
		End With
		'   And then all junctions except pumps and control valves
		With JctConstraints
			If .NumConstraintSets > 0 Then
				SectionNode = AddNodeToTreeView(TVW_Constraints, "", JctConstraintsKey, "General Junction Design Requirements", constraintEnum.constraintJcts, Nothing)
				For ConstraintSetIndex = 1 To .NumConstraintSets
					' General junction counts pass no type, so junctions of every type with a
					' matching name in SpecificJunctionType are counted.
					NumJcts = NumJctsUsingConstraint(.ConstraintSet(ConstraintSetIndex).SetName)
					If NumJcts = 1 Then
						LocalText = " (1 junction)"
					ElseIf NumJcts > 0 Then
						LocalText = " (" & ToSTR(NumJcts) & " junctions)"
					Else
						LocalText = ""
					End If
					NewTreeNode = AddNodeToTreeView(TVW_Constraints, "", JctConstraintSetKey & ToSTR(ConstraintSetIndex), .ConstraintSet(ConstraintSetIndex).SetName & LocalText, constraintEnum.ConstraintSet, SectionNode)
				Next
				For Index = 1 To MaxJctIndex
					ObjIndex = JctIndexes(Index)
					With JctObj(ObjIndex).SpecificJunctionType
						' Pumps and control valves are left out here because they already appear
						' in their own sections.
						If .JctHasConstraints And JctObj(ObjIndex).JctType <> JctEnum.PumpJunction And JctObj(ObjIndex).JctType <> JctEnum.ControlJunction Then
							For ConstraintIndex = 1 To .NumConstraints
								ConstraintSetIndex = JctConstraints.GetConstraintSetIndex(.ConstraintName(ConstraintIndex))
								ConstraintSetKey = JctConstraintSetKey & ToSTR(ConstraintSetIndex)
								NewTreeNode = AddNodeToTreeView(TVW_Constraints, ConstraintSetKey, ConstraintSetKey & ToSTR(i_Pipe), JctObj(ObjIndex).NumberAndName(True, 1, False), constraintEnum.constraintSpecificJct, Nothing)
							Next
						End If
					End With
				Next Index
			End If
		End With
		NewTreeNode = Nothing
	End Sub
	''
	Private Sub ShowRangeSets()
		''
		''   Show the common diameter groups
		''
		If EXE_Mode Then
			On Error Resume Next
		End If
		Dim RangeSetKey As String
		' The root "AP1" holds one node per common size group, keyed PipeCR plus the group number,
		' such as "AP1R3". "AP1R0" collects pipes whose group name does not resolve.
		Const PipeRangeKey As String = "AP1"
		Const JctRangeKey As String = "AJ1"
		Const PumpRangeKey As String = "AM1"
		Const CVRangeKey As String = "AC1"
		Dim PipeRangeSetKey As String = PumpRangeKey & "R"
		Dim CVRangeSetKey As String = CVRangeKey & "R"
		Dim JctRangeSetKey As String = JctRangeKey & "R"
		Dim PipeCR As String = PipeRangeKey & "R"
		Dim i_Pipe As Integer 'local 1-based object index
		Dim PipeIndex As Integer
		Dim NewTreeNode As System.Windows.Forms.TreeNode
		''
		Dim NoGroupCount As Integer = 0
		'   Clear the listing
		TVW_RangeSets.Nodes.Clear()
		'   Set the image list
		TVW_RangeSets.ImageList = RangeSetIcons
		'   Set the default nodes which is the pipe diameter size range sets
		If NumberOfProjectPipeSizeRanges > 0 Then
			NewTreeNode = AddNodeToTreeView(TVW_RangeSets, "", PipeRangeKey, "Common Size Group", rangeSetEnum.rangeSetSet, Nothing)
			Dim LocalText As String
			Dim PipeRangeIndex As Integer
			Dim PipeRangeSetIndex As Integer
			Dim NumPipes As Integer
			For PipeRangeSetIndex = 1 To NumberOfProjectPipeSizeRanges
				' The label count covers every pipe whose group name matches exactly.
				NumPipes = NumPipesUsingRangeSet(PipeSizeRange(PipeRangeSetIndex).Name)
				If NumPipes = 1 Then
					LocalText = " (1 pipe)"
				ElseIf NumPipes > 0 Then
					LocalText = " (" & ToSTR(NumPipes) & " pipes)"
				Else
					LocalText = ""
				End If
				NewTreeNode = AddNodeToTreeView(TVW_RangeSets, PipeRangeKey, PipeCR & ToSTR(PipeRangeSetIndex), PipeSizeRange(PipeRangeSetIndex).Name & LocalText, rangeSetEnum.rangeSetPipes, Nothing)
			Next PipeRangeSetIndex
			''
			For PipeIndex = 1 To MaxPipeIndex
				i_Pipe = PipeIndexes(PipeIndex)
				With PipeObj(i_Pipe)
					' Pipes with no group name, or for which IsPipeDiscreteOrDependent is false,
					' are left out.
					If Not EmptyString(.PipeSizeRangeName) And .IsPipeDiscreteOrDependent Then
						PipeRangeIndex = GetPipeSizeRangeNumber(.PipeSizeRangeName)
						If PipeRangeIndex > 0 Then
							RangeSetKey = PipeCR & ToSTR(PipeRangeIndex)
							NewTreeNode = AddNodeToTreeView(TVW_RangeSets, RangeSetKey, RangeSetKey & ToSTR(i_Pipe), .NumberAndName(True, 1, False), rangeSetEnum.rangeSetSpecificPipe, Nothing)
						Else
							' The invalid-group node is created on the first such pipe, so later
							' pipes find their parent by key.
							If NoGroupCount = 0 Then
								NewTreeNode = AddNodeToTreeView(TVW_RangeSets, PipeRangeKey, PipeCR & ToSTR(0), "Pipes With An Invalid Common Size Group", rangeSetEnum.rangeSetNotValid, Nothing)
							End If
							NoGroupCount = NoGroupCount + 1
							RangeSetKey = PipeCR & ToSTR(0)
							NewTreeNode = AddNodeToTreeView(TVW_RangeSets, RangeSetKey, RangeSetKey & ToSTR(i_Pipe), .NumberAndName(True, 1, False), rangeSetEnum.rangeSetSpecificPipe, Nothing)
						End If
					End If
				End With
			Next PipeIndex
			''
			If NoGroupCount > 0 Then
				' The label is rewritten once the total is known, so 2 pipes give "(2 pipes)".
				NewTreeNode = FindTreeNodeByNameKey(TVW_RangeSets, PipeCR & ToSTR(0))
				If NoGroupCount = 1 Then
					NewTreeNode.Text = "Pipes With An Invalid Common Size Group (1 pipe)"
				Else
					NewTreeNode.Text = "Pipes With An Invalid Common Size Group (" & ToSTR(NoGroupCount) & " pipes)"
				End If
			End If
		End If
		NewTreeNode = Nothing
	End Sub
	''
	'
	'   returns the number of pipes using the given constraint name
	'
	Private Function NumPipesUsingConstraint(ByRef LocalConstraintName As String) As Integer
		Dim ConstraintIndex As Integer 'local 1-based constraint loop index
		Dim PipeIndex As Integer 'local 1-based object index
		Dim NumPipes As Integer = 0
		' PipeObj is read directly rather than through the sorted arrays, since order does not
		' change a count.
		For PipeIndex = 1 To MaxPipeIndex
			With PipeObj(PipeIndex)
				For ConstraintIndex = 1 To .NumConstraints
					' Leaving on the first match counts each pipe once, even if it lists the name
					' twice.
					If PipeObj(PipeIndex).ConstraintName(ConstraintIndex) = LocalConstraintName Then
						NumPipes = NumPipes + 1
						Exit For
					End If
				Next
			End With
		Next PipeIndex
		NumPipesUsingConstraint = NumPipes
	End Function
	'
	'   returns the number of pipes using the given range set
	'
	Private Function NumPipesUsingRangeSet(ByRef LocalRangeSetName As String) As Integer
		Dim PipeIndex As Integer 'local 1-based object index
		Dim NumPipes As Integer = 0
		For PipeIndex = 1 To MaxPipeIndex
			With PipeObj(PipeIndex)
				' The name is compared exactly on every pipe, with no check of its optimization
				' flag.
				If PipeObj(PipeIndex).PipeSizeRangeName = LocalRangeSetName Then
					NumPipes = NumPipes + 1
				End If
			End With
		Next PipeIndex
		NumPipesUsingRangeSet = NumPipes
	End Function
	'
	'   returns the number of junctions using the given constraint name
	'
	Private Function NumJctsUsingConstraint(ByRef LocalConstraintName As String, Optional ByRef JType As Integer = 0) As Integer
		Dim ConstraintIndex As Integer 'local 1-based constraint loop index
		Dim ObjIndex As Integer 'local 1-based object index
		Dim NumJcts As Integer = 0
		For ObjIndex = 1 To MaxJctIndex
			' JType 0 counts every junction type; any other value counts only junctions of that
			' type. Only junctions whose JctHasConstraints is true are examined, and each counts
			' at most once.
			If JType = 0 Or JType = JctObj(ObjIndex).JctType Then
				With JctObj(ObjIndex).SpecificJunctionType
					If .JctHasConstraints Then
						For ConstraintIndex = 1 To .NumConstraints
							If .ConstraintName(ConstraintIndex) = LocalConstraintName Then
								NumJcts = NumJcts + 1
								Exit For
							End If
						Next
					End If
				End With
			End If
		Next ObjIndex
		NumJctsUsingConstraint = NumJcts
	End Function

	''
	Friend Sub FillList(ByRef Index As GlobalMod.optSummaryEnum)
		''
		'' Fills the summary list
		'Description: transfers the data from the hidden tree control to the actual listbox control
		'parameters: screen index to fill
		'assumptions: user is never allowed to sort the output of this screen

		Select Case Index
			' Each case flattens one tree into LST_Summary, which the copy and save handlers then
			' read. Any other value leaves the list as it was.
			Case optSummaryEnum.optSummaryConstraints
				'   call procedure to perform transfer
				CommonControls.TransferTreeViewToListBox(TVW_Constraints, LST_Summary, 4, False)
			Case optSummaryEnum.optSummaryRangeSets
				'   call procedure to perform transfer
				CommonControls.TransferTreeViewToListBox(TVW_RangeSets, LST_Summary, 4, False)
			Case optSummaryEnum.optSummaryLinking
				'   call procedure to perform transfer
				CommonControls.TransferTreeViewToListBox(TVW_Links, LST_Summary, 4, False)
			Case optSummaryEnum.optSummaryCostDatabases
				'   call procedure to perform transfer
				CommonControls.TransferTreeViewToListBox(TVW_CostDBs, LST_Summary, 4, False)
		End Select
	End Sub

#Region "Constants"
	''
	'   constants for Selection constraint set types
	Private Enum constraintEnum
		''' <summary>
		''' These values are image indexes into ConstraintSetIcons and must follow the order in
		''' which SetOptSummaryImages adds them.
		''' </summary>
		constraintPipes = 0
		constraintPumps = 1
		constraintCVs = 2
		constraintJcts = 3
		ConstraintSet = 4
		constraintSpecificPipe = 5
		constraintSpecificPump = 6
		constraintSpecificCV = 7
		constraintSpecificJct = 8
	End Enum
	''
	Private Enum costdbimageEnum
		''' <summary>
		''' These values are image indexes into CostDBIcons, matching the eleven Add calls in order.
		''' </summary>
		costdbimageCostDatabase = 0
		costdbimagePipeCost = 1
		costdbimageJunctionCost = 2
		costdbimageFittingLossCost = 3
		costdbimageFlangeCost = 4
		costdbimagePipeRangeSet = 5
		costdbimagePipe = 6
		costdbimageFittingLoss = 7
		costdbimageJunction = 8
		costdbimageEnergyCost = 9
		costdbimageNoData = 10
	End Enum
	''
	Private Enum linkEnum
		''' <summary>
		''' These values are image indexes into LinkingIcons, matching its six Add calls in order.
		''' </summary>
		linkPipes = 0
		linkBasis = 1
		linkNone = 2
		linkRegular = 3
		linkDependent = 4
		LinkErr = 5
	End Enum

	'   constants for Common Diameters
	Private Enum rangeSetEnum
		''' <summary>
		''' These values are image indexes into RangeSetIcons, matching its four Add calls in order.
		''' </summary>
		rangeSetSet = 0
		rangeSetPipes = 1
		rangeSetSpecificPipe = 2
		rangeSetNotValid = 3
	End Enum
	'''
	Private CostDBIcons As System.Windows.Forms.ImageList = New System.Windows.Forms.ImageList()
	Private RangeSetIcons As System.Windows.Forms.ImageList = New System.Windows.Forms.ImageList()
	Private LinkingIcons As System.Windows.Forms.ImageList = New System.Windows.Forms.ImageList()
	Private ConstraintSetIcons As System.Windows.Forms.ImageList = New System.Windows.Forms.ImageList()
#End Region

End Class
