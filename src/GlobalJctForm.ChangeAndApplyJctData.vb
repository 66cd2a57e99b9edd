Option Compare Text
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class GlobalJctForm
	Inherits System.Windows.Forms.Form
	
	Private Sub LoadJctsIntoListAndSelect()
		Dim StartCount As Integer
		Dim SaveList(0 To 1) As Integer
		Dim jctType As Integer
		
		' In EXE_Mode a failing statement is skipped and the rest of the routine still runs.
		' Outside it, errors propagate to the caller.
		If EXE_Mode Then On Error Resume Next
		
		''SOS critical check
		If MaxJctIndex = 0 Then Exit Sub
		
		' The count and checked items are taken before the list is reloaded, so that the same
		' selection can be checked again afterwards.
		StartCount = LST_Junctions.AFTList.Count
		CommonControls.SaveItemsInListToArray(LST_Junctions, SaveList, True)
		
		' A value of 0 with the Specific option means all junction types. The final argument of
		' LoadJctsIntoList is True only in this case.
		If (OPT_JunctionTypes_Specific.Checked And CMB_JunctionTypes.AFTListSelectedValue = 0) Then
			jctType = 0
		Else
			jctType = CMB_JunctionTypes.AFTListSelectedValue
		End If
		
		If jctType = 0 Then
			''Junction objects have not been filled.
			JUNCTION.LoadJctsIntoList(LST_Junctions, jctType, False, 0, False, False, True, True)
		Else
			''Junction objects have been filled.
			JUNCTION.LoadJctsIntoList(LST_Junctions, jctType, False, 0, False, False, True, False)
		End If
		CommonControls.SelectItemsInListFromArray(LST_Junctions, SaveList, StartCount, False)
		
		If (OPT_JunctionTypes_Specific.Checked And CMB_JunctionTypes.AFTListSelectedValue = 0) Then
			' The "of" total is every junction (MaxJctIndex) when all types are listed, and the
			' count for the chosen type otherwise.
			LBL_JctCount.Text = CommonControls.BuildSelectedItemCountDescription(LST_Junctions, MaxJctIndex, "Selected:")
		Else
			LBL_JctCount.Text = CommonControls.BuildSelectedItemCountDescription(LST_Junctions, NumberOfComponentTypes(CMB_JunctionTypes.AFTListSelectedValue), "Selected:")
		End If
		
	End Sub
	Private Sub ChangeJctData()
		
		Dim retval As Boolean
		Dim ErrCol, i, j, k, num As Integer
		Dim ScnCnddata As String
		Dim SaveData As String
		Dim ChprocName As String
		Dim InfoFrm As InfoForm
		Dim NumErrors As Integer
		Dim jctType As Integer
		Dim ErrArray(0 To 1) As String
		
		If EXE_Mode Then On Error Resume Next
		
		NumErrors = 0
		
		Dim StartNumErrArray As Integer = 1
		
		For i = 0 To LST_Junctions.AFTList.Count - 1
			
			If (LST_Junctions.GetItemChecked(i)) Then
				
				num = LST_Junctions.AFTList.Item(i).Value
				
				Select Case jcttypeUsage
					Case 0 ' COMMON
						
						' Common mode (jcttypeUsage 0) copies the grid values but collects no
						' error messages.
						retval = JctObj(num).CopyDataFromGrid(JctObj(0), GRD_SpecificJctChanges, jcttypeUsage)
						
					Case 1 ' SPECIFIC, NOT ALL
						
						If JctObj(num).CustomName <> "None" Then
							' The scenario snapshot must be built before CopyDataFromGrid writes
							' the grid values, so that it can be compared with the data built
							' afterwards.
							ScnCnddata = JctObj(num).BuildData(True, False)
						Else
							ScnCnddata = ""
						End If
						
						retval = JctObj(num).CopyDataFromGrid(JctObj(0), GRD_SpecificJctChanges, jcttypeUsage)
						
						If retval = True Then
							NumErrors = NumErrors + JctObj(num).GetNumErrorArray
							' Preserve keeps the errors of earlier junctions while the array grows
							' to the new total.
							ReDim Preserve ErrArray(NumErrors)
							' Each junction's errors are appended after those already collected:
							' ErrCol runs on from StartNumErrArray and is mapped back to the
							' junction's own 1-based error index. Example: the first junction
							' reports 3 errors, which fill ErrArray(1..3) from
							' GetErrorArray(1..3). The next reports 2, so NumErrors becomes 5 and
							' ErrArray(4..5) take GetErrorArray(1..2). ErrArray(0) is never
							' filled.
							For ErrCol = StartNumErrArray To NumErrors
								ErrArray(ErrCol) = JctObj(num).GetErrorArray(ErrCol - (StartNumErrArray - 1))
							Next 
							StartNumErrArray = NumErrors + 1
						End If
					Case 2 ' Existing Junctions
						
						If JctObj(num).CustomName <> "None" Then
							ScnCnddata = JctObj(num).BuildData(True, False)
						Else
							ScnCnddata = ""
						End If
						retval = JctObj(num).CopyDataFromGrid(JctObj(0), GRD_SpecificJctChanges, jcttypeUsage)
						
						If retval = True Then
							NumErrors = NumErrors + JctObj(num).GetNumErrorArray
							ReDim Preserve ErrArray(NumErrors)
							For ErrCol = StartNumErrArray To NumErrors
								ErrArray(ErrCol) = JctObj(num).GetErrorArray(ErrCol - (StartNumErrArray - 1))
							Next 
							StartNumErrArray = NumErrors + 1
						End If
				End Select
				
				''reset the scenario index value if the junction data have been
				''changed(in the grid) for the current scenario
				If (JctObj(num).CustomName <> "None") And (ScnCnddata <> "") Then
					SaveData = JctObj(num).BuildData(True, False)
					' Compares the data before and after the grid copy. If any field differs, the
					' junction no longer matches its named scenario data, so CustomName is reset
					' to "None".
					ChprocName = ScenarioMgr.BuildJctScenarioData(3, ScnCnddata, SaveData, "")
					If Not AreAllFieldsNull(ChprocName, 0) Then
						JctObj(num).CustomName = "None"
					End If
				End If
				
				JctObj(num).ScenarioName = ScenarioMgr.CurrentPathName
				
				''retrieve the junction type for use use in code below
				jctType = JctObj(num).IsJctDefined(False, False)
				
				' Index 0 is the template junction that the grid values are copied from, so only
				' real junctions have their connected pipes updated.
				If num > 0 Then
					For j = 1 To JctObj(num).NumberOfPipes
						k = JctObj(num).PipeIndex(j)
						' A PipeIndex of 0 or less is skipped; only indices above 0 are used to
						' reach PipeObj. Each connected pipe then has its end elevations taken
						' again from its junctions, which may have just changed.
						If k > 0 Then
							PipeObj(k).SetEndElevationsToJcts()
						End If
					Next j
				End If
				
				''also update the jct workspace object
				JctObj(num).GoJunction.InvalidateViews()
				
			End If
			
		Next i
		
		''make sure the model data has not been defined/run
		SetModelDefinedStatus(False, True)
		
		''displays error mesg when data in grid writted back to junctions
		If NumErrors > 0 Then
			' Puts back the normal cursor before the modal error dialog is shown.
			System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
			
			' Removes duplicate messages so each junction's problem is listed once in the dialog.
			Call RemDupsInStrArray(ErrArray, NumErrors, True)
			
			''create new info form
			InfoFrm = New InfoForm
			With InfoFrm
				If .HelpTopic = 0 Then .HelpTopic = 520
				.Text = "Junction Data Change Errors"
				.LBL_Header.Text = "List of Problem Junctions:"
				.ShowDataWithArray(0, 0, ErrArray, NumErrors, True, True)
			End With
			
			InfoFrm.ShowDialog()
		End If
	End Sub
	Private Sub CMB_JunctionTypes_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_JunctionTypes.SelectedIndexChanged
		
		Call UpdateAppliedJcts()
		
	End Sub
	Private Sub GlobalJctForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		Dim KeyCode As Integer = eventArgs.KeyCode
		' Keys keeps its modifier flags above the low 16 bits, so dividing by &H10000 moves them
		' down: Shift gives 1, Control gives 2, Alt gives 4, and these add together when combined.
		Dim Shift As Integer = eventArgs.KeyData \ &H10000
		''******************************************************
		''Purpose: Sets the keys for displaying help and the
		''         template & pipe asociation form.
		''Inputs: KeyCode - key code for current key
		''        Shift - shift state of the keyboard
		''Returns: void
		''
		''Created: 11/94
		''Revised: 5/95, 7/95
		''******************************************************
		
		If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.K Then ''Control K
			''not yet implemented
		ElseIf KeyCode = 112 Then ''F1
			Call BTN_Help_Click(BTN_Help, New System.EventArgs())
			KeyCode = 0
		End If
	End Sub
	Private Sub GlobalJctForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
		Call AddOrRemoveControlBox(Me, False)
		
		''*****************************************
		''sets up the look and feel of the General
		''junction form
		''
		''created: 4/15/98
		''*****************************************
		Call SetFonts(Me)
		
		''initially the change made flag is set to false
		ChangesMade = False
		
		''use existing color for tooltip
		Me.ForeColor = System.Drawing.SystemColors.WindowText
		
		''use default cursor
		System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
		
		LoadFlag = False
		
	End Sub
	Private Sub GRD_SpecificJctChanges_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_SpecificJctChanges.AfterEdit
		Dim CheckedStatus As C1.Win.C1FlexGrid.Classic.CellCheckedSettings
		''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
		'' Sub GRD_SpecificJctChanges_AfterEdit
		' 3/8/2007 Pumps Common Form needs to have CheckedStatus
		' updated/unchecked so that the pattern box will get updated
		' appropriately.
		''
		''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
		
		ColOnFocusGEJct = 0 'Set to clear the flag on edit.
		RowOnFocusGEJct = 0 'Set to clear the flag on edit.
		
		With GRD_SpecificJctChanges
			If JctObj(0).JctType = 17 Then ' pump
				CheckedStatus = .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpChecked, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col)
				Call JctObj(0).JPump.SetGlobalEditGridDependents(GRD_SpecificJctChanges, eventArgs.Row, eventArgs.Col, CheckedStatus)
			End If
		End With
	End Sub
	Private Sub GRD_SpecificJctChanges_ComboCloseUp(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_SpecificJctChanges.ComboCloseUp
		Dim CellTextSave As String
		''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
		'' Sub GRD_SpecificJctChanges_ComboCloseUp
		''
		''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
		
		ColOnFocusGEJct = 0 'Set to clear the flag on edit.
		RowOnFocusGEJct = 0 'Set to clear the flag on edit.
		
		With GRD_SpecificJctChanges
			' When the choice is unchanged, return early so the stored combo text is left as it
			' is.
			If .EditText = .TextMatrix(eventArgs.Row, eventArgs.Col) Then
				Exit Sub
			End If
			
			CellTextSave = .EditText
			' The chosen text is written into the cell first, so that the flexcpText read below
			' gives the new choice.
			.TextMatrix(eventArgs.Row, eventArgs.Col) = .EditText
			
			Select Case .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpTag, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col)
				Case geEditJctGridComboBoxesEnum.geJctShowOnWorkspaceCombo
					geJctShowOnWorkspaceComboText = .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col)
				Case geEditJctGridComboBoxesEnum.geJctInitialPressureCombo
					geJctInitialPressureComboText = .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col)
				Case geEditJctGridComboBoxesEnum.geJctInitialTemperatureCombo
					geJctInitialTemperatureComboText = .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col)
				Case geEditJctGridComboBoxesEnum.geJctConstraintsCombo
					geJctConstraintsComboText = .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col)
				Case geEditJctGridComboBoxesEnum.geJctNotesCombo
					geJctNotesComboText = .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col)
				Case geEditJctGridComboBoxesEnum.geJctCostDBCombo
					geJctCostDBComboText = .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col)
				Case geEditJctGridComboBoxesEnum.geJctEnergyCostDBCombo
					geJctEnergyCostDBComboText = .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col)
				Case geEditJctGridComboBoxesEnum.geJctDesignLimitsCombo
					geJctDesignLimitsComboText = .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpText, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col)
			End Select
			
		End With
		
	End Sub
	Private Sub GRD_SpecificJctChanges_DoubleClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GRD_SpecificJctChanges.DoubleClick
		Dim Row As Integer
		With GRD_SpecificJctChanges
			Row = .Row
			If .IsCollapsed(Row) Then 'Toggle state
				.IsCollapsed(Row) = False
			Else
				.IsCollapsed(Row) = True
			End If
		End With
	End Sub
	Private Sub GRD_SpecificJctChanges_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_SpecificJctChanges.BeforeEdit
		''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
		'' Sub GRD_SpecificJctChanges_BeforeEdit
		''
		''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
		eventArgs.Cancel = False
		Try
			With GRD_SpecificJctChanges
				' Cleared on every edit so that a combo list from the previous cell does not carry
				' over to this one.
				.ComboList = ""
				' Column 1 can always be edited and skips all the checks below.
				If eventArgs.Col = 1 Then ''col 1 gridlines different here.
					''Set to clear the flag on edit.
					ColOnFocusGEJct = 0
					RowOnFocusGEJct = 0
					Exit Sub
				End If
				If (eventArgs.Col <> 1) And (eventArgs.Col <> 2) Then
					eventArgs.Cancel = True
				End If
				' Rows whose RowData is 0 cannot be edited.
				If .RowData(eventArgs.Row) = 0 Then
					eventArgs.Cancel = True
				End If
				
				' Only cells tagged with a combo type can be edited, using the list built from
				' their tag. Other cells are cancelled.
				If .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpTag, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col) <> geEditJctGridComboBoxesEnum.geJctNoCombo Then
					
					Dim TagNum As Integer = 0
					Select Case .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpTag, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col)
						Case geEditJctGridComboBoxesEnum.geJctShowOnWorkspaceCombo
							''Junction Name should always be turned on.  If the user was to turn off the name
							''then the junction would disappear from the screen.
							If JctObj(0).ShowNameNum = 0 Then
								TagNum = 1 ''Single Row
							End If
						Case geEditJctGridComboBoxesEnum.geJctInitialPressureCombo
							''If the original data is in its default, it will have a value of 0, and it has to be
							''overwritten! This isn't the smartest way to do this, but the table needs to be restruchured anyway.
							If IsFormLoaded("Common Junction Data Edit") Then
								If String.IsNullOrEmpty(GlobalJctCommonForm.TXT_InitialPressure.Text) Then
									TagNum = 1
								End If
							Else
								If JctObj(0).InitialPressure <= 0 Then
									TagNum = 1
								End If
							End If
						Case geEditJctGridComboBoxesEnum.geJctInitialTemperatureCombo
							If IsFormLoaded("Common Junction Data Edit") Then
								If String.IsNullOrEmpty(GlobalJctCommonForm.TXT_InitialTemperature.Text) Then
									TagNum = 1 ''Single Row
								End If
							Else
								If JctObj(0).InitialTemperature <= 0 Then
									TagNum = 1 ''Single Row
								End If
							End If
						Case geEditJctGridComboBoxesEnum.geJctNotesCombo
							''  In this case the user must provide a note and thus there is only one option
							If EmptyString(JctObj(0).Notes) Then
								TagNum = 1 ''Single Row
							End If
						Case geEditJctGridComboBoxesEnum.geJctConstraintsCombo
							' The constraints setting is read from the data stored in column 4 of
							' the same row.
							If .Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpData, eventArgs.Row, 4, eventArgs.Row, 4) = 0 Then ''Constraints not used
								TagNum = 1 ''Single Row
							End If
						Case geEditJctGridComboBoxesEnum.geJctCostDBCombo
							''These junction types do not incorporate cost calculations
							If JctObj(0).IsAllCostDBsSelected(False) Or (JctObj(0).NumCostDBsUsed = 0) Then
								TagNum = 1 ''Single Row
							End If
						Case geEditJctGridComboBoxesEnum.geJctEnergyCostDBCombo
							''These junction types do not incorporate extended period simulation
							''so energy is not calculated and thus no energy costs
							If JctObj(0).IsAllCostDBsSelected(True) Or (JctObj(0).NumEnergyCostDBsUsed = 0) Then
								TagNum = 1 ''Single Row
							End If
						Case geEditJctGridComboBoxesEnum.geJctDesignLimitsCombo
							If JctObj(0).NumDesignAlerts = 0 Then
								TagNum = 1 ''Single Row
							End If
					End Select
					
					' TagNum 1 gives the single-row list. 0 gives the full list for the tag.
					.ComboList = FillGEJctGridComboLists(CInt(.Cell(C1.Win.C1FlexGrid.Classic.CellPropertySettings.flexcpTag, eventArgs.Row, eventArgs.Col, eventArgs.Row, eventArgs.Col)), TagNum)
				Else
					eventArgs.Cancel = True
				End If
				
			End With
			
		Catch ex As Exception
			' Exceptions are written to the debug file rather than shown. The edit then goes ahead
			' with whatever Cancel value was set before the error.
			Dim ErrString As String = ex.ToString
			WriteDebugLineToFile(ErrString, 0, "", 1, 0, False)
		End Try
		
	End Sub
	Private Sub UpdateAppliedJcts()
		' Changing the junction type or mode empties and hides the grid and disables Apply, so
		' that parameters for one type cannot be applied to junctions of another. The user must
		' specify the parameters again.
		GRD_SpecificJctChanges.Rows = 0
		GRD_SpecificJctChanges.Visible = False
		
		BTN_SelectData_All.Visible = False
		BTN_SelectData_Invert.Visible = False
		BTN_SelectData_None.Visible = False
		
		OPT_ShowGEParams_All.Visible = False
		OPT_ShowGEParams_Selected.Visible = False
		OPT_ShowGEParams_CollapseAll.Visible = False
		LBL_Parameters.Visible = False
		
		LBL_GridHidden.Visible = True
		
		BTN_ApplyChanges.Enabled = False
		
		Dim DestroyJctType As Integer = 0
		Dim TempJctNum As Integer
		
		If (OPT_JunctionTypes_Specific.Checked And CMB_JunctionTypes.AFTListSelectedValue = 0) Then
			
			LBL_ExistingInfo.Visible = False
			LBL_GridHidden.Visible = True
			LBL_GridHidden_Existing.Visible = False
			BTN_OpenSpecWindow.Enabled = True
			''Junction objects have not been filled.
			''Start Fresh - no saved checked status needed between more than one junction type
			JUNCTION.LoadJctsIntoList(LST_Junctions, 0, True, 0, False, False, True, True)
			
			' jcttypeUsage selects which branch ChangeJctData uses: 0 common, 1 specific type, 2
			' copied from an existing junction.
			jcttypeUsage = 0
			BTN_OpenSpecWindow.Text = "&Select Common Junction Data..."
			LBL_GridHidden.Text = "Click 'Select Common Junction Data...' to Specify Parameters"
			
			LBL_JctCount.Text = CommonControls.BuildSelectedItemCountDescription(LST_Junctions, MaxJctIndex, "Selected:")
			
		ElseIf OPT_JunctionTypes_Specific.Checked Then
			
			LBL_ExistingInfo.Visible = False
			LBL_GridHidden.Visible = True
			LBL_GridHidden_Existing.Visible = False
			BTN_OpenSpecWindow.Enabled = True
			
			TempJctNum = CMB_JunctionTypes.SelectedItem.value
			
			''Junction objects have been filled.
			JUNCTION.LoadJctsIntoList(LST_Junctions, TempJctNum, True, 0, False, False, True, False)
			' Object 0 is the template that ChangeJctData copies from, and it is reset here when a
			' specific type is chosen.
			DestroyJctObject(0, False, DestroyJctType, True)
			
			jcttypeUsage = 1
			BTN_OpenSpecWindow.Text = "Select " & JunctionTypeText(TempJctNum) & " Data..."
			LBL_GridHidden.Text = "Click 'Select " & JunctionTypeText(TempJctNum) & " Data...' to Specify Parameters"
			
			LBL_JctCount.Text = CommonControls.BuildSelectedItemCountDescription(LST_Junctions, NumberOfComponentTypes(CMB_JunctionTypes.AFTListSelectedValue), "Selected:")
			
		ElseIf OPT_JunctionTypes_Existing.Checked Then
			
			LBL_GridHidden.Visible = False
			BTN_OpenSpecWindow.Enabled = False
			' When an existing junction is picked, its type decides which junctions are listed.
			' Otherwise the type shown in the type combo is used.
			If CMB_ExistingJunctions.AFTListSelectedValue > 0 Then
				TempJctNum = JctObj(CMB_ExistingJunctions.SelectedItem.value).JctType
				LBL_ExistingInfo.Visible = True
				LBL_ExistingInfo.Text = "Data Copied From J" & CMB_ExistingJunctions.AFTListSelectedNameText
			Else
				TempJctNum = CMB_JunctionTypes.AFTListSelectedValue
			End If
			
			''If the select exiting option has been selected but no selection has been made in the
			''combo box then fill the junction objects for all junction types.  Otherwise just fill the
			''junction object for the selected type.
			
			''Junction objects have been filled.
			JUNCTION.LoadJctsIntoList(LST_Junctions, TempJctNum, True, 0, False, False, True, False)
			DestroyJctObject(0, False, DestroyJctType, True)
			
			jcttypeUsage = 2
			
			LBL_JctCount.Text = CommonControls.BuildSelectedItemCountDescription(LST_Junctions, NumberOfComponentTypes(TempJctNum), "Selected:")
			' Keeps the type combo in step with the type of the junction being copied.
			CMB_JunctionTypes.AFTListSetSelectedItem(TempJctNum, True)
			
		End If
		
	End Sub

	Private Sub OPT_DisplayJcts_All_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_DisplayJcts_All.CheckedChanged
		If EXE_Mode Then On Error Resume Next
		' CheckedChanged fires on the button that loses the check as well as the one that gains
		' it, so only the newly checked option acts.
		If OPT_DisplayJcts_All.Checked = False Then Exit Sub
		Call LoadJctsIntoListAndSelect()
		If (OPT_JunctionTypes_Specific.Checked And CMB_JunctionTypes.AFTListSelectedValue = 0) Then
			LBL_JctCount.Text = CommonControls.BuildSelectedItemCountDescription(LST_Junctions, MaxJctIndex, "Selected:")
		Else
			LBL_JctCount.Text = CommonControls.BuildSelectedItemCountDescription(LST_Junctions, NumberOfComponentTypes(CMB_JunctionTypes.AFTListSelectedValue), "Selected:")
		End If
		
	End Sub
	Private Sub OPT_DisplayJcts_Selected_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_DisplayJcts_Selected.CheckedChanged
		If EXE_Mode Then On Error Resume Next
		If OPT_DisplayJcts_Selected.Checked = False Then Exit Sub
		
		' Leaves only the checked junctions in the list.
		CommonControls.RemoveListBoxUnselectedItems(LST_Junctions)
		
		If (OPT_JunctionTypes_Specific.Checked And CMB_JunctionTypes.AFTListSelectedValue = 0) Then
			LBL_JctCount.Text = CommonControls.BuildSelectedItemCountDescription(LST_Junctions, MaxJctIndex, "Selected:")
		Else
			LBL_JctCount.Text = CommonControls.BuildSelectedItemCountDescription(LST_Junctions, NumberOfComponentTypes(CMB_JunctionTypes.AFTListSelectedValue), "Selected:")
		End If
		
	End Sub
	Private Sub OPT_ShowGEParams_All_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ShowGEParams_All.CheckedChanged
		If Not OPT_ShowGEParams_All.Checked Then Exit Sub
		
		Dim i As Integer
		With GRD_SpecificJctChanges
			' Reset row display/collapse status.
			For i = 1 To .Rows - 1
				.RowHidden(i) = False
				.IsCollapsed(i) = False
			Next i
		End With
	End Sub
	Private Sub OPT_ShowGEParams_CollapseAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ShowGEParams_CollapseAll.CheckedChanged
		If Not OPT_ShowGEParams_CollapseAll.Checked Then Exit Sub
		
		Dim i As Integer
		With GRD_SpecificJctChanges
			' Reset row display/collapse status.
			For i = 1 To .Rows - 1
				' Only collapses rows. Rows that are already hidden stay hidden.
				.IsCollapsed(i) = True
			Next i
		End With
	End Sub
End Class
