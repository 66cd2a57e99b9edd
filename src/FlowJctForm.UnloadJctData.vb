' Drives the flow junction editor's closing, cancelling, jumping and "same as" copying. Edits live
' in the temporary FormJctObj. UnloadJctData validates the controls, moves them into that object,
' runs the consistency checks and only then copies it into JctObj(CurrentJctIndex); OK and Jump
' both depend on that gate. CopyOtherJct borrows JctObj(0) as a scratch object. LoadFlag keeps
' combo events from reacting while data is being loaded. Option Compare Text makes literal
' comparisons such as "(None)" and "Parent Junction Data" case-insensitive.
Option Compare Text

Partial Friend Class FlowJctForm
	Inherits System.Windows.Forms.Form
	Implements JUNCTION.iCommonJunctionForm
	Implements JUNCTION.iCommonJunctionTransientform
	
	'General form behavior variables
	
	Private Function UnloadJctData() As Boolean
		Dim msg As String
		Dim DummyPipeInUse(ScenarioMgr.NumParentJcts) As Boolean
		' In EXE mode a runtime error skips to the next statement instead of aborting the close.
		If EXE_Mode Then On Error Resume Next
		
		'Check for proper data entry
		If DataOnCloseOK() = 0 Then
			UnloadJctData = False
			Exit Function
		End If
		
		Transfer_Flow_Data(True)

		'Check whether the user changed any output-affecting properties
		If FormUsage = specwinUsageEnum.specwinUsageNormal Then 'not parent child usage
			' The two strings were captured when the form opened; a return of -999 cancels the
			' close and puts the saved state back to ModelSavedFlag.
			ModelSavedStateAfterClose = FormJctObj.GetSaveStateAndCheckForClearOutput_JunctionPropertyChanges(OutputDependentBuildStringUponEntry, FullBuildStringUponFormEntry)
			If ModelSavedStateAfterClose = -999 Then
				ModelSavedStateAfterClose = ModelSavedFlag
				UnloadJctData = False
				Exit Function
			End If
		End If

		If FormUsage = specwinUsageEnum.specwinUsageNormal Then 'not parent child usage
			' msg is filled by the check and is only shown when the steady and transient data
			' disagree.
			If Not FormJctObj.JFlowKnown.SteadyTransientConsistent(FormJctObj, msg) Then
				ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
				UnloadJctData = False
				Exit Function
			End If
		End If

		'Check for changes to parameters with graphics implications
		If FormJctObj.JFlowKnown.TransientData(0).YDataVaries(1) Xor JctObj(CurrentJctIndex).JFlowKnown.TransientData(0).YDataVaries(1) Then _
		 GraphicsChange = True
		' A size change only matters for redrawing when the junction is currently selected.
		If FormJctObj.ImageSize <> JctObj(CurrentJctIndex).ImageSize And JctObj(CurrentJctIndex).Selected Then _
		 GraphicsChange = True
		
		'Transfer form data to working object
		JctObj(CurrentJctIndex).CopyMeFrom(FormJctObj, 2)

		If FormUsage = specwinUsageEnum.specwinUsageNormal Then 'not parent child usage
			Call DoFinalJctSpecXfer(CurrentJctIndex)
		End If

		With JctObj(CurrentJctIndex)
			'Set global flags
			If ParameterData.ElevationSpecified = 2 Then
				' When ElevationSpecified is 2, this junction's elevation and units are recorded
				' as the last ones entered.
				ParameterData.LastElevation = .Elevation
				ParameterData.LastElevationUnits = .ElevationUnits
			End If
		End With
		UnloadJctData = True
	End Function
	
	Private Sub BTN_Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Cancel.Click
		Cancelled = True
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		SuppressClearOutput = False
		' Design alerts saved on entry are restored; slot 0 is skipped because it is the scratch
		' slot used by CopyOtherJct.
		If CurrentJctIndex > 0 Then JctObj(CurrentJctIndex).RestoreDesignAlerts(SaveDAIDs, NumSaveDAIDs)
		Me.Close()
	End Sub
	
	Private Sub BTN_ChangeIcon_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ChangeIcon.Click
		Call ChangeJctIcon(IMG_Icon, FormJctObj)
	End Sub
	
	Private Sub BTN_ClearText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ClearText.Click
		TXT_Notes.Text = ""
		Call CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
	End Sub
	
	Private Sub TXT_Notes_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Notes.Leave
		Call CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
	End Sub
	
	Private Sub BTN_Help_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Help.Click
		Call Get_Help(516)
	End Sub
	
	Private Sub BTN_Jump_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Jump.Click
		Dim f As New FindFrm
		Dim PriorObjIndex As Integer

		If EXE_Mode Then On Error Resume Next
		
		' A failed unload also clears any queued F5 target, so it cannot fire on a later click.
		If Not UnloadJctData() Then
			JumpToJctIndex = 0
			JumpToPipeIndex = 0
			f.Dispose()
			Exit Sub
		End If
		
		PriorObjIndex = CurrentJctIndex
		
		'Show the dialog box
		If JumpToPipeIndex = 0 And JumpToJctIndex = 0 Then
			f.ShowJump(Me)
			f.ShowDialog(Me)
		ElseIf JumpToPipeIndex > 0 Then 
			'User chose to Jump to a pipe before closing. Shortcut dialog.
			f.JumpToPipeIndex = JumpToPipeIndex
			f.JumpToJctIndex = 0
		ElseIf JumpToJctIndex > 0 Then 
			'User chose to Jump to a junction before closing. Shortcut dialog.
			f.JumpToPipeIndex = 0
			f.JumpToJctIndex = JumpToJctIndex
		End If
		
		'Respond to dialog box outcome
		If f.DialogResult = System.Windows.Forms.DialogResult.Cancel Or f.JumpToJctIndex = PriorObjIndex Then 
			' The edits were already committed by UnloadJctData, so Cancel is disabled rather than
			' left able to appear to undo them.
			BTN_Cancel.Enabled = False
			JumpToPipeIndex = 0
			JumpToJctIndex = 0
			f.Dispose()
			Exit Sub
		End If
		
		If f.JumpToJctIndex > 0 Then 
			
			' With the same junction type the form is reused: a fresh temporary object is made
			' before the index changes, and New_JctLoad then fills it for the new junction.
			If JctObj(f.JumpToJctIndex).JctType = JctObj(PriorObjIndex).JctType Then 
				
				'Since Jct types are the same, open the new Jct on this form
				Call SetFormObj()
				CurrentJctIndex = f.JumpToJctIndex
				FORMInput.JumpToJctIndex = CurrentJctIndex
				
				Call SelectObjectGraphics(CurrentJctIndex, False)
				
				Call New_JctLoad()
				
				JumpToPipeIndex = 0
				JumpToJctIndex = 0
			Else
				
				'Need a completely new form if Jcts are not of the same Jct type
				JumpToJctIndex = f.JumpToJctIndex
				JumpToPipeIndex = f.JumpToPipeIndex
				
				FORMInput.JumpToJctIndex = JumpToJctIndex
				Call SelectObjectGraphics(JumpToJctIndex, False)
				
				Me.DialogResult = System.Windows.Forms.DialogResult.OK
				Me.Close()
			End If

		Else
			JumpToJctIndex = f.JumpToJctIndex
			JumpToPipeIndex = f.JumpToPipeIndex
			
			FORMInput.JumpToPipeIndex = JumpToPipeIndex
			' Pipes are passed to SelectObjectGraphics negated, while junctions are passed as
			' positive indexes.
			Call SelectObjectGraphics(- JumpToPipeIndex, False)
			
			Me.DialogResult = System.Windows.Forms.DialogResult.OK
			Me.Close()
			
		End If
		f.Dispose()
	End Sub
	
	Private Sub SetFormObj()
		FormJctObj = Nothing
		' Each load starts from a new temporary object, so nothing from the previous junction
		' carries over.
		FormJctObj = New CJctCommon

		FormJctObj.ThisIsATempObj = True
		FormJctObj.InitializeJctType(3)

	End Sub
	
	Private Sub BTN_OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_OK.Click
		If EXE_Mode Then On Error Resume Next
		' When validation fails the form stays open with the offending field focused.
		If Not UnloadJctData() Then Exit Sub
		
		Me.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub
	
	
	Private Sub CMB_CustomList_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_CustomList.SelectedIndexChanged
		Dim Index As Integer
		
		If EXE_Mode Then On Error Resume Next
		
		If CMB_CustomList.Text = "(None)" Or CMB_CustomList.SelectedIndex < 0 Then Exit Sub
		' This guard blocks re-entry while data is loading. LoadFlag is set just below and is
		' cleared here only on the not-found path.
		If LoadFlag Then Exit Sub
		
		LoadFlag = True
		
		Index = GetCustomCompIndex(CMB_CustomList.Text)
		
		' An index of zero or less means the name was not found in the user database.
		If Index <= 0 Then
			ShowMessage("Could not find specified custom junction type in user database.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
			LoadFlag = False
			Exit Sub
		End If
		
		Call LoadDataFromCustomObj(Index)
	End Sub

	Public Sub cShowCustomJctEdit(ByRef CustomIndex As Integer) Implements JUNCTION.iCommonJunctionForm.cShowCustomJctEdit
		If EXE_Mode Then On Error Resume Next

		Call LoadDataFromCustomObj(CustomIndex)
	End Sub
	
	Private Sub CMB_SameAs_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CMB_SameAs.KeyPress
		' Swallowing keystrokes means the list can only be changed by picking an entry.
		e.Handled = True
	End Sub
	
	
	Private Sub CMB_SameAs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CMB_SameAs.SelectedIndexChanged
		Dim OtherJctIndex, OtherJctTag As Integer
		Dim SelText As String

		If EXE_Mode Then On Error Resume Next

		If LoadFlag Then Exit Sub

		SelText = CMB_SameAs.Text
		If String.IsNullOrEmpty(SelText) Then Exit Sub
		' The parent entry is valid only at index 0; it is copied with tag 0 and the parent flag
		' set.
		If SelText = "Parent Junction Data" And CMB_SameAs.SelectedIndex = 0 Then
			OtherJctIndex = CMB_SameAs.AFTListSelectedValue()
			Call CopyOtherJct(OtherJctIndex, 0, True)
		Else
			OtherJctIndex = CMB_SameAs.AFTListSelectedValue()
			OtherJctTag = JctObj(OtherJctIndex).Number

			' Picking the junction being edited does nothing.
			If OtherJctIndex = CurrentJctIndex Then Exit Sub
			Call CopyOtherJct(OtherJctIndex, OtherJctTag, False)
			
		End If
		
		' Resetting to -1 lets the same entry be picked again. The event it fires has empty text
		' and exits at the empty-string check.
		CMB_SameAs.SelectedIndex = -1
		'Toggle 2nd time after screen update
		If HighlightOn = -1 Then Call ToggleHighlightTwice()
	End Sub

	Private Sub CopyOtherJct(ByRef OtherJctIndex As Integer, ByRef OtherJctTag As Integer, ByRef CopyParentData As Boolean)
		Dim JSimp As CJctCommon
		Dim f As PipeSameAsForm

		If EXE_Mode Then On Error Resume Next

		' Index 0 means nothing usable was picked, and parent data can only be copied onto a real
		' junction.
		If OtherJctIndex = 0 Then Exit Sub
		If CopyParentData And CurrentJctIndex = 0 Then Exit Sub

		'Create Simp temp object
		If CurrentJctIndex > 0 Or JctObj(0) Is Nothing Then
			JctObj(0) = Nothing
			JctObj(0) = New CJctCommon

			JSimp = JctObj(0)
			JSimp.InitializeJctType(3)
		End If

		'Save data in working form junction object
		Transfer_Flow_Data(False)

		'Copy active transient data
		Call JctObj(0).CopyMeFrom(FormJctObj, 5)

		'Call SameAs form
		f = New PipeSameAsForm
		With f
			.OtherObjTag = OtherJctTag
			.OtherObjIndex = OtherJctIndex

			If CopyParentData Then
				.OtherJctType = FormJctObj.JctType
				.ShowJctSameAsParent(Me)
			Else
				.ShowJctSameAs(Me)
			End If

			If .Cancelled Then
				' Slot 0 is released only when it was created as scratch here; when the form edits
				' slot 0 it is kept.
				If CurrentJctIndex > 0 Then JctObj(0) = Nothing

				f = Nothing
				Exit Sub
			End If
		End With
		f = Nothing

		'copy data to form working object
		FormJctObj.CopyMeFrom(JctObj(0), 5)

		' LoadFlag suppresses control change events while Load_FlowData refreshes the controls.
		LoadFlag = True
		Call Load_FlowData()
		LoadFlag = False

		If CurrentJctIndex > 0 Then JctObj(0) = Nothing

		If HighlightOn = -1 Then Call ToggleHighlightTwice()
	End Sub
	
	Private Function DataOnCloseOK() As Integer
		Dim Msg As String

		If EXE_Mode Then On Error Resume Next

		'Test for valid data, and advise on problems
		DataOnCloseOK = -1
		CloseFormFlag = True
		Dim SetToFalse As Boolean = False
		
		'Check the junction number
		If CurrentJctIndex > 0 Then
			' A blank junction number is quietly restored from the stored number instead of being
			' reported.
			If String.IsNullOrEmpty(TXT_JctNumber.Text) Then
				TXT_JctNumber.Text = ToSTR(JctObj(CurrentJctIndex).Number)
			Else
				ChkJctNum(Me, SetToFalse)
			End If
		End If
		
		'Flow rates
		If Not String.IsNullOrEmpty(TXT_Flow.Text) Then
			If Not IsNumeric(TXT_Flow.Text) Then 
				Msg = "Only real numbers are allowed for flow rates. Please enter a new flow rate."
				Call ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
				TAB_Specs.SelectedTab = TAB_FlowModel
				TXT_Flow.Focus()
				TXT_Flow.SelectionStart = 0
				TXT_Flow.SelectionLength = TXT_Flow.Text.Length
				SetToFalse = True
			Else
				' The text is rewritten in normalized form before the sign test. For example, "-5"
				' passes IsNumeric but fails the positive check, while "abc" fails IsNumeric.
				TXT_Flow.Text = ToSTR(CSingle(TXT_Flow.Text, False, False))
				If CSingle(TXT_Flow.Text, False, False) <= 0 Then
					Msg = "Only positive flow rates can be accepted for this junction type. Please enter a new flow rate."
					Call ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
					TAB_Specs.SelectedTab = TAB_FlowModel
					TXT_Flow.Focus()
					TXT_Flow.SelectionStart = 0
					TXT_Flow.SelectionLength = TXT_Flow.Text.Length
					SetToFalse = True
				End If
			End If
		End If
		
		'Checks for pressure data
		CheckSpecWinPressure(TXT_InitialPressure, CMB_InitialPressureUnits, "Initial pressure", SetToFalse, OPT_InitialPressure_Pressure.Checked)

		'Checks for temperature data
		If OPT_HeatType_Temperature.Checked Then
			' The radio choice decides whether both the initial and the fixed boxes are checked as
			' temperatures or as enthalpies.
			CheckSpecWinTemperature(TXT_InitialTemperature, CMB_InitialTemperatureUnits, SetToFalse)
			CheckSpecWinTemperature(TXT_Temperature, CMB_TemperatureUnits, SetToFalse)
		ElseIf OPT_HeatType_Enthalpy.Checked Then
			CheckSpecWinEnthalpy(TXT_InitialTemperature, CMB_InitialTemperatureUnits, SetToFalse)
			CheckSpecWinEnthalpy(TXT_Temperature, CMB_TemperatureUnits, SetToFalse)

		End If
		
		'check for local coefficient
		CheckParameterMagnitude(TXT_Loss, "Loss factor", 0, magnitudeValueTypeEnum.ValuesMustBe_EQGT, 0, magnitudeValueTypeEnum.ValuesMustBe_EQLT, SetToFalse, False)
		
		'Check for safety factor
		CheckParameterMagnitude(TXT_DesignFactorJct, "Design Factor", 0, magnitudeValueTypeEnum.ValuesMustBe_GTValue, 0, magnitudeValueTypeEnum.ValuesMustBe_EQLT, SetToFalse, False)
		
		' CloseFormFlag is set True at the start, so if it is now False a check has cleared it,
		' and the close is refused.
		If Not (CloseFormFlag) Then SetToFalse = True
		If SetToFalse Then DataOnCloseOK = 0
	End Function
	
	Private Sub FlowJctForm_DoubleClick(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles Me.DoubleClick
		' A double-click acts exactly like pressing F2.
		FlowJctForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.F2))
	End Sub

	Private Sub CHK_DefaultIconSize_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_DefaultIconSize.CheckStateChanged

		' The size label and combo are enabled only while the default-size box is unchecked.
		' Unchecking it preselects the workspace's default icon size, and any error from that is
		' ignored.
		LBL_IconSize.Enabled = Not CBoolean(ToSTR(CHK_DefaultIconSize.CheckState))
		CMB_IconSize.Enabled = LBL_IconSize.Enabled

		If CHK_DefaultIconSize.CheckState = System.Windows.Forms.CheckState.Unchecked Then
			Try
				CMB_IconSize.SelectedIndex = JUNCTION.GetWSJctIconSizeIndex(WorkspacePref.JunctionIconSize)
			Catch ex As Exception
				' skip change cb event call
			End Try
		End If
	End Sub

	Private Sub FlowJctForm_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
		Dim KeyCode As Integer = eventArgs.KeyCode
		Dim Shift As Integer = eventArgs.KeyData \ &H10000
		Dim OldColor As Color
		Dim NewColor As Color

		If EXE_Mode Then On Error Resume Next

		If KeyCode = System.Windows.Forms.Keys.F2 Then
			' HighlightOn is an integer, so Not flips it between 0 and -1. For example, Not 0
			' gives -1, which turns highlighting on.
			HighlightOn = Not HighlightOn
			
			' The main menu's highlight option is only toggled when it no longer matches this
			' form's state.
			If HighlightOn <> ParameterData.Highlight Then FORMMDI.MNU_OptionsHighlight(True)

			'Respond
			If HighlightOn = -1 Then
				OldColor = GetHighlightColor()
				NewColor = OldColor

				' An inflow junction highlights the downstream pipe label, and any other location
				' highlights the upstream one.
				If OPT_Location_Inflow.Checked Then
					LBL_ConnectedPipe_Downstream.BackColor = OldColor
				Else
					LBL_ConnectedPipe_Upstream.BackColor = OldColor
				End If

				' Event value boxes are highlighted only when a transient start option that uses
				' them is selected.
				If OPT_StartTransient_Single.Checked Or OPT_StartTransient_DualCyclic.Checked Or OPT_StartTransient_DualSequential.Checked Then TXT_EventValue_FirstEvent.BackColor = OldColor
				If OPT_StartTransient_DualCyclic.Checked Or OPT_StartTransient_DualSequential.Checked Then TXT_EventValue_SecondEvent.BackColor = OldColor
			Else
				' Turning highlight off returns text boxes to the window color and labels to the
				' control color.
				OldColor = System.Drawing.SystemColors.Window
				NewColor = System.Drawing.SystemColors.Control
				LBL_ConnectedPipe_Upstream.BackColor = NewColor
				LBL_ConnectedPipe_Downstream.BackColor = NewColor
				TXT_EventValue_FirstEvent.BackColor = OldColor
				TXT_EventValue_SecondEvent.BackColor = OldColor

			End If

			TXT_Elevation.BackColor = OldColor
			TXT_Flow.BackColor = OldColor
			CMB_Fluid.BackColor = OldColor

			' The temperature box is highlighted only when heat transfer is modeled and the
			' junction is an inflow.
			If IsHeatTransferModeled() Then
				If OPT_Location_Inflow.Checked Then
					TXT_Temperature.BackColor = OldColor
				Else
					TXT_Temperature.BackColor = System.Drawing.SystemColors.Control
				End If
			Else
				TXT_Temperature.BackColor = System.Drawing.SystemColors.Control
			End If
		ElseIf eventArgs.Modifiers = Keys.Control And eventArgs.KeyCode = Keys.K Then

			'pass to main form for processing
			Exit Sub

		ElseIf KeyCode = Keys.F5 And MaxJctIndex > 1 And FormUsage <> specwinUsageEnum.specwinUsageNormalNoJump Then
			' The modifier keys choose the sign and flag passed to FindNextJct. The result is
			' queued in JumpToJctIndex, so BTN_Jump_Click jumps without showing its dialog.
			Select Case eventArgs.Modifiers
				Case Keys.Control
					JumpToJctIndex = FindNextJct(-CurrentJctIndex, False)
				Case Keys.Shift
					JumpToJctIndex = FindNextJct(CurrentJctIndex, True)
				Case Keys.Shift Or Keys.Control
					JumpToJctIndex = FindNextJct(-CurrentJctIndex, True)
				Case Else
					JumpToJctIndex = FindNextJct(CurrentJctIndex, False)
			End Select

			Call BTN_Jump_Click(BTN_Jump, New System.EventArgs())
			KeyCode = 0

		ElseIf KeyCode = System.Windows.Forms.Keys.F1 Then 
			Call BTN_Help_Click(BTN_Help, New System.EventArgs())
			KeyCode = 0
			
		End If
	End Sub
	
	'The object must be set before arranging the form (XP scale mode).
	Private Sub SetupFormBeforeLoad()
		' Jump and cancel state are reset before the temporary object is created, the form is
		' arranged and the junction is loaded, in that order.
		SetTabIconImages()
		TAB_Specs.ImageList = TabIcons

		Cancelled = False
		JumpToJctIndex = 0
		JumpToPipeIndex = 0
		
		Me.ForeColor = System.Drawing.SystemColors.WindowText
		
		Call SetFormObj()
		Call ArrangeForm()
		
		New_JctLoad()
	End Sub

End Class
