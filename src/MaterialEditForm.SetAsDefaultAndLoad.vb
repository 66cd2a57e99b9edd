' Provides the command buttons, event handlers and lookup functions of the pipe material editor.
' LoadUserMaterial fills a three-level tree of materials, sizes and types, where each child's key
' is its own letter and number followed by its parent's key. Handlers decode the selected node
' into material, size and type indices with GetMaterialIndex, GetSizeIndex and GetTypeIndex, and
' then read or change the matching object in COMPDATA.PipeMaterialList. Every handler that edits
' data refreshes the list view through LoadMaterialInListView and sets DBChanged, which the Load
' handler clears at start.
Option Strict Off
Option Explicit On

Partial Friend Class MaterialEditForm
	Inherits System.Windows.Forms.Form

#Region " COMMAND BUTTON BLOCK"

	''' <summary>
	''' Writes the selected friction data set name as the default at the selected tree level and at
	''' every level below it. It depends on a list item being selected, because SelectedItems(0) is
	''' read without a check; the item-selection handler enables this button only when a data set is
	''' selected.
	''' </summary>
	Private Sub BTN_SetAsDefaultFrictionAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetAsDefaultFrictionAll.Click
		Dim SetstrName As String                 'Name of selected dataset

		SetstrName = LVW_FrictionDataSets.SelectedItems(0).Text


		'Begin the object cascade
		Dim pIndex As Integer
		Dim sIndex As Integer
		Dim tIndex As Integer

		pIndex = GetMaterialIndex()
		sIndex = GetSizeIndex()
		tIndex = GetTypeIndex()
		' The deepest nonzero index picks the level. With the root node selected, all three
		' indices come back 0 and nothing is changed, although the list is still refreshed and
		' DBChanged is still set.
		If tIndex > 0 Then
			'Change the default only for the given type
			COMPDATA.PipeMaterialList(pIndex).PipeSize(sIndex).PipeType(tIndex).FrictionDataSetDefault = SetstrName
		ElseIf sIndex > 0 Then
			'Change the default only for the given size and its types
			With COMPDATA.PipeMaterialList(pIndex).PipeSize(sIndex)
				.FrictionDataSetDefault = SetstrName
				Dim k As Integer
				For k = 1 To .NumTypes
					.PipeType(k).FrictionDataSetDefault = SetstrName
				Next k
			End With
		ElseIf pIndex > 0 Then
			'Change the default for the material and propagate the changes to all sizes and types
			With COMPDATA.PipeMaterialList(pIndex)
				.FrictionDataSetDefault = SetstrName
				Dim j As Integer
				' Sizes and types are numbered from 1, so each loop runs from 1 to the stored
				' count. A size with NumTypes = 0 gets only its own default.
				For j = 1 To .NumSizes
					With .PipeSize(j)
						.FrictionDataSetDefault = SetstrName
						Dim k As Integer
						For k = 1 To .NumTypes
							.PipeType(k).FrictionDataSetDefault = SetstrName
						Next k
					End With
				Next j
			End With
		End If

		' The list view is rebuilt for the node that is still selected, so it shows the new
		' default names at once.
		LoadMaterialInListView(New TreeViewEventArgs(TVW_Materials.SelectedNode)) 'Refresh the List View list
		' Flags the in-memory database as edited, so the change counts as unsaved.
		DBChanged = True

	End Sub
	''' <summary>
	''' Same level choice as the "All" version, but only the selected material, size or type gets
	''' the new default. Nothing below that level changes, so children keep their own defaults.
	''' </summary>
	Private Sub BTN_SetAsDefaultFrictionDataSet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetAsDefaultFrictionDataSet.Click
		Dim SetstrName As String                 'Name of selected dataset

		SetstrName = LVW_FrictionDataSets.SelectedItems(0).Text

		Dim pIndex As Integer
		Dim sIndex As Integer
		Dim tIndex As Integer

		pIndex = GetMaterialIndex()
		sIndex = GetSizeIndex()
		tIndex = GetTypeIndex()
		If tIndex > 0 Then
			COMPDATA.PipeMaterialList(pIndex).PipeSize(sIndex).PipeType(tIndex).FrictionDataSetDefault = SetstrName
		ElseIf sIndex > 0 Then
			COMPDATA.PipeMaterialList(pIndex).PipeSize(sIndex).FrictionDataSetDefault = SetstrName
		ElseIf pIndex > 0 Then
			COMPDATA.PipeMaterialList(pIndex).FrictionDataSetDefault = SetstrName
		End If
		LoadMaterialInListView(New TreeViewEventArgs(TVW_Materials.SelectedNode)) 'Refresh the List View list
		DBChanged = True
	End Sub
	''' <summary>
	''' Insulation counterpart of the friction cascade. The selected name goes to the chosen level
	''' and is copied down to all of its sizes and types.
	''' </summary>
	Private Sub BTN_SetAsDefaultInsulationAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetAsDefaultInsulationAll.Click
		Dim SetstrName As String                 'Name of selected dataset

		SetstrName = LVW_InsulationDataSets.SelectedItems(0).Text


		'Begin the object cascade
		Dim pIndex As Integer
		Dim sIndex As Integer
		Dim tIndex As Integer

		pIndex = GetMaterialIndex()
		sIndex = GetSizeIndex()
		tIndex = GetTypeIndex()
		If tIndex > 0 Then
			'Change the default only for the given type
			COMPDATA.PipeMaterialList(pIndex).PipeSize(sIndex).PipeType(tIndex).InsulationDataSetDefault = SetstrName
		ElseIf sIndex > 0 Then
			'Change the default only for the given size and its types
			With COMPDATA.PipeMaterialList(pIndex).PipeSize(sIndex)
				.InsulationDataSetDefault = SetstrName
				Dim k As Integer
				For k = 1 To .NumTypes
					.PipeType(k).InsulationDataSetDefault = SetstrName
				Next k
			End With
		ElseIf pIndex > 0 Then
			'Change the default for the material and propagate the changes to all sizes and types
			With COMPDATA.PipeMaterialList(pIndex)
				.InsulationDataSetDefault = SetstrName
				Dim j As Integer
				For j = 1 To .NumSizes
					With .PipeSize(j)
						.InsulationDataSetDefault = SetstrName
						Dim k As Integer
						For k = 1 To .NumTypes
							.PipeType(k).InsulationDataSetDefault = SetstrName
						Next k
					End With
				Next j
			End With
		End If

		LoadMaterialInListView(New TreeViewEventArgs(TVW_Materials.SelectedNode)) 'Refresh the List View list
		DBChanged = True

	End Sub
	''' <summary>
	''' Sets the insulation default only at the selected level, with no copy to child sizes or
	''' types.
	''' </summary>
	Private Sub BTN_SetAsDefaultInsulationDataSet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetAsDefaultInsulationDataSet.Click
		Dim SetstrName As String                 'Name of selected dataset

		SetstrName = LVW_InsulationDataSets.SelectedItems(0).Text

		Dim pIndex As Integer
		Dim sIndex As Integer
		Dim tIndex As Integer

		pIndex = GetMaterialIndex()
		sIndex = GetSizeIndex()
		tIndex = GetTypeIndex()
		If tIndex > 0 Then
			COMPDATA.PipeMaterialList(pIndex).PipeSize(sIndex).PipeType(tIndex).InsulationDataSetDefault = SetstrName
		ElseIf sIndex > 0 Then
			COMPDATA.PipeMaterialList(pIndex).PipeSize(sIndex).InsulationDataSetDefault = SetstrName
		ElseIf pIndex > 0 Then
			COMPDATA.PipeMaterialList(pIndex).InsulationDataSetDefault = SetstrName
		End If
		LoadMaterialInListView(New TreeViewEventArgs(TVW_Materials.SelectedNode)) 'Refresh the List View list
		DBChanged = True
	End Sub

	''' <summary>
	''' Opens the curve-fit dialog on the physical property data of the material that owns the
	''' selected node. A size or type node still resolves to its parent material, because
	''' GetMaterialIndex reads the material field for every level.
	''' </summary>
	Private Sub BTN_SpecifyPhysicalProperties_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SpecifyPhysicalProperties.Click
		Dim k As Integer

		If EXE_Mode Then On Error Resume Next
		Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

		'Get the material index
		k = GetMaterialIndex()

		' Only the root node gives index 0. The method leaves before the dialog is created, so no
		' dialog is disposed on this path.
		If k = 0 Then Exit Sub
		Dim HLP As DialogResult
		Dim frmDataCurveFit As CurveFitConfigurationForm
		frmDataCurveFit = New CurveFitConfigurationForm
		frmDataCurveFit.ShowPipeMaterialData(Me, COMPDATA.PipeMaterialList(k)) 'Send over the Pipe mat data definition
		HLP = frmDataCurveFit.ShowDialog(Me)
		Me.BringToFront()
		' Data goes back into COMPDATA only on OK. Cancel leaves the material untouched and
		' DBChanged unchanged.
		If HLP = System.Windows.Forms.DialogResult.OK Then
			'Since the user hit OK, update the database with the revised curve fit models
			frmDataCurveFit.XferPipeMaterialDataFromForm(Me, COMPDATA.PipeMaterialList(k))
			ShowPhysicalProperties()
			DBChanged = True
		End If

		' The dialog is disposed on both the OK and the cancel paths once its data has been read.
		CommonControls.DisposeControls(frmDataCurveFit)
	End Sub
#End Region
#Region " EVENT HANDLER BLOCK"
	''' <summary>
	''' F1 runs the same code as clicking the Help button. The Ctrl-K branch does nothing.
	''' </summary>
	Private Sub MaterialEditForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		Dim KeyCode As Integer = eventArgs.KeyCode
		Dim Shift As Integer = eventArgs.KeyData \ &H10000

		'Check for Ctrl-K
		If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then
		ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then
			'Invoke help
			Call BTN_Help_Click(BTN_Help, New System.EventArgs())
			KeyCode = 0
		End If
	End Sub
	''' <summary>
	''' Keeps the form hidden while styles, the tree and the grid are set up, then shows it.
	''' DBChanged is cleared first so that only later edits mark the data as changed.
	''' </summary>
	Private Sub MaterialEditForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		'^Created 1/13/99
		'Initialize the Pipe Materials form
		Me.Visible = False
		Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

		'set form styles and fonts from registry
		Call SetFormStyles(Me, 0)
		Call SetFonts(Me)

		DBChanged = False 'Assume the database will remain unchanged

		SetMaterialIconImages()
		Me.ForeColor = System.Drawing.SystemColors.WindowText

		' LoadUserMaterial selects the root node and fills the list view, so it must run after the
		' image icons are set up.
		Call LoadUserMaterial()
		Call LoadPhysicalPropertyTypes() 'Load the Global variable PhysicalProperties
		TAB_Specs.SelectedIndex = 0  'Activate the Specs tab

		'Don't show these buttons to start with
		BTN_Edit.Visible = False
		' These buttons are hidden after LoadUserMaterial has already filled the list view. This
		' sets the visibility the form opens with, whatever that first list load did.
		BTN_New.Visible = False
		BTN_Delete.Visible = False
		BTN_ImportFile.Visible = False

		BTN_NewFrictionDataSet.Visible = False
		BTN_EditFrictionDataSet.Visible = False
		BTN_DeleteFrictionDataSet.Visible = False
		BTN_SetAsDefaultFrictionDataSet.Visible = False
		BTN_SetAsDefaultFrictionAll.Visible = False

		BTN_NewInsulationDataSet.Visible = False
		BTN_EditInsulationDataSet.Visible = False
		BTN_DeleteInsulationDataSet.Visible = False
		BTN_SetAsDefaultInsulationDataSet.Visible = False
		BTN_SetAsDefaultInsulationAll.Visible = False

		BTN_SpecifyPhysicalProperties.Visible = False

		'Initialize grid
		SizeGridGeneric(GRD_PhysicalProperties, 10, 0, False, False)

		' The form becomes visible only after the grid has been sized.
		Me.Visible = True
		Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub

	''' <summary>
	''' Rebuilds the whole tree from COMPDATA. Each node's key has the form "m1", "s2 m1" or "t3 s2
	''' m1", so the same size or type number under different parents still gives a unique key, and
	''' each key names its parent's key. In EXE_Mode, errors are skipped and the loop goes on.
	''' </summary>
	Private Sub LoadUserMaterial()
		Dim Key As String
		Dim i As Integer
		Dim j As Integer
		Dim k As Integer
		Dim strsize As String
		Dim strtype As String
		Dim mat As CPipeMaterial
		Dim sz As CPipeSize
		Dim tp As CPipeType
		Dim NodeTmp As System.Windows.Forms.TreeNode

		If EXE_Mode Then On Error Resume Next

		TVW_Materials.Nodes.Clear()
		TVW_Materials.ImageList = MaterialIcons

		'Add the text to the parent node.  The parent in this case is Pipe Materials
		Dim strMaterials As String

		strMaterials = "PipeMaster"
		' The root uses the key "PipeMaster" and gets the same value as its Tag. Its first letter
		' matches none of the m, s or t cases in the index functions.
		NodeTmp = TVW_Materials.Nodes.Add(strMaterials, "Pipe Materials", 0, 0)
		NodeTmp.Tag = strMaterials

		'Do the pipe material descriptions; loop through and pick up all from the master dictionary
		For i = 1 To COMPDATA.NumberOfPipeMaterials
			mat = COMPDATA.PipeMaterialList(i)
			Key = "m" & CommonStrings.ToSTR(i)
			' The icon shows where the material came from. Factory or internal data gets image 1,
			' local user data gets 3, and any other source gets 2. Sizes use 4, 6, 5 and types use
			' 7, 9, 8 in the same order.
			Select Case COMPDATA.GetMatDBSourceType(mat.MSTSourceDBIndex)
				Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeAFTPipeMat, CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal
					NodeTmp = AddNodeToTreeView(TVW_Materials, strMaterials, Key, mat.Name, 1, Nothing)
				Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser
					NodeTmp = AddNodeToTreeView(TVW_Materials, strMaterials, Key, mat.Name, 3, Nothing)
				Case Else
					NodeTmp = AddNodeToTreeView(TVW_Materials, strMaterials, Key, mat.Name, 2, Nothing)
			End Select

			For j = 1 To mat.NumSizes
				sz = COMPDATA.PipeMaterialList(i).PipeSize(j)
				' A size key is built by adding the material key after the size number. For
				' example, size 2 of material 1 becomes "s2 m1" and is placed under node "m1".
				strsize = "s" & CommonStrings.ToSTR(j) & " " & Key
				Select Case COMPDATA.GetMatDBSourceType(sz.MSTSourceDBIndex)
					Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeAFTPipeMat, CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal
						NodeTmp = AddNodeToTreeView(TVW_Materials, Key, strsize, sz.Name, 4, Nothing)
					Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser
						NodeTmp = AddNodeToTreeView(TVW_Materials, Key, strsize, sz.Name, 6, Nothing)
					Case Else
						NodeTmp = AddNodeToTreeView(TVW_Materials, Key, strsize, sz.Name, 5, Nothing)
				End Select


				For k = 1 To sz.NumTypes
					' A type key carries the full path. Type 3 of size 2 of material 1 becomes "t3
					' s2 m1", so the last field names the material.
					strtype = "t" & CommonStrings.ToSTR(k) & " " & strsize
					tp = sz.PipeType(k)
					Select Case COMPDATA.GetMatDBSourceType(tp.MSTSourceDBIndex)
						Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeAFTPipeMat, CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal
							NodeTmp = AddNodeToTreeView(TVW_Materials, strsize, strtype, tp.Name, 7, Nothing)
						Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser
							NodeTmp = AddNodeToTreeView(TVW_Materials, strsize, strtype, tp.Name, 9, Nothing)
						Case Else
							NodeTmp = AddNodeToTreeView(TVW_Materials, strsize, strtype, tp.Name, 8, Nothing)
					End Select
					tp = Nothing
				Next k
				sz = Nothing
			Next j
			mat = Nothing
		Next i
		NodeTmp = Nothing

		'Expand and show the Pipe Mats
		With TVW_Materials.Nodes(0)
			.Expand()
			' Selecting the root and loading it leaves the list view matching the tree after every
			' rebuild.
			TVW_Materials.SelectedNode = TVW_Materials.Nodes(0)
			LoadMaterialInListView(New TreeViewEventArgs(TVW_Materials.SelectedNode)) 'Refresh the List View list
		End With
	End Sub
	Private Sub LVW_FrictionDataSets_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LVW_FrictionDataSets.ColumnClick
	End Sub
	''' <summary>
	''' Enables the friction buttons for the selected data set. Edit and Delete are enabled only
	''' when the set was defined at this tree level (origin 0 for material, 1 for size, 2 for type)
	''' and its source database is of the local user type. Set-as-default buttons need only the
	''' matching origin.
	''' </summary>
	Private Sub LVW_FrictionDataSets_ItemClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LVW_FrictionDataSets.ItemSelectionChanged
		Dim pipeMatIndex As Integer
		Dim pipeSizeIndex As Integer
		Dim pipeTypeIndex As Integer
		Dim curveDataIndex As Integer
		Dim DelEnabledFlag As Boolean
		Dim appFlag As Boolean

		pipeMatIndex = GetMaterialIndex()
		pipeSizeIndex = GetSizeIndex()
		pipeTypeIndex = GetTypeIndex()
		DelEnabledFlag = False
		appFlag = False
		' The handler also runs when an item is deselected. In that case no index is read,
		' curveDataIndex stays 0, and all buttons below end up disabled.
		If LVW_FrictionDataSets.SelectedItems.Count > 0 Then
			curveDataIndex = GetFrictionIndex()
			If pipeTypeIndex > 0 Then
				With COMPDATA.PipeMaterialList(pipeMatIndex).PipeSize(pipeSizeIndex).PipeType(pipeTypeIndex)
					Select Case .FrictionDataStructureOrigin(curveDataIndex)
						Case 2 'PipeType
							DelEnabledFlag = True
							appFlag = True
						Case Else
							DelEnabledFlag = False
							appFlag = False
					End Select
					' The second check can only clear the flag, never set it. A set from a
					' non-user database can be made a default, but it cannot be edited or deleted.
					Select Case COMPDATA.DatabaseObj(.FrictionSourceDBIndex(curveDataIndex)).DBSourceType
						Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser
						Case Else
							DelEnabledFlag = False
					End Select
				End With
			ElseIf pipeSizeIndex > 0 Then
				With COMPDATA.PipeMaterialList(pipeMatIndex).PipeSize(pipeSizeIndex)
					Select Case .FrictionDataStructureOrigin(curveDataIndex)
						Case 1 'PipeSize
							DelEnabledFlag = True
							appFlag = True
						Case Else
							DelEnabledFlag = False
							appFlag = False
					End Select
					Select Case COMPDATA.DatabaseObj(.FrictionSourceDBIndex(curveDataIndex)).DBSourceType
						Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser
						Case Else
							DelEnabledFlag = False
					End Select
				End With
			ElseIf pipeMatIndex > 0 Then
				With COMPDATA.PipeMaterialList(pipeMatIndex)
					Select Case .FrictionDataStructureOrigin(curveDataIndex)
						Case 0 'PipeMaterial
							DelEnabledFlag = True
							appFlag = True
						Case Else
							DelEnabledFlag = False
							appFlag = False
					End Select
					Select Case COMPDATA.DatabaseObj(.FrictionSourceDBIndex(curveDataIndex)).DBSourceType
						Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser
						Case Else
							DelEnabledFlag = False
					End Select
				End With
			End If
		End If
		BTN_EditFrictionDataSet.Enabled = DelEnabledFlag
		BTN_DeleteFrictionDataSet.Enabled = DelEnabledFlag
		' A type has no children, so the cascade button is disabled at type level. At size and
		' material level it stays enabled, and its caption states how far the change will reach.
		If curveDataIndex > 0 And appFlag Then
			BTN_SetAsDefaultFrictionDataSet.Enabled = True
			BTN_SetAsDefaultFrictionAll.Enabled = True
			If pipeTypeIndex > 0 Then
				BTN_SetAsDefaultFrictionAll.Enabled = False
			ElseIf pipeSizeIndex > 0 Then
				BTN_SetAsDefaultFrictionAll.Text = "Set as Default for This Size and All Types"
			ElseIf pipeMatIndex > 0 Then
				BTN_SetAsDefaultFrictionAll.Text = "Set as Default for All"
			End If
		Else
			BTN_SetAsDefaultFrictionDataSet.Enabled = False
			BTN_SetAsDefaultFrictionAll.Enabled = False
		End If
	End Sub
	Private Sub LVW_InsulationDataSets_ColumnClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LVW_InsulationDataSets.ColumnClick
	End Sub
	''' <summary>
	''' Works like the friction handler, but with no origin check for the set-as-default buttons.
	''' Any selected insulation set with an index above 0 can be made the default, even one
	''' inherited from a higher level.
	''' </summary>
	Private Sub LVW_InsulationDataSets_ItemClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LVW_InsulationDataSets.ItemSelectionChanged
		Dim pipeMatIndex As Integer
		Dim pipeSizeIndex As Integer
		Dim pipeTypeIndex As Integer
		Dim curveDataIndex As Integer
		Dim DelEnabledFlag As Boolean

		pipeMatIndex = GetMaterialIndex()
		pipeSizeIndex = GetSizeIndex()
		pipeTypeIndex = GetTypeIndex()
		DelEnabledFlag = False
		If LVW_InsulationDataSets.SelectedItems.Count > 0 Then
			curveDataIndex = GetInsulationIndex()
			If pipeTypeIndex > 0 Then
				With COMPDATA.PipeMaterialList(pipeMatIndex).PipeSize(pipeSizeIndex).PipeType(pipeTypeIndex)
					Select Case .InsulationDataStructureOrigin(curveDataIndex)
						Case 2 'PipeType
							DelEnabledFlag = True
						Case Else
							DelEnabledFlag = False
					End Select
					Select Case COMPDATA.DatabaseObj(.InsulationSourceDBIndex(curveDataIndex)).DBSourceType
						Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser
						Case Else
							DelEnabledFlag = False
					End Select
				End With
			ElseIf pipeSizeIndex > 0 Then
				With COMPDATA.PipeMaterialList(pipeMatIndex).PipeSize(pipeSizeIndex)
					Select Case .InsulationDataStructureOrigin(curveDataIndex)
						Case 1 'PipeSize
							DelEnabledFlag = True
						Case Else
							DelEnabledFlag = False
					End Select
					Select Case COMPDATA.DatabaseObj(.InsulationSourceDBIndex(curveDataIndex)).DBSourceType
						Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser
						Case Else
							DelEnabledFlag = False
					End Select
				End With
			ElseIf pipeMatIndex > 0 Then
				With COMPDATA.PipeMaterialList(pipeMatIndex)
					Select Case .InsulationDataStructureOrigin(curveDataIndex)
						Case 0 'PipeMaterial
							DelEnabledFlag = True
						Case Else
							DelEnabledFlag = False
					End Select
					Select Case COMPDATA.DatabaseObj(.InsulationSourceDBIndex(curveDataIndex)).DBSourceType
						Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser
						Case Else
							DelEnabledFlag = False
					End Select
				End With
			End If
		End If
		BTN_EditInsulationDataSet.Enabled = DelEnabledFlag
		BTN_DeleteInsulationDataSet.Enabled = DelEnabledFlag
		' curveDataIndex is 0 when nothing is selected, which disables both set-as-default
		' buttons.
		If curveDataIndex > 0 Then
			BTN_SetAsDefaultInsulationDataSet.Enabled = True
			BTN_SetAsDefaultInsulationAll.Enabled = True
			If pipeTypeIndex > 0 Then
				BTN_SetAsDefaultInsulationAll.Enabled = False
			ElseIf pipeSizeIndex > 0 Then
				BTN_SetAsDefaultInsulationAll.Text = "Set as Default for This Size and All Types"
			ElseIf pipeMatIndex > 0 Then
				BTN_SetAsDefaultInsulationAll.Text = "Set as Default for All"
			End If
		Else
			BTN_SetAsDefaultInsulationDataSet.Enabled = False
			BTN_SetAsDefaultInsulationAll.Enabled = False
		End If
	End Sub
	''' <summary>
	''' Runs DisableTabs on the tab control each time the tab page changes.
	''' </summary>
	Private Sub TAB_Specs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Specs.SelectedPageChanged
		DisableTabs(TAB_Specs)
	End Sub
	''' <summary>
	''' Each new tree selection reloads the list view for that node.
	''' </summary>
	Private Sub TVW_Materials_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TVW_Materials.AfterSelect
		Call LoadMaterialInListView(e)
	End Sub
