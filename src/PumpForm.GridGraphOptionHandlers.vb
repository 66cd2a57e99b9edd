' Event handlers for a pump junction form. They keep the form's frames, labels, combos, tabs and
' grids enabled, visible and labelled to match the selected options, and they write a few settings
' back to the pump object held in FormJctObj.JPump. Option changes mostly fan out to shared
' routines such as SetupVariableSpeedControls, LoadTransientGridHeaders and
' JUNCTION.CheckOptimizationOnTab. The three max-axis text boxes mirror one another and store the
' value in the current pump configuration; any of the three update buttons then redraws the curve
' and disables all three buttons again. Pump state is reached through
' FormJctObj.JPump.CurrentConfig, where only a value above zero selects a configuration. Option
' Compare Text makes string comparisons in this file case-insensitive, so "none" matches "None".
Option Compare Text

Partial Class PumpForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iCommonJunctionTransientform

    '=====================================================================================
    '   SUBROUTINE: TransferOptimizationData
    '   
    '       This subroutine transfers the Calculation Options setup on the form to the   
    '       junction object. This includes optimization options, hydraulic design options, 
    '       etc.
    '
    '=====================================================================================
    Private Sub TransferOptimizationData()

        '-----------------------------------------------------------------------------
        'this routine no longer handles the transfer of optimization data, rather
        '  it handles the transfer of setting control variables, to make the junctions
        '  work
        '-----------------------------------------------------------------------------

        On Error Resume Next

        ' Works on a local reference to the pump; under On Error Resume Next any failing
        ' assignment is skipped silently, leaving OptimizeFlag as it was.
        Dim pJPump As CJctPump
        pJPump = FormJctObj.JPump

        ' The selected sizing option is mapped onto one of three optimize flags; any value not
        ' matching these three optSIZING_ constants leaves OptimizeFlag unchanged.
        Select Case CommonControls.GetOption(FRM_Sizing)
            Case optSIZING_Nothing
                pJPump.OptimizeFlag = optNOTHING

            Case optSIZING_NumPumps
                pJPump.OptimizeFlag = optNUMPUMPS


            Case optSIZING_FirstImpeller
                pJPump.OptimizeFlag = optCONFIGSELECTIONS

        End Select
        ' Only the local reference is cleared; the pump object itself is still held by FormJctObj.
        pJPump = Nothing

    End Sub


    ''' <summary>
    ''' Shows or hides the speed and impeller configuration combos with their labels, and resizes
    ''' the curve frame to make room. State is only read here, never assigned, even though it is
    ''' passed ByRef.
    ''' </summary>
    Private Sub ShowConfigCombos(ByRef State As Boolean)
        CMB_PumpConfig_RPM.Visible = State
        CMB_PumpConfig_Impeller.Visible = State
        LBL_RPM.Visible = State
        LBL_ImpellerDia.Visible = State
        LBL_ConfigName.Visible = State
        LBL_ConfigNameHeader.Visible = State

        ' Hidden combos give a 330-high frame with the curve tab at 75; shown combos give 362 (344
        ' + 18) with the tab pushed down 28 to 103, under the extra controls.
        If State = False Then
            FRM_PumpCurve.Height = 330
            TAB_Curve.Top = 75
        Else
            FRM_PumpCurve.Height = 344 + 18
            TAB_Curve.Top = 75 + 28
        End If

        ' Runs for either state, so the fixed compression ratio option always sits 20 below the
        ' fixed pressure rise option.
        OPT_Type_FixedCompressionRatio.Top = OPT_Type_PressureRiseFixed.Top + 20

    End Sub
    ''' <summary>
    ''' Marks the variable speed tab with image 11 when speed settings differ from the default, and
    ''' clears the image otherwise.
    ''' </summary>
    Private Sub CheckVariableSpeedOnTab()
        With TAB_VariableSpeed
            ' Trimming the caption keeps the tab text tidy whether or not an image takes space
            ' beside it.
            .Text = TAB_VariableSpeed.Text.Trim
            Select Case CommonControls.GetOption(FRM_Speed, -1)
                ' With option 0, the mark depends on the speed text: "95" gives image 11, while
                ' "100" or an empty box gives -1 (no image). Option 1 always marks the tab, and
                ' any other option value leaves the image as it was.
                Case 0
                    If Not String.IsNullOrEmpty(TXT_Speed.Text) And Not TXT_Speed.Text = "100" Then
                        .ImageIndex = 11
                    Else
                        .ImageIndex = -1
                    End If
                Case 1
                    .ImageIndex = 11
            End Select
        End With
    End Sub

    Private Sub TXT_NumAngleIncr_Leave_DEAD(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

        Exit Sub

    End Sub

    ''' <summary>
    ''' Column 0 can never be edited, so only columns 1 and beyond take user input.
    ''' </summary>
    Private Sub GRD_TransientData_FirstTransient_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_FirstTransient.BeforeEdit
        If e.Col < 1 Then e.Cancel = True
    End Sub

    Private Sub GRD_TransientData_SecondTransient_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_SecondTransient.BeforeEdit
        If e.Col < 1 Then e.Cancel = True
    End Sub

    ''' <summary>
    ''' An empty cell is accepted and text that is not a real number is rejected. A negative value
    ''' is also rejected when it is in column 2 and time-based transient data, fixed speed and the
    ''' MC hydro model are all checked.
    ''' </summary>
    Private Sub GRD_TransientData_FirstTransient_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_TransientData_FirstTransient.ValidateEdit
        With GRD_TransientData_FirstTransient
            If Not String.IsNullOrEmpty(.EditText) Then
                Dim value As Double = 0
                ' TryParse uses the current culture, so the accepted decimal separator follows the
                ' user's regional settings.
                If Not Double.TryParse(.EditText, value) Then
                    COMMON.ShowMessage("Only real numbers are allowed. Please enter a new value.", MessageBoxButtons.OK, MessageBoxIcon.Warning, Me)
                    e.Cancel = True
                    Exit Sub
                Else
                    If OPT_Trans_vTime.Checked And OPT_Speed_Fixed.Checked And OPT_HydroModel_MC.Checked = True Then
                        ' Example: with all three options checked, "-5" in column 2 cancels the
                        ' edit, while "-5" in column 1 or "5" in column 2 passes.
                        If CDbl(.EditText) < 0 And .Col = 2 Then
                            COMMON.ShowMessage("Only positive numbers are allowed for Speed with a Standard Pump Curve. Please enter a new value.", MessageBoxButtons.OK, MessageBoxIcon.Warning, Me)
                            e.Cancel = True
                            Exit Sub
                        End If
                    End If
                End If
            End If

            ' Clearing Cancel explicitly ends every accepted path with the edit committed.
            e.Cancel = False
        End With
    End Sub

    ''' <summary>
    ''' Same rules as the first transient grid, applied to the second one.
    ''' </summary>
    Private Sub GRD_TransientData_SecondTransient_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_TransientData_SecondTransient.ValidateEdit
        With GRD_TransientData_SecondTransient
            If Not String.IsNullOrEmpty(.EditText) Then
                Dim value As Double = 0
                If Not Double.TryParse(.EditText, value) Then
                    COMMON.ShowMessage("Only real numbers are allowed. Please enter a new value.", MessageBoxButtons.OK, MessageBoxIcon.Warning, Me)
                    e.Cancel = True
                    Exit Sub
                Else
                    If OPT_Trans_vTime.Checked And OPT_Speed_Fixed.Checked And OPT_HydroModel_MC.Checked = True Then
                        If CDbl(.EditText) < 0 And .Col = 2 Then
                            COMMON.ShowMessage("Only positive numbers are allowed for Speed with a Standard Pump Curve. Please enter a new value.", MessageBoxButtons.OK, MessageBoxIcon.Warning, Me)
                            e.Cancel = True
                            Exit Sub
                        End If
                    End If
                End If
            End If
            e.Cancel = False
        End With
    End Sub

    ''' <summary>
    ''' Both edit buttons share the popup menu mEditGrid; the add-time entry and its separator are
    ''' shown only for time-based transient data.
    ''' </summary>
    Private Sub BTN_EditTransGrid_FirstTransient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_EditTransGrid_FirstTransient.Click
        If OPT_Trans_vTime.Checked Then
            ToolStripSeparator1.Visible = True
            mAddTime.Visible = True
            mAddTime.Enabled = True
        Else
            ToolStripSeparator1.Visible = False
            mAddTime.Visible = False
        End If
        ' Drops the menu just below the clicked button, offset by the button's height from its
        ' top-left corner.
        mEditGrid.Show(CType(sender, Control), 0, CType(sender, Button).Height)

    End Sub

    Private Sub BTN_EditTransGrid_SecondTransient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_EditTransGrid_SecondTransient.Click
        If OPT_Trans_vTime.Checked Then
            ToolStripSeparator1.Visible = True
            mAddTime.Visible = True
            mAddTime.Enabled = True
        Else
            ToolStripSeparator1.Visible = False
            mAddTime.Visible = False
        End If
        mEditGrid.Show(CType(sender, Control), 0, CType(sender, Button).Height)
    End Sub

    ''' <summary>
    ''' Only the frame of the clicked transient tab is enabled, so the two transient data frames are
    ''' never editable at once.
    ''' </summary>
    Private Sub TAB_TransientData_FirstTransient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TAB_TransientData_FirstTransient.Click
        FRM_TransientTab_FirstTransient.Enabled = True
        FRM_TransientTab_SecondTransient.Enabled = False
    End Sub

    Private Sub TAB_TransientData_SecondTransient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TAB_TransientData_SecondTransient.Click
        FRM_TransientTab_FirstTransient.Enabled = False
        FRM_TransientTab_SecondTransient.Enabled = True
    End Sub

    ''' <summary>
    ''' Index 0 draws the first transient's graph; the second transient's button passes 1.
    ''' </summary>
    Private Sub BTN_ShowGraph_FirstTransient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_ShowGraph_FirstTransient.Click
        UpdateTransGraph(0)
    End Sub

    Private Sub BTN_ShowGraph_SecondTransient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_ShowGraph_SecondTransient.Click
        UpdateTransGraph(1)
    End Sub

    ''' <summary>
    ''' Rebuilds the first event's input fields in FRM_EventTab_FirstEvent for the chosen event
    ''' type; a cleared selection (index -1) changes nothing.
    ''' </summary>
    Private Sub CMB_EventParameter_FirstEvent_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_EventParameter_FirstEvent.SelectedIndexChanged
        With CMB_EventParameter_FirstEvent
            'THERE IS NO NONE HERE
            If .SelectedIndex >= 0 Then
                ' The combo's stored value, not its display index, is what identifies the event
                ' type.
                Dim EventType As Integer = CMB_EventParameter_FirstEvent.AFTListSelectedValue
                LoadFieldsforEvent(EventType, FRM_EventTab_FirstEvent, Me, 0)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same as the first event, but fills FRM_EventTab_SecondEvent and passes index 1.
    ''' </summary>
    Private Sub CMB_EventParameter_SecondEvent_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_EventParameter_SecondEvent.SelectedIndexChanged
        With CMB_EventParameter_SecondEvent
            'THERE IS NO NONE HERE
            If .SelectedIndex >= 0 Then
                Dim EventType As Integer = CMB_EventParameter_SecondEvent.AFTListSelectedValue
                LoadFieldsforEvent(EventType, FRM_EventTab_SecondEvent, Me, 1)
            End If
        End With

    End Sub

    Private Sub TAB_Event_FirstEvent_Click_DEAD(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub


    Private Sub TAB_Event_SecondEvent_Click_DEAD(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub TAB_Event_InertialData_Click_DEAD(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Double-clicking the downstream pipe label navigates to that pipe. The label text is a pipe
    ''' number, converted to an index through PipeIndexFromTag and stored in JumpToPipeIndex before
    ''' the jump button's click handler is called directly.
    ''' </summary>
    Private Sub LBL_ConnectedPipe_Downstream_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBL_ConnectedPipe_Downstream.DoubleClick
        ' "None" means no pipe is connected, so there is nothing to jump to.
        If LBL_ConnectedPipe_Downstream.Text = "None" Then Exit Sub
        JumpToPipeIndex = PipeIndexFromTag(CInteger(LBL_ConnectedPipe_Downstream.Text))
        BTN_Jump_Click(BTN_Jump, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Same as the downstream label, using the upstream pipe number.
    ''' </summary>
    Private Sub LBL_ConnectedPipe_Upstream_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBL_ConnectedPipe_Upstream.DoubleClick
        If LBL_ConnectedPipe_Upstream.Text = "None" Then Exit Sub
        JumpToPipeIndex = PipeIndexFromTag(CInteger(LBL_ConnectedPipe_Upstream.Text))
        BTN_Jump_Click(BTN_Jump, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' A selected value above zero is a configuration number; it becomes the pump's current
    ''' configuration before LoadCurrentConfig loads it onto the form. Errors are swallowed by the
    ''' error trap.
    ''' </summary>
    Private Sub CMB_PumpConfig_Impeller_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_PumpConfig_Impeller.SelectedIndexChanged
        On Error Resume Next

        With CMB_PumpConfig_Impeller
            If .AFTListSelectedValue > 0 Then
                FormJctObj.JPump.CurrentConfig = .AFTListSelectedValue
                LoadCurrentConfig()
            End If
        End With
    End Sub

    ''' <summary>
    ''' A new speed choice rebuilds the configuration combos through LoadConfigCombos(0). The first
    ''' impeller is then selected so that a configuration is picked for the new speed.
    ''' </summary>
    Private Sub CMB_PumpConfig_RPM_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_PumpConfig_RPM.SelectedIndexChanged
        On Error Resume Next
        LoadConfigCombos(0)

        ' Guarding on the list count avoids setting index 0 on an empty impeller list.
        If CMB_PumpConfig_Impeller.AFTList.Count > 0 Then
            CMB_PumpConfig_Impeller.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Writes the typed axis maximum into the current configuration, redraws the curve and disables
    ''' all three update buttons, because all three graphs now match the text boxes.
    ''' </summary>
    Private Sub BTN_UpdateGraph_Efficiency_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_UpdateGraph_Efficiency.Click
        With FormJctObj.JPump
            If .CurrentConfig > 0 AndAlso IsNumeric(TXT_MaxAxisValue_Efficiency.Text) Then
                ' CSng is applied to the text only when it is numeric, since this handler
                ' has no error trap.
                .PumpConfig(.CurrentConfig).MaxGraphX = CSng(TXT_MaxAxisValue_Efficiency.Text)
            End If
        End With

        ' Redraws with argument 0, the same call the other two update buttons make.
        UpdatePumpCurveGraph(0)

        BTN_UpdateGraph_Pump.Enabled = False
        BTN_UpdateGraph_NPSHR.Enabled = False
        BTN_UpdateGraph_Efficiency.Enabled = False
    End Sub

    ''' <summary>
    ''' Same steps as the efficiency button, using the NPSHR axis text.
    ''' </summary>
    Private Sub BTN_UpdateGraph_NPSHR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_UpdateGraph_NPSHR.Click
        With FormJctObj.JPump
            If .CurrentConfig > 0 AndAlso IsNumeric(TXT_MaxAxisValue_NPSHR.Text) Then
                .PumpConfig(.CurrentConfig).MaxGraphX = CSng(TXT_MaxAxisValue_NPSHR.Text)
            End If
        End With

        UpdatePumpCurveGraph(0)

        BTN_UpdateGraph_Pump.Enabled = False
        BTN_UpdateGraph_NPSHR.Enabled = False
        BTN_UpdateGraph_Efficiency.Enabled = False
    End Sub

    ''' <summary>
    ''' Same steps again, using the pump curve axis text; any of the three buttons resets all three.
    ''' </summary>
    Private Sub BTN_UpdateGraph_Pump_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_UpdateGraph_Pump.Click
        With FormJctObj.JPump
            If .CurrentConfig > 0 AndAlso IsNumeric(TXT_MaxAxisValue_Pump.Text) Then
                .PumpConfig(.CurrentConfig).MaxGraphX = CSng(TXT_MaxAxisValue_Pump.Text)
            End If
        End With

        UpdatePumpCurveGraph(0)

        BTN_UpdateGraph_Pump.Enabled = False
        BTN_UpdateGraph_NPSHR.Enabled = False
        BTN_UpdateGraph_Efficiency.Enabled = False

    End Sub

    ''' <summary>
    ''' Copies a positive typed maximum into the current configuration and into the other two axis
    ''' boxes, then enables all three update buttons.
    ''' </summary>
    Private Sub TXT_MaxAxisValue_Efficiency_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_MaxAxisValue_Efficiency.TextChanged
        On Error Resume Next
        With TXT_MaxAxisValue_Efficiency
            ' If CSng fails on text such as "abc", the error is skipped and value keeps its
            ' initial 0, so nothing below runs. "0" and "-5" are also ignored, while "250" is
            ' stored and mirrored.
            Dim value As Single = CSng(.Text)
            If value > 0 Then
                With FormJctObj.JPump
                    If .CurrentConfig > 0 Then
                        .PumpConfig(.CurrentConfig).MaxGraphX = value
                    End If
                End With
                ' Copying the text keeps the three graph axes on one shared maximum.
                TXT_MaxAxisValue_Pump.Text = .Text
                TXT_MaxAxisValue_NPSHR.Text = .Text

                BTN_UpdateGraph_Pump.Enabled = True
                BTN_UpdateGraph_NPSHR.Enabled = True
                BTN_UpdateGraph_Efficiency.Enabled = True
            End If
        End With
    End Sub

    ''' <summary>
    ''' Same mirroring rule as the efficiency box, starting from the NPSHR box.
    ''' </summary>
    Private Sub TXT_MaxAxisValue_NPSHR_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_MaxAxisValue_NPSHR.TextChanged
        On Error Resume Next

        With TXT_MaxAxisValue_NPSHR
            Dim value As Single = CSng(.Text)
            If value > 0 Then
                With FormJctObj.JPump
                    If .CurrentConfig > 0 Then
                        .PumpConfig(.CurrentConfig).MaxGraphX = value
                    End If
                End With
                TXT_MaxAxisValue_Pump.Text = .Text
                TXT_MaxAxisValue_Efficiency.Text = .Text

                BTN_UpdateGraph_Pump.Enabled = True
                BTN_UpdateGraph_NPSHR.Enabled = True
                BTN_UpdateGraph_Efficiency.Enabled = True
            End If
        End With

    End Sub

    ''' <summary>
    ''' Same mirroring rule, starting from the pump curve box.
    ''' </summary>
    Private Sub TXT_MaxAxisValue_Pump_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TXT_MaxAxisValue_Pump.TextChanged
        On Error Resume Next

        With TXT_MaxAxisValue_Pump
            Dim value As Single = CSng(.Text)
            If value > 0 Then
                With FormJctObj.JPump
                    If .CurrentConfig > 0 Then
                        .PumpConfig(.CurrentConfig).MaxGraphX = value
                    End If
                End With
                TXT_MaxAxisValue_NPSHR.Text = .Text
                TXT_MaxAxisValue_Efficiency.Text = .Text

                BTN_UpdateGraph_Pump.Enabled = True
                BTN_UpdateGraph_NPSHR.Enabled = True
                BTN_UpdateGraph_Efficiency.Enabled = True
            End If
        End With

    End Sub

    ''' <summary>
    ''' Selects every constraint, then refreshes the sizing tab's marker from the sizing option and
    ''' the new count of selected constraints.
    ''' </summary>
    Private Sub BTN_SelectConstraint_All_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_All.Click
        CommonControls.ListSelect(-1, LST_Constraints, True)
        ' The current sizing option is passed both minus one and as is, together with how many
        ' constraints are now selected.
        JUNCTION.CheckOptimizationOnTab(TAB_Sizing, CommonControls.GetOption(FRM_Sizing) - 1, CommonControls.GetOption(FRM_Sizing), LST_Constraints.SelectedItems.Count)
    End Sub

    ''' <summary>
    ''' Inverts the constraint selection, then refreshes the sizing tab marker the same way.
    ''' </summary>
    Private Sub BTN_SelectConstraint_Invert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_Invert.Click
        CommonControls.ListSelect(1, LST_Constraints, True)
        JUNCTION.CheckOptimizationOnTab(TAB_Sizing, CommonControls.GetOption(FRM_Sizing) - 1, CommonControls.GetOption(FRM_Sizing), LST_Constraints.SelectedItems.Count)
    End Sub

    ''' <summary>
    ''' Clears the constraint selection, then refreshes the sizing tab marker.
    ''' </summary>
    Private Sub BTN_SelectConstraint_None_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_None.Click
        CommonControls.ListSelect(0, LST_Constraints, True)
        JUNCTION.CheckOptimizationOnTab(TAB_Sizing, CommonControls.GetOption(FRM_Sizing) - 1, CommonControls.GetOption(FRM_Sizing), LST_Constraints.SelectedItems.Count)
    End Sub

    ''' <summary>
    ''' CheckedChanged fires for the button being unchecked as well as the one being checked; the
    ''' early exit means the headers reload only once per switch.
    ''' </summary>
    Private Sub OPT_AbsoluteTransient_Absolute_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_AbsoluteTransient_Absolute.CheckedChanged
        If Not OPT_AbsoluteTransient_Absolute.Checked Then Exit Sub
        LoadTransientGridHeaders()
    End Sub

    Private Sub OPT_AbsoluteTransient_Relative_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_AbsoluteTransient_Relative.CheckedChanged
        If Not OPT_AbsoluteTransient_Relative.Checked Then Exit Sub
        LoadTransientGridHeaders()
    End Sub

    ''' <summary>
    ''' Locks the best efficiency point flow box and its units so they show the calculated value in
    ''' the pump's own flow units.
    ''' </summary>
    Private Sub OPT_BEPFlow_Calculated_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_BEPFlow_Calculated.CheckedChanged
        Dim sUnits As String
        Dim Value As Single

        ' Like the other option handlers, this acts only for the button becoming checked.
        If Not OPT_BEPFlow_Calculated.Checked Then Exit Sub

        ' Make them not editable
        CommonControls.EnableTextBox(TXT_MaxEffFlowRate, False, False, True)
        CommonControls.EnableComboBox(CMB_MaxEffFlowRateUnits, False, False)

        'throw the system units for this value into the text box
        With FormJctObj.JPump
            sUnits = .FlowUnits
            ' Without a current configuration, the boxes are locked but left with their previous
            ' contents.
            If .CurrentConfig > 0 Then

                ' now load up the combo box with only the system choice
                With CMB_MaxEffFlowRateUnits
                    .BindStart()
                    .AFTListAdd(sUnits)
                    .BindEnd()
                    .SelectedIndex = 0
                End With

                'value is in SI, load it up
                Value = CSingle(ToSTR(.BEP_Flow))
                TXT_MaxEffFlowRate.Text = ToSTR(Value)
            End If

        End With

        If HighlightOn Then
            Call ToggleHighlightTwice()
        End If

    End Sub

    ''' <summary>
    ''' Unlocks the flow box and reloads the full volumetric flow unit list, replacing the
    ''' single-unit list left by the calculated option.
    ''' </summary>
    Private Sub OPT_BEPFlow_UserSpecified_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_BEPFlow_UserSpecified.CheckedChanged
        If Not OPT_BEPFlow_UserSpecified.Checked Then Exit Sub
        Call CommonControls.EnableTextBox(TXT_MaxEffFlowRate, True, False, True)
        Call CommonControls.EnableComboBox(CMB_MaxEffFlowRateUnits, True, False)
        Call UNITS.Load_VolumetricFlowRate_Units(CMB_MaxEffFlowRateUnits)
        With TXT_MaxEffFlowRate
            ' Focus is moved only to an enabled, visible box, since focusing a hidden or disabled
            ' control does not take effect.
            If .Enabled = True And .Visible = True Then .Focus()
        End With

        If HighlightOn Then
            Call ToggleHighlightTwice()
        End If

    End Sub

    ''' <summary>
    ''' The control type handlers have no Checked guard, so switching type runs the variable speed
    ''' setup and the header reload once for the old button and once for the new one.
    ''' </summary>
    Private Sub OPT_ControlType_DischargeHead_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_ControlType_DischargeHead.CheckedChanged
        SetupVariableSpeedControls()
        LoadTransientGridHeaders()

    End Sub

    Private Sub OPT_ControlType_DischargePressure_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_ControlType_DischargePressure.CheckedChanged
        SetupVariableSpeedControls()
        LoadTransientGridHeaders()

    End Sub

    Private Sub OPT_ControlType_MassFlow_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_ControlType_MassFlow.CheckedChanged
        SetupVariableSpeedControls()
        LoadTransientGridHeaders()

    End Sub

    Private Sub OPT_ControlType_SuctionHead_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_ControlType_SuctionHead.CheckedChanged
        SetupVariableSpeedControls()
        LoadTransientGridHeaders()

    End Sub

    Private Sub OPT_ControlType_SuctionPressure_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_ControlType_SuctionPressure.CheckedChanged
        SetupVariableSpeedControls()
        LoadTransientGridHeaders()

    End Sub

    Private Sub OPT_ControlType_VolumetricFlow_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_ControlType_VolumetricFlow.CheckedChanged
        SetupVariableSpeedControls()
        LoadTransientGridHeaders()

    End Sub

    ''' <summary>
    ''' Collapses the check valve close velocity frame to 45 high, with an explanatory label, when
    ''' sizing is selected or when interstage bleed is checked together with the upstream junction
    ''' option. Otherwise the frame is restored to 94 with its inputs shown.
    ''' </summary>
    Private Sub ResetCloseVelocityFrame()
        Dim hideFrame As Boolean
        ' Sizing is tested first, so when both cases hold, the sizing message is the one shown.
        If OPT_Type_Sizing.Checked = True Then
            hideFrame = True
            LBL_CheckValveNotAvaiable.Text = "Not available with the Sizing option"
        ElseIf FRM_InterstageBleedFlow.RENVEVIAChecked = True AndAlso OPT_UpstreamJct.Checked = True Then
            hideFrame = True
            LBL_CheckValveNotAvaiable.Text = "Only available at the interstage bleed discharge"
        End If
        If hideFrame = True Then
            ' The close velocity option is also unchecked when hidden, so a collapsed frame never
            ' keeps it turned on.
            FRM_CloseVelocity.RENVEVIAChecked = False
            FRM_CloseVelocity.Enabled = False
            LBL_CloseVelocity.Visible = False
            TXT_CloseVelocity.Visible = False
            CMB_CloseVelocityUnits.Visible = False
            FRM_CloseVelocity.Height = 45
            LBL_CheckValveNotAvaiable.Visible = True
        Else
            FRM_CloseVelocity.Enabled = True
            LBL_CloseVelocity.Visible = True
            TXT_CloseVelocity.Visible = True
            CMB_CloseVelocityUnits.Visible = True
            FRM_CloseVelocity.Height = 94
            LBL_CheckValveNotAvaiable.Visible = False
        End If
        FRM_CloseVelocity.Refresh()
    End Sub


    ''' <summary>
    ''' Relabels the reopen threshold and swaps the unit list to length units for head; the pressure
    ''' handler below loads pressure differential units instead.
    ''' </summary>
    Private Sub OPT_DeltaPressureType_Head_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_DeltaPressureType_Head.CheckedChanged
        On Error Resume Next
        LBL_DeltaPressure.Text = "Delta Head to Re-Open"
        Call UNITS.Load_Length_Units(CMB_DeltaPressureUnits)
        If HighlightOn Then
            Call ToggleHighlightTwice()
        End If

    End Sub

    Private Sub OPT_DeltaPressureType_Pressure_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_DeltaPressureType_Pressure.CheckedChanged
        On Error Resume Next
        LBL_DeltaPressure.Text = "Delta Pressure to Re-Open"
        Call UNITS.Load_PressureDifferential_Units(CMB_DeltaPressureUnits)
        If HighlightOn Then
            Call ToggleHighlightTwice()
        End If
    End Sub


    ''' <summary>
    ''' Cost database controls are enabled only when the project's cost data type is monetary. The
    ''' sizing tab marker is then refreshed for the cost change.
    ''' </summary>
    Private Sub OPT_IncludeCost_All_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_All.CheckedChanged
        If Optimization.CostSettings.CostDataType = Optimization.optobjCategoryEnum.optobjCatMonetary Then
            LBL_CostDBDesc.Enabled = True
            LST_CostsInfo.Enabled = True
            BTN_SetJctCost.Enabled = True
        Else
            LBL_CostDBDesc.Enabled = False
            LST_CostsInfo.Enabled = False
            BTN_SetJctCost.Enabled = False

        End If
        ' CostShowBad tab
        JUNCTION.CheckOptimizationOnTab(TAB_Sizing, CommonControls.GetOption(FRM_Sizing) - 1, CommonControls.GetOption(FRM_Sizing), LST_Constraints.SelectedItems.Count)
    End Sub

    ''' <summary>
    ''' Same enabling rule as including all costs.
    ''' </summary>
    Private Sub OPT_IncludeCost_CostReportOnly_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_CostReportOnly.CheckedChanged
        If Optimization.CostSettings.CostDataType = Optimization.optobjCategoryEnum.optobjCatMonetary Then
            LBL_CostDBDesc.Enabled = True
            LST_CostsInfo.Enabled = True
            BTN_SetJctCost.Enabled = True
        Else
            LBL_CostDBDesc.Enabled = False
            LST_CostsInfo.Enabled = False
            BTN_SetJctCost.Enabled = False
        End If
        ' CostShowBad tab
        JUNCTION.CheckOptimizationOnTab(TAB_Sizing, CommonControls.GetOption(FRM_Sizing) - 1, CommonControls.GetOption(FRM_Sizing), LST_Constraints.SelectedItems.Count)
    End Sub

    ''' <summary>
    ''' Not including cost always disables the cost database controls, whatever the cost data type
    ''' is.
    ''' </summary>
    Private Sub OPT_IncludeCost_DoNotInclude_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_DoNotInclude.CheckedChanged
        LBL_CostDBDesc.Enabled = False
        LST_CostsInfo.Enabled = False
        BTN_SetJctCost.Enabled = False
        ' CostShowBad tab
        JUNCTION.CheckOptimizationOnTab(TAB_Sizing, CommonControls.GetOption(FRM_Sizing) - 1, CommonControls.GetOption(FRM_Sizing), LST_Constraints.SelectedItems.Count)
    End Sub

    ''' <summary>
    ''' Loads head units into the initial pressure combo (mode 0); the pressure option loads mode 1.
    ''' </summary>
    Private Sub OPT_InitialPressure_Head_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_InitialPressure_Head.CheckedChanged
        If Not OPT_InitialPressure_Head.Checked Then Exit Sub
        Call LoadInitialPressureUnits(0, CMB_InitialPressureUnits, False)
    End Sub

    Private Sub OPT_InitialPressure_Pressure_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_InitialPressure_Pressure.CheckedChanged
        If Not OPT_InitialPressure_Pressure.Checked Then Exit Sub
        Call LoadInitialPressureUnits(1, CMB_InitialPressureUnits, False)
    End Sub

    ''' <summary>
    ''' The pump count can be picked only for parallel or series arrangements; a single pump
    ''' disables it.
    ''' </summary>
    Private Sub OPT_MultiplePumps_OnePump_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_MultiplePumps_OnePump.CheckedChanged
        LBL_NumPumps.Enabled = False
        CMB_NumPumps.Enabled = False
    End Sub

    Private Sub OPT_MultiplePumps_Parallel_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_MultiplePumps_Parallel.CheckedChanged
        LBL_NumPumps.Enabled = True
        CMB_NumPumps.Enabled = True
    End Sub

    Private Sub OPT_MultiplePumps_Series_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_MultiplePumps_Series.CheckedChanged
        LBL_NumPumps.Enabled = True
        CMB_NumPumps.Enabled = True
    End Sub

    ''' <summary>
    ''' Disables every control in the linking frame and the pump list. Custom junctions are reloaded
    ''' only while LoadFlag is false.
    ''' </summary>
    Private Sub OPT_Optimize_DoNotOptimize_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_Optimize_DoNotOptimize.CheckedChanged
        Dim Enable As Boolean
        Enable = False
        CommonControls.EnableControlsInContainer(Me, FRM_Linking, Enable, _
                                        False, True)
        LBL_PumpList.Enabled = Enable
        LST_PumpList.Enabled = Enable

        If LoadFlag = False Then LoadCustomJcts()
    End Sub

    ''' <summary>
    ''' Enables the linking frame controls and the pump list; the custom junction reload is skipped
    ''' while LoadFlag is set, as in the handler above.
    ''' </summary>
    Private Sub OPT_Optimize_Optimize_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_Optimize_Optimize.CheckedChanged
        Dim Enable As Boolean
        Enable = True
        CommonControls.EnableControlsInContainer(Me, FRM_Linking, Enable, _
                                        False, True)
        LBL_PumpList.Enabled = Enable
        LST_PumpList.Enabled = Enable

        If LoadFlag = False Then LoadCustomJcts()
    End Sub


End Class
