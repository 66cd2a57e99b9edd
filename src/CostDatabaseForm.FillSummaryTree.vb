' Builds and exports the cost database summary shown on this form. FillSummaryTree lists the
' database's cost groups in the TVW_Summary tree in three passes: pipe groups, then junction
' groups, then fitting/loss groups. Each pass nests its nodes under string keys that extend the
' parent's key, so later groups reuse existing nodes. The copy and file buttons rely on that tree:
' each flattens it into LST_Summary and then sends the list's lines to the clipboard or to a text
' file. LoadGlobalMultiplierTable fills the multiplier grid from CostDB, and the junction button
' opens a temporary junction object for review.
#Region "Imported Namespaces"

Imports C1.Win.C1FlexGrid.Classic
Imports DevExpress.XtraCharts

#End Region

Partial Friend Class CostDatabaseForm
	Inherits System.Windows.Forms.Form


#Region "User Defined Constants, Structures, and Enumerations"
#End Region

#Region "Variable Declarations"

#End Region

#Region "Control Declarations"

#End Region


#Region "Form Initialization"


#End Region

#Region "Form Unloading"
#End Region

#Region "Form Procedures"

	''' <summary>
	''' Each pass creates its root node only when the first matching group turns up, so a database
	''' without, say, junction groups shows no empty "Junction Costs" branch. Before adding any
	''' node, the pass looks up its key with FindTreeNodeByNameKey, so groups that share a material,
	''' size or junction type share one branch. Example: a pipe group whose RefersToName fields are
	''' Steel, 2 and 40 is filed under "mSteel", then "mSteel-s2", then "mSteel-s2-t40", and its
	''' first cost item gets the key "mSteel-s2-t40-c1".
	''' </summary>
	Private Sub FillSummaryTree()
		Dim SourceType As Integer
		Dim MatName As String = ""
		Dim MatTreeName As String = "" 'Name and descriptive text for pipe type node in tree.
		Dim MatSizeTreeName As String = "" 'Name and descriptive text for pipe size node in tree.
		Dim MatSizeText As String = ""
		Dim MatThkTreeName As String = "" 'Name and descriptive text for pipe thickness node in tree.
		Dim MatThkText As String = ""
		Dim CostText As String
		Dim ParentNode As TreeNode, MatNode As TreeNode, MatSizeNode As TreeNode, MatThkNode As TreeNode, CostNode As TreeNode
		Dim CostItemName As String
		Dim GroupIndex As Integer, ItemIndex As Integer
		Dim NewCostItemAdded As Boolean
		Dim JctTreeName As String, JctSizeTreeName As String, JctTreeText As String
		Dim JctNode As TreeNode, JctSizeNode As TreeNode, JctSizeText As String
		Dim PumpCfgTreeName As String
		Dim AddLossIndex As Integer
		Dim AddLossCatTreeName As String, AddLossCatTreeText As String
		Dim AddLossNode As TreeNode, AddLossCatNode As TreeNode
		Dim AddLossTreeName As String = "" 'Name and descriptive text for add loss node in tree.
		Dim AddLossTreeText As String = ""
		Dim PumpConfig As String

		' Fill in the object cost summary tree.

		TVW_Summary.Nodes.Clear()
		' The tree is cleared before this check, so it is left empty when no cost database is
		' loaded.
		If (Not CostDBLoaded) Then Return

		With CostDB

			'See if this is a Kbase cost database. Use a different report format.
			If (.NumberOfCostItems > 0) Then
				' Only the first cost item is tested, and the whole database then takes the KBase
				' report layout.
				If (.CostItem(1).IsKBaseCost) Then
					FillKBaseSummary()
					Exit Sub
				End If
			End If

			' Both early exits above happen before the wait cursor is set and the tree is hidden,
			' so neither needs to undo them.
			System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

			' The tree stays hidden while many nodes are added and is shown again once all three
			' passes are done.
			TVW_Summary.Visible = False
			TVW_Summary.ImageList = CostDBIcons

			'Pipe costs.
			NewCostItemAdded = False
			' Pipe pass: only groups with RefersToType 2 are used.
			For GroupIndex = 1 To .NumberOfCostGroups
				With .CostGroup(GroupIndex)
					If (.RefersToType = 2) Then
						If (Not NewCostItemAdded) Then
							NewCostItemAdded = True
							ParentNode = TVW_Summary.Nodes.Add("PipeCosts", "Pipe Costs", 11, 11)
							' SourceType is read once, from TempMaterials(1), and picks the icon
							' set for every pipe node below. Source 1 uses images 1/4/7, source 2
							' uses 3/6/9 and any other uses 2/5/8 for the material, size and
							' thickness levels.
							SourceType = COMPDATA.GetMatDBSourceType(TempMaterials(1).MSTSourceDBIndex)
						End If

						'Material.
						MatName = GetFieldFromReference(1, .RefersToName, sepTypeEnum.SepTypeComma)
						' The material key is the "m" prefix plus field 1 of the comma-separated
						' RefersToName.
						MatTreeName = "m" & MatName
						If (FindTreeNodeByNameKey(TVW_Summary, MatTreeName) Is Nothing) Then
							Select Case SourceType
								Case 1
									MatNode = AddNodeToTreeView(TVW_Summary, "PipeCosts", MatTreeName, MatName, 1, Nothing)

								Case 2
									MatNode = AddNodeToTreeView(TVW_Summary, "PipeCosts", MatTreeName, MatName, 3, Nothing)

								Case Else
									MatNode = AddNodeToTreeView(TVW_Summary, "PipeCosts", MatTreeName, MatName, 2, Nothing)
							End Select
						End If

						'Size.
						MatSizeText = GetFieldFromReference(2, .RefersToName, sepTypeEnum.SepTypeComma)
						' The size key contains the material key, so equal sizes under different
						' materials become separate nodes.
						MatSizeTreeName = MatTreeName & "-s" & MatSizeText
						If (FindTreeNodeByNameKey(TVW_Summary, MatSizeTreeName) Is Nothing) Then
							Select Case SourceType
								Case 1
									MatSizeNode = AddNodeToTreeView(TVW_Summary, MatTreeName, MatSizeTreeName, MatSizeText, 4, Nothing)

								Case 2
									MatSizeNode = AddNodeToTreeView(TVW_Summary, MatTreeName, MatSizeTreeName, MatSizeText, 6, Nothing)

								Case Else
									MatSizeNode = AddNodeToTreeView(TVW_Summary, MatTreeName, MatSizeTreeName, MatSizeText, 5, Nothing)
							End Select
						End If

						'Thickness.
						MatThkText = GetFieldFromReference(3, .RefersToName, sepTypeEnum.SepTypeComma)
						' Thickness nodes are the parents of this group's cost leaves.
						MatThkTreeName = MatSizeTreeName & "-t" & MatThkText
						If (FindTreeNodeByNameKey(TVW_Summary, MatThkTreeName) Is Nothing) Then
							Select Case SourceType
								Case 1
									MatThkNode = AddNodeToTreeView(TVW_Summary, MatSizeTreeName, MatThkTreeName, MatThkText, 7, Nothing)

								Case 2
									MatThkNode = AddNodeToTreeView(TVW_Summary, MatSizeTreeName, MatThkTreeName, MatThkText, 9, Nothing)

								Case Else
									MatThkNode = AddNodeToTreeView(TVW_Summary, MatSizeTreeName, MatThkTreeName, MatThkText, 8, Nothing)
							End Select
						End If

						' Every cost item in the group becomes a leaf with image 10, labelled
						' "<cost type> (<name>)= "; the name part is left out when the name is
						' empty.
						For ItemIndex = 1 To .NumberOfCostItems
							With .CostItem(ItemIndex)
								If (EmptyString(.Name)) Then
									CostText = GetObjectiveCostTypeNameFromID(.CostID, False) & "= "
								Else
									CostText = GetObjectiveCostTypeNameFromID(.CostID, False) & " (" & .Name.Trim & ")" & "= "
								End If
								' Material and installation costs show one unit ("5 per ft"). Any
								' other cost type shows two units and, if one is set, its time
								' table.
								Select Case GetObjectiveCostTypeFromID(.CostID)
									Case optobjCostTypeEnum.optobjCostTypeMaterial, optobjCostTypeEnum.optobjCostTypeInstallation
										CostText = CostText & ToSTR(.CostValue) & " per " & .DependentUnits

									Case Else
										CostText = CostText & ToSTR(.CostValue) & " per " & .DependentUnits & " per " & .Dependent2Units
										If (Not EmptyString(.TimeScaleTable)) Then CostText = CostText & " " & "(Time table: " & .TimeScaleTable & ")"

								End Select
							End With
							' The "-c" plus item index suffix keeps leaf keys distinct within one
							' thickness node.
							CostItemName = MatThkTreeName & "-" & "c" & ToSTR(ItemIndex)
							CostNode = AddNodeToTreeView(TVW_Summary, MatThkTreeName, CostItemName, CostText, 10, Nothing)

						Next ItemIndex
					End If
				End With
			Next

			'Junction costs.
			NewCostItemAdded = False
			' Junction pass: only groups with RefersToType 1 are used, keyed by the junction
			' type's text.
			For GroupIndex = 1 To .NumberOfCostGroups
				With .CostGroup(GroupIndex)
					If (.RefersToType = 1) Then
						If (Not NewCostItemAdded) Then
							NewCostItemAdded = True
							ParentNode = TVW_Summary.Nodes.Add("JctCosts", "Junction Costs", 12, 12)
						End If

						'Junc Type.
						JctTreeText = JunctionTypeText(.JctType)
						JctTreeName = "j" & JctTreeText

						If (FindTreeNodeByNameKey(TVW_Summary, JctTreeName) Is Nothing) Then
							JctNode = AddNodeToTreeView(TVW_Summary, "JctCosts", JctTreeName, JctTreeText, 18, Nothing)
						End If

						' Junction type 17 (pump) can carry a pump configuration level between the
						' size node and the cost leaves. SplitPumpConfigRefersTo works on field 2
						' of RefersToName, and a config node is added only when PumpConfig comes
						' back non-empty.
						If (.JctType = 17) Then
							'Pump - need to enumerate pump configurations.
							JctSizeText = GetFieldFromReference(2, .RefersToName, sepTypeEnum.SepTypeComma)
							SplitPumpConfigRefersTo(JctSizeText, PumpConfig)

							JctSizeTreeName = JctTreeName & "-n" & JctSizeText
							If (FindTreeNodeByNameKey(TVW_Summary, JctSizeTreeName) Is Nothing) Then
								JctSizeNode = AddNodeToTreeView(TVW_Summary, JctTreeName, JctSizeTreeName, JctSizeText, 15, Nothing)
							End If

							' Cost leaves attach to PumpCfgTreeName. It falls back to the size
							' node when there is no configuration, which is also the case for
							' every non-pump junction.
							PumpCfgTreeName = JctSizeTreeName
							If (Not String.IsNullOrEmpty(PumpConfig)) Then
								PumpCfgTreeName = JctSizeTreeName & "-cfg" & PumpConfig
								If (FindTreeNodeByNameKey(TVW_Summary, PumpCfgTreeName) Is Nothing) Then
									Dim PumpNode As TreeNode = AddNodeToTreeView(TVW_Summary, JctSizeTreeName, PumpCfgTreeName, PumpConfig, 21, Nothing)
								End If
							End If
						Else
							'Size.
							JctSizeText = GetFieldFromReference(2, .RefersToName, sepTypeEnum.SepTypeComma)
							JctSizeTreeName = JctTreeName & "-n" & JctSizeText

							If (FindTreeNodeByNameKey(TVW_Summary, JctSizeTreeName) Is Nothing) Then
								JctSizeNode = AddNodeToTreeView(TVW_Summary, JctTreeName, JctSizeTreeName, JctSizeText, 15, Nothing)
							End If
							PumpCfgTreeName = JctSizeTreeName
						End If

						For ItemIndex = 1 To .NumberOfCostItems
							With .CostItem(ItemIndex)
								If (EmptyString(.Name)) Then
									CostText = GetObjectiveCostTypeNameFromID(.CostID, False) & "= "
								Else
									CostText = GetObjectiveCostTypeNameFromID(.CostID, False) & " (" & .Name.Trim & ")" & "= "
								End If
								Select Case GetObjectiveCostTypeFromID(.CostID)
									' Only material, installation and maintenance costs get value
									' text; any other cost type shows just its label. With
									' TableUsage 2, the value is shown as a multiplier on a cost
									' table. Otherwise the value is shown per item or per
									' dependent unit, with any multiplier table named when
									' TableUsage is 1.
									Case optobjCostTypeEnum.optobjCostTypeMaterial, optobjCostTypeEnum.optobjCostTypeInstallation, optobjCostTypeEnum.optobjCostTypeMaintenance
										If (.TableUsage = 2) Then
											CostText = CostText & "Multiplier: " & ToSTR(.CostValue)
											CostText = CostText & " " & "(Cost table: " & .SizeScaleTable & ")"
										Else
											If (GetCostPerFromID(.CostID) = costperEnum.costperItem) Then
												CostText = CostText & ToSTR(.CostValue) & " per item"

											Else
												CostText = CostText & ToSTR(.CostValue) & " per " & .DependentUnits

											End If
											If (.TableUsage = 1 And Not EmptyString(.SizeScaleTable)) Then CostText = CostText & " " & "(Multiplier table: " & .SizeScaleTable & ")"

										End If
										' A time table, if set, is appended whichever TableUsage
										' branch was taken.
										If (Not EmptyString(.TimeScaleTable)) Then CostText = CostText & " " & "(Time table: " & .TimeScaleTable & ")"

								End Select
							End With

							CostItemName = PumpCfgTreeName & "-" & "c" & ToSTR(ItemIndex)
							CostNode = AddNodeToTreeView(TVW_Summary, PumpCfgTreeName, CostItemName, CostText, 10, Nothing)

						Next ItemIndex
					End If
				End With
			Next

			'Add Loss Costs.
			NewCostItemAdded = False
			' Fittings/losses pass: only groups with RefersToType 5 are used. Their RefersToName
			' is parsed as an integer and looked up in the add-loss manager.
			For GroupIndex = 1 To .NumberOfCostGroups
				With .CostGroup(GroupIndex)
					If (.RefersToType = 5) Then
						If (Not NewCostItemAdded) Then
							NewCostItemAdded = True
							ParentNode = TVW_Summary.Nodes.Add("AddLossCosts", "Fittings/Losses Costs", 13, 13)
						End If

						AddLossIndex = COMPDATA.AddLossMgr.GetAddLossIndex(CInteger(.RefersToName, False))
						' A group whose lookup does not return a positive index is skipped,
						' together with all of its cost items.
						If (AddLossIndex > 0) Then
							'Cat.
							AddLossCatTreeName = COMPDATA.AddLossMgr.GetAddLossCatText(COMPDATA.AddLossMgr.AddLossItem(AddLossIndex).Category, 0)
							' Here AddLossCatTreeText holds the node key ("alt" plus the category
							' text) and AddLossCatTreeName holds the displayed text.
							AddLossCatTreeText = "alt" & AddLossCatTreeName

							If (FindTreeNodeByNameKey(TVW_Summary, AddLossCatTreeText) Is Nothing) Then
								AddLossCatNode = AddNodeToTreeView(TVW_Summary, "AddLossCosts", AddLossCatTreeText, AddLossCatTreeName, 19, Nothing)
							End If

							'AddLossName.
							AddLossTreeText = COMPDATA.AddLossMgr.AddLossItem(AddLossIndex).GetDisplayName(2, True)
							AddLossTreeName = AddLossCatTreeText & "-n" & AddLossTreeText

							If (FindTreeNodeByNameKey(TVW_Summary, AddLossTreeName) Is Nothing) Then
								AddLossNode = AddNodeToTreeView(TVW_Summary, AddLossCatTreeText, AddLossTreeName, AddLossTreeText, 16, Nothing)
							End If

							For ItemIndex = 1 To .NumberOfCostItems
								With .CostItem(ItemIndex)
									' Fitting labels name the material, size and type instead of
									' the item name, and end in " =" rather than "= ".
									CostText = GetObjectiveCostTypeNameFromID(.CostID, False) & " (" & .MaterialName & ", " & .MaterialSize & ", " & .MaterialType & ") ="

									Select Case GetObjectiveCostTypeFromID(.CostID)
										Case optobjCostTypeEnum.optobjCostTypeMaterial, optobjCostTypeEnum.optobjCostTypeInstallation, optobjCostTypeEnum.optobjCostTypeMaintenance
											If (.TableUsage = 2) Then
												CostText = CostText & "Multiplier: " & ToSTR(.CostValue)
												CostText = CostText & " " & "(Cost table: " & .SizeScaleTable & ")"
											Else
												If (GetCostPerFromID(.CostID) = costperEnum.costperItem) Then
													CostText = CostText & ToSTR(.CostValue) & " per item"

												Else
													CostText = CostText & ToSTR(.CostValue) & " per " & .DependentUnits

												End If
												If (.TableUsage = 1 And Not EmptyString(.SizeScaleTable)) Then CostText = CostText & " " & "(Multiplier table: " & .SizeScaleTable & ")"

											End If
											If (Not EmptyString(.TimeScaleTable)) Then CostText = CostText & " " & "(Time table: " & .TimeScaleTable & ")"

									End Select
								End With
								CostItemName = AddLossTreeName & "-" & "c" & ToSTR(ItemIndex)
								CostNode = AddNodeToTreeView(TVW_Summary, AddLossTreeName, CostItemName, CostText, 10, Nothing)

							Next ItemIndex
						End If
					End If
				End With
			Next

			' Undoes the hiding and wait cursor set before the three passes.
			TVW_Summary.Visible = True
			System.Windows.Forms.Cursor.Current = Cursors.Default

			ParentNode = Nothing

		End With


	End Sub
	''' <summary>
	''' Row 1 of the grid holds the pipe multipliers, row 2 the junction multipliers and row 3 the
	''' fitting/loss multipliers. Columns start at 1, and each row has one column per enum value
	''' from its first member up to the literal bound (3, 6 or 10).
	''' </summary>
	Private Sub LoadGlobalMultiplierTable()
		Dim Row As Integer, Col As Integer, MultType As globalmultEnum

		' In EXE_Mode a failing cell is skipped and the rest of the grid is still filled;
		' otherwise the error propagates to the caller.
		If (EXE_Mode) Then On Error Resume Next

		With GRD_GlobalMultipliers
			'First row is pipe multipliers.
			Row = 1
			Col = 0
			For MultType = globalmultEnum.globalmultPipeMaterial To 3
				Col = Col + 1
				.TextMatrix(Row, Col) = CostDB.GetGlobalMultiplierValue(MultType, 1)
			Next
			'second row is junction multipliers.
			Row = Row + 1
			Col = 0
			For MultType = globalmultEnum.globalmultJctMaterial To 6
				Col = Col + 1
				.TextMatrix(Row, Col) = CostDB.GetGlobalMultiplierValue(MultType, 1)
			Next
			'third row is addloss multipliers.
			Row = Row + 1
			Col = 0
			For MultType = globalmultEnum.globalmultAddLossMaterial To 10
				Col = Col + 1
				.TextMatrix(Row, Col) = CostDB.GetGlobalMultiplierValue(MultType, 1)
			Next
		End With

	End Sub

#End Region

#Region "Form Events"
#End Region

#Region "Control Events"

	''' <summary>
	''' Flattens the summary tree into LST_Summary and then joins the list's lines with CRLF into
	''' one clipboard text.
	''' </summary>
	Private Sub BTN_Copy_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Copy.Click

		Dim Index As Integer
		Dim MsgStr As String

		System.Windows.Forms.Cursor.Current = [Cursors].WaitCursor

		'Copy the tree contents to the list.
		CommonControls.TransferTreeViewToListBox(TVW_Summary, LST_Summary, 4, False)

		'Now copy the list to the clipboard.
		With LST_Summary
			' With an empty list nothing is joined, and the clipboard is left untouched.
			If (.AFTList.Count = 0) Then Exit Sub

			MsgStr = LST_Summary.AFTList(0).Name
			For Index = 1 To .AFTList.Count - 1
				MsgStr = MsgStr & vbCrLf & LST_Summary.AFTList(Index).Name
			Next

		End With

		'Do copy.
		My.Computer.Clipboard.Clear()
		' The clipboard is cleared first, so it holds only the summary text.
		My.Computer.Clipboard.SetText(MsgStr)

		System.Windows.Forms.Cursor.Current = [Cursors].Default

	End Sub

	''' <summary>
	''' Asks for a target file, then writes the flattened tree to it, one list entry per line.
	''' </summary>
	Private Sub BTN_File_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_File.Click
		Dim DefaultTitle As String
		Dim DefaultFilter As String
		Dim DefaultExt As String
		Dim DefaultFileSpec As String
		Dim CommonDialogResult As DialogResult
		Dim Index As Integer
		Dim FileNum As Integer
		Dim MsgString As Text.StringBuilder

		DefaultTitle = "Save Cost Database Summary As"
		DefaultFilter = "Text (*.txt)|*.txt|" & "Data (*.dat)|*.dat"
		DefaultExt = ".txt"
		DefaultFileSpec = "*.txt"

		'Do the dialog.
		CommonDialogResult = DisplaySaveFileDialog(DefaultTitle, DefaultFilter, DefaultExt, DefaultFileSpec, Me, Nothing, True)
		' A cancelled dialog returns before anything is written.
		If (CommonDialogResult = Windows.Forms.DialogResult.Cancel) Then Return

		' A non-zero Err.Number after the dialog is reported through CMDialogErrorCheck, and no
		' file is written.
		If (Err.Number <> 0) Then
			MsgString = New System.Text.StringBuilder
			MsgString.AppendLine("The following error occurred while saving to file:")
			MsgString.AppendLine()
			MsgString.Append(" "c, 6)
			MsgString.Append(CMDialogErrorCheck(Err.Number))
			ShowMessage(MsgString.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
			Exit Sub
		End If

		System.Windows.Forms.Cursor.Current = [Cursors].WaitCursor

		'Copy the tree contents to the list.
		CommonControls.TransferTreeViewToListBox(TVW_Summary, LST_Summary, 4, False)

		'Write list contents to the file.
		FileNum = FreeFile()
		' The path is read from FORMMDI.CMDialogSave.FileName. OpenMode.Output replaces any
		' existing file of that name.
		FileOpen(FileNum, FORMMDI.CMDialogSave.FileName, OpenMode.Output)

		For Index = 0 To LST_Summary.AFTList.Count - 1
			PrintLine(FileNum, LST_Summary.AFTList(Index).Name)
		Next Index
		FileClose(FileNum)

		System.Windows.Forms.Cursor.Current = [Cursors].Default

	End Sub

	Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
		' Opens help topic 3005.
		Get_Help(3005)

	End Sub

	''' <summary>
	''' Shows the engineering data of the custom junction selected in TVW_Junctions, using junction
	''' object slot 0 as scratch space.
	''' </summary>
	Private Sub BTN_JctEngData_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_JctEngData.Click
		Dim JctSumFromDB As Boolean, JctType As Integer, JctIndex As Integer, CJctIndex As Integer, JctKey As String
		Dim JctIndexList(MaxJctIndex) As Integer

		If (EXE_Mode) Then On Error Resume Next

		With TVW_Junctions
			If (.SelectedNode Is Nothing) Then Exit Sub

			JctKey = .SelectedNode.Tag
			' Tags starting with "T" are skipped; for any other tag, RightX(JctKey, 1) gives the
			' TempCustomJct index.
			If (JctKey.Substring(0, 1) = "T") Then Exit Sub
			CJctIndex = CInteger(RightX(JctKey, 1), False)
			JctType = TempCustomJct(CJctIndex).JctType

		End With

		' Slot 0 is cleared and recreated with the selected junction's type before the custom data
		' is copied into it.
		DestroyJctObject(0, False, JctIndex, True)
		CreateJctObject("", 0, JctType, False, JctIndex)

		FORMWorkspace.WorkspaceJctIndex = 0
		' SetUpCustomData must run before SetInternalToCustomJct copies the custom junction into
		' JctObj(0).
		TempCustomJct(CJctIndex).SetUpCustomData(JctIndex, "")
		JctObj(0).SetInternalToCustomJct(TempCustomJct(CJctIndex))
		JctObj(0).CustomName = TempCustomJct(CJctIndex).CustomName
		JctSumFromDB = False
		' The spec form opens in custom-junction review mode on slot 0.
		ShowJctSpecForm(1, JctSumFromDB, specwinUsageEnum.specwinUsageCustomJctReview, 0)
		' After the form returns, the custom data is unloaded and slot 0 is destroyed again.
		TempCustomJct(CJctIndex).UnloadCustomData()
		DestroyJctObject(0, False, JctIndex, True)

		System.Windows.Forms.Cursor.Current = [Cursors].Default

	End Sub

#End Region


End Class
