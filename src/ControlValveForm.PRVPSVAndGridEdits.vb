' Switches the control valve form into PRV or PSV mode, edits the percent-open and transient data
' grids, shows pipe popups on right-click, and shows or hides loss fields for the chosen loss
' model. Each valve-type handler runs the same sequence. It captures the current setpoint value,
' units, loss text and always-control state, then reloads the units and rearranges and re-enables
' the frames. It then restores the captured entries and refreshes the grids, labels and headers.
' The handlers share form state: LoadFlag skips user-only steps while set, HighlightOn decides
' whether highlighting is refreshed, and RowOnFocus/ColOnFocus are cleared by the percent-open
' grid events. Option Compare Text makes string comparisons such as the setpoint label check
' case-insensitive.
Option Compare Text

Partial Friend Class ControlValveForm
	Inherits System.Windows.Forms.Form
	Implements JUNCTION.iCommonJunctionForm
	Implements JUNCTION.iCommonJunctionTransientform
	'**************************** begin routine ***********************************
	Private Sub OPT_ValveType_PRV_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_ValveType_PRV.CheckedChanged
		'* has to come first so it will not overwrite the box
		If EXE_Mode Then
			' Only in EXE_Mode does any runtime error in the rest of this handler get skipped,
			' with execution going on at the next statement; otherwise errors propagate to the
			' caller.
			On Error Resume Next
		End If
		' CheckedChanged also fires when this button loses its check, so the work runs only for
		' the button that became checked.
		If OPT_ValveType_PRV.Checked = True Then
			Dim curControlPressureValue As Single
			Dim curControlPressureUnits As String
			Dim ControlPressureChoiceSetp As Short
			Dim CheckingControlValues As Boolean
			Dim temp_Cont_Loss As String
			Dim temp_Always_Control As Integer
			Dim ChkBoxResponse As Integer
			' ChkCustomVal is skipped while LoadFlag is set, so it runs only for a switch made
			' after loading.
			If Not LoadFlag Then
				Call ChkCustomVal(CMB_CustomList)
			End If
			' The loss text and always-control state are captured here, before the frames are
			' re-enabled, and written back right after that step, so the user's entries survive
			' the mode change.
			temp_Cont_Loss = TXT_Loss.Text.Trim()
			temp_Always_Control = CHK_AlwaysControl.CheckState 'Integer (these are the old 'user selected values, that are kept in memory throughout)
			' The label reads "Pressure &Setpoint:" only if the form was already in a pressure
			' setpoint mode before this switch, because the label is reassigned further down. The
			' flag records this so the old value is carried over only between pressure modes.
			If (LBL_Control.Text = "Pressure &Setpoint:") Then
				ControlPressureChoiceSetp = 1
			Else
				ControlPressureChoiceSetp = -1
			End If
			' The value and unit text must be read before Load_Pressure_Units reloads the unit
			' list. An empty box gives a value of 0 and units of "None".
			If Not String.IsNullOrEmpty(TXT_Control.Text) Then
				curControlPressureValue = CSingle(TXT_Control.Text, False, False)
				curControlPressureUnits = CType(CMB_ControlUnits, System.Windows.Forms.ComboBox).Text
			Else
				curControlPressureValue = 0.0#
				curControlPressureUnits = "None"
			End If
			' If GetOption reports a value below zero for the stagnation frame, the static option
			' is checked so the frame is not left without a selection.
			If GetOption(FRM_Stag, -1) < 0 Then
				OPT_Stagnation_Static.Checked = True
			End If
			Call Load_Pressure_Units(CMB_ControlUnits)
			Call ArrangeSetpointFrame()
			LBL_Control.Text = "Pressure &Setpoint:"
			Call EnableControlsInContainer(Me, FRM_Stag, True, False, True)
			Call EnableControlsInContainer(Me, FRM_Action, True, False, True)
			Call EnableControlsInContainer(Me, FRM_Loss, True, False, True)
			TXT_Loss.Text = temp_Cont_Loss
			Call EnableControlsInContainer(Me, FRM_OpenPct, True, False, True)

			CHK_AlwaysControl.CheckState = temp_Always_Control
			' Unchecking and then checking guarantees a state change, and so a change event, even
			' when the box was already checked. Assigning the same state it already has would
			' raise nothing.
			CHK_DefaultFailure.CheckState = CheckState.Unchecked
			CHK_DefaultFailure.CheckState = CheckState.Checked	'reset to overwrite framework
			FRM_FailureInlet.Text = "Action If Upstream Pressure Insufficient"
			FRM_FailureOutlet.Text = "Action If Downstream Pressure Excessive"
			''need to make sure grid columns are correct for this option!
			Call SetUpRateLimitsGrid()
			Call SetRateGridEditColors()

			If Not LoadFlag Then
				' The setpoint box is cleared first. The old value comes back only if the previous
				' mode was a pressure setpoint and Change_ComboBox_ListIndex returns -1 for the
				' captured units. Example: "100" in a pressure mode is restored as ToSTR(100); any
				' other result leaves the box empty.
				TXT_Control.Text = ""
				''Convert them to the new ones
				If ControlPressureChoiceSetp = 1 Then
					ChkBoxResponse = CInt(Change_ComboBox_ListIndex(CMB_ControlUnits, curControlPressureUnits, False, False, False))
					If ChkBoxResponse = -1 Then
						TXT_Control.Text = ToSTR(curControlPressureValue)
					End If
				End If
			End If
			' Focus and select-all apply only when the box can take input, so typing replaces any
			' restored value at once.
			If TXT_Control.Enabled And TXT_Control.Visible Then
				TXT_Control.Focus()
				If Not String.IsNullOrEmpty(TXT_Control.Text) Then
					TXT_Control.SelectionStart = 0
					TXT_Control.SelectionLength = TXT_Control.Text.Length
				End If
			End If

			' Highlighting is redrawn only when HighlightOn is nonzero, so it matches the newly
			' enabled controls.
			If HighlightOn <> 0 Then ToggleHighlightTwice()

			' Pipe labels, override functions and transient grid headers are refreshed last, after
			' the valve type and units are settled.
			Call SetConnectedPipeLabels()
			Call LoadOverrideFunctions()
            Call LoadTransientGridHeaders()
		End If
	End Sub

	''' <summary>
	''' Runs the same sequence as the PRV handler, apart from the early uncheck of the
	''' default-failure box. Keep the two handlers in step when changing either.
	''' </summary>
	Private Sub OPT_ValveType_PSV_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_ValveType_PSV.CheckedChanged
		'* has to come first so it will not overwrite the box
		If EXE_Mode Then
			On Error Resume Next
		End If
		If OPT_ValveType_PSV.Checked = True Then
			Dim curControlPressureValue As Single
			Dim curControlPressureUnits As String
			Dim ControlPressureChoiceSetp As Short
			Dim CheckingControlValues As Boolean
			Dim temp_Cont_Loss As String
			Dim temp_Always_Control As Integer
			Dim ChkBoxResponse As Integer
			If Not LoadFlag Then
				Call ChkCustomVal(CMB_CustomList)
			End If
			' The default-failure box is unchecked here and again before it is rechecked below, so
			' its net state after this handler is checked.
			CHK_DefaultFailure.CheckState = System.Windows.Forms.CheckState.Unchecked
			temp_Cont_Loss = TXT_Loss.Text.Trim()
			temp_Always_Control = CHK_AlwaysControl.CheckState 'Integer (these are the old 'user selected values, that are kept in memory throughout)
			If (LBL_Control.Text = "Pressure &Setpoint:") Then
				ControlPressureChoiceSetp = 1
			Else
				ControlPressureChoiceSetp = -1
			End If
			If Not String.IsNullOrEmpty(TXT_Control.Text) Then
				curControlPressureValue = CSingle(TXT_Control.Text, False, False)
				curControlPressureUnits = CType(CMB_ControlUnits, System.Windows.Forms.ComboBox).Text
			Else
				curControlPressureValue = 0.0#
				curControlPressureUnits = "None"
			End If
			If GetOption(FRM_Stag, -1) < 0 Then
				OPT_Stagnation_Static.Checked = True
			End If
			Call Load_Pressure_Units(CMB_ControlUnits)
			Call ArrangeSetpointFrame()
			LBL_Control.Text = "Pressure &Setpoint:"
			Call EnableControlsInContainer(Me, FRM_Stag, True, False, True)
			Call EnableControlsInContainer(Me, FRM_Action, True, False, True)
			Call EnableControlsInContainer(Me, FRM_Loss, True, False, True)
			TXT_Loss.Text = temp_Cont_Loss
			Call EnableControlsInContainer(Me, FRM_OpenPct, True, False, True)

			CHK_AlwaysControl.CheckState = temp_Always_Control
			CHK_DefaultFailure.CheckState = CheckState.Unchecked
			CHK_DefaultFailure.CheckState = CheckState.Checked	'reset to overwrite framework
			FRM_FailureInlet.Text = "Action If Upstream Pressure Insufficient"
			FRM_FailureOutlet.Text = "Action If Downstream Pressure Excessive"
			''need to make sure grid columns are correct for this option!
			Call SetUpRateLimitsGrid()
			Call SetRateGridEditColors()

			If Not LoadFlag Then
				TXT_Control.Text = ""
				' As in the PRV handler, the old setpoint is carried over only from a pressure
				' setpoint mode and only when the unit selection call returns -1.
				If ControlPressureChoiceSetp = 1 Then
					ChkBoxResponse = CInt(Change_ComboBox_ListIndex(CMB_ControlUnits, curControlPressureUnits, False, False, False))
					If ChkBoxResponse = -1 Then
						TXT_Control.Text = ToSTR(curControlPressureValue)
					End If
				End If
			End If
			If TXT_Control.Enabled And TXT_Control.Visible Then
				TXT_Control.Focus()
				If Not String.IsNullOrEmpty(TXT_Control.Text) Then
					TXT_Control.SelectionStart = 0
					TXT_Control.SelectionLength = TXT_Control.Text.Length
				End If
			End If
			If HighlightOn <> 0 Then ToggleHighlightTwice()
			Call SetConnectedPipeLabels()
			Call LoadOverrideFunctions()
            Call LoadTransientGridHeaders()
		End If
	End Sub

	''' <summary>
	''' The focus row and column are shared form fields. They are reset to 0 once an edit ends, and
	''' also when an edit is refused in column 0.
	''' </summary>
	Private Sub GRD_PctOpen_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PctOpen.AfterEdit
		RowOnFocus = 0
		ColOnFocus = 0
	End Sub

	Private Sub GRD_PctOpen_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PctOpen.BeforeEdit
		' Column 0 is never edited. Cancelling here stops the cell editor from opening and clears
		' the focus fields.
		If eventArgs.Col < 1 Then
			ColOnFocus = 0
			RowOnFocus = 0
			eventArgs.Cancel = True
			Exit Sub
		End If
	End Sub
	Private Sub GRD_PctOpen_KeyDownEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_PctOpen.KeyDownEdit
		' Only an exact Ctrl+V is handled; Ctrl+Shift+V does not match because Modifiers must
		' equal Control alone. Focus is moved off the cell editor to the button before
		' SpecWindowPasteMultipliers pastes into the grid.
		If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.V Then
			BTN_EditLossGrid.Focus()
			Call JUNCTION.SpecWindowPasteMultipliers(GRD_PctOpen)
		End If

	End Sub
	''' <summary>
	''' Empty text is always accepted. Text that Single.TryParse cannot read under the current
	''' culture is refused with a message and the editor stays open. Any other value is
	''' range-checked by column.
	''' </summary>
	Private Sub GRD_PctOpen_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_PctOpen.ValidateEdit
		Dim ErrString As String
		Dim ErrVal As Single
		Dim CancelFlag As Boolean
		With GRD_PctOpen
			If Not String.IsNullOrEmpty(.EditText) Then
				If (Single.TryParse(.EditText, ErrVal) = False) Then
					ErrString = "Only real numbers are allowed."
					ErrString = ErrString & " Please enter a new value."
					Call ShowMessage(ErrString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
					eventArgs.Cancel = True
					Exit Sub
				End If
				CancelFlag = False
				' The edit text is copied into TXT_Check because CheckParameterMagnitude takes a
				' text box. CancelFlag returns its verdict.
				TXT_Check.Text = .EditText
				' The bounds passed are 0 and 100 for column 1, 0 with no upper check for columns
				' 2 and 3, and 0 and 1 for column 4. The enum arguments choose how each bound is
				' applied. Columns past 4 get only the numeric check.
				Select Case eventArgs.Col
					Case 1
						Call CheckParameterMagnitude(TXT_Check, "Open Percentage", 0.0#, magnitudeValueTypeEnum.valueTypeStrictGreaterThan, 100.0#, magnitudeValueTypeEnum.valueTypeStrictGreaterThan, CancelFlag, False)
					Case 2
						Call CheckParameterMagnitude(TXT_Check, "Cv", 0.0#, magnitudeValueTypeEnum.valueTypeStrictGreaterThan, 0.0#, magnitudeValueTypeEnum.valueTypeNoCheck, CancelFlag, False)
					Case 3
						Call CheckParameterMagnitude(TXT_Check, "Flow Area", 0.0#, magnitudeValueTypeEnum.valueTypeStrictGreaterThan, 0.0#, magnitudeValueTypeEnum.valueTypeNoCheck, CancelFlag, False)
					Case 4
						Call CheckParameterMagnitude(TXT_Check, "Xt", 0.0#, magnitudeValueTypeEnum.valueTypeGreaterOrEqualThan, 1.0#, magnitudeValueTypeEnum.valueTypeStrictGreaterThan, CancelFlag, False)
				End Select
				If CancelFlag = True Then
					eventArgs.Cancel = True
					Exit Sub
				End If
			End If
			' This is reached for empty text and for values that passed both checks, so the edit
			' is committed.
			eventArgs.Cancel = False
		End With
	End Sub

	''' <summary>
	''' Column 0 of each transient grid is never editable, the same rule as in the percent-open
	''' grid, but these grids leave the focus fields alone.
	''' </summary>
	Private Sub GRD_ControlTransientData_FirstTransient_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ControlTransientData_FirstTransient.BeforeEdit
		If eventArgs.Col < 1 Then
			eventArgs.Cancel = True
			Exit Sub
		End If
	End Sub

	''' <summary>
	''' Pastes the same way as the percent-open grid, moving focus to this grid's edit button before
	''' pasting.
	''' </summary>
	Private Sub GRD_ControlTransientData_FirstTransient_KeyDownEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_ControlTransientData_FirstTransient.KeyDownEdit
		If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.V Then
			BTN_EditControlTransGrid_FirstTransient.Focus()
			Call JUNCTION.SpecWindowPasteMultipliers(GRD_ControlTransientData_FirstTransient)
		End If
	End Sub

	Private Sub GRD_ControlTransientData_SecondTransient_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ControlTransientData_SecondTransient.BeforeEdit
		If eventArgs.Col < 1 Then
			eventArgs.Cancel = True
			Exit Sub
		End If
	End Sub

	Private Sub GRD_ControlTransientData_SecondTransient_KeyDownEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_ControlTransientData_SecondTransient.KeyDownEdit
		If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.V Then
			BTN_EditControlTransGrid_SecondTransient.Focus()
			Call JUNCTION.SpecWindowPasteMultipliers(GRD_ControlTransientData_SecondTransient)
		End If
	End Sub

	Private Sub GRD_FailureTransientData_ClosingTransient_BeforeEdit1(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_FailureTransientData_ClosingTransient.BeforeEdit
		If eventArgs.Col < 1 Then
			eventArgs.Cancel = True
			Exit Sub
		End If
	End Sub

	Private Sub GRD_FailureTransientData_ClosingTransient_KeyDownEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_FailureTransientData_ClosingTransient.KeyDownEdit
		If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.V Then
			BTN_EditFailureTransGrid_ClosingTransient.Focus()
			Call JUNCTION.SpecWindowPasteMultipliers(GRD_FailureTransientData_ClosingTransient)
		End If
	End Sub

	Private Sub GRD_FailureTransientData_OpeningTransient_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_FailureTransientData_OpeningTransient.BeforeEdit
		'disallow editing for column 0 (or any allowed columns)
		If eventArgs.Col < 1 Then
			eventArgs.Cancel = True
			Exit Sub
		End If
	End Sub
	Private Sub GRD_FailureTransientData_OpeningTransient_KeyDownEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_FailureTransientData_OpeningTransient.KeyDownEdit
		If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.V Then
			BTN_EditFailureTransGrid_OpeningTransient.Focus()
			Call JUNCTION.SpecWindowPasteMultipliers(GRD_FailureTransientData_OpeningTransient)
		End If
	End Sub

    ''' <summary>
    ''' Transient grids get only the numeric check with no range limits. AndAlso skips TryParse for
    ''' empty text, which is accepted. Example: "abc" is refused, while "" and "-5" pass.
    ''' </summary>
    Private Sub GRD_ControlTransientData_FirstTransient_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_ControlTransientData_FirstTransient.ValidateEdit
        Dim ErrString As String
        Dim ErrVal As Single
        With GRD_ControlTransientData_FirstTransient
            If Not String.IsNullOrEmpty(.EditText) AndAlso Single.TryParse(.EditText, ErrVal) = False Then
                ErrString = "Only real numbers are allowed."
                ErrString = ErrString & " Please enter a new value."
                Call ShowMessage(ErrString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                eventArgs.Cancel = True
            Else
                eventArgs.Cancel = False
            End If
        End With
    End Sub

    Private Sub GRD_ControlTransientData_SecondTransient_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_ControlTransientData_SecondTransient.ValidateEdit
        Dim ErrString As String
        Dim ErrVal As Single
        With GRD_ControlTransientData_SecondTransient
            If Not String.IsNullOrEmpty(.EditText) AndAlso Single.TryParse(.EditText, ErrVal) = False Then
                ErrString = "Only real numbers are allowed."
                ErrString = ErrString & " Please enter a new value."
                Call ShowMessage(ErrString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                eventArgs.Cancel = True
            Else
                eventArgs.Cancel = False
            End If
        End With
    End Sub

    Private Sub GRD_FailureTransientData_ClosingTransient_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_FailureTransientData_ClosingTransient.ValidateEdit
        Dim ErrString As String
        Dim ErrVal As Single
        With GRD_FailureTransientData_ClosingTransient
            If Not String.IsNullOrEmpty(.EditText) AndAlso Single.TryParse(.EditText, ErrVal) = False Then
                ErrString = "Only real numbers are allowed."
                ErrString = ErrString & " Please enter a new value."
                Call ShowMessage(ErrString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                eventArgs.Cancel = True
            Else
                eventArgs.Cancel = False
            End If
        End With
    End Sub

    Private Sub GRD_FailureTransientData_OpeningTransient_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_FailureTransientData_OpeningTransient.ValidateEdit
        Dim ErrString As String
        Dim ErrVal As Single
        With GRD_FailureTransientData_OpeningTransient
            If Not String.IsNullOrEmpty(.EditText) AndAlso Single.TryParse(.EditText, ErrVal) = False Then
                ErrString = "Only real numbers are allowed."
                ErrString = ErrString & " Please enter a new value."
                Call ShowMessage(ErrString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                eventArgs.Cancel = True
            Else
                eventArgs.Cancel = False
            End If
        End With
    End Sub

    ''' <summary>
    ''' A right-click shows a popup for the pipe whose number is in LBL_ConnectedPipe_Downstream. If
    ''' that label does not hold a number, CInt throws and the empty Catch means no popup appears.
    ''' </summary>
    Private Sub LBL_DownstreamPipe_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_DownstreamPipe.MouseDown
        If eventArgs.Button = MouseButtons.Right Then
            Dim PipeID As Integer
            Try
                PipeID = CInt(LBL_ConnectedPipe_Downstream.Text)
                Call globalToolTipShow(objtypesEnum.objtypePipe, PipeID, LBL_ConnectedPipe_Downstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Hiding on right-button release means the popup stays up only while the button is held.
    ''' </summary>
    Private Sub LBL_DownstreamPipe_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_DownstreamPipe.MouseUp
        If eventArgs.Button = MouseButtons.Right Then
            globalToolTip.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Same as the downstream label, but reads the pipe number from LBL_ConnectedPipe_Upstream.
    ''' </summary>
    Private Sub LBL_UpstreamPipe_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_UpstreamPipe.MouseDown
        If eventArgs.Button = MouseButtons.Right Then
            Dim PipeID As Integer

            Try
                PipeID = CInt(LBL_ConnectedPipe_Upstream.Text)
                Call globalToolTipShow(objtypesEnum.objtypePipe, PipeID, LBL_ConnectedPipe_Upstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception
            End Try

        End If
    End Sub
    Private Sub LBL_UpstreamPipe_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_UpstreamPipe.MouseUp
        If eventArgs.Button = MouseButtons.Right Then
            globalToolTip.Hide()
        End If
    End Sub

    ''' <summary>
    ''' The number label itself gives the same right-click popup as its caption label. It is parsed
    ''' inside the Try, so text that is not a number shows nothing.
    ''' </summary>
    Private Sub LBL_ConnectedPipe_Downstream_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseDown
        If eventArgs.Button = MouseButtons.Right Then
            Try
                Dim someID As Integer = CInt(LBL_ConnectedPipe_Downstream.Text)
                Call globalToolTipShow(objtypesEnum.objtypePipe, CInt(LBL_ConnectedPipe_Downstream.Text), LBL_ConnectedPipe_Downstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Hides the popup on right-button release, matching the other pipe labels.
    ''' </summary>
    Private Sub LBL_ConnectedPipe_Downstream_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseUp
        If eventArgs.Button = MouseButtons.Right Then
            globalToolTip.Hide()
        End If
    End Sub
    ''' <summary>
    ''' Upstream counterpart of the downstream number label handler. Text that is not a number shows
    ''' nothing.
    ''' </summary>
    Private Sub LBL_ConnectedPipe_Upstream_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseDown
        If eventArgs.Button = MouseButtons.Right Then
            Try
                Dim someID As Integer = CInt(LBL_ConnectedPipe_Upstream.Text)
                Call globalToolTipShow(objtypesEnum.objtypePipe, CInt(LBL_ConnectedPipe_Upstream.Text), LBL_ConnectedPipe_Upstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception
            End Try
        End If
    End Sub
    Private Sub LBL_ConnectedPipe_Upstream_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseUp
        If eventArgs.Button = MouseButtons.Right Then
            globalToolTip.Hide()
        End If
    End Sub

	''' <summary>
	''' Errors are skipped only in EXE_Mode. Once checked, the Kv metric loss model is applied,
	''' which relabels the fixed loss field as Kv.
	''' </summary>
	Private Sub OPT_Loss_KvConstant_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Loss_KvConstant.CheckedChanged
		If EXE_Mode Then
			On Error Resume Next
		End If
		If OPT_Loss_KvConstant.Checked = True Then
			If Not LoadFlag Then
				Call ChkCustomVal(CMB_CustomList)
			End If
            Call SetLossModelFields(lossModelEnum.lossModelKv_metric)
		End If
	End Sub

	''' <summary>
	''' Choosing a fixed value enables the fixed loss and Xt boxes. Focus moves to the fixed box
	''' only outside loading, so loading a model does not steal focus.
	''' </summary>
	Private Sub OPT_FixedLoss_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_FixedLoss.CheckedChanged
		If OPT_FixedLoss.Checked = True Then
			Call EnableTextBox(TXT_LossSourceFixed, True, False, False)
			Call EnableTextBox(TXT_Xt, True, False, False)
			If TXT_LossSourceFixed.Enabled And TXT_LossSourceFixed.Visible And Not LoadFlag Then
				TXT_LossSourceFixed.Focus()
			End If
			If HighlightOn <> 0 Then ToggleHighlightTwice()
		End If
	End Sub

	''' <summary>
	''' Choosing the open-percentage table disables the fixed loss and Xt boxes, because values then
	''' come from the table.
	''' </summary>
	Private Sub OPT_FromOpenPctTable_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_FromOpenPctTable.CheckedChanged
		If OPT_FromOpenPctTable.Checked = True Then
			Call EnableTextBox(TXT_LossSourceFixed, False, False, True)
			Call EnableTextBox(TXT_Xt, False, False, True)
			If HighlightOn <> 0 Then ToggleHighlightTwice()
		End If
	End Sub

    ''' <summary>
    ''' The model's value is only read here, never assigned, despite ByRef. The None model hides all
    ''' loss fields. Specific and Kv metric show the loss-source frame labelled Cv or Kv. K constant
    ''' shows only the K box. Grid headers, the failure-transient frame and highlighting are
    ''' refreshed after any branch.
    ''' </summary>
    Private Sub SetLossModelFields(ByRef LocalLossModel As lossModelEnum)
        'purpose:  set form props according to loss model input
        Select Case LocalLossModel
            Case lossModelEnum.lossModelNone
                LBL_Loss.Visible = False
                TXT_Loss.Visible = False
                FRM_LossSource.Visible = False
                LBL_Xt.Visible = False
                TXT_Xt.Visible = False
                BTN_IDInfo.Visible = False
                LBL_ID.Visible = False
                TXT_ID.Visible = False
                CMB_IDUnits.Visible = False
            Case lossModelEnum.lossModelSpecific, lossModelEnum.lossModelKv_metric
                LBL_Loss.Visible = False
                TXT_Loss.Visible = False
                If LocalLossModel = lossModelEnum.lossModelSpecific Then
                    LBL_LossSourceFixed.Text = "C&v:"
                    OPT_FixedLoss.Text = "Fixe&d Cv"
                Else
                    LBL_LossSourceFixed.Text = "K&v:"
                    OPT_FixedLoss.Text = "Fixe&d Kv"
                End If
                FRM_LossSource.Visible = True
                LBL_LossSourceFixed.Visible = True
                TXT_LossSourceFixed.Visible = True
                ' When neither source option is checked, the fixed option becomes the default.
                ' Setting Checked raises OPT_FixedLoss_CheckedChanged, which enables the boxes and
                ' may take focus.
                If OPT_FixedLoss.Checked = False And OPT_FromOpenPctTable.Checked = False Then
                    OPT_FixedLoss.Checked = True
                End If
                ' The boxes are enabled again here from whichever source option is now checked, so
                ' the result holds even when no change event fired.
                If OPT_FixedLoss.Checked Then
                    Call EnableTextBox(TXT_LossSourceFixed, True, False, False)
                    Call EnableTextBox(TXT_Xt, True, False, False)
                Else
                    Call EnableTextBox(TXT_LossSourceFixed, False, False, True)
                    Call EnableTextBox(TXT_Xt, False, False, True)
                End If
                LBL_Xt.Visible = True
                TXT_Xt.Visible = True
                BTN_IDInfo.Visible = True
                LBL_ID.Visible = True
                TXT_ID.Visible = True
                CMB_IDUnits.Visible = True
            Case lossModelEnum.lossModelKConstant
                LBL_Loss.Visible = True
                LBL_Loss.Text = "&K:"
                TXT_Loss.Visible = True
                Call EnableTextBox(TXT_Loss, True, False, False)
                Call EnableTextBox(TXT_Xt, True, False, False)
                FRM_LossSource.Visible = False
                LBL_Xt.Visible = False
                TXT_Xt.Visible = False
                BTN_IDInfo.Visible = False
                LBL_ID.Visible = False
                TXT_ID.Visible = False
                CMB_IDUnits.Visible = False
        End Select
        ' Headers are reloaded after the visibility changes so the percent-open grid matches the
        ' chosen model.
        Call LoadPctOpenGridHeaders(True)
        ' The failure transient frame is disabled only for the None model; every other model
        ' enables it.
        If LocalLossModel = lossModelEnum.lossModelNone Then
            FRM_FailureTransientData.Enabled = False
        Else
            FRM_FailureTransientData.Enabled = True
        End If
        Call LoadTransientGridHeaders()
        ' Unlike the option handlers, this redraws highlighting whatever the value of HighlightOn.
        Call ToggleHighlightTwice()
    End Sub

	''' <summary>
	''' Each time a cell editor is prepared, mEditGrid is attached as its context menu. A
	''' right-click inside an editing cell then shows the form's grid edit menu instead of the text
	''' box default.
	''' </summary>
	Private Sub GRD_ControlTransientData_FirstTransient_SetupEditor(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ControlTransientData_FirstTransient.SetupEditor
		CType(GRD_ControlTransientData_FirstTransient, C1.Win.C1FlexGrid.C1FlexGridBase).Editor.ContextMenuStrip = mEditGrid
	End Sub
	Private Sub GRD_ControlTransientData_SecondTransient_SetupEditor(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_ControlTransientData_SecondTransient.SetupEditor
		CType(GRD_ControlTransientData_SecondTransient, C1.Win.C1FlexGrid.C1FlexGridBase).Editor.ContextMenuStrip = mEditGrid
	End Sub
	Private Sub GRD_FailureTransientData_ClosingTransient_SetupEditor(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_FailureTransientData_ClosingTransient.SetupEditor
		CType(GRD_FailureTransientData_ClosingTransient, C1.Win.C1FlexGrid.C1FlexGridBase).Editor.ContextMenuStrip = mEditGrid
	End Sub
	Private Sub GRD_FailureTransientData_OpeningTransient_SetupEditor(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_FailureTransientData_OpeningTransient.SetupEditor
		CType(GRD_FailureTransientData_OpeningTransient, C1.Win.C1FlexGrid.C1FlexGridBase).Editor.ContextMenuStrip = mEditGrid
	End Sub

	''' <summary>
	''' Gives the percent-open grid's cell editor the same mEditGrid menu as the transient grids.
	''' </summary>
	Private Sub GRD_PctOpen_SetupEditor(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PctOpen.SetupEditor
		CType(GRD_PctOpen, C1.Win.C1FlexGrid.C1FlexGridBase).Editor.ContextMenuStrip = mEditGrid
	End Sub
End Class
