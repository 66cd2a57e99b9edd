' Event handlers and helpers for a valve editing form. Info buttons build message text, and other
' buttons open dialogs for Cv data, junction cost, constraints and sizing summary. Grid edits are
' checked before they are committed, and a timer flashes the constants button. The reduced-port
' loss path runs in a fixed order: ConfigureRedPortLossModel sets line and port sizes and the
' angles, may call AbruptReduction, then calls CalculateRedPortK. That call fills the shared F5–F7
' fields, from which K is chosen and shown in TXT_Loss.
Option Strict Off
Option Explicit On

Imports System.Text
Imports DevExpress.XtraCharts
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class ValveForm
	Inherits System.Windows.Forms.Form

	Private Sub BTN_CVGuide_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_CVGuide.Click
        Dim cvDataForm As New ValveCVDataForm
        If EXE_Mode Then
            ' In EXE_Mode any runtime error jumps to the handler, which leaves quietly through
            ' ValveExitHandler; in other modes errors are raised normally.
            On Error GoTo ValveErrHandler
        End If
        cvDataForm.ShowDialog(Me)
        ' Cancel leaves the three text boxes exactly as they were.
        If cvDataForm.DialogResult = System.Windows.Forms.DialogResult.Cancel Then
            GoTo ValveExitHandler
        End If
        ' All three boxes are cleared first and only positive values are written back, so a zero
        ' or negative value from the dialog leaves its box blank.
        TXT_FD.Text = ""
        TXT_xt.Text = ""
        TXT_FL.Text = ""
        If cvDataForm.FD > 0.0# Then TXT_FD.Text = ToSTR(cvDataForm.FD)
        If cvDataForm.FL > 0.0# Then TXT_FL.Text = ToSTR(cvDataForm.FL)
        If cvDataForm.XT > 0.0# Then TXT_xt.Text = ToSTR(cvDataForm.XT)
ValveExitHandler:
        Exit Sub
