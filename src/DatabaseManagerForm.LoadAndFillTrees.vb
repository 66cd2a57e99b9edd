#Region "Imports"
Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.IO
Imports System.Math
Imports DevExpress.Spreadsheet
#End Region

Partial Friend Class DatabaseManagerForm
	Inherits System.Windows.Forms.Form

#Region "Database Manager Events"

	Private Sub BTN_SetDefaults_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetDefaults.Click

		' In EXE_Mode a runtime error skips to the next statement, so later steps still run after
		' an earlier one fails.
		If EXE_Mode Then On Error Resume Next

        Dim DialogResult As DialogResult = ShowMessage("Setting current connected database selections as the default will erase all previous user default settings. Are you sure you want to change the user defaults?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button2, Nothing)

        If DialogResult = System.Windows.Forms.DialogResult.Yes Then
            Dim I As Integer
            Dim OKFlag As Boolean
            ' Temporary field selections are committed to every database before the INI file is
            ' written, so the saved defaults match what is shown.
            For I = 1 To NumDatabases
                OKFlag = DatabaseObj(I).TransferTempFields
            Next I
            Call Write_INI_Database()
        End If

	End Sub

	Private Sub BTN_UserDefaults_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_UserDefaults.Click

		If EXE_Mode Then On Error Resume Next

		' The defaults are read first, and the tree is then rebuilt so it reflects them.
		' Rebuilding calls InitTempFields on every connected database, which discards any unsaved
		' checkbox changes.
		Call Read_INI_Database()
		Call LoadConnectedDB()
	End Sub

    Private Sub SetDBImageList()

        'Developed to fix EEP 4.02 bug:
        'Now, image indices are hard coded *before* FillAvailableTrees is called
        'This sub then adds the images to populate the IML_Databases imagelist correctly
        'Unfortunately, it can't load the image *indices* to the trees before the trees are filled, since no values are available at that time.

        With IML_Databases
            ' Images are only added while the list is empty, so calling this on every load does
            ' not grow the list.
            If .Images.Count = 0 Then
                .Images.Add(My.Resources.DB_Eng_AFT)
                .Images.Add(My.Resources.DB_Eng_Network)
                .Images.Add(My.Resources.DB_Eng_User)
                .Images.Add(My.Resources.DB_Cost_AFT)
                .Images.Add(My.Resources.DB_Cost_Network)
                .Images.Add(My.Resources.DB_Cost_User)
                ' The position of every image is a hard-coded index used by both trees: 0–2
                ' engineering, 3–6 cost, 7–9 energy, 10 pipe material header, 11 pipe material.
                ' Index 6 repeats the network cost image so that index stays filled. Inserting or
                ' removing an image shifts every later index.
                .Images.Add(My.Resources.DB_Cost_Network) 'Add again to keep the same index for Internal and network DB
                .Images.Add(My.Resources.DB_Energy_AFT)
                .Images.Add(My.Resources.DB_Energy_Network)
                .Images.Add(My.Resources.DB_Energy_User)
                .Images.Add(My.Resources.DB_PipeMatHeader)
                .Images.Add(My.Resources.DB_PipeMat_AFT)

            End If
        End With

    End Sub

	Private Sub DatabaseManagerForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		If EXE_Mode Then On Error Resume Next

        SetFonts(Me)

        SetFormStyles(Me, 0)
        SetDBImageList()

        'Set the text on this checkbox to be more informative
        CHK_ScaleTableFlags_PumpPower.Text = "Compressor &Power Scale Tables"

		Dim OKFlag As Boolean

        ' Every cost-related tab, grid and tree button depends on this single check.
        OKFlag = ShowFullCostInfo()

        TAB_CostDatabaseInfo.TabVisible = OKFlag
        TAB_EditDatabase.Visible = False
        Call EnableCostDBInfoFields(False)
        TAB_Associations.TabVisible = False

        BTN_ExpandTree_AvailableDB.Visible = OKFlag
        BTN_ExpandNode_AvailableDB.Visible = OKFlag
        BTN_CollapseTree_AvailableDB.Visible = OKFlag

        BTN_ExpandTree_ConnectedDB.Visible = OKFlag
        BTN_ExpandNode_ConnectedDB.Visible = OKFlag
        BTN_CollapseTree_ConnectedDB.Visible = OKFlag

		Call LoadAvailableDB()
		' This clears any change flag raised while the available lists were being loaded.
		AvailableChanged = False

		If OKFlag Then
			Call SetupGridsAndTables()
		End If

		Call LoadConnectedDB()

		Call EnableConnectionButtons(0)

		' ReadPref needs one slot per field. When no database is connected, a temporary object
		' supplies the field count.
		If NumDatabases > 0 Then
			ReDim ReadPref(DatabaseObj(1).NumberOfFields)
		Else
			Dim TempDBObject As New CDatabaseObject
			ReDim ReadPref(TempDBObject.NumberOfFields)
			TempDBObject = Nothing
		End If

		TAB_Databases.SelectedIndex = 0
		' Setting SwitchFlag keeps the radio handler from moving focus while the form is still
		' loading.
		SwitchFlag = True
		OPT_SourceDBType_AvailableExt.Checked = True
		SwitchFlag = False

        ' Scenario 1 is the base scenario, so there is no parent to copy from.
        If ScenarioMgr.CurrentNumber = 1 Then BTN_SameAsParent.Enabled = False

		' Setup steps above may mark data as changed, so the flag is cleared after they finish.
		DataChangedFlag = False
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

		If OutputData.IsThereOutput And GeneralPref.ConfirmClearOutput Then
			Call ShowMessage("If you make any changes to the Database Manager then the Output window results will be cleared.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
		End If

	End Sub

	Private Sub LoadUserCostMultipliers(ByRef LocalCostDBIndex As Integer)

		If EXE_Mode Then On Error Resume Next

        If ShowFullCostInfo() Then

            Dim Col As Integer
			Dim CCol As globalmultEnum
			Dim CRow As Integer

            With GRD_GlobalMultipliers
                'Fill Pipe Material Cost Multipliers
				CRow = 1
				Col = 0
				' Col restarts at 1 on each row whatever the first enum value is. A row starting
				' at enum value k fills columns 1 to (end − k + 1).
				For CCol = globalmultEnum.globalmultPipeMaterial To 3
					Col = Col + 1
                    .TextMatrix(CRow, Col) = CStr(DatabaseObj(LocalCostDBIndex).UserCostMultiplier(CCol))
                Next CCol

                'Fill Joint Material Cost Multipliers
                CRow = 2
                Col = 0
				For CCol = globalmultEnum.globalmultJctMaterial To 6
					Col = Col + 1
                    .TextMatrix(CRow, Col) = CStr(DatabaseObj(LocalCostDBIndex).UserCostMultiplier(CCol))
                Next CCol

                'Fill Additional Loss Cost Multipliers
                CRow = 3
                Col = 0
				For CCol = globalmultEnum.globalmultAddLossMaterial To 10
					Col = Col + 1
                    .TextMatrix(CRow, Col) = CStr(DatabaseObj(LocalCostDBIndex).UserCostMultiplier(CCol))
                Next CCol

            End With

        End If

    End Sub

	Private Sub LoadAvailableDB()

		If EXE_Mode Then On Error Resume Next

		Dim SourceType As CDatabaseObject.dbsourcetypeEnum

		SourceType = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal
		Call LoadAvailableEngDBs(SourceType, NumEngDBs, EngDBFilename, EngDBDescription, EngDBSourceType, EngDBIsPipeMatType)
		Call FindMaterialDBs(NumEngDBs, EngDBFilename, EngDBDescription, EngDBSourceType, EngDBIsPipeMatType)

        If ShowFullCostInfo() Then
            Call LoadAvailableCostDBs(NumCostDBs, CostDBFilename, CostDBType, CostDBDescription, CostDBEngLinkFilename, CostDBEngLinkDesc, CostDBSourceType)
        End If

        SourceType = CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser
		Call LoadAvailableEnergyCostDBs(SourceType, NumEnergyCostDBs, EnergyDBFilename, EnergyDBDescription, EnergyDBSourceType)

		Call FillAvailableTrees()

    End Sub

#Region "List Handlers"

	Private Sub LST_ConnectedDB_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_ConnectedDB.SelectedIndexChanged

		Dim DBIndex As Integer
		Dim I As Integer
		Dim localdbfieldstatusEnum As CDatabaseObject.dbFieldStatusEnum
		Dim SetField As Integer
		Dim ConnectOrClearEng As Integer
		Dim EngFieldIndex As Integer
		Dim CostDBIndex As Integer
		Dim IDB As Integer

		' SwitchFlag is set while the field list is refilled by code, so checkbox changes made
		' during that refill are not treated as user choices.
		If SwitchFlag Then Exit Sub

		'This code is called when a field in the section field checked list is checked or unchecked
		'The code will search to find which database is active.  The id of this database will be passed to the database object
		'to tell it whether it should be connected or not

		'Get the index of the selected item in leftside list
		If LST_ConnectedDB.SelectedIndex < 0 Then Exit Sub


		' find the DB that is currently selected in the connected_DB_tree control
        DBIndex = CInteger(TVW_ConnectedDB.SelectedNode.Tag)

		'Get the field index for this field
		EngFieldIndex = LST_ConnectedDB.AFTListSelectedValue()

		If LST_ConnectedDB.GetItemChecked(LST_ConnectedDB.SelectedIndex) Then
			localdbfieldstatusEnum = CDatabaseObject.dbFieldStatusEnum.dbFieldConnected
			SetField = DatabaseObj(DBIndex).SetTempField(EngFieldIndex, localdbfieldstatusEnum)
			ConnectOrClearEng = 1
		Else
			localdbfieldstatusEnum = CDatabaseObject.dbFieldStatusEnum.dbFieldNotConnected
			SetField = DatabaseObj(DBIndex).SetTempField(EngFieldIndex, localdbfieldstatusEnum)
			ConnectOrClearEng = 0
		End If

		If SetField Then
			ReadPref(EngFieldIndex) = True
			' now make sure that no other DBs are marked as connected. Only one DB can be connected per section.
			For I = 0 To TVW_ConnectedDB.Nodes.Count - 1
				If TVW_ConnectedDB.Nodes(I).Tag.ToString = PipeMatDBHeader Then Continue For
                IDB = CInt(TVW_ConnectedDB.Nodes(I).Tag)
				If IDB <> DBIndex Then
					localdbfieldstatusEnum = CDatabaseObject.dbFieldStatusEnum.dbFieldNotConnected
					SetField = DatabaseObj(IDB).SetTempField(EngFieldIndex, localdbfieldstatusEnum)
				End If
			Next I
		End If


		'Account for the fact that the search tables in the cost database are engineering only related.  Therefore if a field is
		'connected which is a cost field, then it is mapped to an engineering field through the database.  This field needs to be connected
		'as well.
		' but only do if connecting.
		If ConnectOrClearEng = 1 And (DatabaseObj(DBIndex).DBCategory = 2 Or DatabaseObj(DBIndex).DBCategory = 3) Then
			' get the index in the engineering database for this engineering field
			EngFieldIndex = DatabaseObj(DBIndex).GetEngFieldFromCost(EngFieldIndex)
			' A cost field maps to a field in the parent engineering database, and that field is
			' connected as well. This happens only when connecting, so clearing a cost field
			' leaves the engineering field connected.
			If EngFieldIndex > 0 Then

				' The parent is found by its description, not by its file name.
				CostDBIndex = GetDBIndex(DatabaseObj(DBIndex).DBParentDesc)
				If CostDBIndex > 0 Then
					localdbfieldstatusEnum = CDatabaseObject.dbFieldStatusEnum.dbFieldConnected
					SetField = DatabaseObj(CostDBIndex).SetTempField(EngFieldIndex, localdbfieldstatusEnum)
				End If

			End If
		End If

	End Sub

	Private Sub TAB_Databases_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Databases.SelectedPageChanged

        Call DisableTabs(TAB_Databases)

    End Sub

#End Region

#Region "Tree Event Handlers"

	Private Sub TVW_AvailableDB_DblClick(ByVal sender As Object, ByVal e As EventArgs) Handles TVW_AvailableDB.NodeMouseDoubleClick

		Call BTN_AddConnection_Click(BTN_AddConnection, New EventArgs())

	End Sub

	Private Sub TVW_AvailableDB_NodeClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TVW_AvailableDB.NodeMouseClick

		If EXE_Mode Then On Error Resume Next

		' The pipe material header is only a grouping node, so connection buttons are disabled for
		' it.
		If eventArgs.Node.Tag = PipeMatDBHeader Then
			Call EnableConnectionButtons(0)
			Exit Sub
		ElseIf eventArgs.Node.Tag = "KBaseKey" Then
            'Get the Knowledge base configuration information file name
            Dim ffn As String
            Dim Scen As CScenario
            Scen = ScenarioMgr.Scenario(ScenarioMgr.CurrentNumber)
            If EmptyString(Scen.KBaseOutputFileName) Then
                ffn = "None"
            Else
                ffn = Scen.KBaseOutputFileNameFullPath
            End If
            Scen = Nothing
            LBL_FileName.Text = TrimFileName(ffn, 80)
            ToolTip1.SetToolTip(LBL_FileName, ffn)
        Else
            ' The node key is the database file name, so the label shows the path and the tooltip
            ' holds the full text.
            LBL_FileName.Text = TrimFileName(eventArgs.Node.Name, 80)
            ToolTip1.SetToolTip(LBL_FileName, eventArgs.Node.Name)
        End If

		Call EnableConnectionButtons(1)

		With eventArgs.Node
			' Expand Node is only useful when the node has children.
			If .Nodes.Count = 0 Then
				BTN_ExpandTree_AvailableDB.Enabled = True
				BTN_ExpandNode_AvailableDB.Enabled = False
				BTN_CollapseTree_AvailableDB.Enabled = True
			Else
				BTN_ExpandTree_AvailableDB.Enabled = True
				BTN_ExpandNode_AvailableDB.Enabled = True
				BTN_CollapseTree_AvailableDB.Enabled = True
			End If
		End With

	End Sub

	Private Sub LoadConnectedDB()

		If EXE_Mode Then On Error Resume Next

		' load all the currently connected databases into the control

		' update - for 8.0 engineering and cost databases are in seperate trees.
		' also, to avoid duplication, only the primary cost database is shown. Associated cost databases are "attached" to the parent.
		' similarly only the parent engineering database is shown.

		Dim TVWNode As System.Windows.Forms.TreeNode
		Dim PipeMat As System.Windows.Forms.TreeNode
		Dim DBNumber As Integer

		TVW_ConnectedDB.Nodes.Clear()
		TVW_ConnectedDB.ImageList = IML_Databases

		LST_ConnectedDB.BindStart() ' temporarily disable data binding
		LST_ConnectedDB.BindEnd()

		' use to display connected databases in the cost field category.

		LST_CostDatabases.BindStart() ' temporarily disable data binding
		LST_CostDatabases.BindEnd()

		For DBNumber = 1 To NumDatabases

			' store the DB primary key as the tag value in the tree node

			With DatabaseObj(DBNumber)
				If .DBCategory = 1 Then

					' Source type 7 marks a pipe material database. Those are added only by the
					' second loop, under the header.
					If Not .DBSourceType = 7 Then		'make sure it's not a PipeMat type Db


						Select Case .DBSourceType

						Case 1
							TVWNode = TVW_ConnectedDB.Nodes.Add(.FileName, .Description, 0, 0)
						Case 2
							TVWNode = TVW_ConnectedDB.Nodes.Add(.FileName, .Description, 2, 2)
						Case Else
							TVWNode = TVW_ConnectedDB.Nodes.Add(.FileName, .Description, 1, 1)
						End Select
						' Tags in the connected tree hold the index into DatabaseObj. Other
						' handlers read that index back with CInteger.
						TVWNode.Tag = CommonStrings.ToSTR(DBNumber)
						Call .InitTempFields()
					End If
				End If
			End With
		Next DBNumber

		' The header node is created after all engineering nodes, so pipe material databases
		' always appear grouped below them.
		PipeMat = CommonControls.AddNodeToTreeView(TVW_ConnectedDB, "", PipeMatDBHeader, "PIPE MATERIAL DATABASES", 10, Nothing)
		For DBNumber = 1 To NumDatabases

			With DatabaseObj(DBNumber)

				If .DBCategory = 1 Then
					If .DBSourceType = 7 Then		'make sure it's a PipeMat type Db
						TVWNode = CommonControls.AddNodeToTreeView(TVW_ConnectedDB, "", .FileName, .Description, 11, PipeMat)
						TVWNode.Tag = CommonStrings.ToSTR(DBNumber)
						Call .InitTempFields()
					End If

				End If

			End With


		Next DBNumber

		If ShowFullCostInfo() Then

			For DBNumber = 1 To NumDatabases		' all cost engineering and cost other DBs

				With DatabaseObj(DBNumber)

					If .DBCategory = 2 Or .DBCategory = 3 Then
						Select Case .DBSourceType

						Case 1
							' add a sub node to the matching engineering database
							TVWNode = CommonControls.AddNodeToTreeView(TVW_ConnectedDB, .DBParentFileName, .FileName, .Description, 3, Nothing)

						Case 2
							TVWNode = CommonControls.AddNodeToTreeView(TVW_ConnectedDB, .DBParentFileName, .FileName, .Description, 5, Nothing)

						Case Else
							TVWNode = CommonControls.AddNodeToTreeView(TVW_ConnectedDB, .DBParentFileName, .FileName, .Description, 4, Nothing)

						End Select
						If Not TVWNode Is Nothing Then		'needed to handle internal DB link issues
							TVWNode.Tag = CommonStrings.ToSTR(DBNumber)
							Call .InitTempFields()
							LST_CostDatabases.AFTListAdd(.Description, DBNumber)
						End If
					End If

				End With

			Next DBNumber
		Else

			' Even when cost information is hidden, the temporary fields of cost databases are
			' still reset, so no stale selections are carried into the defaults.
			For DBNumber = 1 To NumDatabases		' all cost engineering and cost other DBs

				With DatabaseObj(DBNumber)

					If .DBCategory = 2 Or .DBCategory = 3 Then
						Call .InitTempFields()
					End If

				End With


			Next DBNumber

		End If

		' now display any energy databases

		For DBNumber = 1 To NumDatabases

			With DatabaseObj(DBNumber)

				If .DBCategory = 5 Then
					Select Case .DBSourceType

					Case 1

						TVWNode = TVW_ConnectedDB.Nodes.Add(.FileName, .Description, 7, 7)
					Case 2

						TVWNode = TVW_ConnectedDB.Nodes.Add(.FileName, .Description, 9, 9)
					Case Else

						TVWNode = TVW_ConnectedDB.Nodes.Add(.FileName, .Description, 8, 8)
					End Select
					TVWNode.Tag = CommonStrings.ToSTR(DBNumber)
					Call .InitTempFields()

				End If

			End With

		Next DBNumber

		' reset costdatabase list to unselect any entries
		LST_CostDatabases.SelectedIndex = -1

		TVWNode = Nothing

	End Sub

	Friend Sub EnableConnectionButtons(ByRef FocusType As Integer)
		' The FocusType parameter indicates which control has the focus.  Valid values are:
		'	0	No focus or focus on another control
		'	1	Available database list
		'	2	Connected database list

		If EXE_Mode Then On Error Resume Next

		' Adding applies to the available tree (1) and disconnecting applies to the connected tree
		' (2). Any other value disables all three buttons.
		If FocusType = 1 Then
			BTN_AddConnection.Enabled = True
			BTN_DisconnectDB.Enabled = False
			BTN_Content.Enabled = True
			LST_ConnectedDB.BindStart() ' temporarily disable data binding
			LST_ConnectedDB.BindEnd()
		ElseIf FocusType = 2 Then
			BTN_AddConnection.Enabled = False
			BTN_DisconnectDB.Enabled = True
			BTN_Content.Enabled = True
		Else
			BTN_AddConnection.Enabled = False
			BTN_DisconnectDB.Enabled = False
			BTN_Content.Enabled = False

			LST_ConnectedDB.BindStart() ' temporarily disable data binding
			LST_ConnectedDB.BindEnd()

		End If

	End Sub

	Private Sub TVW_ConnectedDB_NodeClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TVW_ConnectedDB.NodeMouseClick

		If EXE_Mode Then On Error Resume Next

		Dim DBNumber As Integer

		' The header node has no database number, so it must be excluded before its Tag is
		' converted.
		If eventArgs.Node.Tag.ToString = PipeMatDBHeader Then
			Call EnableConnectionButtons(0)
			Exit Sub
		End If

		' This suppresses LST_ConnectedDB_SelectedIndexChanged while the list is filled and
		' checked from the database's saved state.
		SwitchFlag = True

		' find the DB that is currently selected in the connected_DB_tree control
        DBNumber = CInteger(eventArgs.Node.Tag)

        ' A tag of 0 means no database is attached to the node.
        If DBNumber = 0 Then
            Exit Sub
        End If

		Call DatabaseObj(DBNumber).FillDBSections_List(LST_ConnectedDB, -2, "", False)	' the LST_connectedDB will be filled with the field names and descriptions
		Call DatabaseObj(DBNumber).SelectDBSections(LST_ConnectedDB)

		SwitchFlag = False

		Call EnableConnectionButtons(2)


		With eventArgs.Node
			If .Nodes.Count = 0 Then
				BTN_ExpandTree_ConnectedDB.Enabled = True
				BTN_ExpandNode_ConnectedDB.Enabled = False
				BTN_CollapseTree_ConnectedDB.Enabled = True
			Else
				BTN_ExpandTree_ConnectedDB.Enabled = True
				BTN_ExpandNode_ConnectedDB.Enabled = True
				BTN_CollapseTree_ConnectedDB.Enabled = True
			End If
		End With

	End Sub

	Friend Sub FillAvailableTrees()
		'fill the available tree with the databases that are available based upon the source type and source filename
		' new for 8.0 - engineering data has one internal db only, linked costs only displayed under the parent engineering db type.

		If EXE_Mode Then On Error Resume Next

		Dim I As Integer
		Dim J As Integer
		Dim TVWNode As System.Windows.Forms.TreeNode
		Dim TVWParent As System.Windows.Forms.TreeNode
        Dim costfound As Boolean

		' fill all databases available of the same type.
		TVW_AvailableDB.Nodes.Clear()
		LBL_FileName.Text = ""
		TVW_AvailableDB.ImageList = IML_Databases
		For I = 1 To NumEngDBs
			If Not EngDBIsPipeMatType(I) Then
				Select Case EngDBSourceType(I)

				Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal
					TVWNode = TVW_AvailableDB.Nodes.Add(EngDBFilename(I), EngDBDescription(I), 0, 0)
				Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser
					TVWNode = TVW_AvailableDB.Nodes.Add(EngDBFilename(I), EngDBDescription(I), 2, 2)
				Case Else
					TVWNode = TVW_AvailableDB.Nodes.Add(EngDBFilename(I), EngDBDescription(I), 1, 1)
				End Select
				' Tags in the available tree index the EngDB, CostDB or Energy arrays, depending
				' on the node type. The same number can therefore refer to different databases in
				' different node types.
				TVWNode.Tag = CommonStrings.ToSTR(I)

			End If
		Next I


		TVWParent = CommonControls.AddNodeToTreeView(TVW_AvailableDB, "", PipeMatDBHeader, "PIPE MATERIAL DATABASES", 10, Nothing)
		For I = 1 To NumEngDBs

			If EngDBIsPipeMatType(I) Then
				TVWNode = CommonControls.AddNodeToTreeView(TVW_AvailableDB, "", EngDBFilename(I), EngDBDescription(I), 11, TVWParent)
			End If
		Next I

		If ShowFullCostInfo() Then

			' now add any cost db's to any existing network or internal links below the corresponding parent
			For I = 1 To NumCostDBs
				costfound = False
				For J = 1 To NumEngDBs
					' Matching by file name is tried first. Matching by description is only a
					' fallback, and only the first matching engineering database becomes the
					' parent.
					If CostDBEngLinkFilename(I) = EngDBFilename(J) Then
						costfound = True
						' get the cost db as a child of db j as the parent.
						Select Case CostDBSourceType(I)

						Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal
							TVWNode = CommonControls.AddNodeToTreeView(TVW_AvailableDB, EngDBFilename(J), CostDBFilename(I), CostDBDescription(I), 3, Nothing)
						Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser
							TVWNode = CommonControls.AddNodeToTreeView(TVW_AvailableDB, EngDBFilename(J), CostDBFilename(I), CostDBDescription(I), 5, Nothing)
						Case Else
							TVWNode = CommonControls.AddNodeToTreeView(TVW_AvailableDB, EngDBFilename(J), CostDBFilename(I), CostDBDescription(I), 4, Nothing)
						End Select

						TVWNode.Tag = CommonStrings.ToSTR(I)
						Exit For
					End If
				Next J
				' if the cost db is not yet attached to the engineering db (because it is user defined) then try and attach it.
				If Not costfound Then
					For J = 1 To NumEngDBs
						If CostDBEngLinkDesc(I) = EngDBDescription(J) Then

							costfound = True
							' get the cost db as a child of db J as the parent.
							Select Case CostDBSourceType(I)

							Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeInternal
								TVWNode = CommonControls.AddNodeToTreeView(TVW_AvailableDB, EngDBFilename(J), CostDBFilename(I), CostDBDescription(I), 3, Nothing)
							Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser
								TVWNode = CommonControls.AddNodeToTreeView(TVW_AvailableDB, EngDBFilename(J), CostDBFilename(I), CostDBDescription(I), 5, Nothing)
							Case Else
								TVWNode = CommonControls.AddNodeToTreeView(TVW_AvailableDB, EngDBFilename(J), CostDBFilename(I), CostDBDescription(I), 4, Nothing)

							End Select

							TVWNode.Tag = CommonStrings.ToSTR(I)

							' Rewriting the link file name to the matched parent's file name lets
							' a later connection find the parent by file name, as is done for the
							' first match.
							CostDBEngLinkFilename(I) = EngDBFilename(J)	' now the filename is the correct parent file name so it may be connected.
							Exit For
						End If
					Next J
				End If
				' check if the cost db is not linked yet
				If Not costfound Then

				End If
			Next I

		End If

		For I = 1 To NumEnergyCostDBs
			Select Case EnergyDBSourceType(I)

			Case CDatabaseObject.dbsourcetypeEnum.dbsourcetypeLocalUser
				TVWNode = TVW_AvailableDB.Nodes.Add(EnergyDBFilename(I), EnergyDBDescription(I), 9, 9)
			Case Else
				TVWNode = TVW_AvailableDB.Nodes.Add(EnergyDBFilename(I), EnergyDBDescription(I), 8, 8)
			End Select

			TVWNode.Tag = CommonStrings.ToSTR(I)
		Next I

    End Sub

	Friend Sub RemoveDatabaseObject(ByRef Description As String)

		If EXE_Mode Then On Error Resume Next

		' remove a database based on its description (when closing the model)
		Dim DBNum As Integer
		DBNum = GetDBIndex(Description)	' find the database based on th name
		If DBNum > 0 Then
			Dim I As Integer
			' The 1-based array is compacted by shifting later entries down one place, for example
			' removing 2 of 4 moves 3→2 and 4→3. The last slot is then cleared. An unknown
			' description leaves the array unchanged.
			For I = DBNum To NumDatabases - 1
				DatabaseObj(I) = DatabaseObj(I + 1)
			Next I
			DatabaseObj(NumDatabases) = Nothing
			NumDatabases = NumDatabases - 1

		End If


	End Sub

	Friend Function GetAvailableIndex(ByRef Description As String) As Integer

		If EXE_Mode Then On Error Resume Next

		Dim I As Integer

		For I = 1 To NumEngDBs
			If EngDBDescription(I) = Description Then
				GetAvailableIndex = I
				Exit Function
			End If
		Next I


		For I = 1 To NumCostDBs
			If CostDBDescription(I) = Description Then
				GetAvailableIndex = -I
				Exit Function
			End If
		Next I

		GetAvailableIndex = 0

	End Function

#End Region

#Region "Copying Events"
	Private Sub OPT_SourceDBType_AvailableExt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_SourceDBType_AvailableExt.CheckedChanged
		' user has chosen to add external DBs

		BTN_SelectSourceDB.Enabled = False
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

		BTN_SelectSourceDB.Enabled = True
		BTN_TransferItems_Copy.Enabled = False
		BTN_TransferItems_Move.Enabled = False
		Call ClearSourceDBInfo()

        ' Focus is only moved when the user changed the option, not while SwitchFlag is set during
        ' load.
        If SwitchFlag = False Then
            With BTN_SelectSourceDB
                If .Enabled And .Visible Then .Focus()
            End With
        End If

        Call CheckAddEnable()
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

	End Sub

    Private Sub OPT_SourceDBType_CurrentModel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_SourceDBType_CurrentModel.CheckedChanged

		' Make Sure the model is saved before allowing it to be a souce of data.
        Dim SaveFlag As Boolean
        Dim result As Integer

		BTN_SelectSourceDB.Enabled = False
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

		Call ClearSourceDBInfo()

		' Only a saved, named model can be a copy source, because the sections are read from its
		' saved file.
		If ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedDoNotEraseOutput Or ModelSavedFlag = ModelSaveFlagEnum.modelNotSavedEraseOutputRequired Or ToUpperAFT(ProjectName) = "UNTITLED" Then
            result = ShowMessage("The current model has changes that have not been saved. Only saved model sections can be added. Do you want to save your model now?", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
			If result = System.Windows.Forms.DialogResult.Yes Then
                Call SaveProjectDialog(SaveFlag, True)
            End If

			' If the user declined, or the save left the project untitled, the option falls back
			' to external databases. Checking that option runs its own handler, which clears the
			' source information.
			If result = System.Windows.Forms.DialogResult.No Or ToUpperAFT(ProjectName) = "UNTITLED" Then
				OPT_SourceDBType_AvailableExt.Checked = True
				Exit Sub
			End If
		End If

		LBL_SourceDBFileName.Text = ProjectPathName
		LBL_SourceDBTitle.Text = "Current " & AppName & " Model"

		' -2 marks the current model as the source rather than an index into the available lists.
		SourceDBNum = -2

		Call LoadSourceDBInfo()

        Call CheckAddEnable()
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub

	Private Sub OPT_SourceDBType_LocalUDB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_SourceDBType_LocalUDB.CheckedChanged
		' copy from local UDB

		BTN_SelectSourceDB.Enabled = False
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

		Call ClearSourceDBInfo()

		LBL_SourceDBFileName.Text = EngDBFilename(2)	' entry 2 is the local user defined db that contains all types of data.  position 1 in the local list is pipe material data only.
		LBL_SourceDBTitle.Text = EngDBDescription(2)

		' Unlike the current-model case, this is a positive index into the EngDB arrays.
		SourceDBNum = 2

		Call LoadSourceDBInfo()

        Call CheckAddEnable()
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
	End Sub

	Private Sub OPT_SourceDBType_Other_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_SourceDBType_Other.CheckedChanged

		' code developed when originally analyzing the tools.
		' effectively just calls the existing open dialog function
		' this is selected by clicking on the Select Other DB Radio Button
		BTN_SelectSourceDB.Enabled = False
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

		BTN_SelectSourceDB.Enabled = True
		BTN_TransferItems_Copy.Enabled = False
		BTN_TransferItems_Move.Enabled = False

		Call ClearSourceDBInfo()
		With BTN_SelectSourceDB
			If .Enabled And .Visible Then .Focus()
		End With


        Call CheckAddEnable()
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

	End Sub

#End Region

#End Region
End Class
