Partial Class PumpForm
    Inherits System.Windows.Forms.Form


    Private Sub UpdateLabelText()
        'ensure "pump or fan" label text is properly set based on radio button
        Dim Str1 As String = ""
        Dim Str1_low As String = ""
        Dim Str2 As String = ""
        Dim Str2_low As String = ""

        ' Centrifugal and positive displacement share the compressor wording. If no category
        ' matched, the strings stay empty and the labels below lose their leading noun.
        If OPT_Category_Centrifugal.Checked Or OPT_Category_PD.Checked Then
            Str1 = "Compressor"
            Str2 = "Compressors"
            Str1_low = "compressor"
            Str2_low = "compressors"

        ElseIf OPT_Category_Fan.Checked Then
            Str1 = "Fan"
            Str2 = "Fans"
            Str1_low = "fan"
            Str2_low = "fans"
        End If

        ' An "&" in these texts marks the keyboard access key, so keep one per label when editing
        ' them.
        OPT_Type_PumpCurve.Text = "     " & Str1 & " Curve"
        TAB_Specs.TabPages(0).Text = "  " & Str1 & " Mode&l "
        FRM_Type.Text = "  " & Str1 & " Mode&l  "
        FRM_PumpCurve.Text = Str1 & " Curve"
        FRM_PumpSizing.Text = Str1 & " Sizing"
        FRM_Control.Text = "Controlled " & Str1 & " (Variable Speed)"
        FRM_Speed.Text = Str1 & " Speed"
        LBL_Speed.Text = "The 'Speed' is the " & Str1_low & " speed relative to entered performance curve data. Compressors or fans operating on the entered performance curve data below should be entered as 100%. No entry is assumed to mean 100%."
        FRM_NumParallelPumps.Text = "Number of " & Str2 & " at This Location"
        LBL_DesignFactor.Text = Str1 & " &Added Pressure:"
        OPT_SpecialCondition_OffNoFlow.Text = Str1 & " &Off No Flow"
        OPT_SpecialCondition_OffWithFlow.Text = Str1 & " O&ff Flow Through"
        OPT_MultiplePumps_OnePump.Text = "On&e " & Str1
        OPT_Speed_Variable.Text = "Controlled " & Str1 & " (Variable Speed)"
        OPT_Linking_LinkBasis.Text = "&Use as a Link Basis " & Str1
    End Sub

    Private Sub LoadCMB_AccHead_C()
        ' Item tags equal their index. Tag 0 is the user-entered choice that unlocks TXT_AccHead_C
        ' in CMB_AccHead_PumpType_SelectedIndexChanged, so it must stay in the list.
        With CMB_AccHead_PumpType
            .BindStart()
            Dim i As Integer
            ' The range 0 to 8 must match the entries that JUNCTION.Get_PDAccHead_C_Text can
            ' return.
            For i = 0 To 8
                .AFTListAdd(JUNCTION.Get_PDAccHead_C_Text(i), i)
            Next
            .BindEnd()
        End With
    End Sub

    Private Sub LoadCMB_AccHead_K()
        With CMB_AccHead_FluidType
            .BindStart()
            Dim i As Integer
            ' The range 0 to 2 must match the entries that JUNCTION.Get_PDAccHead_K_Text can
            ' return. Tag 0 is again the user-entered choice.
            For i = 0 To 2
                .AFTListAdd(JUNCTION.Get_PDAccHead_K_Text(i), i)
            Next
            .BindEnd()
        End With
    End Sub

    Private Sub OPT_Category_PD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Category_PD.CheckedChanged
        ' When the button is unchecked, only the highlight is reset; the set-up below runs only
        ' for the newly checked button.
        If OPT_Category_PD.Checked = 0 Then
            OPT_Category_PD.BackColor = SystemColors.Control
            Exit Sub
        End If

        OPT_Category_PD.BackColor = Color.LightYellow ' highlight the frame
        OPT_Stagnation_Stagnation.Checked = True
        LoadCMB_AccHead_C()
        LoadCMB_AccHead_K()
        FRM_InterstageBleedFlow.RENVEVIAChecked = False
        FRM_PumpSizing.Text = "Positive Displacement Pump"
        CommonControls.ClearOptions(FRM_Type)
        CommonControls.ClearOptions(FRM_FixedCondition)
        FRM_NumParallelPumps.Visible = True
        FRM_CompressionThermodynamics.Visible = True  'pd

        UpdateLabelText()

        ' Positive displacement runs at a fixed 100% speed, so the speed controls are disabled and
        ' the values forced. This matches LBL_Speed, where 100% means running on the entered
        ' curve.
        CommonControls.EnableControlsInContainer(Me, FRM_Speed, False, 0, True)
        LBL_Speed.Enabled = 0
        OPT_Speed_Fixed.Checked = True
        TXT_Speed.Text = CommonStrings.ToSTR(100)
        ' A control setpoint has no meaning at fixed speed and is cleared.
        TXT_ControlSetpoint.Text = ""

        ArrangePumpModelTab()

        ' This runs only when the form is not loading, so a saved model type survives loading
        ' instead of being reset to fixed volumetric flow.
        If LoadFlag = 0 Then
            OPT_Type_VolumetricFlowFixed.Checked = True
        End If
        ' Both multistage side buttons are cleared, leaving neither the suction nor the discharge
        ' side selected.
        OPT_UpstreamJct.Checked = False
        OPT_DownstreamJct.Checked = False
        If HighlightOn = True Then
            'The following subroutine has been placed within an IF statement to 
            'eliminate rapid repeated highlighting of the form when it is not active
            'This is a workaround until the FOCUS.GotFocus event can be replaced with something that works.
            'The code is only complicated by the existance of thumbnail and zoom screens.
            ToggleHighlightTwice()
        End If
    End Sub

    Private Sub FRM_CloseVelocity_CheckedChanged() Handles FRM_CloseVelocity.CheckedChanged
        ' An empty box is filled with "0" when the frame is checked. That makes
        ' ConfigurationAllowsBackflow see a non-negative value, so checking the frame alone
        ' reports no back rotation until a negative value is typed.
        If FRM_CloseVelocity.RENVEVIACheckBox.Checked And String.IsNullOrEmpty(TXT_CloseVelocity.Text) = True Then
            TXT_CloseVelocity.Text = "0"
        End If
        If FRM_CloseVelocity.RENVEVIACheckBox.Checked And String.IsNullOrEmpty(TXT_DeltaPressure.Text) = True Then
            TXT_DeltaPressure.Text = "0"
        End If

        If HighlightOn <> False Then ToggleHighlightTwice()
    End Sub

    Private Sub FRM_SubmergedPump_CheckedChanged() Handles FRM_SubmergedPump.CheckedChanged
        ' Errors are only suppressed in EXE_Mode; elsewhere they surface.
        If EXE_Mode Then On Error Resume Next

        If FRM_SubmergedPump.RENVEVIACheckBox.CheckState = CheckState.Checked Then
            ' A PressureType of 0 selects head, any other value selects pressure.
            If COMPDATA.ParameterData.PressureType = 0 Then
                OPT_SubmergedPressureType_Head.Checked = True
            Else
                OPT_SubmergedPressureType_Pressure.Checked = True
            End If

            With TXT_SubmergedPressure
                If .Enabled = True And .Visible = True Then .Focus()
            End With

            Load_Temperature_Units(CMB_SubmergedTemperatureUnits)

            ' A submerged pump cannot use suction head or suction pressure control. Either one is
            ' moved to volumetric flow, and its setpoint is cleared because it belonged to the old
            ' control type.
            If OPT_ControlType_SuctionHead.Checked = True Then
                OPT_ControlType_VolumetricFlow.Checked = True
                TXT_ControlSetpoint.Text = ""
            ElseIf OPT_ControlType_SuctionPressure.Checked = True Then
                OPT_ControlType_VolumetricFlow.Checked = True
                TXT_ControlSetpoint.Text = ""
            End If
            OPT_ControlType_SuctionHead.Enabled = False
            OPT_ControlType_SuctionPressure.Enabled = False
        Else
            ' Unchecking drops the submerged pressure and re-allows the suction-based control
            ' types.
            TXT_SubmergedPressure.Text = ""
            OPT_ControlType_SuctionHead.Enabled = True
            OPT_ControlType_SuctionPressure.Enabled = True
        End If

        If HighlightOn <> False Then ToggleHighlightTwice()

        ' Connected pipe labels are only refreshed when CurrentJctIndex is above 0.
        If CurrentJctIndex > 0 Then
            SetConnectedPipeLabels()
        End If
    End Sub

    Private Sub SetupMultiStageTakeoff()
        With FormJctObj.JPump
            ' A value of 0 means no upstream junction is known for takeoff calculations. The
            ' suction button is then reused to jump downstream, and it stays disabled while
            ' DownstreamJctForTakeoff is also 0.
            If .UpstreamJctForTakeoffCalcs = 0 Then
                'On a linked or unmetered takeoff flow simulation, this information does not yet exist
                CMB_SelectUpstreamJct.Visible = False
                BTN_JumpToSuction.Text = "Jump to Downstream >>"
                If DownstreamJctForTakeoff = 0 Then
                    BTN_JumpToSuction.Enabled = False
                Else
                    BTN_JumpToSuction.Enabled = True
                End If

            Else
                CMB_SelectUpstreamJct.Visible = True
                BTN_JumpToSuction.Text = "<< Jump to Upstream"
            End If
        End With
    End Sub

    Private Sub LoadMultistagePumpList(ByRef LocalCombo As AFTComboBox, Optional ByVal ConnectedPumpNumber As Integer = -1)
        Dim KS As Integer
        Dim LBL As String = ""

        ' The list offers the other side of the stage. On the suction side the user picks the
        ' discharge pump, and the reverse on the discharge side.
        If OPT_UpstreamJct.Checked = True Then
            LBL = "<Select Discharge>"
        Else
            LBL = "<Select Suction>"
        End If

        With LocalCombo
            .BindStart()
            ' The placeholder has tag -1. The selection handlers treat any negative tag as no
            ' selection and disable the jump button.
            .AFTListAdd(LBL, -1)
            For KS = 1 To NumberOfComponentTypes(17)
                ' This pump is left out so a stage cannot be linked to itself.
                If FormJctObj.Number <> JctPump(KS).Number Then
                    .AFTListAdd(JctPump(KS).NumberAndName(True, 1, True), JctPump(KS).Number)
                End If
            Next KS
            .BindEnd()
            ' A ConnectedPumpNumber of 0 or below, including the default of -1, selects the
            ' placeholder.
            If ConnectedPumpNumber > 0 Then
                .AFTListSetSelectedItem(ConnectedPumpNumber, True)
            Else
                .SelectedIndex = 0
            End If
        End With


    End Sub


    Private Sub CHK_JctDownStreamofTakeoff_CheckedChanged(sender As System.Object, e As System.EventArgs)
        SetupMultiStageTakeoff()
    End Sub

    Private Sub OPT_UpstreamJct_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_UpstreamJct.CheckedChanged
        'determine whether this is the upstream or downstream connection of a multistage pump
        If OPT_UpstreamJct.Checked Then
            OPT_UpstreamJct.BackColor = Color.LightYellow '.Highlighted.... use custom highlight for radio button
            OPT_UpstreamJct.Image = My.Resources.Interstage_Bleed_60x60_Back_Blue
            OPT_DownstreamJct.Image = My.Resources.Interstage_Bleed_60x60_Front_Transparent

            CMB_SelectUpstreamJct.Visible = False
            BTN_JumpToSuction.Visible = False

            CMB_SelectDownstreamJct.Visible = True
            BTN_JumpToDischarge.Visible = True

            SetupMultiStageTakeoff()

            ' upstream side -  efficiency and NPSHA are not needed
            LBL_NominalEfficiency.Enabled = False
            TXT_NominalEfficiency.Enabled = False
            CMB_NominalEfficiencyUnits.Enabled = False
            LBL_NominalEfficiencyOption.Enabled = False

            LBL_NominalNPSH.Enabled = False
            TXT_NominalNPSH.Enabled = False
            CMB_NominalNPSHUnits.Enabled = False
            LBL_NominalNPSHOption.Enabled = False

            ' Back rotation is unchecked before it is disabled, so the suction side never keeps a
            ' setting that cannot be edited. The same applies to the close velocity frame.
            CHK_PreventBackRotation.Checked = False
            CHK_PreventBackRotation.Enabled = False

            FRM_CloseVelocity.RENVEVIAChecked = False
            FRM_CloseVelocity.Enabled = False

            LoadMultistagePumpList(CMB_SelectDownstreamJct)

            If OPT_Type_Sizing.Checked Then
                If OPT_UpstreamJct.Checked Then
                    LBL_AssignedFlowPressure.Text = "Suction Flow Rate:"
                Else
                    LBL_AssignedFlowPressure.Text = "Discharge Flow Rate:"
                End If
            End If
            ResetCloseVelocityFrame()
        Else
            OPT_UpstreamJct.BackColor = SystemColors.Control
        End If
    End Sub

    Private Sub OPT_IntermediateJct_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        CMB_SelectUpstreamJct.Visible = True
        BTN_JumpToSuction.Visible = True

        CMB_SelectDownstreamJct.Visible = True
        BTN_JumpToDischarge.Visible = True

        ' upstream side -  efficiency and NPSHA are not needed
        LBL_NominalEfficiency.Enabled = False
        TXT_NominalEfficiency.Enabled = False
        CMB_NominalEfficiencyUnits.Enabled = False
        LBL_NominalEfficiencyOption.Enabled = False

        LBL_NominalNPSH.Enabled = False
        TXT_NominalNPSH.Enabled = False
        CMB_NominalNPSHUnits.Enabled = False
        LBL_NominalNPSHOption.Enabled = False

        LoadMultistagePumpList(CMB_SelectUpstreamJct)
        LoadMultistagePumpList(CMB_SelectDownstreamJct)
    End Sub

    Private Sub OPT_DownstreamJct_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_DownstreamJct.CheckedChanged
        'determine whether this is the upstream or downstream connection of a multistage pump
        If OPT_DownstreamJct.Checked Then
            OPT_DownstreamJct.BackColor = Color.LightYellow '.Highlighted.... use custom highlight for radio button

            OPT_UpstreamJct.Image = My.Resources.Interstage_Bleed_60x60_back_Transparent
            OPT_UpstreamJct.ImageAlign = ContentAlignment.MiddleCenter
            OPT_DownstreamJct.Image = My.Resources.Interstage_Bleed_60x60_Front_Blue
            OPT_DownstreamJct.ImageAlign = ContentAlignment.MiddleCenter

            CMB_SelectUpstreamJct.Visible = True
            BTN_JumpToSuction.Visible = True

            CMB_SelectDownstreamJct.Visible = False
            BTN_JumpToDischarge.Visible = False

            ' downstream side -  efficiency and NPSHA are needed
            LBL_NominalEfficiency.Enabled = True
            TXT_NominalEfficiency.Enabled = True
            CMB_NominalEfficiencyUnits.Enabled = True
            LBL_NominalEfficiencyOption.Enabled = True

            LBL_NominalNPSH.Enabled = True
            TXT_NominalNPSH.Enabled = True
            CMB_NominalNPSHUnits.Enabled = True
            LBL_NominalNPSHOption.Enabled = True

            ' These controls are only re-enabled here; the check states cleared on the suction
            ' side are not restored.
            CHK_PreventBackRotation.Enabled = True
            FRM_CloseVelocity.Enabled = True


            LoadMultistagePumpList(CMB_SelectUpstreamJct)

            If OPT_Type_Sizing.Checked Then
                If OPT_UpstreamJct.Checked Then
                    LBL_AssignedFlowPressure.Text = "Suction Flow Rate:"
                Else
                    LBL_AssignedFlowPressure.Text = "Discharge Flow Rate:"
                End If
            End If
            ResetCloseVelocityFrame()
        Else
            OPT_DownstreamJct.BackColor = SystemColors.Control
        End If
    End Sub

    Private Sub BTN_JumpToDownstream_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_JumpToDischarge.Click
        ' The combo tag holds the pump number, which JctIndexFromTag turns into an index. The
        ' shared jump handler is then run with BTN_Jump as the sender.
        JumpToJctIndex = JctIndexFromTag(CMB_SelectDownstreamJct.AFTListSelectedValue)
        BTN_Jump_Click(BTN_Jump, New System.EventArgs)
    End Sub

    Private Sub BTN_JumpToUpstream_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_JumpToSuction.Click
        JumpToJctIndex = JctIndexFromTag(CMB_SelectUpstreamJct.AFTListSelectedValue)
        BTN_Jump_Click(BTN_Jump, New System.EventArgs)
    End Sub

    Private Sub ArrangePumpModelTab(Optional ByVal ChangeValues As Boolean = True)
        ' this thing arranges the pump model tab
        Dim Base_Y2 As Integer
        Base_Y2 = 3
        Dim hydromodelTemp As Boolean = False

        ' The category blocks are separate Ifs, so if no category is checked the layout is left as
        ' it was.
        If OPT_Category_PD.Checked Then
            FRM_PumpCurve.Visible = False
            FRM_PumpSizing.Visible = True
            FRM_PumpSizing.BringToFront()

            FRM_Type.Visible = False

            FRM_ImpellerRatio.Visible = False
            FRM_InterstageBleedFlow.Visible = False
            OPT_Type_HeadRiseFixed.Visible = False
            OPT_Type_PressureRiseFixed.Visible = False
            OPT_Type_FixedCompressionRatio.Visible = False

            FRM_PDAccHead.Visible = True
            FRM_CloseVelocity.RENVEVIAChecked = False
            FRM_CloseVelocity.Visible = False
            CHK_PreventBackRotation.Visible = False
            FRM_SubmergedPump.Enabled = True
            ' The taller frame, 101 against 80, makes room for the temperature row that is only
            ' shown when heat transfer is modeled.
            If IsHeatTransferModeled() = True Then
                LBL_SubmergedTemperature.Visible = True
                TXT_SubmergedTemperature.Visible = True
                CMB_SubmergedTemperatureUnits.Visible = True
                FRM_SubmergedPump.Height = 101
            Else
                LBL_SubmergedTemperature.Visible = False
                TXT_SubmergedTemperature.Visible = False
                CMB_SubmergedTemperatureUnits.Visible = False
                FRM_SubmergedPump.Height = 80
            End If
            LBL_SubmergedNotAvailable.Visible = False
            OPT_SubmergedPressureType_Head.Visible = True
            OPT_SubmergedPressureType_Pressure.Visible = True
            ' FRM_Type is hidden for positive displacement, so its position is reused for this
            ' frame.
            FRM_SubmergedPump.Top = FRM_Type.Top
            FRM_SubmergedPump.Refresh()

            'resize the assigned flow/pressure frame
            FRM_FixedCondition.Height = 63
            FRM_AssignedFlowPressure.Height = 75
            FRM_AssignedFlowPressure.Top = FRM_FixedCondition.Top + FRM_FixedCondition.Height + 3
            FRM_PumpSizing.Height = FRM_AssignedFlowPressure.Top + FRM_AssignedFlowPressure.Height + 10 'extra 10 puts extra space between frame and fluid properties above

            FRM_Stagnation.Visible = False
            FRM_CompressionThermodynamics.Visible = True
            FRM_CompressionThermodynamics.Top = FRM_Type.Top   'pd
            FRM_CompressionThermodynamics.Left = FRM_Type.Left
        End If

        If OPT_Category_Centrifugal.Checked Then
            FRM_PumpCurve.Visible = True
            FRM_PumpSizing.Visible = False
            FRM_PumpCurve.BringToFront()
            FRM_Type.Visible = True

            FRM_SubmergedPump.Visible = False
            FRM_CloseVelocity.Visible = True


            'resize the assigned flow/pressure frame
            FRM_FixedCondition.Height = 116
            FRM_PumpSizing.Height = 228

            FRM_Stagnation.Visible = True
            ' FRM_CompressionThermodynamics.Top is set here, before FRM_CloseVelocity is placed 7
            ' px below it further down, so this order must be kept.
            FRM_CompressionThermodynamics.Top = FRM_Stagnation.Top + FRM_Stagnation.Height + 7   'pd
            FRM_AssignedFlowPressure.Top = FRM_FixedCondition.Top + FRM_FixedCondition.Height + 3
            FRM_PumpSizing.Height = FRM_AssignedFlowPressure.Top + FRM_AssignedFlowPressure.Height + 10 'extra 10 puts extra space between frame and fluid properties above


            If OPT_Type_PumpCurve.Checked Then
                FRM_PumpCurve.Visible = True
                FRM_PumpSizing.Visible = False
                FRM_InterstageBleedFlow.Visible = False 'pump
                ResetCloseVelocityFrame()
                FRM_CloseVelocity.Left = FRM_Type.Left
                FRM_CloseVelocity.Top = FRM_CompressionThermodynamics.Top + FRM_CompressionThermodynamics.Height + 7
                FRM_CloseVelocity.Refresh()

            Else
                FRM_PumpCurve.Visible = False
                FRM_PumpSizing.Visible = True

                FRM_PDAccHead.Visible = False
                OPT_Type_HeadRiseFixed.Visible = True
                OPT_Type_PressureRiseFixed.Visible = True
                ResetCloseVelocityFrame()
            End If

        End If

        If OPT_Category_Fan.Checked Then
            FRM_Type.Visible = True
            FRM_PumpCurve.Visible = True
            FRM_PumpSizing.Visible = False
            FRM_PumpCurve.BringToFront()
            FRM_Type.Visible = True

            FRM_SubmergedPump.Visible = False

            'resize the assigned flow/pressure frame
            FRM_FixedCondition.Height = 116
            FRM_PumpSizing.Height = 228

            FRM_Stagnation.Visible = False
            FRM_CompressionThermodynamics.Top = FRM_Stagnation.Top + FRM_Stagnation.Height + 7  'pd
            FRM_AssignedFlowPressure.Top = FRM_FixedCondition.Top + FRM_FixedCondition.Height + 3
            FRM_PumpSizing.Height = FRM_AssignedFlowPressure.Top + FRM_AssignedFlowPressure.Height + 10 'extra 10 puts extra space between frame and fluid properties above


            If OPT_Type_PumpCurve.Checked Then
                FRM_PumpCurve.Visible = True
                FRM_PumpSizing.Visible = False
            ElseIf OPT_Type_Sizing.Checked = True Then
                FRM_PumpCurve.Visible = False
                FRM_PumpSizing.Visible = True
                FRM_PDAccHead.Visible = False

                OPT_Type_HeadRiseFixed.Visible = True
                OPT_Type_PressureRiseFixed.Visible = True
                OPT_Type_FixedCompressionRatio.Visible = True
            Else
                'Should never be used, but force the condition to something good
                OPT_Type_PumpCurve.Checked = True
            End If
        End If

    End Sub

    Private Sub FRM_InterstageBleedFlow_CheckedChanged() Handles FRM_InterstageBleedFlow.CheckedChanged
        ' pump
        ArrangePumpModelTab()
        If FRM_InterstageBleedFlow.RENVEVIAChecked Then

            ' An interstage bleed pump starts on the suction side, with the same elevation, no
            ' viscosity correction and a single pump. Those controls are locked while the frame
            ' stays checked.
            OPT_UpstreamJct.Checked = True
            CHK_ElevationSame.Checked = True
            CHK_ElevationSame.Enabled = False
            CHK_ViscosityCorrection.Checked = False
            CHK_ViscosityCorrection.Enabled = False
            FRM_Viscosity.Enabled = False
            OPT_MultiplePumps_OnePump.Checked = True
            FRM_NumParallelPumps.Enabled = False
            FRM_Type.Visible = True

            OPT_UpstreamJct.FlatAppearance.BorderColor = Color.Black
            OPT_DownstreamJct.FlatAppearance.BorderColor = Color.Black

            LBL_InterstagePumpCurve.Visible = True

        Else
            CHK_ElevationSame.Enabled = True
            CHK_PreventBackRotation.Enabled = True
            CHK_ViscosityCorrection.Enabled = True
            FRM_Viscosity.Enabled = True
            FRM_NumParallelPumps.Enabled = True
            FRM_Type.Visible = True

            ' Turning bleed flow off clears both side selections and resets the images to
            ' transparent.
            OPT_UpstreamJct.Checked = False
            OPT_UpstreamJct.Image = My.Resources.Interstage_Bleed_60x60_back_Transparent
            OPT_DownstreamJct.Checked = False
            OPT_DownstreamJct.Image = My.Resources.Interstage_Bleed_60x60_Front_Transparent

            OPT_UpstreamJct.FlatAppearance.BorderColor = Color.LightGray
            OPT_DownstreamJct.FlatAppearance.BorderColor = Color.LightGray
            LBL_InterstagePumpCurve.Visible = False

        End If

        ResizeAndLayoutPumpModelFrames_Fathom()
    End Sub

    Private Sub CMB_SelectDownstreamJct_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_SelectDownstreamJct.SelectedIndexChanged
        If CMB_SelectDownstreamJct.AFTListSelectedValue < 0 Then
            BTN_JumpToDischarge.Text = "Jump to Discharge >>"
            BTN_JumpToDischarge.Enabled = False
        Else
            ' The tag is the pump number, shown with a "J" prefix.
            BTN_JumpToDischarge.Text = "Jump to J" & CMB_SelectDownstreamJct.AFTListSelectedValue & " >>"
            BTN_JumpToDischarge.Enabled = True
        End If
    End Sub

    Private Sub CMB_SelectUpstreamJct_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_SelectUpstreamJct.SelectedIndexChanged
        If CMB_SelectUpstreamJct.AFTListSelectedValue < 0 Then
            BTN_JumpToSuction.Text = "<< Jump to Suction"
            BTN_JumpToSuction.Enabled = False
        Else
            BTN_JumpToSuction.Text = "<< Jump to J" & CMB_SelectUpstreamJct.AFTListSelectedValue
            BTN_JumpToSuction.Enabled = True
        End If
    End Sub

    Private Sub CMB_AccHead_PumpType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_AccHead_PumpType.SelectedIndexChanged
        Dim SelectedTag As Integer
        SelectedTag = CMB_AccHead_PumpType.AFTListSelectedValue
        ' Tag 0 is the user-entered value: the box is cleared and made editable. Any other tag
        ' fills in a preset value and locks the box.
        If SelectedTag = 0 Then
            TXT_AccHead_C.Text = ""
            TXT_AccHead_C.Enabled = True
        Else
            TXT_AccHead_C.Enabled = False
            TXT_AccHead_C.Text = Get_PDAccHead_C_Value(SelectedTag)
        End If
        ' Unlike most handlers here, this call is not guarded by HighlightOn.
        ToggleHighlightTwice()
    End Sub

    Private Sub CMB_AccHead_FluidType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_AccHead_FluidType.SelectedIndexChanged
        Dim SelectedTag As Integer

        SelectedTag = CMB_AccHead_FluidType.AFTListSelectedValue
        ' Tag 0 is the user-entered value: the box is cleared and made editable. Any other tag
        ' fills in a preset value and locks the box.
        If SelectedTag = 0 Then
            TXT_AccHead_K.Text = ""
            TXT_AccHead_K.Enabled = True
        Else
            TXT_AccHead_K.Enabled = False
            TXT_AccHead_K.Text = Get_PDAccHead_K_Value(SelectedTag)
        End If
        ToggleHighlightTwice()
    End Sub

    Private Sub FRM_PDAccHead_CheckedChanged() Handles FRM_PDAccHead.CheckedChanged
        ' Unchecking clears all acceleration-head inputs and returns both combos to their
        ' user-entered entry, tag 0.
        If FRM_PDAccHead.RENVEVIAChecked = 0 Then
            TXT_AccHead_C.Text = ""
            TXT_AccHead_K.Text = ""
            TXT_AccHead_SpeedRPM.Text = ""
            CMB_AccHead_PumpType.AFTListSetSelectedItem(0, True)
            CMB_AccHead_FluidType.AFTListSetSelectedItem(0, True)
        End If
        ToggleHighlightTwice()
    End Sub

    Private Sub BTN_Help_TakeoffFlow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Help_TakeoffFlow.Click
        Get_Help(627)
    End Sub

    Private Sub BTN_PDAccHead_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_PDAccHead_Help.Click
        Get_Help(628)
    End Sub

    Private Sub OPT_HydroModel_4Q_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_HydroModel_4Q.CheckedChanged
        '*** DO NOT ADD HISTORY RECORDS ***
    End Sub

    Private Sub OPT_HydroModel_4Q_Automatic_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_HydroModel_4Q_Automatic.CheckedChanged
        '*** DO NOT ADD HISTORY RECORDS ***
    End Sub

    Private Sub OPT_HydroModel_4Q_UserSelected_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_HydroModel_4Q_UserSelected.CheckedChanged

    End Sub

    Private Sub OPT_HydroModel_MC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_HydroModel_MC.CheckedChanged
        '*** DO NOT ADD HISTORY RECORDS ***
    End Sub

