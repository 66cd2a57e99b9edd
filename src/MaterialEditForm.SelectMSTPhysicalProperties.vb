' Manages part of the material editor: it selects a node in the materials tree by material, size
' and local type names, and fills the physical property grid for the current material. It also
' loads the graph property combo box and makes default names for new data sets. SelectMST searches
' TVW_Materials one level at a time below its first root node and stops quietly as soon as a name
' is not found. ShowPhysicalProperties reads COMPDATA.PipeMaterialList at the index from
' GetMaterialIndex, resizes the grid and then moves FRM_Graph to sit beside it.
Partial Friend Class MaterialEditForm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Each level reads Item(0) before its search loop starts, so every level being searched needs
	''' at least one child node. The friction list is cleared first, even when no match is found.
	''' </summary>
	Private Sub SelectMST(ByRef MatName As String, Optional ByRef SizeName As String = "", Optional ByRef LocalTypeName As String = "")
		'
		' select data managment tree view item
		'
		Dim TypeIndex As Integer
		Dim ParentName As String
		'
		Dim ParentNode As System.Windows.Forms.TreeNode
		Dim ChildNode As System.Windows.Forms.TreeNode
		Dim JJ As Integer
		Dim MM As Integer

		'
		' clear listview
		LVW_FrictionDataSets.Items.Clear()
		'
		' initialize
		ParentNode = TVW_Materials.Nodes.Item(0)
		'
		' find material type
		TypeIndex = 0
		' A child's Parent is ParentNode itself, so ParentName holds the root's text, and a type
		' can only match when the root reads "Pipe Materials".
		If (ParentNode.Nodes.Item(TypeIndex).Parent Is Nothing) Then
			ParentName = ""
		Else
			ParentName = ParentNode.Nodes.Item(TypeIndex).Parent.Text
		End If
		' With three type nodes and no match, TypeIndex reaches 3 and the sub returns, leaving the
		' current selection unchanged.
		Do While (Not (ParentNode.Nodes.Item(TypeIndex).Text = MatName And ParentName = "Pipe Materials"))
			TypeIndex = TypeIndex + 1
			If (TypeIndex > ParentNode.Nodes.Count - 1) Then
				Exit Sub
			End If
		Loop
		'
		If (String.IsNullOrEmpty(SizeName)) Then
			' With no size name, the type node is selected and the root is expanded.
			ParentNode.TreeView.SelectedNode = ParentNode.Nodes.Item(TypeIndex)
			ParentNode.Expand()
			Exit Sub
		End If
		'
		' find size
		ChildNode = ParentNode.Nodes.Item(TypeIndex)
		JJ = 0
		If (ChildNode.Nodes.Item(JJ).Parent Is Nothing) Then
			ParentName = ""
		Else
			ParentName = ChildNode.Nodes.Item(JJ).Parent.Text
		End If
		' ParentName here is the type node's text, which already equals MatName, so only the size
		' text decides the match.
		Do While (Not (ChildNode.Nodes.Item(JJ).Text = SizeName And ParentName = MatName))
			JJ = JJ + 1
			If (JJ > ChildNode.Nodes.Count - 1) Then
				Exit Sub
			End If
		Loop
		ChildNode = Nothing
		'
		If String.IsNullOrEmpty(LocalTypeName) Then
			With ParentNode.Nodes.Item(TypeIndex)
				' Selects the size node through the type node's TreeView and expands the type node
				' so the selection is visible.
				.TreeView.SelectedNode = .Nodes.Item(JJ)
				.Expand()
			End With
			Exit Sub
		End If
		'
		' find local materials
		ChildNode = ParentNode.Nodes.Item(TypeIndex).Nodes.Item(JJ)
		MM = 0
		If (ChildNode.Nodes.Item(MM).Parent Is Nothing) Then
			ParentName = ""
		Else
			ParentName = ChildNode.Nodes.Item(MM).Parent.Text
		End If
		Do While (Not (ChildNode.Nodes.Item(MM).Text = LocalTypeName And ParentName = SizeName))
			MM = MM + 1
			If (MM > ChildNode.Nodes.Count - 1) Then
				Exit Sub
			End If
		Loop
		' Reaches the same size node through the tree's first root and selects its local type
		' child before expanding and redrawing the tree.
		TVW_Materials.SelectedNode = TVW_Materials.Nodes(0).Nodes(TypeIndex).Nodes(JJ).Nodes(MM)
		'
		ExpandTreeView((True), TVW_Materials)

		Refresh()
		'
		ChildNode = Nothing
		ParentNode = Nothing
	End Sub

	''' <summary>
	''' Tries the base name first, then appends 1, 2 and so on until
	''' LocalMST.IsDuplicateFrictionName returns False. For example, if the base name and "… 1" both
	''' exist, it returns "New Friction Data Set 2".
	''' </summary>
	Private Function GetNewFrictionName(ByRef LocalMST As Object) As Object
		'retrieves unique name for new material
		Dim MatIndex As Integer
		Dim NewName As String
		Dim BaseName As String

		BaseName = "New Friction Data Set"
		NewName = BaseName
		MatIndex = 0
		Do While LocalMST.IsDuplicateFrictionName(NewName)
			MatIndex = MatIndex + 1
			NewName = BaseName & " " & ToSTR(MatIndex)
		Loop
		Return NewName

	End Function

	''' <summary>
	''' Lists only those of property indices 0 to 4 that a new CPipeMaterial reports as polynomial,
	''' and stores each index with its text. It then selects with argument 1 only when the list is
	''' not empty.
	''' </summary>
	Private Sub LoadPhysicalPropertyTypes()
		'
		' load composite material physical property type combobox
		'
		Dim PipeMaterialWork As CPipeMaterial
		Dim MatIndex As Integer
		Dim AFTComboBox As AFTComboBox
		'
		' initialize
		PipeMaterialWork = New CPipeMaterial()
		AFTComboBox = CMB_GraphPropertyTypes
		'
		' load combobox
		AFTComboBox.BindStart()
		For MatIndex = 0 To 4
			If PipeMaterialWork.PhysicalPropertyIsPolynomial(MatIndex) Then
				AFTComboBox.AFTListAdd(PIPEMod.GetPipeMaterialPropertyText(MatIndex, False), MatIndex)
			End If
		Next MatIndex
		AFTComboBox.BindEnd()
		If (AFTComboBox.AFTList.Count > 0) Then
			AFTComboBox.AFTListSetSelectedItem(1, True)
		End If
		'
		' clean up
		AFTComboBox = Nothing
		PipeMaterialWork = Nothing
		'
	End Sub

	''' <summary>
	''' The grid is reset to one row and two columns with no fixed rows. The first used property
	''' writes its header into row 0, and each later property appends its own "Parameter" row. Every
	''' header row is shaded.
	''' </summary>
	Private Sub ShowPhysicalProperties()
		'
		' show physical properties for displayed material
		'
		Dim GridObject As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
		Dim ShowHead As Boolean
		Dim CurveFitIndex As Integer
		Dim MaterialIndex As Integer
		Dim PropertyIndex As Integer
		Dim SpecialOutputFlags As Double
		'
		' initialize
		MaterialIndex = GetMaterialIndex()
		GridObject = GRD_PhysicalProperties
		GridObject.Rows = 1
		GridObject.Cols = 2
		GridObject.FixedRows = 0
		'
		ShowHead = True
		For PropertyIndex = 0 To 4
			'
			' add
			If COMPDATA.PipeMaterialList(MaterialIndex).PhysicalPropertyIsUsed(PropertyIndex) Then
				'
				' add rows to grid
				If ShowHead Then
					GridObject.TextMatrix(0, 0) = "Parameter"
					GridObject.TextMatrix(0, 1) = ToUpperAFT(GetPipeMaterialPropertyText(PropertyIndex, True))
					ShowHead = False
				Else
					GridObject.AddItem("Parameter" & vbTab & ToUpperAFT(GetPipeMaterialPropertyText(PropertyIndex, True)))
				End If
				' show
				CommonControls.SetGridCellColor(GRD_PhysicalProperties, SystemColors.ButtonFace, GridObject.Rows - 1, GridObject.Cols - 1)
				'
				If Not COMPDATA.PipeMaterialList(MaterialIndex).PhysicalPropertyIsPolynomial(PropertyIndex) Then
					'
					' single point data
					If COMPDATA.PipeMaterialList(MaterialIndex).PhysicalPropertyUnitFamily(PropertyIndex) < 0 Then
						' With no unit family (value below zero), only a positive value is shown
						' as row "a". Zero or a negative value shows "None".
						If COMPDATA.PipeMaterialList(MaterialIndex).PhysicalPropertyList(PropertyIndex, 0) > 0 Then
							GridObject.AddItem(Convert.ToChar(Asc("a")) & vbTab & ToSTR(COMPDATA.PipeMaterialList(MaterialIndex).PhysicalPropertyList(PropertyIndex, 0)))
						Else
							GridObject.AddItem("Data" & vbTab & "None")
						End If
					Else
						' With a unit family, the value appears only when its units exist, and it
						' sits below a shaded Units row.
						If Not UnitsExist(COMPDATA.PipeMaterialList(MaterialIndex).PropertyUnits(PropertyIndex)) Then
							GridObject.AddItem("Data" & vbTab & "None")
						Else
							GridObject.AddItem("Units" & vbTab & COMPDATA.PipeMaterialList(MaterialIndex).PropertyUnits(PropertyIndex))
							CommonControls.SetGridCellColor(GRD_PhysicalProperties, SystemColors.ButtonFace, GridObject.Rows - 1, GridObject.Cols - 1)
							GridObject.AddItem(Convert.ToChar(Asc("a")) & vbTab & ToSTR(COMPDATA.PipeMaterialList(MaterialIndex).PhysicalPropertyList(PropertyIndex, 0)))
						End If
					End If
				ElseIf COMPDATA.PipeMaterialList(MaterialIndex).CurveFitType(PropertyIndex) = 1 Then
					'
					' polynomial data
					If COMPDATA.PipeMaterialList(MaterialIndex).NumCurveFitConsts(PropertyIndex) = 0 Or ((Not UnitsExist(COMPDATA.PipeMaterialList(MaterialIndex).PropertyUnits(PropertyIndex))) And COMPDATA.PipeMaterialList(MaterialIndex).PhysicalPropertyUnitFamily(PropertyIndex) >= 0) Then
						GridObject.AddItem("Data" & vbTab & "None")
					Else
						GridObject.AddItem("Units" & vbTab & COMPDATA.PipeMaterialList(MaterialIndex).PropertyUnits(PropertyIndex))
						CommonControls.SetGridCellColor(GRD_PhysicalProperties, SystemColors.ButtonFace, GridObject.Rows - 1, GridObject.Cols - 1)
						'
						' add
						For CurveFitIndex = 0 To COMPDATA.PipeMaterialList(MaterialIndex).NumCurveFitConsts(PropertyIndex) - 1
							GridObject.AddItem(Convert.ToChar(Asc("a") + CurveFitIndex) & vbTab & ToSTR(COMPDATA.PipeMaterialList(MaterialIndex).PhysicalPropertyList(PropertyIndex, CurveFitIndex)))
						Next CurveFitIndex
					End If
				ElseIf COMPDATA.PipeMaterialList(MaterialIndex).CurveFitType(PropertyIndex) = 2 Then
					'
					' interpolated data
					If (Not UnitsExist(COMPDATA.PipeMaterialList(MaterialIndex).PropertyUnits(PropertyIndex))) And COMPDATA.PipeMaterialList(MaterialIndex).PhysicalPropertyUnitFamily(PropertyIndex) >= 0 Then
						GridObject.AddItem("Data" & vbTab & "None")
					Else
						'
						' show interpolation method
						SpecialOutputFlags = GetSpecialOutputFlags(3, False)
						GridObject.AddItem("Interpolated Data" & vbTab & GetSpecialOutputText(SpecialOutputFlags))
					End If
				End If
			End If
		Next PropertyIndex
		'
		' size
		SizeGridGeneric(GRD_PhysicalProperties, 10, 0, False, False)
		' The grid width is both column widths plus 5, and the graph frame is placed 10 to the
		' right of the grid.
		GridObject.Width = GridObject.ColWidth(0) + GridObject.ColWidth(1) + 5
		GridObject.ColAlignment(0) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightCenter
		GridObject.ColAlignment(1) = C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignLeftCenter
		FRM_Graph.Left = GridObject.Left + GridObject.Width + 10
		'
		' clean up
		GridObject = Nothing
		'
	End Sub

	''' <summary>
	''' Unlike GetNewFrictionName, returns the base name without consulting LocalMST.
	''' </summary>
	Private Function GetNewInsulationName(ByRef LocalMST As Object) As Object
		'retrieves unique name for new material
		Dim MatIndex As Integer
		Dim NewName As String
		Dim BaseName As String

		BaseName = "New Insulation Data Set"
		NewName = BaseName
		MatIndex = 0
		Return NewName

	End Function

	Private Function GetInsulationIndex() As Integer
		Dim MatName As String
		Dim VirginIndex As Integer

		' Needs at least one selected item in the list. Takes field 1 of the comma-separated tag
		' and converts its last character only, so "Insulation7" gives 7 and "Insulation12" gives
		' 2.
		GetStringData(LVW_InsulationDataSets.SelectedItems(0).Tag, 1, GlobalMod.sepTypeEnum.sepComma, MatName, VirginIndex, True)
		GetInsulationIndex = CInteger(CommonStrings.RightX(MatName, 1), False)
		Exit Function

	End Function

End Class