ValveErrHandler: 
        Resume ValveExitHandler
    End Sub
	
	
	''' <summary>
	''' Shows a fixed help text; it changes no form state. CHK_Special hides this button while the
	''' flow parameter wording is in use.
	''' </summary>
	Private Sub BTN_CVInfo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_CVInfo.Click
		Dim Msg As New StringBuilder
		
		Msg.Append("Cv and Xt as defined in ANSI/ISA-75.01.01-2012 (60534-2-1 MOD), Flow Equations for Sizing Control Valves,")
		Msg.Append(" Approved August 27, 2012. Note that there are numerous other definitions of Cv")
		Msg.Append(" for gas valves which yield different pressure drop predictions than ANSI/ISA-75.01.01-2012 (60534-2-1 MOD).")
		
		Msg.Append(" Data for valve Kv, if defined according to ANSI/ISA-75.01.01-2012 (60534-2-1 MOD), can be converted to Cv")
		Msg.AppendLine(" by the following relationship: Kv = 0.865 * Cv")
		Msg.AppendLine()
		
		Msg.Append("FL and FD are correction factors to Cv for non-turbulent flow, also defined in ANSI/ISA-75.01.01-2012 (60534-2-1 MOD).")
		Msg.AppendLine(" If the flow is turbulent, FD and FL do not impact results.")
		Msg.AppendLine()
		
		Msg.Append("Entering valve inner diameter allows calculation of pressure losses due to inlet and outlet")
        Msg.Append(" pipe area changes, as specified in ANSI/ISA-75.01.01-2012 (60534-2-1 MOD).")
		
		Call ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Information, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
	End Sub
	
	
	Private Sub BTN_FDInfo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_FDInfo.Click
		Dim Msg As New StringBuilder
		
		Msg.Append("FD is a correction factor to Cv for non-turbulent flow, defined in ANSI/ISA-75.01.01-2012 (60534-2-1 MOD).")
		Msg.AppendLine(" If this value is available from the manufacturer, the manufacturer value should be used.")
		Msg.AppendLine()
		
		Msg.AppendLine("If the flow is turbulent, FD does not impact results and is thus not needed.")
		
		Call ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Information, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
	End Sub
	
	Private Sub BTN_FLInfo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_FLInfo.Click
		Dim Msg As New StringBuilder
		
		Msg.Append("FL is a correction factor to Cv for non-turbulent flow, defined in ANSI/ISA-75.01.01-2012 (60534-2-1 MOD).")
		Msg.AppendLine(" If this value is available from the manufacturer, the manufacturer value should be used.")
		Msg.AppendLine()
		
		Msg.Append("If the flow is turbulent, FL does not impact results and is thus not needed.")
		Call ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Information, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
	End Sub
	
	Private Sub BTN_IDInfo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_IDInfo.Click
		Dim Msg As New StringBuilder
		
		Msg.Append("Entering valve inner diameter allows calculation of pressure losses due to inlet and outlet")
		Msg.AppendLine(" pipe area changes, as specified in ANSI/ISA-75.01.01-2012 (60534-2-1 MOD). If the pipe and valve diameters are the same this data will have no effect.")
		Msg.AppendLine()
		
		Msg.AppendLine("If area change losses are accounted for elsewhere, this field should be left blank.")
		Call ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Information, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
	End Sub
	
	
	''' <summary>
	''' The cost manager is opened on junction slot 0. When CurrentJctIndex is above 0, that slot is
	''' rebuilt as a fresh copy of the form's working object so the dialog edits the current values.
	''' When CurrentJctIndex is 0, slot 0 is used as it stands.
	''' </summary>
	Private Sub BTN_SetJctCost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetJctCost.Click
		Dim idlg As System.Windows.Forms.DialogResult
		Dim JCostMgrForm As CostApplyMgrForm 
		If CurrentJctIndex > 0 Then
			JctObj(0) = Nothing
			JctObj(0) = New CJctCommon
			JctObj(0).InitializeJctType(FormJctObj.JctType)
			JctObj(0).CopyMeFrom(FormJctObj, 9)
		End If
		JCostMgrForm = New CostApplyMgrForm
		Call JCostMgrForm.SetupForm(objtypesEnum.objtypeJct, 0)
		idlg = JCostMgrForm.ShowDialog(Me)
		' Only OK copies slot 0 back into FormJctObj and refreshes the cost list; any other result
		' discards the dialog's changes.
		If idlg = System.Windows.Forms.DialogResult.OK Then
			FormJctObj.CopyMeFrom(JctObj(0), 9)
			Call FillJctCostInfo(LST_CostsInfo, FormJctObj)
		End If
		JCostMgrForm.Dispose()
	End Sub
	
	
	
	''' <summary>
	''' Checking relabels and enables the Cv option. Unchecking relabels it and, if it was the
	''' selected loss option, moves the selection to the K option, so a relabelled Cv choice never
	''' stays active.
	''' </summary>
	Private Sub CHK_Special_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_Special.CheckStateChanged
		
		If CHK_Special.CheckState = System.Windows.Forms.CheckState.Checked Then
			With OPT_Loss_CvConstant
				.Enabled = True
				.Text = "Flow Parameter Method"
			End With
			BTN_CVInfo.Visible = False
		Else
			With OPT_Loss_CvConstant
				If .Checked Then OPT_Loss_KConstant.Checked = True
				.Text = "Cv (A&NSI/ISA)"
			End With 
			BTN_CVInfo.Visible = True
		End If
	End Sub
	
	
	Private Sub BTN_Constants_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constants.Leave
		Call ButtonFlash(False)
	End Sub
	
	''' <summary>
	''' Maps the three cost radio buttons onto the valve's OptimizeFlag. The full option adds the
	''' sizing and on flags together. If none of the three is checked, the flag keeps its earlier
	''' value.
	''' </summary>
	Private Sub TransferOptimizationData()
		
		If EXE_Mode Then
			On Error GoTo ValveErrHandler
		End If
		With FormJctObj.JValve
			If OPT_IncludeCost_DoNotInclude.Checked Then
				.OptimizeFlag = objOptimizeEnum.objOptimizeOff
			ElseIf OPT_IncludeCost_CostReportOnly.Checked Then 
				.OptimizeFlag = objOptimizeEnum.objOptimizeOn
			ElseIf OPT_IncludeCost_All.Checked Then 
				.OptimizeFlag = objOptimizeEnum.objOptimizeSizing + objOptimizeEnum.objOptimizeOn
			End If
		End With
ValveExitHandler: 
		Exit Sub
ValveErrHandler: 
		Resume ValveExitHandler
	End Sub
	
	
	''' <summary>
	''' The dialog runs first; the checked constraint names are then captured so that they survive
	''' the reload done by LoadConstraintList.
	''' </summary>
	Private Sub BTN_Constraints_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constraints.Click
        Dim i As Integer
        Dim GJOptForm As GeneralJunctionOptimizationForm
        Dim CheckIndex As Integer
        ' CheckList is filled from index 1 upward by ReDim Preserve, so index 0 is never used, and
        ' CheckIndex ends as the count of checked items.
        Dim CheckList(1) As String
        If EXE_Mode Then
            On Error GoTo ValveErrHandler
        End If
        'Save the checked select list so it can be saved
        GJOptForm = New GeneralJunctionOptimizationForm
        GJOptForm.ShowDialog(Me)

        With LST_Constraints
            CheckIndex = 0
            For i = 0 To .AFTList.Count - 1
                If .GetItemChecked(i) Then
                    CheckIndex = CheckIndex + 1
                    ReDim Preserve CheckList(CheckIndex)
                    CheckList(CheckIndex) = LST_Constraints.AFTList.Item(i).Name
                End If
            Next i
        End With 
        ' The list is refilled for this junction type, and the select buttons are enabled only
        ' when the refilled list has at least one item.
        Optimization.JctConstraints.LoadConstraintList(LST_Constraints, FormJctObj.JctType)
        With LST_Constraints
            BTN_SelectConstraint_All.Enabled = (LST_Constraints.AFTList.Count > 0)
            BTN_SelectConstraint_None.Enabled = (LST_Constraints.AFTList.Count > 0)
            BTN_SelectConstraint_Invert.Enabled = (LST_Constraints.AFTList.Count > 0)
        End With
        ' Restores checks by name, and only for names still in the refilled list. For example,
        ' with A and C checked before and only A and B after, A is re-checked and C is dropped.
        If CheckIndex > 0 Then
            For i = 1 To CheckIndex
                If ItemIsInList(LST_Constraints, CheckList(i)) Then SelectItemInList(LST_Constraints, CheckList(i), 0, True)
            Next i
        End If
ValveExitHandler: 
        Exit Sub
ValveErrHandler: 
        Resume ValveExitHandler
	End Sub
	
	
	Private Sub BTN_SizingSummary_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SizingSummary.Click
        Dim OptSumm As OptSummaryForm
		OptSumm = New OptSummaryForm
		OptSumm.ShowDialog(Me)
	End Sub
	
	''' <summary>
	''' Passes the tab, a pair of values tied to the chosen cost option, and the number of selected
	''' constraints to CheckOptimizationOnTab; nothing is passed when no cost option is checked.
	''' </summary>
	Private Sub LST_Constraints_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Constraints.SelectedIndexChanged
		
		If OPT_IncludeCost_DoNotInclude.Checked Then
			CheckOptimizationOnTab(TAB_Sizing, -1, 0, LST_Constraints.SelectedItems.Count)
		ElseIf OPT_IncludeCost_CostReportOnly.Checked Then 
			CheckOptimizationOnTab(TAB_Sizing, 0, 1, LST_Constraints.SelectedItems.Count)
		ElseIf OPT_IncludeCost_All.Checked Then 
			CheckOptimizationOnTab(TAB_Sizing, 1, 2, LST_Constraints.SelectedItems.Count)
		End If
	End Sub
	
	Private Sub GRD_LossMultiplier_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_LossMultiplier.AfterEdit
		' Clears the remembered focus cell once an edit finishes.
		RowOnFocus = 0
		ColOnFocus = 0
	End Sub
	
    Private Sub GRD_LossMultiplier_SetupEditor(sender As Object, e As RowColEventArgs) Handles GRD_LossMultiplier.SetupEditor
        GRD_LossMultiplier.Editor.ContextMenuStrip = mEditGrid
    End Sub

    ''' <summary>
    ''' Empty text is always accepted. Non-numeric text is rejected with a message before any range
    ''' check runs.
    ''' </summary>
    Private Sub GRD_LossMultiplier_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_LossMultiplier.ValidateEdit
        Dim TestValue As Double
        Dim Msg As String
        Dim BadFlag As Boolean
        With GRD_LossMultiplier

            If Not (String.IsNullOrEmpty(.EditText)) Then
                If Not Double.TryParse(.EditText, TestValue) Then
                    Msg = "Only real numbers are allowed. Please enter a new value."
                    Call ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    eventArgs.Cancel = True
                    Exit Sub
                End If
                BadFlag = False
                ' TXT_Check acts as a scratch text box, because CheckParameterMagnitude reads its
                ' value from a text box.
                TXT_Check.Text = .EditText
                Select Case eventArgs.Col
                    Case 1
                        Call CheckParameterMagnitude(TXT_Check, "Diameter", 0.0#, magnitudeValueTypeEnum.GT, 0.0#, magnitudeValueTypeEnum.LT_EQ, BadFlag, False)
                    ' The even columns and column 1 use a strict GT lower bound of 0, while
                    ' columns 5, 7 and 9 use GT_EQ, so a value of exactly 0 is handled differently
                    ' between the two groups.
                    Case 2, 4, 6, 8
                        Call CheckParameterMagnitude(TXT_Check, "Multiplier", 0.0#, magnitudeValueTypeEnum.GT, 0.0#, magnitudeValueTypeEnum.LT_EQ, BadFlag, False)
                    Case 3
                        ' Column 3 is range-checked only under the Cv, Kv or K loss options;
                        ' otherwise any number passes. Its header text is used as the parameter
                        ' name in messages.
                        If OPT_Loss_CvConstant.Checked Or OPT_Loss_KvConstant.Checked Or OPT_Loss_KConstant.Checked Then
                            Call CheckParameterMagnitude(TXT_Check, .get_TextMatrix(0, 3), 0.0#, magnitudeValueTypeEnum.GT, 0.0#, magnitudeValueTypeEnum.LT_EQ, BadFlag, False)
                        End If
                    Case 5
                        Call CheckParameterMagnitude(TXT_Check, .get_TextMatrix(0, 5), 0.0#, magnitudeValueTypeEnum.GT_EQ, 0.0#, magnitudeValueTypeEnum.LT_EQ, BadFlag, False)
                    Case 7
                        ' Columns 7 and 9 get bounds of 0 (GT_EQ) and 1 (LT_EQ), unlike the other
                        ' columns, which pass 0 for both bounds.
                        Call CheckParameterMagnitude(TXT_Check, .get_TextMatrix(0, 7), 0.0#, magnitudeValueTypeEnum.GT_EQ, 1.0#, magnitudeValueTypeEnum.LT_EQ, BadFlag, False)
                    Case 9
                        Call CheckParameterMagnitude(TXT_Check, .get_TextMatrix(0, 9), 0.0#, magnitudeValueTypeEnum.GT_EQ, 1.0#, magnitudeValueTypeEnum.LT_EQ, BadFlag, False)
                End Select
                If BadFlag Then
                    eventArgs.Cancel = True
                    Exit Sub
                End If
            End If
            eventArgs.Cancel = False
        End With
    End Sub

    ''' <summary>
    ''' Only ticks where the button goes from the normal colour to FlashColor count as a flash. For
    ''' example, with NumFlashes = 3, ticks 1, 3 and 5 raise the count to 1, 2 and 3. Ticks 2, 4 and
    ''' 6 restore the normal colour. On tick 7 the count is not below 3, so the timer stops and the
    ''' colour is reset.
    ''' </summary>
    Private Sub TIM_ButtonFlash_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TIM_ButtonFlash.Tick
		With BTN_Constants
			' While the form is loading, or the button is hidden or disabled, ticks do nothing,
			' and the count is held where it is.
			If (.Visible And .Enabled And (Not LoadFlag)) Then
				If ButtonFlashCount < GeneralPref.NumFlashes Then
					If .BackColor = System.Drawing.SystemColors.Control Then
						ButtonFlashCount = ButtonFlashCount + 1
						.BackColor = FlashColor
					Else
						.BackColor = System.Drawing.SystemColors.Control
					End If
				Else
					ButtonFlashCount = 0
					TIM_ButtonFlash.Enabled = False
					.BackColor = System.Drawing.SystemColors.Control
				End If
			End If
		End With
	End Sub
	
	''' <summary>
	''' A NumFlashes of 0 turns flashing off completely, so even a stop request returns early. Each
	''' call resets the counter. A start request when the timer is already running falls into the
	''' Else branch, which stops the timer and restores the colour.
	''' </summary>
	Private Sub ButtonFlash(ByRef State As Boolean)
		If GeneralPref.NumFlashes = 0 Then Exit Sub
		ButtonFlashCount = 0
		With TIM_ButtonFlash
			If State And Not .Enabled Then
				.Interval = 250
				.Enabled = True
			Else
				.Enabled = False
				BTN_Constants.BackColor = System.Drawing.SystemColors.Control
			End If
		End With
	End Sub
	
	Private Sub BTN_GetNominalID_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_GetNominalID.Click
		Call GetNominalID(Me)
	End Sub
	
	Private Sub BTN_ScaleMultiplier_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_ScaleMultiplier.Click
		' Columns 2 and 3 are always scaled against diameter. Columns 6/7 and 8/9 are scaled only
		' under the Cv or Kv loss options.
		Call SpecWindowMultiplierScale(GRD_LossMultiplier, "diameter", 2, 3)
		If OPT_Loss_CvConstant.Checked Or OPT_Loss_KvConstant.Checked Then
            Call SpecWindowMultiplierScale(GRD_LossMultiplier, "diameter", 6, 7)
            Call SpecWindowMultiplierScale(GRD_LossMultiplier, "diameter", 8, 9)
        End If
    End Sub

    ''' <summary>
    ''' Column 0 cannot be edited; only columns from 1 up accept input.
    ''' </summary>
    Private Sub GRD_TransientData_FirstTransient_BeforeEdit(sender As Object, e As RowColEventArgs) Handles GRD_TransientData_FirstTransient.BeforeEdit
        If e.Col < 1 Then
            e.Cancel = True
        End If
    End Sub

    Private Sub GRD_TransientData_SecondTransient_BeforeEdit(sender As Object, e As RowColEventArgs) Handles GRD_TransientData_SecondTransient.BeforeEdit
        If e.Col < 1 Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Accepts empty text or any text that parses as a Double, with no range check; the second
    ''' transient grid uses the same rule.
    ''' </summary>
    Private Sub GRD_TransientData_FirstTransient_ValidateEdit(sender As Object, e As ValidateEditEventArgs) Handles GRD_TransientData_FirstTransient.ValidateEdit
        Dim TestValue As Double
        Dim Msg As String

        With GRD_TransientData_FirstTransient

            If Not (String.IsNullOrEmpty(.EditText)) Then
                If Not Double.TryParse(.EditText, TestValue) Then
                    Msg = "Only real numbers are allowed. Please enter a new value."
                    Call ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                    Exit Sub
                End If
            End If
            e.Cancel = False
        End With
    End Sub

    Private Sub GRD_TransientData_SecondTransient_ValidateEdit(sender As Object, e As ValidateEditEventArgs) Handles GRD_TransientData_SecondTransient.ValidateEdit
        Dim TestValue As Double
        Dim Msg As String

        With GRD_TransientData_SecondTransient

            If Not (String.IsNullOrEmpty(.EditText)) Then
                If Not Double.TryParse(.EditText, TestValue) Then
                    Msg = "Only real numbers are allowed. Please enter a new value."
                    Call ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                    Exit Sub
                End If
            End If
            e.Cancel = False
        End With
    End Sub

#Region "Red Port"

    ''' <summary>
    ''' Converts the form's sizes to a common length scale, picks a reduction model from the port
    ''' type and writes the chosen K into TXT_Loss.
    ''' </summary>
    Friend Sub ConfigureRedPortLossModel(Optional LocalConfigOnly As Object = False)

        ' No LocalConfigOnly parameter dictates that the routine will add the results
        ' of the calculations to both the calc text boxes and the Component text boxes

        ' LocalConfigOnly = True dictates that the routine will not change the component
        ' specified data, only add the results to the calc text boxes

        ' LocalConfigOnly = False is the same as no LocalConfigOnly parameter, added to
        ' clairify calling routine

        ConfigOnly = LocalConfigOnly
        ' Dividing by 0.08333333 scales the value by about 12. The line area is the circle area
        ' pi·d²/4 at that scale.
        varLineSize = GetBaseDiameter / 0.08333333
        varLineArea = 3.1415927 * varLineSize ^ 2 / 4
        ' When the label shows Area, the entered area is turned into a circle-equivalent diameter
        ' by inverting pi·d²/4, that is d = sqrt(4a/pi), after the same scaling as the line size.
        If LBL_PortDia.Text.Contains("Area") Then
            varRedPortDia = CSng((CSingle(TXT_PortDia.Text, False, False) * Convert_To_Feet_Squared(CMB_RedPortUnits.Text) / 0.0069444438888889 / 3.1415927 * 4) ^ 0.5)
        Else
            varRedPortDia = CSng(CSingle(TXT_PortDia.Text, False, False) * Convert_To_Feet(CMB_RedPortUnits.Text) / 0.08333333)
        End If
        varInletAngle = CSingle(TXT_InletAngle.Text, False, False)
        varOutletAngle = CSingle(TXT_OutletAngle.Text, False, False)
        ' The line size goes through a string round-trip before f_t is called on it.
        ft = f_t(CSingle(CStr(varLineSize), False, False))

        ' With the angles tied, the outlet angle takes the inlet angle text and ignores
        ' TXT_OutletAngle.
        If CHK_AngleSame.CheckState = CheckState.Checked Then
            varOutletAngle = CSingle(TXT_InletAngle.Text, False, False)
        End If

        ' Most types call AbruptReduction, which fixes both angles at 180 before the K
        ' calculation. Types 2 and 46_47 keep the user's angles and choose F5 below 45 degrees,
        ' otherwise F6. The multiplier passed differs by type and is scaled by ft inside
        ' CalculateRedPortK.
        Select Case CMB_RedPortType.AFTListSelectedValue()
            Case RedPortTypeEnum.RedPort_1
                AbruptReduction()
                CalculateRedPortK(8.0!)
                K = F6
            Case RedPortTypeEnum.RedPort_2
                CalculateRedPortK(8.0!)
                If varInletAngle < 45.0! Then
                    K = F5
                Else
                    K = F6
                End If
            Case RedPortTypeEnum.RedPort_5, RedPortTypeEnum.RedPort_3_4_6_7
                AbruptReduction()
                CalculateRedPortK(340.0!)
                K = F7
            Case RedPortTypeEnum.RedPort_8_9
                AbruptReduction()
                CalculateRedPortK(150.0!)
                K = F7
            Case RedPortTypeEnum.RedPort_14_15
                AbruptReduction()
                CalculateRedPortK(55.0!)
                K = F7
            Case RedPortTypeEnum.RedPort_10_11
                AbruptReduction()
                CalculateRedPortK(55.0!)
                K = F7
            Case RedPortTypeEnum.RedPort_25_26_27
                AbruptReduction()
                CalculateRedPortK(600.0!)
                K = F7
            Case RedPortTypeEnum.RedPort_12_13
                AbruptReduction()
                CalculateRedPortK(55.0!)
                K = F7
            Case RedPortTypeEnum.RedPort_28_29
                AbruptReduction()
                CalculateRedPortK(400.0!)
                K = F7
            Case RedPortTypeEnum.RedPort_16_17
                AbruptReduction()
                CalculateRedPortK(200.0!)
                K = F7
            Case RedPortTypeEnum.RedPort_18_19
                AbruptReduction()
                CalculateRedPortK(300.0!)
                K = F7
            Case RedPortTypeEnum.RedPort_20_21_22_23_24
                AbruptReduction()
                CalculateRedPortK(350.0!)
                K = F7
            Case RedPortTypeEnum.RedPort_30_31
                AbruptReduction()
                CalculateRedPortK(55.0!)
                K = F7
            Case RedPortTypeEnum.RedPort_32_33
                AbruptReduction()
                CalculateRedPortK(55.0!)
                K = F7
            Case RedPortTypeEnum.RedPort_46_47
                CalculateRedPortK(3.0!)
                If varInletAngle < 45.0! Then
                    K = F5
                Else
                    K = F6
                End If
            Case RedPortTypeEnum.RedPort_55
                ' UsePortAreaFlag switches CalculateRedPortK to area units when ConfigOnly is set;
                ' CalculateRedPortK clears the flag on every call, so it never carries over to the
                ' next calculation.
                UsePortAreaFlag = True
                AbruptReduction()
                CalculateRedPortK(18.0!)
                K = F6
            Case RedPortTypeEnum.RedPort_56
                UsePortAreaFlag = True
                AbruptReduction()
                CalculateRedPortK(30.0!)
                K = F6
            Case RedPortTypeEnum.RedPort_57
                UsePortAreaFlag = True
                AbruptReduction()
                CalculateRedPortK(90.0!)
                K = F6
        End Select
        ' K is a shared field. If the selected type matches no case, K keeps its last value and
        ' that value is displayed.
        If HighlightOn Then
            Call ToggleHighlightTwice()
        End If
        ' A K of zero, from ConfigOnly, an oversize port or a zero size or angle, leaves the loss
        ' box blank instead of showing 0.
        If K > 0.0 Then
            TXT_Loss.Text = CStr(RoundNumber(K, 0, 4))
        Else
            TXT_Loss.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Forces both angles to 180 degrees, locks the inlet angle box with the text "180", and ties
    ''' the outlet angle to the inlet by checking and disabling CHK_AngleSame.
    ''' </summary>
    Friend Sub AbruptReduction()
        varInletAngle = 180.0!
        varOutletAngle = 180.0!
        EnableTextBox(TXT_InletAngle, False, True, True)
        TXT_InletAngle.Text = "180"
        CHK_AngleSame.Checked = True
        CHK_AngleSame.Enabled = False
    End Sub

    ''' <summary>
    ''' Reverses AbruptReduction: it clears both angle boxes, re-enables inlet entry and lets the
    ''' user untie the angles, which start tied.
    ''' </summary>
    Friend Sub SymetricReduction()
        TXT_InletAngle.Text = ""
        EnableTextBox(TXT_InletAngle, True, True, False)
        TXT_OutletAngle.Text = ""
        CHK_AngleSame.Checked = True
        CHK_AngleSame.Enabled = True
    End Sub

    ''' <summary>
    ''' In ConfigOnly mode this first reloads the unit list and the port label for area or diameter,
    ''' and it recomputes the port diameter only in the diameter case. The F values are then zeroed
    ''' at the guard below.
    ''' </summary>
    Friend Sub CalculateRedPortK(ByVal K_Multi As Single)
        If ConfigOnly Then
            If UsePortAreaFlag Then
                Call Load_Area_Units(CMB_RedPortUnits)
                LBL_PortDia.Text = "Port Area (a1)"
            Else
                Call Load_Diameter_Units(CMB_RedPortUnits)
                LBL_PortDia.Text = "Port Diameter (d1)"
                varRedPortDia = CSng(CSingle(TXT_PortDia.Text, False, False) * Convert_To_Feet(CMB_RedPortUnits.Text) / 0.08333333)
            End If
        End If
        UsePortAreaFlag = False


        ' A port larger than the line is refused. TXT_PortDia is reset to the line size, or to the
        ' line area, converted back to the selected unit and truncated to three decimals. For
        ' example, 2.34567 becomes 2.345. F5–F7 are zeroed when the line size is not negative.
        If varRedPortDia > varLineSize Then
            If varLineSize >= 0.0# Then
                Call ShowMessage("The port size must be smaller than the line size.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                If LBL_PortDia.Text.Contains("Area") Then
                    TXT_PortDia.Text = CStr(Math.Truncate(varLineArea * 0.0069444438888889 / Convert_To_Feet_Squared(CMB_RedPortUnits.Text) * 1000) / 1000)
                Else
                    TXT_PortDia.Text = CStr(Math.Truncate(varLineSize * 0.08333333 / Convert_To_Feet(CMB_RedPortUnits.Text) * 1000) / 1000)
                End If
                TXT_PortDia.Focus()
                F5 = 0.0
                F6 = 0.0
                F7 = 0.0
            End If
            Exit Sub
        End If

        ' A zero line size, port size or angle makes the product non-positive and zeroes F5–F7.
        ' Because of this guard, Beta is never 0 in the divisions below.
        If Not ((varLineSize * varRedPortDia * varInletAngle * varOutletAngle) > 0.0!) Or ConfigOnly Then
            F5 = 0.0
            F6 = 0.0
            F7 = 0.0
            Exit Sub
        End If
        ' Beta is the port-to-line diameter ratio. In area mode it is taken as the square root of
        ' the area ratio.
        If LBL_PortDia.Text.Contains("Area") Then
            varRedPortArea = CSng(CSingle(TXT_PortDia.Text, False, False) * Convert_To_Feet_Squared(CMB_RedPortUnits.Text) / 0.0069444438888889)
            Beta2 = varRedPortArea / varLineArea
            Beta = CSng(Sqrt(Beta2))
        Else
            Beta = CSng(varRedPortDia / varLineSize)
        End If
        K1 = K_Multi * ft
        ' F1 and F3 are inlet and outlet terms built on sin(angle/2). F2 uses the square root of
        ' that sine for the inlet. F4 is the pure area-change term. F5, F6 and F7 add K1/Beta⁴ to
        ' different mixes of these terms. For example, with Beta = 0.5 and an inlet angle of 180:
        ' Beta⁴ = 0.0625, F4 = 0.75²/0.0625 = 9 and F2 = 0.5·0.75·1/0.0625 = 6, so F7 = 16·K1 +
        ' 0.5·15 = 16·K1 + 7.5.
        F1 = CSng(0.8 * Math.Sin(varInletAngle / 2.0! * 3.1415927 / 180.0) * (1.0 - Beta ^ 2.0) / Beta ^ 4.0)
        F2 = CSng(0.5 * (1.0 - Beta ^ 2.0) * Sqrt(Math.Sin(varInletAngle / 2.0! * 3.1415927 / 180.0)) / Beta ^ 4.0)
        F3 = CSng(2.6 * Math.Sin(varOutletAngle / 2.0! * 3.1415927 / 180.0) * (1.0 - Beta ^ 2.0) ^ 2.0 / Beta ^ 4.0)
        F4 = CSng((1.0 - Beta ^ 2.0) ^ 2.0 / Beta ^ 4.0)
        F5 = CSng(K1 / Beta ^ 4.0 + F1 + F3)
        F6 = CSng(K1 / Beta ^ 4.0 + F2 + F4)
        F7 = CSng(K1 / Beta ^ 4.0 + Beta * (F2 + F4))
    End Sub
#End Region
End Class