#Region "Inertial Interaction"
    ''' <summary>
    ''' When the CloseVelocity checkbox is checked and a user enters a negative value
    ''' in Closing Velocity the user has successfully identified a situation that
    ''' leads to pump back rotation. This method is intended as a logic gate to enable
    ''' or disable pump back rotation model options to which the criterion for that
    ''' condition applies.
    ''' </summary>
    ''' <returns>True of the criterion for back rotation in the current model is true. That
    ''' criterion is that CloseVelocity is checked and Closing Velocity is negative
    ''' </returns>
    ''' <remarks>This should be used when the current model inputs have determined that
    ''' back rotation is a possibility and that objects which might exhibit back rotation
    ''' should allow inertial interactions </remarks>
    Private Function ConfigurationAllowsBackflow() As Boolean

        ' Only a numeric, negative Closing Velocity in a checked frame counts as back rotation.
        ' For example "-0.5" gives True, while "0" or "abc" gives False. With the frame unchecked
        ' the result is True, because nothing rules back rotation out.
        If FRM_CloseVelocity.RENVEVIAChecked = True Then
            ' IsNumeric is tested first so that CDbl is only reached with convertible text and
            ' cannot throw on user input.
            If IsNumeric(TXT_CloseVelocity.Text) = True Then
                If CDbl(TXT_CloseVelocity.Text) >= 0 Then
                    ConfigurationAllowsBackflow = False ' value of Closing Velocity does not indicate backflow 
                Else
                    ConfigurationAllowsBackflow = True ' Closing Velocity is negative and indicates backRotation
                End If
            Else
                ConfigurationAllowsBackflow = False ' Closing Velocity has already been determined not to will not indicate backflow
            End If
        Else
            ConfigurationAllowsBackflow = True ' User did not make an entry in Closing Velocity and so has not specified that no backflow 
        End If

    End Function

    ''' <summary>
    ''' When this method is given a boolean argument of True the pump/compressor object is assumed to be able to undergo
    ''' back rotation and as such is eligible to be inertially interacted with. When the argument is given a value of False 
    ''' the object's input status has indicated that it should no longer be considered capable of back rotation. When faced
    ''' with the enabled=False condition and if Icelib is running this forces the model to use a mode which turns of inertial
    ''' objects since no combination of inertial upstream topology and non-rotating downstream object are capable of modeling
    ''' properly.
    ''' </summary>
    ''' <param name="enabled">Indicates whether inertial transients are to be enabled
    ''' and whether inertially interacting upstream features are therefore capable of allowing backRotation.
    ''' </param>
    ''' <returns></returns>
    ''' <remarks>Changing a pump attribute that returns the result of ConfigurationAllowsBackflow (probably the 
    ''' CHK_CloseVelocity_CheckedChanged method here) should be followed by a call to this method or to the
    ''' EnableOrDisableInertialTransientModels(ByVal Electronic As Boolean) method in the SurgeTank class which
    ''' has a similar purpose.
    ''' If the disabled condition is passed to this method and ICELIB is running the model will be forced to use
    ''' the "Preserve Momentum"</remarks>
    Private Function EnableOrDisableInertialTransientModels(ByVal enabled As Boolean) As Boolean

        ' This always returns True whatever the argument, so callers cannot use the result to
        ' detect a change.
        If enabled = True Then
            ' Startup is only enabled at fixed speed. With variable speed this branch leaves
            ' Startup in whatever state it already had.
            If OPT_Speed_Variable.Checked = False Then  ' don't allow inertial startup if speed is variable for consistency between models.
                OPT_Trans_Startup.Enabled = True
                LBL_trans_Startup.Enabled = True
            End If
            OPT_Trans_Trip.Enabled = True
            LBL_trans_Trip.Enabled = True
            LBL_trans_wInertSep.BackColor = Color.Black
            LBL_trans_WithInert.Enabled = True
        Else
            OPT_Trans_Startup.Enabled = False
            LBL_trans_Startup.Enabled = False
            OPT_Trans_Trip.Enabled = False
            LBL_trans_Trip.Enabled = False
            LBL_trans_wInertSep.BackColor = SystemColors.Control
            LBL_trans_WithInert.Enabled = False
            ' A disabled Startup or Trip option must not stay selected, so the choice falls back
            ' to vTime.
            If OPT_Trans_Startup.Checked = True Or OPT_Trans_Trip.Checked = True Then
                OPT_Trans_vTime.Checked = True
            End If

        End If

        ' The info label is shown exactly when the inertial options are disabled.
        LBL_wInertDisableInfo.Visible = Not enabled

        Return True

    End Function

    Private Sub FireStartTransientRadioButtonEvents()

        ' These handlers are called directly, in this order, and not through CheckedChanged. Each
        ' one runs whether or not its own button is checked.
        OPT_StartTransient_Time_CheckedChanged(Me, New System.EventArgs)
        OPT_StartTransient_Single_CheckedChanged(Me, New System.EventArgs)
        OPT_StartTransient_DualSequential_CheckedChanged(Me, New System.EventArgs)
        OPT_StartTransient_DualCyclic_CheckedChanged(Me, New System.EventArgs)

    End Sub


#End Region

    Private Sub OPT_Category_PAT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Category_PAT.CheckedChanged

    End Sub
End Class
