' Holds the event handlers of the relief valve junction form for its design-alert tab,
' optimization constraints, valve coefficient guides and help text, cost assignment, and the
' loss-multiplier, Cv/Xt and transient data grids. One shared context menu, mEditGrid, serves
' every grid. It picks its target grid from the selected tab and, on the transient tab, from
' whichever of the opening or closing grid is visible. Cost editing goes through the scratch slot
' JctObj(0): values are copied into it, edited by the cost manager, and copied back to FormJctObj
' only on OK. Opening transient data lives in FormJctObj.JReliefValve.TransientData(0) and closing
' data in TransientData(1), and the graph buttons use the same indexes.
Option Compare Text
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid.Classic
Imports CodeBase.JUNCTION

Partial Friend Class ReliefValveForm
	Inherits System.Windows.Forms.Form
	Implements iCommonJunctionForm, iSpecWinCurveData, iSpecWinOptimization

	''' <summary>
	''' Sets the tab's image to index 3 while at least one design alert is checked and clears it
	''' with -1 when none are. The tab text is trimmed each time.
	''' </summary>
	Private Sub CheckDesignAlertsOnTab()
		Dim obj As RENVEVIATabPage
		obj = TAB_DesignAlerts
		obj.Text = TAB_DesignAlerts.Text.Trim
		If LST_DesignAlerts.CheckedItems.Count > 0 Then
			obj.ImageIndex = 3
		Else
			obj.ImageIndex = -1
		End If
		obj = Nothing
	End Sub
	''' <summary>
	''' LoadConstraintList repopulates the list and loses the user's checks. So the checked names
	''' are saved first, and after the optimization dialog closes, those that still exist in the new
	''' list are checked again.
	''' </summary>
	Private Sub BTN_Constraints_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constraints.Click
		Dim frm As GeneralJunctionOptimizationForm
		Dim numselected As Integer
		Dim lstselected(1) As String
		Dim i As Integer
		' In EXE_Mode any run-time error in the rest of this handler is skipped, and execution
		' continues with the next statement.
		If EXE_Mode Then
			On Error Resume Next
		End If
		frm = New GeneralJunctionOptimizationForm
		frm.ShowDialog(Me)
		'save initial selection of items
		With LST_Constraints
			' lstselected is used 1-based, and element 0 stays unused. For example, if the items
			' at list positions 0 and 3 are checked, this gives numselected = 2, with the names in
			' lstselected(1) and lstselected(2).
			numselected = 0
			For i = 0 To .AFTList.Count - 1
				If .GetItemChecked(i) Then
					numselected += 1
					ReDim Preserve lstselected(numselected)
					lstselected(numselected) = LST_Constraints.AFTList(i).Name
				End If
			Next i
		End With

		Optimization.JctConstraints.LoadConstraintList(LST_Constraints, FormJctObj.JctType)
		' Select all, none and invert are enabled only when the reloaded list has at least one
		' entry.
		BTN_SelectConstraint_All.Enabled = LST_Constraints.AFTList.Count > 0
		BTN_SelectConstraint_None.Enabled = LST_Constraints.AFTList.Count > 0
		BTN_SelectConstraint_Invert.Enabled = LST_Constraints.AFTList.Count > 0

		'reset selected items matching the prior saved items
		If numselected > 0 Then
			For i = 1 To numselected
				' A saved name that the reload dropped is not matched, so it is simply not
				' restored.
				If CommonControls.ItemIsInList(LST_Constraints, lstselected(i)) Then
					CommonControls.SelectItemInList(LST_Constraints, lstselected(i), 0, True)
				End If
			Next i
		End If
	End Sub
	''' <summary>
	''' If the guide is cancelled, the three text boxes keep their current values. Otherwise all
	''' three are blanked and only strictly positive results are written back, so a guide value of
	''' zero or less leaves its box empty.
	''' </summary>
	Private Sub BTN_CVGuide_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_CVGuide.Click
		If EXE_Mode Then
			On Error Resume Next
		End If
		Dim frmCV As ValveCVDataForm
		frmCV = New ValveCVDataForm
		frmCV.ShowDialog(Me)
		If frmCV.DialogResult = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
		TXT_FD.Text = ""
		TXT_xt.Text = ""
		TXT_FL.Text = ""
		If frmCV.FD > 0 Then TXT_FD.Text = CommonStrings.ToSTR(frmCV.FD)
		If frmCV.FL > 0 Then TXT_FL.Text = CommonStrings.ToSTR(frmCV.FL)
		If frmCV.XT > 0 Then TXT_xt.Text = CommonStrings.ToSTR(frmCV.XT)
	End Sub
	''' <summary>
	''' Builds a fixed help text and shows it in an information box. Like the other three info
	''' buttons below it, it reads and changes no form state.
	''' </summary>
	Private Sub BTN_CVInfo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_CVInfo.Click
		Dim msg As New System.Text.StringBuilder
		msg.Append("Cv and Xt as defined in ANSI/ISA-75.01.01-2012 (60534-2-1 MOD), Flow Equations for Sizing Control Valves,")
		msg.Append(" Approved August 27, 2012. Note that there are numerous other definitions of Cv")
		msg.Append(" for gas valves which yield different pressure drop predictions than ANSI/ISA-75.01.01-2012 (60534-2-1 MOD).")
		msg.Append(" Data for valve Kv, if defined according to ANSI/ISA-75.01.01-2012 (60534-2-1 MOD), can be converted to Cv")
		msg.AppendLine(" by the following relationship: Kv = 0.865 * Cv")
		msg.AppendLine()
		msg.Append("FL and FD are correction factors to Cv for non-turbulent flow, also defined in ANSI/ISA-75.01.01-2012 (60534-2-1 MOD).")
		msg.AppendLine(" If the flow is turbulent, FD and FL do not impact results.")
		msg.AppendLine()
		msg.Append("Entering valve inner diameter allows calculation of pressure losses due to inlet and outlet")
		msg.AppendLine(" pipe area changes, as specified in ANSI/ISA-75.01.01-2012 (60534-2-1 MOD).")
		COMMON.ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Information, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
	End Sub
	Private Sub BTN_FDInfo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_FDInfo.Click
		Dim msg As New System.Text.StringBuilder
		msg.Append("FD is a correction factor to Cv for non-turbulent flow, defined in ANSI/ISA-75.01.01-2012 (60534-2-1 MOD).")
		msg.AppendLine(" If this value is available from the manufacturer, the manufacturer value shuld be used.")
		msg.AppendLine()
		msg.AppendLine("If the flow is turbulent, FD does not impact results and is thus not needed.")
		COMMON.ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Information, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
	End Sub
	Private Sub BTN_FLInfo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_FLInfo.Click
		Dim msg As New System.Text.StringBuilder
		msg.Append("FL is a correction factor to Cv for non-turbulent flow, defined in ANSI/ISA-75.01.01-2012 (60534-2-1 MOD).")
		msg.AppendLine(" If this value is available from the manufacturer, the manufacturer value shuld be used.")
		msg.AppendLine()
		msg.AppendLine("If the flow is turbulent, FL does not impact results and is thus not needed.")
		COMMON.ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Information, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
	End Sub
	Private Sub BTN_IDInfo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_IDInfo.Click
		Dim msg As New System.Text.StringBuilder
		msg.Append("Entering valve inner diameter allows calculation of pressure losses due to inlet and outlet")
		msg.Append(" pipe area changes, as specified in ANSI/ISA-75.01.01-2012 (60534-2-1 MOD). If the pipe and valve diameters are the same")
		msg.AppendLine(" this data will have no effect.")
		msg.AppendLine()
		msg.AppendLine("If area change losses are accounted for elsewhere, this field should be left blank.")
		COMMON.ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Information, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
	End Sub
	''' <summary>
	''' Shows the sizing summary modally, and nothing is read back from it.
	''' </summary>
	Private Sub BTN_SizingSummary_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SizingSummary.Click
		Dim frmOpt As OptSummaryForm
		frmOpt = New OptSummaryForm
		frmOpt.ShowDialog(Me)
	End Sub
	''' <summary>
	''' The cost manager is set up on junction slot 0. When CurrentJctIndex is above 0, that slot is
	''' rebuilt from the form's working copy so the dialog edits the current values. When
	''' CurrentJctIndex is 0 or below, slot 0 is used as it stands. Both directions of the copy pass
	''' the same mode 9.
	''' </summary>
	Private Sub BTN_SetJctCost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetJctCost.Click
		Dim dlgrslt As System.Windows.Forms.DialogResult
		Dim frmcost As CostApplyMgrForm
		'save costs
		'the CJctCommon object must be setup the same as the
		' local form object before we can copy it's costs
		If (CurrentJctIndex > 0) Then
			JctObj(0) = Nothing
			JctObj(0) = New CJctCommon
			JctObj(0).InitializeJctType(FormJctObj.JctType)
			JctObj(0).CopyMeFrom(FormJctObj, 9)
		End If

		frmcost = New CostApplyMgrForm
		frmcost.SetupForm(COMPDATA.objtypesEnum.objtypeJct, 0)
		dlgrslt = frmcost.ShowDialog(Me)

		If (dlgrslt = System.Windows.Forms.DialogResult.OK) Then
			'save costs
			FormJctObj.CopyMeFrom(JctObj(0), 9)
			JUNCTION.FillJctCostInfo(LST_CostsInfo, FormJctObj)
		End If
		' The dialog is disposed only after its result has been read.
		frmcost.Dispose()

	End Sub
	''' <summary>
	''' Handles every item of the shared grid menu. The target grid comes from the selected tab:
	''' loss model, optional (Cv/Xt), or transient, where the visible grid decides between opening
	''' and closing. The wait cursor set here is restored at the end for every item.
	''' </summary>
	Private Sub mEditGrid_ItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mEditGrid.ItemClicked
		Dim Grid As C1FlexGridClassic
		Dim Mult As Integer
		Dim icvt As CalcCvVsTime
		Dim rowIndex As Integer

		Me.Cursor = Cursors.WaitCursor
		If TAB_Specs.SelectedTab Is TAB_LossModel Then
			Grid = GRD_LossMultiplier
		ElseIf TAB_Specs.SelectedTab Is TAB_Transient Then
			If GRD_TransientData_OpeningTransient.Visible Then
				Grid = GRD_TransientData_OpeningTransient
			Else
				Grid = GRD_TransientData_ClosingTransient
			End If
		ElseIf TAB_Specs.SelectedTab Is TAB_Optional Then
			Grid = GRD_Cv_Xt
		End If
		mEditGrid.Hide()

		' Items are matched by control Name. Under Option Compare Text this string match ignores
		' case.
		Select Case e.ClickedItem.Name
			Case mPaste.Name
				'paste data to grid
				SpecWindowPasteMultipliers(Grid)
			Case mClear.Name
				'clear grid
				Grid.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
				' After the content is cleared, the headers are reloaded so the grid again shows
				' the layout of the current tab and loss model.
				If TAB_Specs.SelectedTab Is TAB_LossModel Then
					' The selected loss model option sets the header label. Option 0 gives "Cv"
					' with the extra columns enabled, option 7 gives "Kv", option 1 gives "K", and
					' any other option gives no label.
					Select Case CommonControls.GetOption(FRM_LossModel, -1)
						Case 0
							SpecWindowLoadMultiplierHeaders(Me, True, "Cv", True, True, True, 21)
						Case 7
							SpecWindowLoadMultiplierHeaders(Me, True, "Kv", True, False, False, 0)
						Case 1
							SpecWindowLoadMultiplierHeaders(Me, True, "K", True, False, False, 0)
						Case Else
							SpecWindowLoadMultiplierHeaders(Me, False, "", True, False, False, 0)
					End Select
					CommonControls.SizeGridGeneric(Grid, 10, 0, False, False)
				ElseIf TAB_Specs.SelectedTab Is TAB_Transient Then
					LoadTransientGridHeaders()
				ElseIf TAB_Specs.SelectedTab Is TAB_Optional Then
					LoadCvXtGridHeaders()
				End If
			Case mImport.Name
				'import data to grid
				SpecWindowImportMultipliers(Grid, 0)
			Case mCopy.Name
				'copy data from grid
				SpecWindowCopyMultipliers(Grid, False, False)
			Case mAddTime.Name
				'add time offset to grid
				SpecWindowAddTimeOffset(Grid, Me)
			Case mCvVsTime.Name
				'calculate
				icvt = New CalcCvVsTime
				' Mult is 7 when either Kv option is checked and 0 otherwise, the same 7 that
				' selects the "Kv" headers above. For example, with OPT_Loss_KvVariable checked,
				' the calculator is set up with 7.
				If OPT_Loss_KvConstant.Checked Or OPT_Loss_KvVariable.Checked Then
					Mult = 7
				Else
					Mult = 0
				End If
				' The calculator is told whether it is building a closing or an opening curve from
				' whichever transient grid is currently shown.
				If GRD_TransientData_ClosingTransient.Visible = True Then
					icvt.SetUpFormBeforeLoad(Mult, Nothing, False, CalcCvVsTime.cvtimeTypeEnum.cvtimeClosing, -1)
				ElseIf GRD_TransientData_OpeningTransient.Visible = True Then
					icvt.SetUpFormBeforeLoad(Mult, Nothing, False, CalcCvVsTime.cvtimeTypeEnum.cvtimeOpening, -1)
				End If
				icvt.ShowDialog()
				If icvt.DialogResult = System.Windows.Forms.DialogResult.OK Then
					' On OK, the calculator's curve replaces the stored transient data (index 0
					' for opening, 1 for closing). The grid is then rebuilt from the stored copy,
					' not from the dialog.
					If GRD_TransientData_OpeningTransient.Visible = True Then
						'update grid with calculation results
						GRD_TransientData_OpeningTransient.Clear()
						With FormJctObj.JReliefValve.TransientData(0)
							.CopyMeFrom(icvt.LocalCvVsTime)
							LoadTransientGridHeaders()
							' The grid is sized to NumDataPoints data rows before filling. Row 0
							' holds the headers, so data goes in rows 1 to NumDataPoints, with X
							' in column 1 and Y in column 2.
							CommonControls.ResetMaxGridRowsOnDataLoad(GRD_TransientData_OpeningTransient, .NumDataPoints, 1, True)
							For rowIndex = 1 To .NumDataPoints
								GRD_TransientData_OpeningTransient.TextMatrix(rowIndex, 1) =
														CommonStrings.ToSTR(.XValue(rowIndex))
								' A Y value not above the threshold returned by
								' GetSpecialOutputFlags(0, True) is shown as an empty cell instead
								' of a number. The closing branch below follows the same rule.
								If .YValue(rowIndex, 1) > COMMON.GetSpecialOutputFlags(0, True) Then
									GRD_TransientData_OpeningTransient.TextMatrix(rowIndex, 2) =
														CommonStrings.ToSTR(.YValue(rowIndex, 1))
								Else
									GRD_TransientData_OpeningTransient.TextMatrix(rowIndex, 2) = ""
								End If
							Next rowIndex
						End With
						'done updating grid
					Else
						'update grid with calculation results
						GRD_TransientData_ClosingTransient.Clear()
						With FormJctObj.JReliefValve.TransientData(1)
							.CopyMeFrom(icvt.LocalCvVsTime)
							LoadTransientGridHeaders()
							CommonControls.ResetMaxGridRowsOnDataLoad(GRD_TransientData_ClosingTransient, .NumDataPoints, 1, True)
							For rowIndex = 1 To .NumDataPoints
								GRD_TransientData_ClosingTransient.TextMatrix(rowIndex, 1) =
															CommonStrings.ToSTR(.XValue(rowIndex))
								If .YValue(rowIndex, 1) > COMMON.GetSpecialOutputFlags(0, True) Then
									GRD_TransientData_ClosingTransient.TextMatrix(rowIndex, 2) = CommonStrings.ToSTR(.YValue(rowIndex, 1))
								Else
									GRD_TransientData_ClosingTransient.TextMatrix(rowIndex, 2) = ""
								End If
							Next rowIndex
						End With
					End If
				End If
			Case mChangeMaxDataPoints.Name
				COMPDATA.ChangeMaxAllowedDataPoints(Grid, Me)
		End Select
		Me.Cursor = Cursors.Default
	End Sub
	''' <summary>
	''' Resetting both coordinates to 0 re-arms the guard in BeforeEdit for the next edit.
	''' </summary>
	Private Sub GRD_LossMultiplier_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_LossMultiplier.AfterEdit
		RowOnFocus = 0
		ColOnFocus = 0
	End Sub
	Private Sub GRD_LossMultiplier_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_LossMultiplier.BeforeEdit
		' Acts as a re-entry guard. EditCell raises BeforeEdit again, and the stored coordinates
		' make that nested call skip this block until AfterEdit clears them.
		If ColOnFocus = 0 And RowOnFocus = 0 Then
			ColOnFocus = eventArgs.Col
			RowOnFocus = eventArgs.Row
			GRD_LossMultiplier.EditCell()
		End If
	End Sub
	Private Sub GRD_LossMultiplier_KeyDownEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_LossMultiplier.KeyDownEdit
		' On Ctrl+V inside the cell editor, focus moves to the edit button first so the editor is
		' left. The paste helper then fills the grid from the clipboard.
		If eventArgs.Modifiers = Keys.Control And eventArgs.KeyCode = Keys.V Then
			BTN_EditLossGrid.Focus()
			SpecWindowPasteMultipliers(GRD_LossMultiplier)
		End If
	End Sub
	''' <summary>
	''' An empty entry is accepted as it is. Text that does not parse as a Double is rejected with a
	''' message. Parseable text goes through TXT_Check to the magnitude check for its column, and
	''' the edit is cancelled if that check sets tmpError.
	''' </summary>
	Private Sub GRD_LossMultiplier_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_LossMultiplier.ValidateEdit
		Dim msg, tmpStr As String

		With GRD_LossMultiplier
			If Not String.IsNullOrEmpty(.EditText) Then
				tmpStr = .EditText
				' Only the success flag is used, and the parsed value is discarded. Parsing
				' follows the current culture, so a string such as "1,000" can pass where a comma
				' is the thousands separator.
				If Not Double.TryParse(tmpStr, 0) Then
					msg = "Only real numbers are allowed. Please enter a new value."
					COMMON.ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
					eventArgs.Cancel = True
					Exit Sub
				Else
					Dim tmpError As Boolean = False
					TXT_Check.Text = .EditText
					Select Case eventArgs.Col
						Case 1 'Diameter
							CommonControls.CheckParameterMagnitude(TXT_Check, "Diameter", 0, 0, 0, 2, tmpError, False)
						Case 2 'Multiplier
							CommonControls.CheckParameterMagnitude(TXT_Check, "Multiplier", 0, 0, 0, 2, tmpError, False)
						Case 3
							Select Case CommonControls.GetOption(FRM_LossModel, -1)
								Case 0, 1, 7
									' Column 3 is checked only for loss options 0, 1 and 7. Its
									' label comes from the header cell, so messages name whatever
									' Cv, Kv or K heading is showing.
									CommonControls.CheckParameterMagnitude(TXT_Check, .TextMatrix(0, 3), 0, 0, 0, 2, tmpError, False)
							End Select
					End Select
					If tmpError Then
						eventArgs.Cancel = True
						Exit Sub
					End If
				End If
			End If
			eventArgs.Cancel = False
		End With
	End Sub
	Private Sub BTN_GetNominalID_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_GetNominalID.Click
		GetNominalID(Me)
	End Sub
	''' <summary>
	''' Scales column 2 of the loss grid, which ValidateEdit treats as the multiplier column, and
	''' passes column 3 as the status column.
	''' </summary>
	Private Sub BTN_ScaleMultiplier_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ScaleMultiplier.Click
		Dim Factor As String
		Dim ScaleColumn, StatusColumn As Integer
		Factor = "cost"
		ScaleColumn = 2
		StatusColumn = 3
		SpecWindowMultiplierScale(GRD_LossMultiplier, Factor, ScaleColumn, StatusColumn)
	End Sub
	''' <summary>
	''' Refreshes the sizing tab indicator. The two leading arguments depend on the include-cost
	''' option: do-not-include passes -1 and 0, report-only passes 0 and 1, and include-all passes 1
	''' and 2, followed by the selected count. If no cost option is checked, nothing is refreshed.
	''' The three select buttons below repeat this same mapping.
	''' </summary>
	Private Sub LST_Constraints_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Constraints.SelectedIndexChanged
		If OPT_IncludeCost_DoNotInclude.Checked Then
			CheckOptimizationOnTab(TAB_Sizing, -1,
				  0, LST_Constraints.SelectedItems.Count)
		ElseIf OPT_IncludeCost_CostReportOnly.Checked Then
			CheckOptimizationOnTab(TAB_Sizing, 0,
				 1, LST_Constraints.SelectedItems.Count)
		ElseIf OPT_IncludeCost_All.Checked Then
			CheckOptimizationOnTab(TAB_Sizing, 1,
				2, LST_Constraints.SelectedItems.Count)
		End If
	End Sub
	''' <summary>
	''' Column 0 cannot be edited, so only data columns 1 and up accept input.
	''' </summary>
	Private Sub GRD_TransientData_ClosingTransient_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_ClosingTransient.BeforeEdit
		If e.Col < 1 Then e.Cancel = True
	End Sub
	Private Sub GRD_TransientData_OpeningTransient_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_OpeningTransient.BeforeEdit
		If e.Col < 1 Then e.Cancel = True
	End Sub
	Private Sub GRD_TransientData_ClosingTransient_KeyDownEdit(sender As Object, e As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_TransientData_ClosingTransient.KeyDownEdit
		If e.Modifiers = Keys.Control And e.KeyCode = Keys.V Then
			BTN_EditTransGrid_ClosingTransient.Focus()
			SpecWindowPasteMultipliers(GRD_TransientData_ClosingTransient)
		End If
	End Sub
	Private Sub GRD_TransientData_OpeningTransient_KeyDownEdit(sender As Object, e As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_TransientData_OpeningTransient.KeyDownEdit
		If e.Modifiers = Keys.Control And e.KeyCode = Keys.V Then
			BTN_EditTransGrid_OpeningTransient.Focus()
			SpecWindowPasteMultipliers(GRD_TransientData_OpeningTransient)
		End If
	End Sub
	''' <summary>
	''' Transient cells are only checked for being numeric. Unlike the loss grid, there is no
	''' per-column magnitude check.
	''' </summary>
	Private Sub GRD_TransientData_ClosingTransient_ValidateEdit(sender As Object, e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_TransientData_ClosingTransient.ValidateEdit
		Dim msg, tmpStr As String
		With GRD_TransientData_ClosingTransient
			If Not String.IsNullOrEmpty(.EditText) Then
				tmpStr = .EditText
				If Not Double.TryParse(tmpStr, 0) Then
					msg = "Only real numbers are allowed. Please enter a new value."
					COMMON.ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
					e.Cancel = True
					Exit Sub
				End If
			End If
			e.Cancel = False
		End With
	End Sub
	Private Sub GRD_TransientData_OpeningTransient_ValidateEdit(sender As Object, e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_TransientData_OpeningTransient.ValidateEdit
		Dim msg, tmpStr As String
		With GRD_TransientData_OpeningTransient
			If Not String.IsNullOrEmpty(.EditText) Then
				tmpStr = .EditText
				If Not Double.TryParse(tmpStr, 0) Then
					msg = "Only real numbers are allowed. Please enter a new value."
					COMMON.ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
					e.Cancel = True
					Exit Sub
				End If
			End If
			e.Cancel = False
		End With
	End Sub
	''' <summary>
	''' Shows the time-offset and Cv-vs-time items, which apply only to transient grids, then opens
	''' the menu just below the button. The menu acts on whichever transient grid is visible, not on
	''' the button that opened it.
	''' </summary>
	Private Sub BTN_EditTransGrid_ClosingTransient_Click(sender As Object, e As EventArgs) Handles BTN_EditTransGrid_ClosingTransient.Click
		mAddTime.Visible = True
		mCvVsTime.Visible = True
		mEditGrid.Show(sender, 0, CType(sender, Button).Height)

	End Sub
	Private Sub BTN_EditTransGrid_OpeningTransient_Click(sender As Object, e As EventArgs) Handles BTN_EditTransGrid_OpeningTransient.Click
		mAddTime.Visible = True
		mCvVsTime.Visible = True
		mEditGrid.Show(sender, 0, CType(sender, Button).Height)
	End Sub
	''' <summary>
	''' Index 1 is the closing transient data, matching the TransientData(1) slot filled by the
	''' Cv-vs-time calculation.
	''' </summary>
	Private Sub BTN_ShowGraph_ClosingTransient_Click(sender As Object, e As EventArgs) Handles BTN_ShowGraph_ClosingTransient.Click
		Me.UpdateTransGraph(1)
	End Sub

	Private Sub BTN_ShowGraph_OpeningTransient_Click(sender As Object, e As EventArgs) Handles BTN_ShowGraph_OpeningTransient.Click
		Me.UpdateTransGraph(0)
	End Sub
	''' <summary>
	''' ListSelect receives -1 here, 1 from the invert button and 0 from the none button. After each
	''' change the indicator is recomputed with the same cost-option mapping as the list's own
	''' change handler.
	''' </summary>
	Private Sub BTN_SelectConstraint_All_Click(sender As Object, e As EventArgs) Handles BTN_SelectConstraint_All.Click
		CommonControls.ListSelect(-1, LST_Constraints, True)
		If OPT_IncludeCost_DoNotInclude.Checked Then
			CheckOptimizationOnTab(TAB_Sizing, -1,
				0, LST_Constraints.SelectedItems.Count)
		ElseIf OPT_IncludeCost_CostReportOnly.Checked Then
			CheckOptimizationOnTab(TAB_Sizing, 0,
				 1, LST_Constraints.SelectedItems.Count)
		ElseIf OPT_IncludeCost_All.Checked Then
			CheckOptimizationOnTab(TAB_Sizing, 1,
				2, LST_Constraints.SelectedItems.Count)
		End If
	End Sub
	Private Sub BTN_SelectConstraint_Invert_Click(sender As Object, e As EventArgs) Handles BTN_SelectConstraint_Invert.Click
		CommonControls.ListSelect(1, LST_Constraints, True)
		If OPT_IncludeCost_DoNotInclude.Checked Then
			CheckOptimizationOnTab(TAB_Sizing, -1,
				0, LST_Constraints.SelectedItems.Count)
		ElseIf OPT_IncludeCost_CostReportOnly.Checked Then
			CheckOptimizationOnTab(TAB_Sizing, 0,
				 1, LST_Constraints.SelectedItems.Count)
		ElseIf OPT_IncludeCost_All.Checked Then
			CheckOptimizationOnTab(TAB_Sizing, 1,
				2, LST_Constraints.SelectedItems.Count)
		End If
	End Sub
	Private Sub BTN_SelectConstraint_None_Click(sender As Object, e As EventArgs) Handles BTN_SelectConstraint_None.Click
		CommonControls.ListSelect(0, LST_Constraints, True)
		If OPT_IncludeCost_DoNotInclude.Checked Then
			CheckOptimizationOnTab(TAB_Sizing, -1,
				0, LST_Constraints.SelectedItems.Count)
		ElseIf OPT_IncludeCost_CostReportOnly.Checked Then
			CheckOptimizationOnTab(TAB_Sizing, 0,
				 1, LST_Constraints.SelectedItems.Count)
		ElseIf OPT_IncludeCost_All.Checked Then
			CheckOptimizationOnTab(TAB_Sizing, 1,
				2, LST_Constraints.SelectedItems.Count)
		End If
	End Sub
	''' <summary>
	''' Selecting the closing transient tab enables its frame and disables the opening frame, so
	''' only one set of transient controls is active.
	''' </summary>
	Private Sub TAB_TransientData_ClosingTransient_Click(sender As Object, e As EventArgs) Handles TAB_TransientData_ClosingTransient.Click
		FRM_TransientTab_OpeningTransient.Enabled = False
		FRM_TransientTab_ClosingTransient.Enabled = True
	End Sub

End Class
