' Button handlers for a system-properties dialog that builds the project's fluid list in the
' TVW_ProjectFluids tree from the LVW_AvailableFluids list. They also save a copy of the standard
' fluid to the fluid database, load Chempak mixtures from an .aro file, open the mixture editors
' and close the dialog. Which database option button is checked decides how fluids are added: the
' standard database holds a single fluid in COMPDATA.SystemData.ProjectFluid(1), while Chempak and
' Refprop fluids accumulate as separate tree nodes. OK validates through DataOnCloseOK before
' transferring data, and Cancel restores SystemData from the SaveSystemData snapshot. Option
' Compare Text makes the string comparisons here, such as fluid names, case-insensitive.
Option Compare Text

Partial Friend Class SystemPropertiesForm_Arrow
	Inherits System.Windows.Forms.Form
    ' Does the work for this form

    '*********************************************************************
    ' Description: This procedure adds a fluid from the available list
    ' view box to the treeview list control
    '**********************************************************************
	Private Sub BTN_Add_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Add.Click
		
		
		' Every branch reads LVW_AvailableFluids.SelectedItems.Item(0), so the handler expects one
		' available fluid to be selected. Which branch runs depends only on the checked database
		' option, and with none checked nothing happens.
		Dim IsChempakFluid As Boolean
		Dim newnode As System.Windows.Forms.TreeNode
		Dim q As Integer
		Dim errormessage As String
		Dim response As System.Windows.Forms.DialogResult
		Dim TreeNode As System.Windows.Forms.TreeNode
		Dim tvTreeNode As System.Windows.Forms.TreeNode
		If GlobalMod.EXE_Mode Then On Error Resume Next
		
		
		' The standard database allows one project fluid, the tree's first node. Picking that same
		' name again (case-insensitive) is a no-op. Picking another name asks to replace it, and
		' answering No leaves the tree unchanged.
		If OPT_Database_RENVEVIAStandard.Checked Then
			
			'ADD THE CUSTOM FLUID
			If TVW_ProjectFluids.Nodes.Count > 0 Then
				If LVW_AvailableFluids.SelectedItems.Item(0).Text = TVW_ProjectFluids.Nodes.Item(0).Text Then Exit Sub
				errormessage = "If you add the fluid '" & LVW_AvailableFluids.SelectedItems.Item(0).Text & "' you must first remove the previous fluid '" & TVW_ProjectFluids.Nodes.Item(0).Text & "'. Would you like '" & TVW_ProjectFluids.Nodes.Item(0).Text & "' removed?"
				response = COMMON.ShowMessage(errormessage, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
				If response = System.Windows.Forms.DialogResult.No Then Exit Sub
				
				' RemoveFluid works on the selected node, so node 0 is selected first to make it
				' the one removed.
				TVW_ProjectFluids.SelectedNode = TVW_ProjectFluids.Nodes.Item(0)
				RemoveFluid()
			End If
			
			' The old fluid data is cleared before the new node is added, so SetUpCustomFluidData
			' fills a blank record instead of one mixed with the previous fluid.
			Call SetFluidToNone() 'CLEAR FLUID DATA
			' This branch passes the list item's ImageKey as the third argument, while the Chempak
			' and Refprop branches pass the item's Tag, which they also test with
			' Nodes.ContainsKey to catch duplicates.
			newnode = CommonControls.AddNodeToTreeView(TVW_ProjectFluids, "", LVW_AvailableFluids.SelectedItems.Item(0).ImageKey, LVW_AvailableFluids.SelectedItems.Item(0).Text, -1, Nothing)
            newnode.Tag = LVW_AvailableFluids.SelectedItems.Item(0).Tag
			' After the removal above, node 0 is the new node, so its text names the fluid loaded
			' into ProjectFluid(1). The call can also return a value in q.
			With TVW_ProjectFluids.Nodes.Item(0)
				Call SetUpCustomFluidData(.Text, COMPDATA.SystemData.ProjectFluid(1), 0, q)
			End With
			
			Call ResetStateAndEnthalpyModels() 'CAUSES A CHECK OF PHASE MODELS
			
			LVW_AvailableFluids.SelectedIndices.Clear() 'DESELECT ALL FLUIDS FROM CHEMPAK LIST.
            TVW_ProjectFluids.SelectedNode = newnode
            ' The NodeClick handler is called directly with a synthetic left click, so the form
            ' refreshes as if the user had clicked the new node.
            TVW_ProjectFluids_NodeClick(TVW_ProjectFluids, New System.Windows.Forms.TreeNodeMouseClickEventArgs(newnode, Windows.Forms.MouseButtons.Left, 1, 0, 0))
            LoadArrowFluidCombos()
            newnode = Nothing
			
			
		ElseIf OPT_Database_Chempak.Checked Then
			' Errors in the Chempak branch are ignored whatever EXE_Mode is set to.
			On Error Resume Next
			Err.Clear()
			'ADD THE CHEMPAK FLUID
			If GlobalMod.DemoType = 1 Or GlobalMod.DemoType = 3 Then
                If IsChempakDemoFluid(LVW_AvailableFluids.SelectedItems.Item(0).Text) = False Then
                    errormessage = "Demo Option 1 only accepts the following Chempak fluids:" & vbCrLf & vbCrLf & DemoChempakFluidList
                    COMMON.ShowMessage(errormessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    Exit Sub
                End If
			End If
			'We cannot allow duplicate chempak fluids within one solution scenario
			If TVW_ProjectFluids.Nodes.ContainsKey(LVW_AvailableFluids.SelectedItems.Item(0).Tag) Then
                errormessage = "This fluid has already been added to the project."
                COMMON.ShowMessage(errormessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
			End If 'TVW_ProjectFluids.Nodes.ContainsKey(LVW_AvailableFluids.SelectedItems.Item(0).Tag)

            newnode = CommonControls.AddNodeToTreeView(TVW_ProjectFluids, "", LVW_AvailableFluids.SelectedItems.Item(0).Tag, LVW_AvailableFluids.SelectedItems.Item(0).Text, -1, Nothing)
            TVW_ProjectFluids.SelectedNode = newnode
            newnode.EnsureVisible()
            ' A new alias is registered under the node's display text so the fluid can be given an
            ' alias later.
            AddNewAlias((newnode.Text))
            newnode = Nothing
			
		ElseIf OPT_Database_RefProp.Checked Then
			' The same steps as the Chempak branch, without the demo restriction.
			On Error Resume Next
			Err.Clear()
			'We cannot allow duplicate Refprop fluids within one solution scenario
			If TVW_ProjectFluids.Nodes.ContainsKey(LVW_AvailableFluids.SelectedItems.Item(0).Tag) Then
                errormessage = "This fluid has already been added to the project."
                COMMON.ShowMessage(errormessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                Exit Sub
			End If
            newnode = CommonControls.AddNodeToTreeView(TVW_ProjectFluids, "", LVW_AvailableFluids.SelectedItems.Item(0).Tag, LVW_AvailableFluids.SelectedItems.Item(0).Text, -1, Nothing)
            TVW_ProjectFluids.SelectedNode = newnode
            newnode.EnsureVisible()
            AddNewAlias((newnode.Text))
            newnode = Nothing
		End If
	End Sub
	
    ''' <summary>
    ''' Fills the passed fluid object in place from the tree's single standard fluid. The alias
    ''' falls back to the fluid name when none is registered, and any mixture data is cleared.
    ''' </summary>
    Private Sub SaveStandardFluid(ByRef LocalFluidObj As CFluid)
        If GlobalMod.EXE_Mode Then On Error Resume Next

        With LocalFluidObj
            .FluidName = TVW_ProjectFluids.Nodes.Item(0).Text
            .FluidNameAlias = GetAliasName(.FluidName)
            .ClearAllMixtures()
        End With
	End Sub
	
    ''' <summary>
    ''' Acts only when the standard database is selected. It saves a writable copy of
    ''' ProjectFluid(1) under a name that is not yet in use in the fluid database.
    ''' </summary>
    Private Sub BTN_AddToDatabase_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_AddToDatabase.Click
        Dim CustomFluidObj As CFluid
        Dim response As System.Windows.Forms.DialogResult
        Dim q As Integer
        Dim FluidName As String
        Dim errormessage As String
        Dim NameExists As Boolean
        Dim newnameform As NameForm


        If OPT_Database_RENVEVIAStandard.Checked Then
            FluidName = TVW_ProjectFluids.SelectedNode.Text
            ' An index above 0 means the name is already taken, so the user is prompted until
            ' GetCustomFluidIndex returns 0. NameExists turning True ends the loop, and Cancel
            ' leaves the handler. For example, if "Water" is taken the prompt suggests "Water_1".
            ' If that is taken too, the next prompt suggests "Water_1_1".
            If GetCustomFluidIndex(FluidName) > 0 Then
                NameExists = False
                Do While NameExists = False
                    newnameform = New NameForm
                    newnameform.Text = "Fluid Name"
                    newnameform.TXT_Name.Text = FluidName & "_1"
                    If newnameform.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                        FluidName = newnameform.TXT_Name.Text
                        If GetCustomFluidIndex(FluidName) = 0 Then
                            NameExists = True
                        End If
                    Else
                        Exit Sub
                    End If
                Loop
            End If
            errormessage = "Do you want to add " & FluidName & " to the fluid database?"
            response = COMMON.ShowMessage(errormessage, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            If response = System.Windows.Forms.DialogResult.Yes Then

                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

                CustomFluidObj = Nothing
                CustomFluidObj = New CFluid
                With CustomFluidObj
                    ' The copy comes from ProjectFluid(1), not from the tree node. An empty
                    ' FluidName there means no fluid is loaded, so the user is told and nothing is
                    ' added.
                    If EmptyString(COMPDATA.SystemData.ProjectFluid(1).FluidName) = False Then
                        .CopyMeFromFluidData(COMPDATA.SystemData.ProjectFluid(1), False, False)
                        .FluidName = FluidName
                        .FluidReadOnly = False
                        .FluidType = 1
                    Else
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                        errormessage = "Could not find fluid in database."
                        COMMON.ShowMessage(errormessage, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                        Exit Sub
                    End If
                End With

                AddCustomFluid(CustomFluidObj)

                ' The available list is reloaded so the new database entry appears in it at once.
                LoadFluidsIntoList(1, LVW_AvailableFluids, False)
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

            End If
        End If
    End Sub

	
	Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
		
		
		If GlobalMod.EXE_Mode Then On Error Resume Next
		
		
		' Usage type 1 restores the snapshot and, when ambient pressure comes from a table,
		' rebuilds that table's solver-unit arrays from the restored data. Usage type 2 only
		' restores, and other values restore nothing.
		Select Case mvarFormUsageType
			Case 1
				SystemData.CopyMeFrom(SaveSystemData)
				If SystemData.AmbientPressureVariation = AmbientPressureVariationEnum.UseTable Then
					Call SystemData.AmbientPressureTable.SetupArraysInSolverUnits(-1, -1, -1)
				End If
			Case 2
				Call SystemData.CopyMeFrom(SaveSystemData)
		End Select
		
		Call UnloadFormObjects()
		
		' Cancelled is set before closing so code reading it after the dialog knows the changes
		' were discarded.
		Cancelled = True
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
		
	End Sub
	
	
	Private Sub BTN_CreateMixture_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_CreateMixture.Click
		
		Dim MixtureForm As CreateMixtureForm
		
		MixtureForm = New CreateMixtureForm
		MixtureForm.Text = "Create Mixture"
		
		' The mixture form gets a reference to this form and an empty temporary fluid, and
		' EditMode False tells it to create a mixture rather than edit one.
		With MixtureForm
            .FORM_SystemProperties = Me
			.EditMode = False
			.Text = "Create Mixture"
			.TempMixFluid = New CFluid
		End With
		
		SetupMixtureForm(MixtureForm)
		MixtureForm.ShowDialog()
		
	End Sub
	
	
	Private Sub BTN_EditFluids_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_EditFluids.Click
		
		Dim Fm As FluidEditListForm
		If GlobalMod.EXE_Mode Then On Error Resume Next
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		
		Fm = New FluidEditListForm
		Fm.ShowDialog()
		
		LoadFluidsIntoList(1, LVW_AvailableFluids, False)
		
	End Sub
	
    ''' <summary>
    ''' Needs a selected tree node, whose text names the mixture being edited.
    ''' </summary>
    Private Sub BTN_EditMixture_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_EditMixture.Click

        Dim MixtureForm As CreateMixtureForm


        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        MixtureForm = New CreateMixtureForm
        MixtureForm.FORM_SystemProperties = Me
        MixtureForm.Text = "Edit Mixture"
        SetupMixtureForm(MixtureForm)
        With MixtureForm
            .EditMode = True
            'the next line changed 3/21/2010 to remove parenthetical alias.
            .TXT_NewMixtureName.Text = RemoveEndParentheticalString(TVW_ProjectFluids.SelectedNode.Text)
            .SetupEditMixtures()
        End With
        ' The cursor is reset before ShowDialog because the modal dialog blocks until the user
        ' closes it.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        MixtureForm.ShowDialog()

    End Sub
	
	
	Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
		
		Call Get_Help(551)
		
		' Focus goes back to OK only when it can take focus, that is when it is visible and
		' enabled.
		With BTN_OK
			If .Visible = True And .Enabled = True Then .Focus()
		End With
		
	End Sub
	
	
	''' <summary>
	''' Reads the "[FLUID DATA" section of a chosen .aro file and offers its Chempak mixtures in a
	''' checklist. Each checked mixture not already in the project is added to the tree. Errors are
	''' ignored throughout the handler.
	''' </summary>
	Private Sub BTN_LoadFromFile_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_LoadFromFile.Click

        On Error Resume Next

        Dim filenum As Integer
        Dim LoadForm As SameAsOtherMixture
        Dim nummix As Integer
        Dim response As System.Windows.Forms.DialogResult
        Dim strin As String
        Dim strout As String
        Dim starti As Integer
        Dim errormessage As String
        Dim fluidindex As Integer
        Dim c As Integer
        Dim numFluids As Integer
        Dim i As Integer
        Dim treenode As System.Windows.Forms.TreeNode
        Dim fluidtype As Integer
        Dim numptnewfluids As Integer
        Dim fluidlist() As CFluid
        Dim message As String
        Dim alb As AFTCheckedListBox
        Dim index As Integer
        Dim NumFluidsLoaded As Integer
        Dim titlestr As String
        Dim numberOfFluids As Integer
        Dim tempstr As String
        Dim fluidDatabaseSource As Integer
        Dim fn As String
		
		With MDI_Form.CMDialogOpen
            .Title = "Load Fluids From File"
            .Filter = "Arrow (*.aro)|*.aro|All (*.*)|*.*"
            .DefaultExt = ARROWEXT
            .FileName = "*." + ARROWEXT
            .ShowDialog()
		End With
		' Error number 2 from the open dialog leaves silently. Any other error is reported through
		' CMDialogErrorCheck.
		If Err.Number = 2 Then Exit Sub
		If Err.Number Then
			message = "The following error occurred while reading file:" & vbCrLf & vbCrLf & Space(6) & CMDialogErrorCheck(Err.Number)
			COMMON.ShowMessage(message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
			Exit Sub
		End If 
		
        fn = MDI_Form.CMDialogOpen.FileName
        'check for an existing file name
        If FileExists(fn) Then
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            filenum = FreeFile()
            FileOpen(filenum, fn, OpenMode.Input)
        Else
			Exit Sub
		End If
		
		If GlobalMod.EXE_Mode Then On Error Resume Next

		titlestr = "[FLUID DATA"
		' LoadHeadingData locates the section by its title and returns how many entries it holds.
		' A count of 0 ends the load with a message.
		Call LoadHeadingData(filenum, titlestr, numberOfFluids, True, False)
		If numberOfFluids = 0 Then
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			message = "There is no fluid data in that file."
			COMMON.ShowMessage(message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
			FileClose(filenum)
			Exit Sub
		End If
		
		
		' GetInputLine finds a line by its label and sets starti above 0 when it is found. The
		' source starts at -1, so a missing line fails the check just as any value other than 2
		' does.
		fluidDatabaseSource = - 1
		message = "Fluid Database Source"
		Call GetInputLine(message, starti, strin, strout)
		If starti > 0 Then fluidDatabaseSource = CInteger(strin, False)
		If fluidDatabaseSource <> 2 Then
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			message = "This file does not contain any Chempak fluids in the base scenario."
			COMMON.ShowMessage(message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
			FileClose(filenum)
			Exit Sub
		End If
		message = "Number of Fluids"
		Call GetInputLine(message, starti, strin, strout)
		If starti > 0 Then
			numFluids = CInt(strin)
		Else
			numFluids = 0
		End If
		
		If numFluids <= 0 Then
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			message = "This file does not contain any Chempak fluids in the base scenario."
			Call ShowMessage(message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
			FileClose(filenum)
			Exit Sub
		End If
		' The array has numFluids + 1 slots, and slot 0 goes unused, so slot n matches the file's
		' "Fluid n" line.
		ReDim fluidlist(numFluids)
		LoadForm = New SameAsOtherMixture
		With LoadForm.LST_LoadMixures
			.BindStart()
			' Each "Fluid n" line that is present is parsed. Only fluids with at least one Chempak
			' component are listed, and the array slot is stored as the item value. For example,
			' if a file holds 3 fluids and only Fluid 2 is a mixture, the list gets one item whose
			' value is 2.
			For fluidindex = 1 To numFluids
				tempstr = "Fluid " & CStr(fluidindex)
                Call GetInputLine(tempstr, starti, strin, strout)
                If starti > 0 Then
                    c = 1
                    fluidlist(fluidindex) = New CFluid
                    fluidlist(fluidindex).ParseData(strin, False, False)
                    If fluidlist(fluidindex).CPNumFluidsInMixture > 0 Then
                        alb = LoadForm.LST_LoadMixures
                        alb.AFTListAdd(fluidlist(fluidindex).FluidName, fluidindex)
                        alb = Nothing
                    End If 'fluidlist(fluidindex).CPNumFluidsInMixture > 0
                End If
            Next fluidindex
            .BindEnd()
            ' With no mixtures in the file, the list form, the file and the parsed fluids are all
            ' released before leaving.
            If .Items.Count = 0 Then
                System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                message = "This file does not contain any Chempak mixtures in the base scenario."
                Call ShowMessage(message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                LoadForm.Close()
                FileClose(filenum)
                For i = 1 To numFluids
                    fluidlist(i) = Nothing
                Next i
                fluidlist = Nothing
                Exit Sub
            End If

        End With

		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        LoadForm.ShowLoadFromFile(Me)
        LoadForm.ShowDialog()

        If LoadForm.DialogResult = System.Windows.Forms.DialogResult.OK Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            'Add all previously existing chempak fluids to the count
            NumFluidsLoaded = 0
            ' Top-level nodes whose SysPropFluidType is 1 are counted first, so that the loaded
            ' mixtures are numbered after the fluids already in the project.
            For Each treenode In TVW_ProjectFluids.Nodes

                If treenode.Parent Is Nothing Then 'If a parent node
                    fluidtype = SysPropFluidType(treenode.Tag)
                    If fluidtype = 1 Then NumFluidsLoaded += 1
                End If
            Next treenode
            alb = LoadForm.LST_LoadMixures
            For c = 0 To alb.Items.Count - 1
                ' Each checked mixture not yet in the project receives the next number. For
                ' example, with 2 such fluids already present and two new mixtures checked, they
                ' become CPMixtureNumber 3 and 4. A name already in the project is reported and
                ' does not use up a number.
                If alb.GetItemChecked(c) Then
                    fluidindex = CType(LoadForm.LST_LoadMixures.Items(c), AFTListItem).Value
                    If FluidAlreadyInProject(fluidlist(fluidindex).FluidName) = False Then
                        NumFluidsLoaded += 1
                        fluidlist(fluidindex).CPMixtureNumber = NumFluidsLoaded
                        AddFluidToTree(fluidlist(fluidindex))
                    Else
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
                        message = fluidlist(fluidindex).FluidName & " is already in the project in the base scenario."
                        Call ShowMessage(message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
                    End If 'FluidAlreadyInProject
                End If 'alb.GetItemChecked(c)
            Next c
            alb = Nothing
        End If

        ' This cleanup runs whether the user confirmed or cancelled the checklist.
        LoadForm.Close()

		FileClose(filenum)
		For i = 1 To numFluids
			fluidlist(i) = Nothing
		Next i
		fluidlist = Nothing
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

	
    ''' <summary>
    ''' The steps run in a required order: validate, clear the output windows, then transfer data.
    ''' Failed validation, nomdata, or Cancelled set during the transfer each leave the dialog open.
    ''' </summary>
    Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click

        Dim nomdata As Boolean
        Dim pconly As Boolean

        If GlobalMod.EXE_Mode Then On Error Resume Next

        Cancelled = False
        If Not DataOnCloseOK() Then Exit Sub 'Datachk returns true if form data is OK
        Call ClearOutputWindows(False, True, True, nomdata, True)
        If nomdata = True Then Exit Sub

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Call TransferSystemData(SystemPropertiesDataBlock.ALL)

        If Cancelled = True Then Exit Sub
        Call ChangeAllSourceJunctions()
        ' FORMMDI(2) records whether every fluid is now defined.
        FORMMDI(2) = IsFluidAllDefined
        ' If the model data window is showing, its list is refilled now. Otherwise
        ' WorkspaceChangeFlag marks the workspace for a later refresh.
        If FORMMDI.PrimaryWindowActive = GlobalMod.PrimaryWindowEnum.MODEL_DATA_WINDOW Then
            FillGeneralList()
        Else
            WorkspaceChangeFlag = True
        End If
        ' The model is flagged unsaved with output erase required, because fluid and system data
        ' changes make earlier output stale.
        ModelSavedFlag = GlobalMod.ModelSaveFlagEnum.modelNotSavedEraseOutputRequired
        Call UnloadFormObjects()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

	''' <summary>
	''' Runs each field check in turn, even after one fails, with every check able to set
	''' error_Renamed or clear CloseFormFlag. It returns False if either happened.
	''' </summary>
	Friend Function DataOnCloseOK() As Boolean
        'Called by the OK button Click

		Dim error_Renamed As Boolean
		If GlobalMod.EXE_Mode Then On Error Resume Next
		DataOnCloseOK = True
		CloseFormFlag = True 'Assume this form will close after the checks
		error_Renamed = False
		
		Call CheckSpecWinPressure(TXT_AtmosphericPressure, CMB_AtmosphericPressureUnits, "Atmospheric Pressure", error_Renamed, True)
		
		Call CheckSpecWinPressure(TXT_STPPressure, CMB_STPPressureUnits, "Pressure", error_Renamed, True)
		
		Call CheckSpecWinTemperature(TXT_STPTemperature, CMB_STPTemperatureUnits, error_Renamed)
		
		' The laminar value is checked against the turbulent box's current text, parsed with
		' CommonNumbers.CSingle, so the two Reynolds numbers are validated as a pair.
		Call CheckParameterMagnitude(TXT_Laminar, "Laminar Reynolds Number", 0, 1, CommonNumbers.CSingle(TXT_Turbulent.Text, False, False), 1, error_Renamed, False)
		Call CheckParameterMagnitude(TXT_Turbulent, "Turbulent Reynolds Number", 0, 1, 1, 2, error_Renamed, False)
        Call CheckParameterMagnitude(TXT_SpecificHeatRatio, "Specific Heat Ratio", 1, 1, 1, 2, error_Renamed, False)

        Call CheckParameterMagnitude(TXT_Z, "Compressibility Factor (Z)", 0, 1, 1, 2, error_Renamed, False)

        ' CloseFormFlag is set True at the start, so a check that clears it also fails the result.
        If CloseFormFlag = False Then error_Renamed = True

        If error_Renamed = True Then DataOnCloseOK = False

    End Function
	
	
	
    ' Gets the alias name from fluid name which is the chempak name
	'
    Private Function GetAliasName(ByRef FullFluidName As String) As String
		
		Dim found As Boolean
		Dim i As Integer
		
		found = False
		For i = 1 To NumFluidAlias
			If CPFluidName(i) = FullFluidName Then
				found = True
				Exit For
			End If
		Next i
		If found Then
			GetAliasName = CPFluidNameAlias(i)
		Else
			GetAliasName = FullFluidName
		End If
		
	End Function
	
	
    ' Resets the alias for the current chempak fluid selected
	'
	Private Sub BTN_ResetAlias_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ResetAlias.Click
		
		' The alias box's Tag holds the fluid's own name. Resetting copies it back into the text
		' and stores it as the alias under that name. A disabled box means no fluid is selected,
		' and nothing changes.
		With TXT_Alias
			If .Enabled = True Then
				.Text = CStr(.Tag)
				Call SetAliasName(.Tag, .Text)
			End If
		End With
		
	End Sub
	
    Private Sub BTN_SameAsParent_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SameAsParent.Click
        ' The cmData menu opens directly below the button, its y offset being the button's height.
        ' The cast assumes the sender is a Button.
        cmData.Show(CType(eventSender, Control), 0, CType(eventSender, Button).Height)
    End Sub

    Private Sub BTN_Search_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Search.Click
        If GlobalMod.EXE_Mode Then On Error Resume Next

        ' Focus returns to the list after the search so the user can act on the result with the
        ' keyboard.
        SearchChempak(LVW_AvailableFluids)
        LVW_AvailableFluids.Focus()

    End Sub


	Private Sub BTN_Remove_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Remove.Click
		
		Dim message As String
		Dim response As System.Windows.Forms.DialogResult
		
		' Without a selected node there is nothing to delete, so the user is told and the handler
		' returns.
		If TVW_ProjectFluids.SelectedNode Is Nothing Then
			message = "No fluid is selected. Cannot remove."
			response = COMMON.ShowMessage(message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
			'no currently selected node. Exit.
			Exit Sub
		End If 'TVW_ProjectFluids.SelectedNode Is Nothing
		message = "Delete " & TVW_ProjectFluids.SelectedNode.Text & " from model?"
		' Button2 makes No the default answer, so pressing Enter does not delete.
		response = COMMON.ShowMessage(message, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, Me, -1, Windows.Forms.MessageBoxDefaultButton.Button2, Nothing)
		If response = System.Windows.Forms.DialogResult.Yes Then
			' Both buttons are disabled after the removal, since they act on a selected fluid.
			Call RemoveFluid()
			BTN_Remove.Enabled = False
            BTN_AddToDatabase.Enabled = False
        End If

    End Sub

End Class
