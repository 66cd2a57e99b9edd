' Edits the model data display preferences held in COMPDATA.MDPref, along with each pipe's and
' junction's ShowInModelData flag. On load, the form fills its lists and combos from the current
' settings and keeps the original MDPref in SaveMDPrefStructure. The pipe and junction parameter
' lists can be reordered from the keyboard. The junction type combo swaps the parameter list
' shown, storing the outgoing type's choices first, and ActiveJctType records which type the list
' belongs to. Preferences can be reloaded from a .dat file, a database-linked file or the INI
' file. Transfer_ModelData writes the controls back into MDPref and the object arrays.
Partial Friend Class InputPreferenceForm
	Inherits System.Windows.Forms.Form
	
	Private Sub CMB_JunctionTypes_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_JunctionTypes.SelectedIndexChanged
		Dim Cancel As Boolean
		Dim JctType As Integer
		
		'Store modeling data parameters (based on model data type)
		If ActiveJctType > 0 Then
			TransferJctMDParams(ActiveJctType)
		End If
		
		'MultiSelect Controls
		JctType = CMB_JunctionTypes.SelectedItem.value
		ActiveJctType = JctType
		' Refills LST_JctInputs with the parameters for the new type, using the JctSpecificStart
		' and JctSpecificEnd range.
		AllJctTypeObj.FillMDSelection(LST_JctInputs, JctType, JctSpecificStart, JctSpecificEnd)
		
	End Sub
	
	Friend Sub ArrangeForm()

		' Applies the shared form styling before the layout tweak below.
		CommonControls.SetFormStyles(Me, (0))

        ' The force sets option is hidden, and Transfer_ModelData always writes ShowForceSets as 0
        ' to match. The bill of materials checkbox moves up into its slot so no gap is left.
        CHK_ShowForceSets.Visible = False
        CHK_BillOfMaterials.Top = CHK_ShowForceSets.Top
    End Sub
	
	Private Sub InputPreferenceForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		Dim KeyCode As Integer = eventArgs.KeyCode
		Dim Shift As Integer = eventArgs.KeyData \ &H10000
		Dim ScenarioName As String
		Dim ScenarioID As Integer
		
		' In EXE mode any runtime error in this handler is skipped and execution resumes at the
		' next statement.
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		'Don't allow Control-K to shift left (to avoid confusion with Control-K when in editor)
		If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then
			Exit Sub
		End If
		
		'38 is up arrow, 40 is down arrow, 46 is delete, 112 is F1
        If eventArgs.Modifiers = (System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) And eventArgs.KeyCode = System.Windows.Forms.Keys.Up Then 'Up arrow - move selected pipe up one
            With LST_PipeInputs
                ' Index 0 is already at the top, and -1 means nothing is selected, so only a
                ' selected item below the top is moved.
                If .SelectedIndex > 0 Then
                    ' The name and ID are read before RemoveAt, because removing the item changes
                    ' the current selection.
                    ScenarioName = LST_PipeInputs.AFTListSelectedNameText
                    ScenarioID = LST_PipeInputs.AFTListSelectedValue
                    .AFTList.RemoveAt(.SelectedIndex)
                    .AFTListInsert((.SelectedIndex), ScenarioName, ScenarioID)
                    .SelectedIndex = .SelectedIndex
                    KeyCode = 0
                End If
            End With
            With LST_JctInputs
                If .SelectedIndex > 0 Then
                    ScenarioName = LST_JctInputs.AFTListSelectedNameText
                    ScenarioID = LST_JctInputs.AFTListSelectedValue
                    .AFTList.RemoveAt(.SelectedIndex)
                    .AFTListInsert((.SelectedIndex), ScenarioName, ScenarioID)
                    .SelectedIndex = .SelectedIndex
                    KeyCode = 0
                End If
            End With
        ElseIf eventArgs.Modifiers = (System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) And eventArgs.KeyCode = System.Windows.Forms.Keys.Down Then 'Down arrow - move selected pipe down one
            With LST_PipeInputs
                ' With 5 items, only indices 0 to 3 pass this test.
                If .SelectedIndex >= 0 And .SelectedIndex < .AFTList.Count - 1 Then
                    ScenarioName = LST_PipeInputs.AFTListSelectedNameText
                    ScenarioID = LST_PipeInputs.AFTListSelectedValue
                    .AFTList.RemoveAt(.SelectedIndex)
                    .AFTListInsert((.SelectedIndex + 2), ScenarioName, ScenarioID)
                    .SelectedIndex = .SelectedIndex + 2
                    KeyCode = 0
                End If
            End With
            With LST_JctInputs
                If .SelectedIndex >= 0 And .SelectedIndex < .AFTList.Count - 1 Then
                    ScenarioName = LST_JctInputs.AFTListSelectedNameText
                    ScenarioID = LST_JctInputs.AFTListSelectedValue
                    .AFTList.RemoveAt(.SelectedIndex)
                    .AFTListInsert((.SelectedIndex + 2), ScenarioName, ScenarioID)
                    .SelectedIndex = .SelectedIndex + 2
                    KeyCode = 0
                End If
            End With
        ElseIf KeyCode = 112 Then 'F1 Pressed
            ' F1 opens help through the same handler as the Help button.
            Call BTN_Help_Click(BTN_Help, New System.EventArgs())
            KeyCode = 0
        End If
	End Sub
	
	Private Sub InputPreferenceForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim DummyItemData As Object
		Dim DummyListIndex As Integer
		Dim DummyListExists As Boolean
		Dim Cancel As Boolean
		Dim field As String
		Dim I As Integer
		Dim DefaultStatus As Integer
		Dim DefaultInput As Integer
		
		'Set visibility to false until form has been sized (prevents flickering)
		Me.Visible = False
		
		' In EXE mode, errors while loading are skipped so the form still opens.
		If EXE_Mode Then
			On Error Resume Next
		End If
		
		' The all-ancestors display option is shown only below BasicMode complexity and when the
		' PAR preference UsePorHs is set.
		OPT_DisplayType_AllAncestors.Visible = (ComplexityLevel < BasicMode And ParForm.PARPref.UsePorHs)
		
		SetFonts(Me)
		
		Cancelled = False
		
		' Captures the preferences as they were on entry, before any edits on this form.
		SaveMDPrefStructure = COMPDATA.MDPref
		
		If Not AFTComboBoxesInitialized Then
			
		End If
		
		If Not AFTListBoxesInitialized Then
			Me.ForeColor = System.Drawing.SystemColors.WindowText
		End If
		
		Call ArrangeForm()
		
		CenterForm(Me)
		
		TAB_Input.SelectedIndex = 0
		
		' The button caption is the application name followed by "Default".
		BTN_AppDefaults.Text = AppName.Trim & " Default"
		'Clear temp model data parameters
		AllJctTypeObj.MakeTempMDSettings(0)
		GeneralPipeDataObj.MakeTempMDSettings()
		
		' Reset before the combo's handler is called below, so that handler does not store
		' junction choices for a type that was never shown.
		ActiveJctType = 0
		JUNCTION.LoadJctTypes(CMB_JunctionTypes, False)
		' With at least one junction type, the first is selected and its handler is called
		' directly so LST_JctInputs gets filled. With no types, the combo and list are disabled,
		' and the empty BindStart/BindEnd pair leaves the list with no items.
		If CMB_JunctionTypes.AFTList.Count > 0 Then
			CMB_JunctionTypes.SelectedIndex = 0
			CMB_JunctionTypes_SelectedIndexChanged(CMB_JunctionTypes, New System.EventArgs())
		Else
			CMB_JunctionTypes.Enabled = False
			LST_JctInputs.BindStart()
			LST_JctInputs.BindEnd()
			LST_JctInputs.Enabled = False
		End If
		
		GeneralPipeDataObj.FillMDSelection(LST_PipeInputs)
		' Pipes and junctions are loaded into the show lists first; SelectPipes and SelectJcts
		' then mark the rows from each object's ShowInModelData flag.
		PIPEMod.LoadPipesIntoList(LST_ShowPipes, False, False, False)
		Call SelectPipes()

        JUNCTION.LoadJctsIntoList(LST_ShowJcts, 0, False, 0, False, False, True, True)
		Call SelectJcts()
		
		' The item order matters: Transfer_ModelData stores the selected index as DataChangeType,
		' so "No Highlight" is 0, "Color" is 1, "Border" is 2 and "Color and Border" is 3.
		CMB_DataChangeType.BindStart()
		CMB_DataChangeType.AFTListAdd("No Highlight", - 1)
		CMB_DataChangeType.AFTListAdd("Color", - 1)
		CMB_DataChangeType.AFTListAdd("Border", - 1)
		CMB_DataChangeType.AFTListAdd("Color and Border", - 1)
		CMB_DataChangeType.BindEnd()
		
		LoadMDFormat()
		
		' Section 9 is the model data preferences section, the same number used for the section
		' header when reading a file. Status 0 disables the database option. Status 1 enables it
		' checked and status 2 enables it unchecked, and both store the database index in the Tag
		' as text for later CInteger reads.
		GetDBDefault(9, DefaultStatus, DefaultInput)
		Select Case DefaultStatus
			Case 0
				CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
				CHK_DB.Enabled = False
			Case 1
				CHK_DB.CheckState = System.Windows.Forms.CheckState.Checked
				CHK_DB.Enabled = True
				CHK_DB.Text = "&Database: " & DatabaseObj(DefaultInput).Description
				CHK_DB.Tag = ToSTR(DefaultInput)
			Case 2
				CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
				CHK_DB.Enabled = True
				CHK_DB.Text = "&Database: " & DatabaseObj(DefaultInput).Description
				CHK_DB.Tag = ToSTR(DefaultInput)
		End Select
		
		' Cleared on each load; when it is -1, Transfer_ModelData rereads from the database even
		' if the status is 1.
		ResetDBFlag = 0
		
		SizeGridGeneric(GRD_DataChangeFormat, 10, 0, False, False)
		
		SizeGridGeneric(GRD_ScenarioColors, 10, 0, False, False)
		
		' At complexity level 100 and above, the load, save and database controls are hidden.
		If ComplexityLevel >= 100 Then 
            BTN_LoadControlFormat.Visible = False
            BTN_SaveControlFormat.Visible = False
            CHK_DB.Visible = False
		End If
		'UPGRADE_WARNING: Screen property Screen.MousePointer has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		'Make form visible (delay to avoid flickering)
		Me.Visible = True
	End Sub
	
	Private Sub GRD_ScenarioColors_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ScenarioColors.BeforeEdit
		' The cancel flag is copied locally and written back to eventArgs at the end, so any path
		' that sets it blocks the edit.
		Dim Cancel As Boolean = eventArgs.Cancel
		Dim Col As Integer = eventArgs.Col
		Dim Row As Integer = eventArgs.Row
		
		'Allow editting of Color cells (column = 1, rows > 0)
		If Col = 1 And Row <> 0 Then
			GRD_ScenarioColors.ComboList = "..."
		Else
			GRD_ScenarioColors.ComboList = ""
			Cancel = True
		End If
		
		eventArgs.Cancel = Cancel
		
	End Sub
	
	Private Sub GRD_ScenarioColors_BeforeMouseDown(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_ScenarioColors.BeforeMouseDown
		Dim X As Single = eventArgs.X
		Dim Y As Single = eventArgs.Y
		' The press height is kept in TopCoord so the DoubleClick handler can tell a click on the
		' header row from a click on a data row.
		TopCoord = Y
		
		With GRD_ScenarioColors
			' Both branches set the same highlight and focus style, so a press anywhere on the
			' grid resets the look that DoubleClick changes.
			If X < .get_ColWidth(0) Then
				.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
				.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Light
			Else
				.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
				.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Light
			End If
		End With
	End Sub
	
	Private Sub GRD_ScenarioColors_CellButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ScenarioColors.CellButtonClick
		Dim Col As Integer = eventArgs.Col

		'Show color dialog when ... button is clicked
		If Col = 1 Then
			BTN_ChangeColor_Click(BTN_ChangeColor, New System.EventArgs())
		End If
	End Sub
	
	Private Sub GRD_ScenarioColors_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GRD_ScenarioColors.DoubleClick
		Dim Row As Integer
		Dim Col As Integer
		
		With GRD_ScenarioColors
			Row = .Row
			Col = .Col
			
			'No response for header cells
			If Row = 0 Then Exit Sub
			
			'No response for double clicking between rows in header
			If TopCoord >= .get_RowHeight(0) Then
				' A double click on the color column moves the cursor to column 0 of the same row,
				' so the whole row is selected before the color dialog opens.
				If Col = 1 Then
					.Col = 0
					.Select(.Row, .Col)
				End If
				
				' The row stays highlighted even without focus while the color dialog is shown.
				.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
				.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
				
				BTN_ChangeColor_Click(BTN_ChangeColor, New System.EventArgs())
			End If
		End With
	End Sub
	
	Private Sub BTN_LoadControlFormat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_LoadControlFormat.Click
		Dim FFN As Integer
		Dim FileName As String
		Dim ReadBuffer As String
		Dim AnomaliesBuffer() As String
		Dim BufferCount As Integer
		Dim DBNum As Integer
		Dim Msg As String
		Dim DialogResult As System.Windows.Forms.DialogResult

        Dim Status As Integer
		Dim UseDatabase As Boolean

		'Show dialog to get filename
		UseDatabase = False
		' The database link is used only if the checkbox is both enabled and checked; otherwise
		' the user picks a file.
		If CHK_DB.Enabled Then
			If CHK_DB.CheckState = System.Windows.Forms.CheckState.Checked Then
				UseDatabase = True
			End If
		End If
		
		If UseDatabase = False Then
			DialogResult = DisplayOpenFileDialog("Recall Model Data Preferences", "Data (*.dat)|*.dat|All (*.*)|*.*", ".dat", "*.dat", Me, Nothing)
			
			If DialogResult <> System.Windows.Forms.DialogResult.OK Then Exit Sub

			'Analyze dialog results
			If Err.Number <> 0 Then
				'What is this error?
				Dim ErrorMessage As New System.Text.StringBuilder
				ErrorMessage.AppendLine("The following error occurred while reading file:")
				ErrorMessage.AppendLine()
				ErrorMessage.Append(StrDup(6, " "))
				ErrorMessage.Append(CMDialogErrorCheck(Err.Number))
				ShowMessage(ErrorMessage.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
				Exit Sub
			End If
			
			'Get filename from dialog
			FileName = FORMMDI.CMDialogOpen.FileName
			
		Else
			'Open file using database link
			DBNum = CInteger(CHK_DB.Tag, False)
			FileName = DatabaseObj(DBNum).CheckDBFileName
		End If

        ' When the file does not exist the handler returns without a message, and the wait cursor
        ' is never set.
        If FileExists(FileName) Then
            'UPGRADE_WARNING: Screen property Screen.MousePointer has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            FFN = FreeFile()
            FileOpen(FFN, FileName, OpenMode.Input, OpenAccess.Default, OpenShare.Shared)
        Else
            Exit Sub
        End If

		' If the reads throw, the Catch closes the file handle and rethrows, so the file is not
		' left open.
		Try
		'Read Model Data section heading
		Call LoadHeadingData(FFN, DatabaseObj(1).GetDBSectionHeader(9, False), BufferCount, False, False)
		
		If BufferCount = 0 Then
			Msg = "The specified file does not contain Model Data Preferences"
			ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
			FileClose(FFN)
			Exit Sub
		End If
		
		Status = 0
		' Reads the preferences from the open file in the current application number format,
		' starting from Status 0.
		MDPrefRead(Status, ReadBuffer, appNumbers.appNumberCurrent, 0)
		Catch
			FileClose(FFN)
			Throw
		End Try
		
		FileClose(FFN)
		
		'Update the pipe selection
		GeneralPipeDataObj.FillMDSelection(LST_PipeInputs)
		
		'Update junction selection
		ActiveJctType = 0
		CMB_JunctionTypes_SelectedIndexChanged(CMB_JunctionTypes, New System.EventArgs())
		
		' LoadMDFormat refreshes the format controls from the newly read preferences.
		LoadMDFormat()
		
		'UPGRADE_WARNING: Screen property Screen.MousePointer has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		
		If BTN_OK.Visible And BTN_OK.Enabled Then
			BTN_OK.Focus()
		End If
	End Sub
	
	Private Sub BTN_UserDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_UserDefault.Click
		Dim Cancel As Integer
		' A Cancel of -1 from CheckINIFile means no usable INI file, so nothing is reloaded.
		CheckINIFile(Cancel)
		If Cancel = -1 Then Exit Sub
        'UPGRADE_WARNING: Screen property Screen.MousePointer has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
		
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
		' After reading the INI preferences, the lists and format controls are refreshed in the
		' same order as after a file load, including the reset of ActiveJctType.
		Read_INI_MDPref(0)
		GeneralPipeDataObj.FillMDSelection(LST_PipeInputs)
		ActiveJctType = 0
		CMB_JunctionTypes_SelectedIndexChanged(CMB_JunctionTypes, New System.EventArgs())
		Call LoadMDFormat()
        'UPGRADE_WARNING: Screen property Screen.MousePointer has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		
		If BTN_OK.Visible And BTN_OK.Enabled Then
			BTN_OK.Focus()
		End If
	End Sub
	
	Private Sub BTN_SelectPipes_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectPipes_All.Click
		' Every selection button calls ListSelect and then refreshes its count label. Only the
		' mode argument changes: -1 for all, 1 for invert, 0 for none, and 2 for the pipes
		' workspace button.
		ListSelect(-1, LST_ShowPipes, True)
		LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_ShowPipes, 0, "Selected:")
	End Sub
	
	Private Sub BTN_SelectPipes_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectPipes_Invert.Click
		ListSelect(1, LST_ShowPipes, True)
		LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_ShowPipes, 0, "Selected:")
	End Sub
	
	Private Sub BTN_SelectPipes_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectPipes_None.Click
		ListSelect(0, LST_ShowPipes, True)
		LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_ShowPipes, 0, "Selected:")
	End Sub
	
	Private Sub BTN_SelectPipes_Workspace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectPipes_Workspace.Click
		ListSelect(2, LST_ShowPipes, True)
		LBL_PipeCount.Text = BuildSelectedItemCountDescription(LST_ShowPipes, 0, "Selected:")
	End Sub
	
	Private Sub BTN_SelectJcts_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectJcts_All.Click
		ListSelect(-1, LST_ShowJcts, True)
		LBL_JctCount.Text = BuildSelectedItemCountDescription(LST_ShowJcts, 0, "Selected:")
	End Sub
	
	Private Sub BTN_SelectJcts_Invert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectJcts_Invert.Click
		ListSelect(1, LST_ShowJcts, True)
		LBL_JctCount.Text = BuildSelectedItemCountDescription(LST_ShowJcts, 0, "Selected:")
	End Sub
	
	Private Sub BTN_SelectJcts_None_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectJcts_None.Click
		ListSelect(0, LST_ShowJcts, True)
		LBL_JctCount.Text = BuildSelectedItemCountDescription(LST_ShowJcts, 0, "Selected:")
	End Sub
	
	Private Sub BTN_SelectJcts_Workspace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectJcts_Workspace.Click
		' The junction workspace button passes mode 3, where the pipe workspace button passes 2.
		ListSelect(3, LST_ShowJcts, True)
		LBL_JctCount.Text = BuildSelectedItemCountDescription(LST_ShowJcts, 0, "Selected:")
	End Sub
	
	Private Sub BTN_SelectPipeParameters_All_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_SelectPipeParameters_All.Click
		' Changing the parameter selection unchecks the database option. Transfer_ModelData then
		' records status 2 and does not reload from the database file.
		If CHK_DB.CheckState = System.Windows.Forms.CheckState.Checked Then
			CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		' Selects every pipe parameter, then updates the count label.
		ListSelect(-1, LST_PipeInputs, True)
		LBL_PipeParamCount.Text = BuildSelectedItemCountDescription(LST_PipeInputs, 0, "Selected:")
	End Sub
	
	Private Sub LST_JctInputs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_JctInputs.SelectedIndexChanged
		' Runs on any change to the junction parameter selection, including changes made by code,
		' so refilling the list can also clear the database checkbox.
		If CHK_DB.CheckState = System.Windows.Forms.CheckState.Checked Then
			CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		LBL_JctParamCount.Text = BuildSelectedItemCountDescription(LST_JctInputs, 0, "Selected:")
	End Sub
	
	Private Sub LST_PipeInputs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_PipeInputs.SelectedIndexChanged
		If CHK_DB.CheckState = System.Windows.Forms.CheckState.Checked Then
			CHK_DB.CheckState = System.Windows.Forms.CheckState.Unchecked
		End If
		LBL_PipeParamCount.Text = BuildSelectedItemCountDescription(LST_PipeInputs, 0, "Selected:")
	End Sub
	
	Private Sub SelectJcts()
		
		Dim I As Integer
		Dim J As Integer
		' Each list item's Value is an index into JctObj; the row is selected when that junction's
		' ShowInModelData is nonzero.
		For I = 0 To LST_ShowJcts.AFTList.Count - 1
			J = LST_ShowJcts.AFTList.Item(I).Value
			'UPGRADE_WARNING: Couldn't resolve default property of object JctObj().ShowInModelData. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			LST_ShowJcts.SetSelected(I, (JctObj(J).ShowInModelData <> 0))
		Next I
	End Sub
	
	Private Sub SelectPipes()
		
		Dim I As Integer
		Dim J As Integer
		' Mirrors SelectJcts for PipeObj; Transfer_ModelData writes the selections back in the
		' same way.
		For I = 0 To LST_ShowPipes.AFTList.Count - 1
			J = LST_ShowPipes.AFTList.Item((I)).Value
			'UPGRADE_WARNING: Couldn't resolve default property of object PipeObj().ShowInModelData. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			LST_ShowPipes.SetSelected(I, (PipeObj(J).ShowInModelData <> 0))
		Next I
	End Sub
	
	'UPGRADE_WARNING: Form event InputPreference.OnLoad has a new behavior. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"'
	
	'UPGRADE_WARNING: Event LST_JctInputs.SelectedIndexChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	
	'UPGRADE_WARNING: Event LST_PipeInputs.SelectedIndexChanged may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	
	Private Sub Transfer_ModelData()
		
		Dim PRow As Integer
		Dim DBNum As Integer
		Dim J As Integer
		Dim DefaultStatus As Integer
		Dim DefaultInput As Integer
		
		' The database status is read again here so a status of 2 can trigger a reload at transfer
		' time.
		GetDBDefault(9, DefaultStatus, DefaultInput)
		If CHK_DB.Enabled Then
			If CHK_DB.CheckState = System.Windows.Forms.CheckState.Checked Then
				'XXXX Read from Database XXXX
				If DefaultStatus = 2 Or ResetDBFlag = -1 Then
					BTN_LoadControlFormat_Click(BTN_LoadControlFormat, New System.EventArgs())
				End If
				' Writes status 1 when checked or 2 when unchecked into section 9 of the linked
				' database entry, matching the statuses read by GetDBDefault.
				DatabaseObj(CInteger(CHK_DB.Tag, False))(9) = 1
			Else
				DatabaseObj(CInteger(CHK_DB.Tag, False))(9) = 2
			End If
		End If
		
		' The active junction type's list selections are stored only when the combo has items and
		' a selection; otherwise only the pipe parameters are stored.
		Call TransferPipeMDParams()
		If CMB_JunctionTypes.AFTList.Count > 0 And CMB_JunctionTypes.SelectedIndex > - 1 Then
			TransferJctMDParams((CMB_JunctionTypes.SelectedItem.Value))
		End If
		
		' Each list's Value gives the PipeObj or JctObj index, and each object's ShowInModelData
		' is set from whether its row is selected.
		For J = 0 To LST_ShowPipes.AFTList.Count - 1
			PRow = LST_ShowPipes.AFTList.Item(J).Value
			'UPGRADE_WARNING: Couldn't resolve default property of object PipeObj().ShowInModelData. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			PipeObj(PRow).ShowInModelData = LST_ShowPipes.GetSelected(J)
        Next J
		
		For J = 0 To LST_ShowJcts.AFTList.Count - 1
			PRow = LST_ShowJcts.AFTList.Item(J).Value
			'UPGRADE_WARNING: Couldn't resolve default property of object JctObj().ShowInModelData. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			JctObj(PRow).ShowInModelData = LST_ShowJcts.GetSelected(J)
        Next J
		
		' If neither display option is checked, MDDisplayType keeps its previous value.
		If OPT_DisplayType_CurrentScenario.Checked Then
			COMPDATA.MDPref.MDDisplayType = MDDisplayTypeEnum.mddisplaytypeCurrentOnly
		ElseIf OPT_DisplayType_AllAncestors.Checked Then 
			COMPDATA.MDPref.MDDisplayType = MDDisplayTypeEnum.mddisplaytypeAncentors
		End If
		
		With GRD_ScenarioColors
			' Row 0 is the header, so a grid with 4 rows gives 3 colors in slots 1 to 3. Slot 0 is
			' allocated but not filled here.
			COMPDATA.MDPref.NumScenarioColors = .Rows - 1
			ReDim COMPDATA.MDPref.ScenarioColors(COMPDATA.MDPref.NumScenarioColors)
			For J = 1 To .Rows - 1
				COMPDATA.MDPref.ScenarioColors(J) = .get_RowData(J)
			Next J
		End With
		
		' In black-and-white mode the stored header colors are left as they were. Otherwise both
		' the header and the fixed column colors take the color shown in TXT_GridHeaderColor.
		If OPT_GridHeaderBW.Checked Then
			COMPDATA.MDPref.ShowGridsBW = True
		Else
			COMPDATA.MDPref.ShowGridsBW = False
			COMPDATA.MDPref.HeaderColor = TXT_GridHeaderColor.BackColor
			COMPDATA.MDPref.FixedColColor = TXT_GridHeaderColor.BackColor
		End If
		
		COMPDATA.MDPref.DataChangeType = CMB_DataChangeType.SelectedIndex
		' TempChangeColor holds the change highlight color picked on this form.
		COMPDATA.MDPref.DataChangeColor = TempChangeColor
		
		' Style 0 means elevations are off, and 1 to 3 follow the option buttons. If the checkbox
		' is checked but no option is checked, the old style is kept.
		If CHK_ShowPipeElev.CheckState = System.Windows.Forms.CheckState.Unchecked Then
			COMPDATA.MDPref.PipeElevStyle = 0
		ElseIf OPT_ShowPipeElev_IntermediateOnly.Checked Then 
			COMPDATA.MDPref.PipeElevStyle = 1
		ElseIf OPT_ShowPipeElev_NonHorizontalOnly.Checked Then 
			COMPDATA.MDPref.PipeElevStyle = 2
		ElseIf OPT_ShowPipeElev_All.Checked Then 
			COMPDATA.MDPref.PipeElevStyle = 3
		End If
		
		If CHK_ShowJctRawData.CheckState = System.Windows.Forms.CheckState.Unchecked Then
			COMPDATA.MDPref.ShowJctRawData = 0
		Else
			COMPDATA.MDPref.ShowJctRawData = 1
		End If
		
		If CHK_ShowDesignAlerts.CheckState = System.Windows.Forms.CheckState.Unchecked Then
			COMPDATA.MDPref.ShowDesignAlerts = 0
		Else
			COMPDATA.MDPref.ShowDesignAlerts = 1
		End If
		
		' Always 0, since ArrangeForm hides the force sets checkbox.
		COMPDATA.MDPref.ShowForceSets = 0
		If CHK_BillOfMaterials.CheckState = System.Windows.Forms.CheckState.Unchecked Then
			COMPDATA.MDPref.IncludeBillOfMaterials = 0
		Else
			COMPDATA.MDPref.IncludeBillOfMaterials = 1
        End If

    End Sub
	
End Class