#End Region
#Region " FUNCTION BLOCK"
	'**This function determines if a given pipe material(pipe type, pipe size, or material) is a factory or a user data
	Private Function GetMaterialSourceType() As Integer
		' Finds the database entry that the selected material, size or type came from, using the
		' first letter of the node tag to pick the level, and returns that entry's source type.
		Dim pipeMatIndex As Integer
		Dim pipeSizeIndex As Integer
		Dim pipeSourceTypeIndex As Integer
		Dim pipeTypeIndex As Integer
		Dim DBindex As Integer

		pipeMatIndex = GetMaterialIndex()
		pipeSizeIndex = GetSizeIndex()
		pipeTypeIndex = GetTypeIndex()

		Select Case TVW_Materials.SelectedNode.Tag.Substring(0, 1)
			Case "t"
				DBindex = COMPDATA.PipeMaterialList(pipeMatIndex).PipeSize(pipeSizeIndex).PipeType(pipeTypeIndex).MSTSourceDBIndex
			Case "s"
				DBindex = COMPDATA.PipeMaterialList(pipeMatIndex).PipeSize(pipeSizeIndex).MSTSourceDBIndex
			Case "m"
				DBindex = COMPDATA.PipeMaterialList(pipeMatIndex).MSTSourceDBIndex
		End Select
		' For a tag that starts with a letter other than t, s or m, such as the root's, DBindex
		' keeps its default of 0.
		pipeSourceTypeIndex = COMPDATA.DatabaseObj(DBindex).DBSourceType
		GetMaterialSourceType = pipeSourceTypeIndex

	End Function
	'**This function returns the correct array index for the selected Material
	Private Function GetMaterialIndex()
		' Returns the material number from the selected node's tag. It has no declared return
		' type, so with Option Strict Off it returns Object, which converts to an Integer at each
		' caller. For the root tag no case matches, retval stays Nothing, and callers receive 0.
		Dim strfield As String
		Dim strTmp As String
		Dim lngPos As Integer
		Dim fieldNum As Integer
		Dim strtmp1 As String
		Dim skip_Renamed As Integer
		Dim retval As Object

		lngPos = 1
		fieldNum = 1
		strfield = TVW_Materials.SelectedNode.Tag
		Select Case strfield.Substring(0, 1)
			Case "t"
				' Material is the third field of a type tag and the second field of a size tag.
				' For a tag laid out like "t3 s2 m1", this reads "m1", which gives material 1.
				lngPos = GetFieldPosition(strfield, fieldNum, 3, skip_Renamed, 1)
				Call GetStringData(strfield, lngPos, CType(fieldNum, sepTypeEnum), strTmp, skip_Renamed, True)
				strtmp1 = CommonStrings.RightX(strTmp, 1)
				retval = CommonNumbers.CInteger(strtmp1, False)
			Case "s"
				lngPos = GetFieldPosition(strfield, fieldNum, 2, skip_Renamed, 1)
				Call GetStringData(strfield, lngPos, CType(fieldNum, sepTypeEnum), strTmp, skip_Renamed, True)
				strtmp1 = CommonStrings.RightX(strTmp, 1)
				retval = CommonNumbers.CInteger(strtmp1, False)
			Case "m"
				' For a material tag, the first field holds the material number directly, starting
				' at position 1.
				Call GetStringData(strfield, lngPos, CType(fieldNum, sepTypeEnum), strTmp, skip_Renamed, True)
				strtmp1 = CommonStrings.RightX(strTmp, 1)
				retval = CommonNumbers.CInteger(strtmp1, False)
		End Select

		GetMaterialIndex = retval

	End Function
	'**Returns the size array index associated with the nodes tag field
	'**Will return 0 if pointing at a material
	Private Function GetSizeIndex() As Integer
		' Size is the second field of a type tag and the first field of a size tag. For "t3 s2 m1"
		' this gives 2, and for "s2 m1" it also gives 2.
		Dim strfield As String
		Dim strTmp As String
		Dim lngPos As Integer
		Dim skip_Renamed As Integer
		Dim vTmp As Integer
		Dim strtmp1 As String
		Dim fieldnum As Integer

		lngPos = 1
		fieldnum = 1

		strfield = TVW_Materials.SelectedNode.Tag
		Select Case strfield.Substring(0, 1)
			Case "t"
				lngPos = GetFieldPosition(strfield, fieldnum, 2, skip_Renamed, 1)
				Call GetStringData(strfield, lngPos, CType(fieldnum, sepTypeEnum), strTmp, skip_Renamed, True)
				strtmp1 = CommonStrings.RightX(strTmp, 1)
				vTmp = CommonNumbers.CInteger(strtmp1, False)
			Case "s"
				Call GetStringData(strfield, lngPos, CType(fieldnum, sepTypeEnum), strTmp, skip_Renamed, True)
				strtmp1 = CommonStrings.RightX(strTmp, 1)
				vTmp = CommonNumbers.CInteger(strtmp1, False)
			Case "m"
				' A material node has no size. The result is 0, which tells callers the selection
				' is at material level.
				vTmp = 0
		End Select
		GetSizeIndex = vTmp
	End Function
	'**Retruns the pipe type array index associated with the nodes tag field
	'**Will return 0 if you are pointing at the pipe material or at the size
	Private Function GetTypeIndex() As Integer
		Dim strfield As String
		Dim strTmp As String
		Dim lngPos As Integer
		Dim skip_Renamed As Integer
		Dim vTmp As Integer
		Dim strtmp1 As String
		Dim fieldnum As Integer

		lngPos = 1
		fieldnum = 1
		strfield = TVW_Materials.SelectedNode.Tag
		' Only a type tag holds a type number, in its first field, so "t3 s2 m1" gives 3. Every
		' other tag gives 0.
		Select Case strfield.Substring(0, 1)
			Case "t"
				Call GetStringData(strfield, lngPos, CType(fieldnum, sepTypeEnum), strTmp, skip_Renamed, True)
				strtmp1 = CommonStrings.RightX(strTmp, 1)
				vTmp = CommonNumbers.CInteger(strtmp1, False)
			Case "s"
				vTmp = 0
			Case "m"
				vTmp = 0
		End Select


		GetTypeIndex = vTmp
	End Function
	'**Return the array index corresponding to the selected DataSet in the TreeView
	Private Function GetFrictionIndex() As Integer
		Dim strfield As String
		Dim strTmp As String
		Dim skip_Renamed As Integer
		Dim lngPos As Integer
		Dim vTmp As Integer
		Dim strtmp1 As String
		Dim fieldnum As Integer

		lngPos = 1
		fieldnum = 1

		' Reads the data set number from the first field of the selected friction item's tag. At
		' least one item must be selected, because SelectedItems(0) is not checked.
		strfield = LVW_FrictionDataSets.SelectedItems(0).Tag
		Call GetStringData(strfield, lngPos, CType(fieldnum, sepTypeEnum), strTmp, skip_Renamed, True)
		strtmp1 = CommonStrings.RightX(strTmp, 1)
		vTmp = CommonNumbers.CInteger(strtmp1, False)

		GetFrictionIndex = vTmp
	End Function
	'**This function determines if a given pipe material(pipe type, pipe size, or material) is a factory or a user data
	Private Function GetFrictionSourceType() As Integer
		Dim pipeMatIndex As Integer
		Dim pipeSizeIndex As Integer
		Dim pipeSourceTypeIndex As Integer
		Dim pipeTypeIndex As Integer
		Dim contentIndex As Integer
		Dim DBindex As Integer

		pipeMatIndex = GetMaterialIndex()
		pipeSizeIndex = GetSizeIndex()
		pipeTypeIndex = GetTypeIndex()
		contentIndex = GetFrictionIndex()

		' Uses the level from the node tag and the selected data set number to look up the source
		' database of that friction set, then returns its source type.
		Select Case TVW_Materials.SelectedNode.Tag.Substring(0, 1)
			Case "t"
				DBindex = COMPDATA.PipeMaterialList(pipeMatIndex).PipeSize(pipeSizeIndex).PipeType(pipeTypeIndex).FrictionSourceDBIndex(contentIndex)
			Case "s"
				DBindex = COMPDATA.PipeMaterialList(pipeMatIndex).PipeSize(pipeSizeIndex).FrictionSourceDBIndex(contentIndex)
			Case "m"
				DBindex = COMPDATA.PipeMaterialList(pipeMatIndex).FrictionSourceDBIndex(contentIndex)
		End Select
		pipeSourceTypeIndex = COMPDATA.DatabaseObj(DBindex).DBSourceType
		GetFrictionSourceType = pipeSourceTypeIndex

	End Function
	'**This function determines if a given pipe material(pipe type, pipe size, or material) is a factory or a user data
	Private Function GetInsulationSourceType() As Integer
		Dim pipeMatIndex As Integer
		Dim pipeSizeIndex As Integer
		Dim pipeSourceTypeIndex As Integer
		Dim pipeTypeIndex As Integer
		Dim contentIndex As Integer
		Dim DBindex As Integer

		pipeMatIndex = GetMaterialIndex()
		pipeSizeIndex = GetSizeIndex()
		pipeTypeIndex = GetTypeIndex()
		contentIndex = GetInsulationIndex()

		' Insulation counterpart of GetFrictionSourceType. It needs both a tree node and an
		' insulation list item to be selected.
		Select Case TVW_Materials.SelectedNode.Tag.Substring(0, 1)
			Case "t"
				DBindex = COMPDATA.PipeMaterialList(pipeMatIndex).PipeSize(pipeSizeIndex).PipeType(pipeTypeIndex).InsulationSourceDBIndex(contentIndex)
			Case "s"
				DBindex = COMPDATA.PipeMaterialList(pipeMatIndex).PipeSize(pipeSizeIndex).InsulationSourceDBIndex(contentIndex)
			Case "m"
				DBindex = COMPDATA.PipeMaterialList(pipeMatIndex).InsulationSourceDBIndex(contentIndex)
		End Select
		pipeSourceTypeIndex = COMPDATA.DatabaseObj(DBindex).DBSourceType
		GetInsulationSourceType = pipeSourceTypeIndex

	End Function

#End Region

End Class
