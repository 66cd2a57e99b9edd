Option Compare Text
Option Strict Off
Option Explicit On

Partial Friend Class ControlValveForm
	Inherits System.Windows.Forms.Form
	Implements iCommonJunctionForm, JUNCTION.iCommonJunctionTransientform

	'Signifies that a highlight has been toggled at least once
	Private HighlightOn As Integer

	Private LoadFlag As Boolean
	Friend FormJctObj As CJctCommon 'Junction object.
	Friend Cancelled As Boolean 'True if Cancel button clicked
	Friend CurrentJctIndex As Integer 'Holds the data on the current junction
	Private FullBuildStringUponFormEntry As String
	Private OutputDependentBuildStringUponEntry As String
	Public ModelSavedStateAfterClose As GlobalMod.ModelSaveFlagEnum


	''' <summary>
	''' Index selects the table: 0 and 1 are the first and second control transients, 2 the
	''' failure closing transient, and 3 the failure opening transient. Any other value does
	''' nothing.
	''' </summary>
	Private Sub UpdateTransGraph(ByRef Index As Integer)

		'This routine updates the internal transient data object for the junction.
		'It uses the contents of the grid and then redisplays the new values
		'on the graph.

		Dim CurrRow As Integer
		Dim SaveIndex As Integer

		SaveIndex = Index

		Select Case Index
			Case 0
				With GRD_ControlTransientData_FirstTransient
					' The stored data for this index is cleared first, so rows removed from
					' the grid do not survive the rebuild.
					FormJctObj.JControlValve.ClearAllTransientData(SaveIndex)
					For CurrRow = 1 To .Rows - 1
						' A row is kept only when both cells are numeric, so blank or partly
						' filled rows are skipped.
						If IsNumeric(.TextMatrix(CurrRow, 1)) And IsNumeric(.TextMatrix(CurrRow, 2)) Then
							FormJctObj.JControlValve.AddTransientData(Index, CommonNumbers.CSingle(.TextMatrix(CurrRow, 1)), CommonNumbers.CSingle(.TextMatrix(CurrRow, 2)))
						End If
					Next
				End With
				With FormJctObj.JControlValve.TransientData(Index)
					' Units come from header row 0. With no valid rows, the units are left
					' unchanged and no graph is shown.
					If .NumDataPoints > 0 Then
						.XUnits = GRD_ControlTransientData_FirstTransient.TextMatrix(0, 1)
						.YUnits(1) = GRD_ControlTransientData_FirstTransient.TextMatrix(0, 2)
						CommonControls.DisplayQuickGraphData(Me, FormJctObj.JControlValve.TransientData(Index), "", "", "Junction J" & CommonStrings.ToSTR(FormJctObj.Number) & " Transient Data", 0, "", "", "", 1, -1, 100000, -1, -1)
					End If
				End With
			Case 1
				With GRD_ControlTransientData_SecondTransient
					FormJctObj.JControlValve.ClearAllTransientData(SaveIndex)
					For CurrRow = 1 To .Rows - 1
						If IsNumeric(.TextMatrix(CurrRow, 1)) And IsNumeric(.TextMatrix(CurrRow, 2)) Then
							FormJctObj.JControlValve.AddTransientData(Index, CommonNumbers.CSingle(.TextMatrix(CurrRow, 1)), CommonNumbers.CSingle(.TextMatrix(CurrRow, 2)))
						End If
					Next
				End With
				With FormJctObj.JControlValve.TransientData(Index)
					If .NumDataPoints > 0 Then
						.XUnits = GRD_ControlTransientData_SecondTransient.TextMatrix(0, 1)
						.YUnits(1) = GRD_ControlTransientData_SecondTransient.TextMatrix(0, 2)
						CommonControls.DisplayQuickGraphData(Me, FormJctObj.JControlValve.TransientData(Index), "", "", "Junction J" & CommonStrings.ToSTR(FormJctObj.Number) & " Transient Data", 0, "", "", "", 1, -1, 100000, -1, -1)
					End If
				End With
			Case 2
				With GRD_FailureTransientData_ClosingTransient
					FormJctObj.JControlValve.ClearAllTransientData(SaveIndex)
					For CurrRow = 1 To .Rows - 1
						If IsNumeric(.TextMatrix(CurrRow, 1)) And IsNumeric(.TextMatrix(CurrRow, 2)) Then
							FormJctObj.JControlValve.AddTransientData(Index, CommonNumbers.CSingle(.TextMatrix(CurrRow, 1)), CommonNumbers.CSingle(.TextMatrix(CurrRow, 2)))
						End If
					Next
				End With
				With FormJctObj.JControlValve.TransientData(Index)
					If .NumDataPoints > 0 Then
						.XUnits = GRD_FailureTransientData_ClosingTransient.TextMatrix(0, 1)
						.YUnits(1) = GRD_FailureTransientData_ClosingTransient.TextMatrix(0, 2)
						CommonControls.DisplayQuickGraphData(Me, FormJctObj.JControlValve.TransientData(Index), "", "", "Junction J" & CommonStrings.ToSTR(FormJctObj.Number) & " Transient Data", 0, "", "", "", 1, -1, 100000, -1, -1)
					End If
				End With
			Case 3
				With GRD_FailureTransientData_OpeningTransient
					FormJctObj.JControlValve.ClearAllTransientData(SaveIndex)
					For CurrRow = 1 To .Rows - 1
						If IsNumeric(.TextMatrix(CurrRow, 1)) And IsNumeric(.TextMatrix(CurrRow, 2)) Then
							FormJctObj.JControlValve.AddTransientData(Index, CommonNumbers.CSingle(.TextMatrix(CurrRow, 1)), CommonNumbers.CSingle(.TextMatrix(CurrRow, 2)))
						End If
					Next
				End With
				With FormJctObj.JControlValve.TransientData(Index)
					If .NumDataPoints > 0 Then
						.XUnits = GRD_FailureTransientData_OpeningTransient.TextMatrix(0, 1)
						.YUnits(1) = GRD_FailureTransientData_OpeningTransient.TextMatrix(0, 2)
						CommonControls.DisplayQuickGraphData(Me, FormJctObj.JControlValve.TransientData(Index), "", "", "Junction J" & CommonStrings.ToSTR(FormJctObj.Number) & " Transient Data", 0, "", "", "", 1, -1, 100000, -1, -1)
					End If
				End With

		End Select

	End Sub

	Private Sub CheckOptionalDataOnTab()
		'Puts the little plus sign on the Optional tab if optional data is entered on it.
		With TAB_Optional
			.Text = .Text.Trim
			' The design factor is compared as text, so any entry other than exactly "1" (for
			' example "1.0") marks the tab. A value in the first percent-open row or either
			' special condition also marks it.
			If TXT_DesignFactorJct.Text <> "1" Or Not String.IsNullOrEmpty(GRD_PctOpen.TextMatrix(1, 1)) Or OPT_SpecialCondition_Closed.Checked Or OPT_SpecialCondition_NoControl.Checked Then
				.ImageIndex = 4
			Else
				' An ImageIndex of -1 removes the plus sign when no optional data remains.
				.ImageIndex = -1
			End If
		End With
	End Sub

	Private mvarFormUsage As GlobalMod.specwinUsageEnum
	Public Property FormUsage() As GlobalMod.specwinUsageEnum
		Get
			FormUsage = mvarFormUsage
		End Get
		Set(ByVal Value As GlobalMod.specwinUsageEnum)
			mvarFormUsage = Value
			Select Case mvarFormUsage
				Case GlobalMod.specwinUsageEnum.specwinUsageGlobalEdit
					' A global edit has no single junction status to show, so the Status tab
					' is hidden.
					TAB_Status.TabVisible = False
				Case Else
					'Do nothing.
			End Select
		End Set
	End Property

	Private Sub SetFormObj()

		'This routine initializes the form object.

		FormJctObj = Nothing
		FormJctObj = New CJctCommon
		FormJctObj.ThisIsATempObj = True 'For output UCF filename
		FormJctObj.InitializeJctType(9)

	End Sub

	Private Sub SetupReadOnly()
		'This procedure sets-up the junction form for ReadOnly.

		'Hide buttons and tabs for readonly
		BTN_OK.Visible = False

		BTN_Cancel.Text = "Close"
		BTN_Jump.Enabled = False
		CMB_SameAs.Enabled = False
		LBL_SameAs.Enabled = False
		CMB_CustomList.Enabled = False
		LBL_CustomList.Enabled = False

		With LBL_ReadOnly
			' The read-only label takes the place of the hidden OK button.
			.Left = BTN_OK.Left
			.Top = BTN_OK.Top
			.Visible = True
		End With

	End Sub

	Private Sub LoadDataFromCustomObj(ByRef CustomIndex As Integer)

		'TEMP ROUTINE TO TEST CUSTOM JUNCTIONS
		'This routine loads data from the passed custom junction object into the currently loaded junction
		'object.

		Dim UnusedString As String

		' The local handler is installed only in EXE_Mode; otherwise errors propagate to the
		' caller.
		If EXE_Mode = True Then On Error GoTo LocalErrorHandler

		LoadFlag = True

		'Initialize the custom junction object
		With CustomJctObj(CustomIndex)
			' SetUpCustomData and UnloadCustomData at the end bracket every use of the custom
			' object's data.
			.SetUpCustomData(0, UnusedString)

			'Set the internal junction object to the custom junction.
			FormJctObj.SetInternalToCustomJct(CustomJctObj(CustomIndex))

			'This transfers the custom name into the jctobj object
			FormJctObj.CustomName = CustomJctObj(CustomIndex).CustomName

			'Then load the form.
			TransferOptimizationData()
			TransferTransientData()

			.UnloadCustomData()
		End With

		'Finally load the form data.
		Load_ControlValveData()

		LoadFlag = False

		' A value of -1 means a highlight is active; it is toggled twice so it is reapplied to
		' the newly loaded data.
		If HighlightOn = -1 Then
			'It is on, toggle it back off.
			ToggleHighlightTwice()
		End If

		Exit Sub

LocalErrorHandler:
		LocalErrorHandler("CVFRM.LoadDataFromCustomObj")

	End Sub

	''' <summary>
	''' Returns False to keep the form open and True once the form object has been copied into
	''' JctObj. The steps run in order: close check, form transfer, save-state check,
	''' consistency check, graphics-change detection, then the copy.
	''' </summary>
	Private Function UnloadJctData() As Boolean

		Dim YDataStart As Boolean
		Dim Msg As String
		Dim JunctionModified(COMPDATA.ScenarioMgr.NumParentJcts) As Boolean

		If EXE_Mode = True Then On Error GoTo LocalErrorHandler

		If DataOnCloseOK() = 0 Then
			UnloadJctData = False
			Exit Function
		End If

		Transfer_ControlValve_Data(True)

		If FormUsage = GlobalMod.specwinUsageEnum.specwinUsageNormal Then
			' The save state comes from comparing the junction against the build strings
			' captured when the form was entered.
			ModelSavedStateAfterClose = FormJctObj.GetSaveStateAndCheckForClearOutput_JunctionPropertyChanges(OutputDependentBuildStringUponEntry, FullBuildStringUponFormEntry)
			'If the user would not have the output cleared, then exit this routine
			'cause we don't need it modifying it anymore.
			If ModelSavedStateAfterClose = GlobalMod.ModelSaveFlagEnum.ClearOutputAndAnyOutputSensitiveData Then
				' In this case the function returns False without copying the form object into
				' JctObj.
				ModelSavedStateAfterClose = GlobalMod.ModelSavedFlag
				UnloadJctData = False
				Exit Function
			End If
		End If

		If FormUsage = GlobalMod.specwinUsageEnum.specwinUsageNormal Then
			' The consistency check runs only for normal usage, so a global edit can save data
			' that would fail it.
			If FormJctObj.JControlValve.SteadyTransientConsistent(FormJctObj, Msg) = False Then
				Call ShowMessage(Msg, 0, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me)
				UnloadJctData = False
				Exit Function
			End If
		End If

		' This must run before CopyMeFrom below; after the copy the stored junction holds the
		' form's values and the change in whether the first transient's Y data varies could no
		' longer be detected.
		YDataStart = FormJctObj.JControlValve.TransientData(0).YDataVaries(1)

		If YDataStart <> JctObj(CurrentJctIndex).JControlValve.TransientData(0).YDataVaries(1) Then
			GraphicsChange = True
		End If

		' An image size change triggers a graphics update only when the stored junction is
		' selected.
		If FormJctObj.ImageSize <> JctObj(CurrentJctIndex).ImageSize And JctObj(CurrentJctIndex).Selected Then
			GraphicsChange = True
		End If

		JctObj(CurrentJctIndex).CopyMeFrom(Me.FormJctObj, 2)

		If FormUsage = GlobalMod.specwinUsageEnum.specwinUsageNormal Then
			Call DoFinalJctSpecXfer(CurrentJctIndex)
		End If

		With JctObj(CurrentJctIndex)
			' When ElevationSpecified is 2, this junction's elevation and units become the
			' remembered last elevation.
			If ParameterData.ElevationSpecified = 2 Then
				ParameterData.LastElevation = .Elevation
				ParameterData.LastElevationUnits = .ElevationUnits
			End If
		End With

		UnloadJctData = True


		Exit Function

LocalErrorHandler:
		Call LocalErrorHandler("CVFRM.UnloadJctData")

	End Function

	Public Sub cShowCustomJctEdit(ByRef CustomIndex As Integer) Implements iCommonJunctionForm.cShowCustomJctEdit

		'TEMP ROUTINE TO TEST CUSTOM JUNCTIONS
		'This procedure shows the custom junction edit form for the
		'junction at the passed index.

		If EXE_Mode = True Then On Error GoTo LocalErrorHandler

		'Load junction data from the custom junction
		LoadDataFromCustomObj(CustomIndex)

		Exit Sub

LocalErrorHandler:
		LocalErrorHandler("CVFRM.cShowCustomJctEdit")

	End Sub

	Private Sub LoadUnits()

		'This routine fills the units combo boxes.

		LoadUnitsInCombo(CMB_FlowAreaUnits, 1)
		LoadAutoFillgrid()
		Load_Diameter_Units(CMB_IDUnits)
		' The rate-point count can be chosen from 1 up to the table size limit in the general
		' preferences.
		FillComboNumbers(CMB_NumRatePoints, 1, COMPDATA.GeneralPref.MaxDataPointsInTables, 1, "", True)

	End Sub


	Private Sub TransferOptimizationData()

		'This routine transfers optimization data from the form to the class
		'Normally, this is only done in the Unload command, however, this
		'procedure is used to load the data from the junction object into
		'the jct class before it is loaded to ensure any central class data
		'also transferred to the form object (specifically the digging cost
		'etc for a pipe that was digging based.

		If EXE_Mode = True Then On Error GoTo LocalErrorHandler

		With FormJctObj.JControlValve
			' OptimizeFlag is set to 0, 2 or 3. If no option is checked, the previous value is
			' kept.
			If OPT_IncludeCost_DoNotInclude.Checked = True Then
				.OptimizeFlag = 0
			ElseIf OPT_IncludeCost_CostReportOnly.Checked = True Then
				.OptimizeFlag = 2
			ElseIf OPT_IncludeCost_All.Checked = True Then
				.OptimizeFlag = 3
			End If

		End With

		Exit Sub

LocalErrorHandler:
		LocalErrorHandler("CVFRM.TransferOptimizationData")

	End Sub

	Private Sub BTN_AutofillGrid_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_AutofillGrid.Click
		Dim ErrString As String
		Dim Response As MsgBoxResult
		Dim IncItemFound As Boolean
		Dim nIncrement As Integer
		Dim nValue As Integer
		Dim nRowNumber As Integer

		ErrString = vbNullString
		' The increment must be from 1 to 100; any other value only shows a message and
		' returns focus to the combo.
		nIncrement = CInteger(CMB_AutofillGrid.Text)

		'Check for increment values less than or equal to zero or greater than 100
		If nIncrement <= 0 Then
			ErrString = "Increment values must be greater than zero."
		ElseIf nIncrement > 100 Then
			ErrString = "Increment values cannot be greater than 100."
		End If

		If Not String.IsNullOrEmpty(ErrString) Then
			Call ShowMessage(ErrString, 0, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Me)
			If CMB_AutofillGrid.Visible And CMB_AutofillGrid.Enabled Then
				CMB_AutofillGrid.Focus()
			End If
		Else
			With GRD_PctOpen

				'Are there any existing items in the grid?
				IncItemFound = False
				' Any non-empty percentage cell triggers the overwrite prompt, and answering
				' No leaves the grid untouched.
				For nRowNumber = 1 To .Rows - 1
					If Not String.IsNullOrEmpty(.TextMatrix(nRowNumber, 1)) Then
						IncItemFound = True
						Exit For
					End If
				Next nRowNumber

				'If there are already Increment items, ask if  user wish to overwrite
				If IncItemFound = True Then
					ErrString = "Overwrite existing percentage data?"
					Response = ShowMessage(ErrString, 4, MsgBoxStyle.Exclamation, Me)

					If Response = MsgBoxResult.No Then
						Exit Sub
					End If
				End If

				'First clear and reset the Increment Grid sheet, select whole column one
				'except for header
				.Select(1, 1, .Rows - 1, 1)

				'Clear all integers
				.Clear(C1.Win.C1FlexGrid.Classic.ClearWhereSettings.flexClearSelection, C1.Win.C1FlexGrid.Classic.ClearWhatSettings.flexClearText)

				'Set number of rows in clear area based on given increment
				nValue = 0
				nRowNumber = 1
				' Writes 0, then adds the increment while the value stays at or below 100. An
				' increment of 30 writes 0, 30, 60, 90 and stops at 120; an increment of 25
				' writes 0, 25, 50, 75, 100. The grid must already have enough rows, since an
				' increment of 1 fills rows 1 to 101.
				Do While nValue <= 100
					.TextMatrix(nRowNumber, 1) = CStr(nValue)
					nRowNumber = nRowNumber + 1
					nValue = nValue + nIncrement
				Loop

				'Make sure we end with the 100% row
				If CDbl(.TextMatrix(nRowNumber - 1, 1)) <> 100 Then
					.TextMatrix(nRowNumber, 1) = "100"
				End If

				'Then set minimum values for flow area cv and area fraction cv
				.TextMatrix(1, 2) = "0"
				.TextMatrix(1, 3) = "0"

				'Then reset the grid.
				.TopRow = 1
				' Editing starts on the first value cell after the 0% row.
				.Select(2, 2)
				.EditCell()
			End With
		End If
	End Sub

	Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
		'This routine hides the form...it does not unload it.

		'Set flag indicating that the form was cancelled
		Cancelled = True

		' The dialog result is set before Close so the caller reads Cancel.
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

		SuppressClearOutput = False

		If CurrentJctIndex > 0 Then JctObj(CurrentJctIndex).RestoreDesignAlerts(SaveDAIDs, NumSaveDAIDs)
		Close()

	End Sub

	Private Sub BTN_ClearText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ClearText.Click
		TXT_Notes.Text = vbNullString
		CheckNotesOnTab(TAB_Notes, (TXT_Notes.Text))
	End Sub

	Private Sub TXT_Notes_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Notes.Leave
		CheckNotesOnTab(TAB_Notes, (TXT_Notes.Text))
	End Sub

	Private Sub BTN_Constraints_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constraints.Click
		'This routine shows the constraints form.

		'The constraint form can change the items in the list when you return,
		'save the checked ones now so they can be reset.
		Dim SavedConstraints(1) As String
		Dim SaveIndex As Integer
		Dim OptForm As GeneralJunctionOptimizationForm
		Dim Msg As String
		Dim CvListString As String
		Dim RowNumber As Integer

		If EXE_Mode Then On Error GoTo LocalErrorHandler

		OptForm = New GeneralJunctionOptimizationForm
		OptForm.FormUsageType = GeneralJunctionOptimizationForm.FormUsageTypeEnum.ControlValve
		OptForm.ShowDialog(Me)  'Load SpecwinGlobal form
		' ShowDialog has returned by this point, so the form is closed only after the user is
		' finished with it.
		OptForm.Close()

		'Check if the deleted a list already connected to a control valve.
		CvListString = CStr(LST_CVList.Text)

		Optimization.LoadCVList(LST_CVList)

		If Not String.IsNullOrEmpty(CvListString) Then
			LST_CVList.SelectedIndex = Find_ListBox_ListIndex((LST_CVList), CvListString)
			' The message appears only when the name is no longer found and the refilled list
			' still has entries; if the list is empty, the selection is cleared without a
			' message.
			If LST_CVList.SelectedIndex < 0 And LST_CVList.Items.Count > 0 Then
				'The list was deleted, so indicate this to user.
				Msg = "Control Valve List " & CvListString & " was deleted. No List is currently specified for this control valve."
				Call ShowMessage(Msg, 0, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, Me)
			End If
		End If

		'Do this by going through the list and finding which items are checked
		With LST_Constraints
			SaveIndex = 0
			For RowNumber = 0 To .AFTList.Count - 1
				If .GetItemChecked(RowNumber) Then
					SaveIndex = SaveIndex + 1
					ReDim Preserve SavedConstraints(SaveIndex)
					SavedConstraints(SaveIndex) = .AFTList.Item(RowNumber).Name
				End If
			Next RowNumber
		End With

		'******************************

		'Repopulate the constraints list
		Optimization.CVConstraints.LoadConstraintList(LST_Constraints)

		'They can leave the buttons enabled, if the list has items in it
		With LST_Constraints
			BTN_SelectConstraint_All.Enabled = .Items.Count > 0
			BTN_SelectConstraint_None.Enabled = .Items.Count > 0
			BTN_SelectConstraint_Invert.Enabled = .Items.Count > 0
		End With

		'******************************

		If SaveIndex > 0 Then 'Only if they were previously selected
			'Reset any that are still available in the list
			For RowNumber = 1 To SaveIndex
				' Only names still present after the reload are checked again; names that were
				' removed are silently dropped.
				If ItemIsInList((LST_Constraints), SavedConstraints(RowNumber)) Then
					SelectItemInList((LST_Constraints), SavedConstraints(RowNumber), False, True)
				End If
			Next RowNumber
		End If

		Exit Sub

LocalErrorHandler:
		Call LocalErrorHandler("CVFRM.BTN_Constraints_Click")

	End Sub

	Private Sub BTN_SizingSummary_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SizingSummary.Click
		'This will show the sizing summary form
		Dim sumForm As OptSummaryForm

		sumForm = New OptSummaryForm
		sumForm.ShowDialog(Me)
		sumForm.Dispose()

	End Sub

	Public WithEvents BTN_OK As System.Windows.Forms.Button
	Public WithEvents CMB_SameAs As AFTComboBox
	Public WithEvents BTN_Jump As Button
	Public WithEvents BTN_Cancel As Button
	Public WithEvents CMB_CustomList As AFTComboBox
	Public WithEvents CMB_IDUnits As AFTComboBox
	Public WithEvents GRD_ControlTransientData_SecondTransient As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
End Class
