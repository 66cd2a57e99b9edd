' Event handlers for a pump form's option buttons: speed mode, transient start type, submerged
' pressure type, thermal model, fixed-condition type, impeller ratio, heat-added type and head
' correction. Each handler responds to its option by enabling, hiding, relabeling or reloading
' unit lists for the controls that depend on it, and many return at once when their option is
' being unchecked. The handlers share form state. LoadFlag suppresses default values, focus moves
' and ChkCustomVal calls. PreviousType records the last transient start type (0 time, 1 single, 2
' dual cyclic, 3 dual sequential) so that only the event frames not already built are rebuilt.
' HighlightOn decides whether ToggleHighlightTwice runs at the end. The pump curve handler drives
' the speed and control handlers by re-checking their options and by calling the fixed-speed
' handler directly.
Option Strict Off
Option Explicit On
Imports RENVEVIALibArrow8V

Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class PumpForm
    Inherits System.Windows.Forms.Form

    Private Sub OPT_Speed_Fixed_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Speed_Fixed.CheckedChanged
        ' CheckedChanged fires for the option being unchecked as well as the one being checked, so
        ' returning here leaves the layout work to the newly selected option's handler.
        If Not OPT_Speed_Fixed.Checked Then Exit Sub
        ' Fixed speed allows the 4Q hydraulic model again and hides the note that explains why 4Q
        ' is unavailable; the variable-speed handler reverses both of these changes.
        If EXE_Mode Then
            OPT_HydroModel_4Q.Enabled = True
            LBL_4QDisableInfo.Visible = False
        End If

        EnableControlsInContainer(Me, FRM_Control, False, False, True)

        ' The speed box is editable only in fixed-speed mode; the variable-speed handler disables
        ' it with the same call pattern.
        EnableTextBox(TXT_Speed, True, False, False)
        LBL_Speed.Enabled = True

        ' While LoadFlag is set, the existing speed text is left alone and focus is not moved.
        If Not LoadFlag Then
            With TXT_Speed
                ' A blank speed is given a default of 100, converted through ToSTR, so the field
                ' is never left empty once fixed speed is chosen.
                If String.IsNullOrEmpty(.Text) Then .Text = ToSTR(100)
                If .Visible And .Enabled Then .Focus()
            End With
        End If

        ' The slurry control-flow combo is hidden only when slurry mode is none; nothing in this
        ' handler makes it visible again.
        If SlurryMode() = slurrymodeEnum.slurrymodeNone Then
            LBL_ControlFlowTypeSlurry.Visible = False
            CMB_ControlFlowTypeSlurry.Visible = False
        End If

        ' Called after the speed-mode controls are set, so the header reload runs once the new
        ' speed mode is in place.
        LoadTransientGridHeaders()

        ' These speed handlers react only to HighlightOn = -1, while most other handlers below
        ' react to any nonzero value.
        If HighlightOn = -1 Then
            'Already toggled off, so toggle on again
            ToggleHighlightTwice()
        End If
    End Sub

    Private Sub OPT_Speed_Variable_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Speed_Variable.CheckedChanged
        If Not OPT_Speed_Variable.Checked Then Exit Sub
        ' Variable speed disables the 4Q model, shows the explanatory label, and selects the MC
        ' model so that the disabled 4Q option does not stay selected.
        If EXE_Mode Then
            OPT_HydroModel_4Q.Enabled = False
            LBL_4QDisableInfo.Visible = True
            OPT_HydroModel_MC.Checked = True
        End If

        LBL_Speed.Enabled = False

        EnableControlsInContainer(Me, FRM_Control, True, True, True)
        EnableControlsInContainer(Me, FRM_Speed, True, False, True)
        ' FRM_Speed.Controls.Item(4) is the fifth child in that container's control collection, so
        ' reordering or adding controls in the designer changes which child this call affects.
        EnableControlsInContainer(Me, FRM_Speed.Controls.Item(4), True, False, True)
        EnableTextBox(TXT_Speed, False, False, False)

        ' GetOption returns -1 when no control option in the frame is selected, and the next line
        ' relies on that value.
        Dim ControlSetpoint As Integer = GetOption(FRM_Control)

        If ControlSetpoint = -1 Then
            ' With no control type chosen, volumetric flow becomes the default; setting Checked
            ' raises that option's CheckedChanged event. Otherwise the variable-speed controls are
            ' set up, but not during load.
            OPT_ControlType_VolumetricFlow.Checked = True
        Else
            If Not LoadFlag Then SetupVariableSpeedControls()
        End If

        ' When the submerged-pump checkbox is checked, the suction head and suction pressure
        ' control types are disabled; when it is unchecked, they are enabled.
        If FRM_SubmergedPump.RENVEVIACheckBox.Checked Then
            OPT_ControlType_SuctionHead.Enabled = False
            OPT_ControlType_SuctionPressure.Enabled = False
        Else
            OPT_ControlType_SuctionHead.Enabled = True
            OPT_ControlType_SuctionPressure.Enabled = True
        End If

        If SlurryMode() = slurrymodeEnum.slurrymodeNone Then
            LBL_ControlFlowTypeSlurry.Visible = False
            CMB_ControlFlowTypeSlurry.Visible = False
        End If

        LoadTransientGridHeaders()

        If HighlightOn = -1 Then
            'Already toggled off, so toggle on again
            ToggleHighlightTwice()
        End If
    End Sub

    Private Sub OPT_StartTransient_DualCyclic_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_StartTransient_DualCyclic.CheckedChanged
        ' Re-selecting dual cyclic when it is already the previous type skips all tab rebuilding,
        ' but still records the type and refreshes highlighting.
        If PreviousType = 2 Then GoTo SkipFormatting

        ' A frame is rebuilt only if the previous type did not show it. Coming from time (0)
        ' rebuilds both event frames, coming from single (1) rebuilds only the second frame, and
        ' coming from dual sequential (3) rebuilds neither, because both frames already exist.
        If PreviousType = 0 Then
            'Unhide First event
            HideAllControlsinFrame(Me, FRM_EventTab_FirstEvent)
            LoadEventsinCombo(CMB_EventParameter_FirstEvent)
            FRM_EventTab_FirstEvent.Visible = True
            CMB_EventParameter_FirstEvent.Visible = True
            LBL_EventParameter_FirstEvent.Visible = True
        End If

        If PreviousType <= 1 Then
            'Unhide Second event
            HideAllControlsinFrame(Me, FRM_EventTab_SecondEvent)
            LoadEventsinCombo(CMB_EventParameter_SecondEvent)
            FRM_EventTab_SecondEvent.Visible = True
            CMB_EventParameter_SecondEvent.Visible = True
            LBL_EventParameter_SecondEvent.Visible = True
        End If

        'Make event tabs visible
        TAB_Event_FirstEvent.TabVisible = True
        TAB_Event_SecondEvent.TabVisible = True

        TAB_TransientData_SecondTransient.TabVisible = True

        'Rename tabs
        TAB_Event_FirstEvent.Text = "First Event"
        TAB_Event_SecondEvent.Text = "Second Event"
        TAB_TransientData_FirstTransient.Text = "First Transient"
        TAB_TransientData_SecondTransient.Text = "Second Transient"

        'Make the Transient data for the first event active
        TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient

        'Make whole container visible
        TAB_Event.Visible = True

        ' The pump model tab is made visible for both dual transient types; the single and time
        ' handlers do not set it.
        TAB_PumpModel.TabVisible = True

        'Make the event tab for the first event active
        TAB_Event.SelectedTab = TAB_Event_FirstEvent

' The GoTo target: PreviousType must be updated on every path so that the next start-type change
' knows which event frames already exist.
SkipFormatting: PreviousType = 2

        If HighlightOn <> 0 Then
            'Toggle Highlight twice
            ToggleHighlightTwice()
        End If
    End Sub

    Private Sub OPT_StartTransient_DualSequential_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_StartTransient_DualSequential.CheckedChanged
        ' Same scheme as dual cyclic, but with type 3; the two dual handlers end in the same
        ' layout and differ only in the order of their steps.
        If PreviousType = 3 Then GoTo SkipFormatting

        If PreviousType = 0 Then
            'Unhide First event
            HideAllControlsinFrame(Me, FRM_EventTab_FirstEvent)
            LoadEventsinCombo(CMB_EventParameter_FirstEvent)
            FRM_EventTab_FirstEvent.Visible = True
            CMB_EventParameter_FirstEvent.Visible = True
            LBL_EventParameter_FirstEvent.Visible = True
        End If

        If PreviousType <= 1 Then
            'Unhide Second event
            HideAllControlsinFrame(Me, FRM_EventTab_SecondEvent)
            LoadEventsinCombo(CMB_EventParameter_SecondEvent)
            FRM_EventTab_SecondEvent.Visible = True
            CMB_EventParameter_SecondEvent.Visible = True
            LBL_EventParameter_SecondEvent.Visible = True
        End If

        'Make event tab and first event tab visible
        TAB_Event_FirstEvent.TabVisible = True
        TAB_Event.SelectedTab = TAB_Event_FirstEvent
        TAB_Event_SecondEvent.TabVisible = True
        TAB_TransientData_SecondTransient.TabVisible = True

        'Rename tabs
        TAB_TransientData_FirstTransient.Text = "First Transient"
        TAB_TransientData_SecondTransient.Text = "Second Transient"
        TAB_Event_FirstEvent.Text = "First Event"
        TAB_Event_SecondEvent.Text = "Second Event"

        'Make the Transient data for the first event active
        TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient

        'Make whole container visible
        TAB_Event.Visible = True
        TAB_PumpModel.TabVisible = True

SkipFormatting: PreviousType = 3

        If HighlightOn <> 0 Then
            ToggleHighlightTwice()
        End If
    End Sub

    Private Sub OPT_StartTransient_Single_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_StartTransient_Single.CheckedChanged
        ' Single start type is 1. Coming from time (0) rebuilds only the first event frame, and
        ' coming from either dual type reuses the existing frame.
        If PreviousType = 1 Then GoTo SkipFormatting

        If PreviousType = 0 Then
            HideAllControlsinFrame(Me, FRM_EventTab_FirstEvent)
            LoadEventsinCombo(CMB_EventParameter_FirstEvent)
            FRM_EventTab_FirstEvent.Visible = True
            CMB_EventParameter_FirstEvent.Visible = True
            LBL_EventParameter_FirstEvent.Visible = True
        End If

        'Make first event tab visible.
        TAB_Event_FirstEvent.TabVisible = True
        TAB_Event.SelectedTab = TAB_Event_FirstEvent

        ' Second-event and second-transient tabs left over from a dual type are hidden, and the
        ' remaining tabs get singular names.
        TAB_Event_SecondEvent.TabVisible = False
        TAB_TransientData_SecondTransient.TabVisible = False

        TAB_TransientData_FirstTransient.Text = "Transient"
        TAB_Event_FirstEvent.Text = "Event"

        'Make whole container visible
        TAB_Event.Visible = True

' TAB_Event is made visible on the skip path too, so the event container shows even when the
' formatting block was bypassed.
SkipFormatting: TAB_Event.Visible = True
        PreviousType = 1

        If HighlightOn <> 0 Then
            'Toggle Highlight twice
            ToggleHighlightTwice()
        End If
    End Sub

    Private Sub OPT_StartTransient_Time_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_StartTransient_Time.CheckedChanged
        'Not going to hide events here since would be a waste of time because user will probably move back to events
        TAB_Event.Visible = False

        ' Time start hides the event container and second transient tab and sets PreviousType to
        ' 0, so the next event-based type rebuilds its event frames.
        TAB_TransientData_SecondTransient.TabVisible = False
        TAB_TransientData_FirstTransient.Text = "Transient"
        PreviousType = 0

        If HighlightOn <> 0 Then
            'Toggle Highlight twice
            ToggleHighlightTwice()
        End If
    End Sub

    Private Sub OPT_SubmergedPressureType_Head_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_SubmergedPressureType_Head.CheckedChanged
        ' When EXE_Mode is set, any runtime error later in this handler is passed over and
        ' execution continues with the next statement; otherwise errors propagate normally.
        If EXE_Mode Then
            On Error Resume Next
        End If

        If Not OPT_SubmergedPressureType_Head.Checked Then Exit Sub

        ' The head option shares CMB_SubmergedPressureUnits with the pressure option, so each one
        ' reloads the combo with its own unit family: length units here, pressure units in the
        ' next handler.
        Load_Length_Units(CMB_SubmergedPressureUnits)
        LBL_SubmergedPressure.Text = "&Liquid Surface HGL:"

        If HighlightOn <> 0 Then
            'Toggle Highlight twice
            ToggleHighlightTwice()
        End If
    End Sub

    Private Sub OPT_SubmergedPressureType_Pressure_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_SubmergedPressureType_Pressure.CheckedChanged
        If EXE_Mode Then
            On Error Resume Next
        End If

        If Not OPT_SubmergedPressureType_Pressure.Checked Then Exit Sub

        Load_Pressure_Units(CMB_SubmergedPressureUnits)
        LBL_SubmergedPressure.Text = "&Suction Pressure:"

        If HighlightOn <> 0 Then
            'Toggle Highlight twice
            ToggleHighlightTwice()
        End If
    End Sub

    Private Sub OPT_Thermal_Adiabatic_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Thermal_Adiabatic.CheckedChanged
        If Not OPT_Thermal_Adiabatic.Checked Then Exit Sub

        LBL_PolytropicConstant.Enabled = False
        ' The polytropic constant is used only by the polytropic option, so both non-polytropic
        ' thermal options clear and disable it.
        TXT_PolytropicConstant.Text = "" : TXT_PolytropicConstant.Enabled = False

        EnableTextBox(TXT_PolytropicConstant, False, False, False)
        TXT_PolytropicConstant.Text = ""
        LBL_ThermalComment.Text = "Efficiency data not required and will be ignored. Efficiency is effectively 100%."

        If HighlightOn <> 0 Then
            'Toggle Highlight twice
            ToggleHighlightTwice()
        End If
    End Sub

    Private Sub OPT_Thermal_FromEfficiencyData_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Thermal_FromEfficiencyData.CheckedChanged
        If Not OPT_Thermal_FromEfficiencyData.Checked Then Exit Sub

        LBL_PolytropicConstant.Enabled = False
        TXT_PolytropicConstant.Text = "" : TXT_PolytropicConstant.Enabled = False

        EnableTextBox(TXT_PolytropicConstant, False, False, False)
        TXT_PolytropicConstant.Text = ""
        LBL_ThermalComment.Text = "Efficiency data is required. If efficiency is not entered it is assumed to be 100%."

        If HighlightOn <> 0 Then
            'Toggle Highlight twice
            ToggleHighlightTwice()
        End If
    End Sub

    Private Sub OPT_Thermal_Polytropic_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Thermal_Polytropic.CheckedChanged
        If Not OPT_Thermal_Polytropic.Checked Then Exit Sub

        LBL_PolytropicConstant.Enabled = True
        TXT_PolytropicConstant.Enabled = True
        LBL_ThermalComment.Text = "Efficiency data not required and will be ignored."

        ' Polytropic enables the constant box and moves focus there when it can take focus, so the
        ' constant can be typed in straight away.
        EnableTextBox(TXT_PolytropicConstant, True, False, False)

        With TXT_PolytropicConstant
            If .Enabled And .Visible Then .Focus()
        End With

        If HighlightOn <> 0 Then
            'Toggle Highlight twice
            ToggleHighlightTwice()
        End If
    End Sub

    Private Sub OPT_Type_HeadRiseFixed_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Type_HeadRiseFixed.CheckedChanged
        If Not OPT_Type_HeadRiseFixed.Checked Then Exit Sub

        ' Each fixed-type handler calls ChkCustomVal on the custom list when the type changes,
        ' except while LoadFlag is set.
        If Not LoadFlag Then ChkCustomVal(CMB_CustomList)

        'Hide flow mode for slurry
        CMB_FlowTypeSlurry.Visible = False

        'Need to enable combo and text
        CMB_FlowPressureUnits.Enabled = True

        LBL_AssignedFlowPressure.Text = "&Fixed Head Rise:"
        Load_Length_Units(CMB_FlowPressureUnits)
        Load_Percent_Units(CMB_NominalEfficiencyUnits, False)

        ' The close-velocity frame is shown only below complexity level 100 and only when the fan
        ' category is not selected.
        If ComplexityLevel < 100 Then
            If Not OPT_Category_Fan.Checked Then
                FRM_CloseVelocity.Visible = True
            End If
        End If
        EnableControlsInContainer(Me, FRM_Stagnation, True, True, True) 'Enable stagnation data
        ' Head rise forces static stagnation by disabling the stagnation option, whereas fixed
        ' pressure rise enables that option again.
        OPT_Stagnation_Stagnation.Enabled = False
        OPT_Stagnation_Static.Checked = True

        ' The thermal frame is moved to 3 units below the bottom of the type frame; for example,
        ' with FRM_Type.Top 10 and Height 120, FRM_Thermal.Top becomes 133.
        FRM_Thermal.Top = FRM_Type.Top + FRM_Type.Height + 3

    End Sub

    Private Sub OPT_Type_MassFlowFixed_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Type_MassFlowFixed.CheckedChanged
        If Not OPT_Type_MassFlowFixed.Checked Then Exit Sub

        If Not LoadFlag Then ChkCustomVal(CMB_CustomList)

        ' With the interstage bleed flow checkbox checked, the flow label names the junction side,
        ' suction for the upstream junction and discharge otherwise; without it the label is a
        ' plain fixed flow rate.
        If FRM_InterstageBleedFlow.RENVEVIAChecked Then
            If Me.OPT_UpstreamJct.Checked = True Then
                LBL_AssignedFlowPressure.Text = "Suction Flow Rate:"
            Else
                LBL_AssignedFlowPressure.Text = "Discharge Flow Rate:"
            End If
        Else
            LBL_AssignedFlowPressure.Text = "Fixed Flow Rate:"
        End If

        ' The slurry flow-type combo is visible only in settling slurry mode.
        CMB_FlowTypeSlurry.Visible = If((WORKMOD.SlurryMode = slurrymodeEnum.slurrymodeSettling), True, False)
        CMB_FlowPressureUnits.Visible = True

        ' Fixed-flow types disable stagnation data, unlike the head-rise, pressure-rise and
        ' pump-curve handlers.
        EnableControlsInContainer(Me, FRM_Stagnation, False, True, True) 'Disable stagnation data

        Load_MassFlowRate_Units(CMB_FlowPressureUnits)

        Load_Percent_Units(CMB_NominalEfficiencyUnits, False)

    End Sub

    Private Sub OPT_Type_PressureRiseFixed_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Type_PressureRiseFixed.CheckedChanged
        If Not OPT_Type_PressureRiseFixed.Checked Then Exit Sub

        If Not LoadFlag Then ChkCustomVal(CMB_CustomList)

        LBL_AssignedFlowPressure.Text = "&Fixed Pressure Rise:"
        Load_PressureDifferential_Units(CMB_FlowPressureUnits)
        CMB_FlowPressureUnits.Visible = True

        Load_Percent_Units(CMB_NominalEfficiencyUnits, False)
        If ComplexityLevel < 100 Then
            If Not OPT_Category_Fan.Checked Then
                FRM_CloseVelocity.Visible = True
            End If
        End If
        EnableControlsInContainer(Me, FRM_Stagnation, True, True, True) 'Enable stagnation data
        OPT_Stagnation_Stagnation.Enabled = True

        FRM_Thermal.Top = FRM_Type.Top + FRM_Type.Height + 3
        ' Fixed pressure rise always hides the piping group; the pump-curve handler shows it when
        ' the feature flag is set.
        FRM_PipingGroup.Visible = False

        If HighlightOn = -1 Then
            'Already toggled off, so toggle on again
            ToggleHighlightTwice()
        End If

    End Sub

    Private Sub OPT_Type_PumpCurve_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Type_PumpCurve.CheckedChanged
        Dim ControlSetpoint As Integer
        Dim SpeedSetpoint As Integer

        If Not OPT_Type_PumpCurve.Checked Then Exit Sub

        If Not LoadFlag Then ChkCustomVal(CMB_CustomList)

        ArrangePumpModelTab(True)
        ' Switching to a pump curve clears the fixed-condition options and empties the fixed
        ' flow/pressure, efficiency and NPSH texts.
        ClearOptions(FRM_FixedCondition)

        FRM_CloseVelocity.RENVEVIACheckBox.CheckState = System.Windows.Forms.CheckState.Unchecked

        TXT_AssignedFlowPressure.Text = "" : TXT_NominalEfficiency.Text = "" : TXT_NominalNPSH.Text = ""

        LBL_RPM.Enabled = True : CMB_PumpConfig_RPM.Enabled = True
        LBL_ImpellerDia.Enabled = True : CMB_PumpConfig_Impeller.Enabled = True
        LBL_ConfigName.Enabled = True : LBL_ConfigNameHeader.Enabled = True

        ' With the interstage bleed flow checkbox checked, the pump curve is locked to fixed speed
        ' with no control type, and the variable-speed option is disabled.
        If FRM_InterstageBleedFlow.RENVEVIAChecked Then
            EnableControlsInContainer(Me, FRM_Speed, True, True, True)
            LBL_Speed.Enabled = True
            OPT_Speed_Fixed.Checked = True
            TXT_ControlSetpoint.Text = ""
            ClearOptions(FRM_Control)
            OPT_Speed_Fixed.Checked = True
            ' Setting Checked to a value it already holds raises no CheckedChanged event, so the
            ' fixed-speed handler is called directly to make sure its layout is applied.
            OPT_Speed_Fixed_CheckedChanged(OPT_Speed_Fixed, New System.EventArgs())
            OPT_Speed_Variable.Enabled = False
            EnableControlsInContainer(Me, FRM_Control, False, False, True)
        Else
            ' The current speed and control selections are read before ClearOptions runs so they
            ' can be restored afterwards. When nothing is selected, GetOption gives -1, which
            ' becomes 0 (fixed speed) and 1 (volumetric flow).
            SpeedSetpoint = GetOption(FRM_Speed)
            ControlSetpoint = GetOption(FRM_Control)
            If SpeedSetpoint < 0 Then SpeedSetpoint = 0 'If no option selected, then select 1st option.
            If ControlSetpoint < 0 Then ControlSetpoint = 1
            EnableControlsInContainer(Me, FRM_Speed, True, True, True) 'enable speed and control
            LBL_Speed.Enabled = True
            ClearOptions(FRM_Speed)
            ' Re-applies the remembered speed selection: 0 checks fixed speed and 1 checks
            ' variable speed.
            Select Case SpeedSetpoint
                Case 0 : OPT_Speed_Fixed.Checked = True
                Case 1 : OPT_Speed_Variable.Checked = True
            End Select
            TXT_ControlSetpoint.Text = ""
            ' A control type is restored only for variable speed. For example, variable speed with
            ' discharge pressure gives ControlSetpoint 4, and DischargePressure is checked again
            ' after the frame is cleared.
            If SpeedSetpoint = 1 Then
                OPT_ControlExceed_Always.Checked = True 'Set to always update control point
                ClearOptions(FRM_Control)
                Select Case ControlSetpoint
                    Case 1 : OPT_ControlType_VolumetricFlow.Checked = True
                    Case 2 : OPT_ControlType_MassFlow.Checked = True
                    Case 3 : OPT_ControlType_DischargeHead.Checked = True
                    Case 4 : OPT_ControlType_DischargePressure.Checked = True
                    Case 5 : OPT_ControlType_SuctionHead.Checked = True
                    Case 6 : OPT_ControlType_SuctionPressure.Checked = True
                End Select
            End If
        End If

        BTN_PumpConfig.Enabled = True
        ' The pump curve graph is refreshed before focus moves to the configuration button.
        UpdatePumpCurveGraph(0)
        With BTN_PumpConfig
            If .Visible And .Enabled And Not LoadFlag Then
                .Focus()
                ButtonFlash(True) 'Give visual cue as to where to focus
            End If
        End With

        ' Runs after the speed and control handlers above have changed the speed frame's enabled
        ' state, so this call decides that frame's final state.
        EnableControlsInContainer(Me, FRM_Speed, True, False, True)

        EnableControlsInContainer(Me, FRM_Stagnation, True, True, True)
        ' The stagnation container is enabled first, then SetStagnationEnabled applies its own
        ' rules on top of that.
        SetStagnationEnabled()

        ' The piping group is shown for pump curves only when EnableMisaVoFeatures is set. Fixed
        ' pressure rise always hides it.
        If Not GlobalMod.EnableMisaVoFeatures Then
            FRM_PipingGroup.Visible = False
        Else
            FRM_PipingGroup.Visible = True
        End If

        If HighlightOn = -1 Then
            'Already toggled off, so toggle on again
            ToggleHighlightTwice()
        End If

    End Sub

    Private Sub OPT_Type_VolumetricFlowFixed_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_Type_VolumetricFlowFixed.CheckedChanged
        If Not OPT_Type_VolumetricFlowFixed.Checked Then Exit Sub

        If Not LoadFlag Then ChkCustomVal(CMB_CustomList)

        ' Same label rules as the fixed mass-flow handler; the only difference is that volumetric
        ' flow-rate units are loaded.
        If FRM_InterstageBleedFlow.RENVEVIAChecked Then
            If Me.OPT_UpstreamJct.Checked = True Then
                LBL_AssignedFlowPressure.Text = "Suction Flow Rate:"
            Else
                LBL_AssignedFlowPressure.Text = "Discharge Flow Rate:"
            End If
        Else
            LBL_AssignedFlowPressure.Text = "Fixed Flow Rate:"
        End If

        CMB_FlowTypeSlurry.Visible = If((WORKMOD.SlurryMode = slurrymodeEnum.slurrymodeSettling), True, False)
        CMB_FlowPressureUnits.Visible = True

        EnableControlsInContainer(Me, FRM_Stagnation, False, True, True) 'Disable stagnation data

        Load_VolumetricFlowRate_Units(CMB_FlowPressureUnits)

        Load_Percent_Units(CMB_NominalEfficiencyUnits, False)

    End Sub

    Private Sub OPT_ImpellerRatio_ActualImpeller_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_ImpellerRatio_ActualImpeller.CheckedChanged
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' Actual impeller makes the trim diameter editable and disables the ratio box, the reverse
        ' of the ratio-as-percent option.
        EnableTextBox(TXT_ImpellerRatio, False, True, True)
        EnableTextBox(TXT_ImpellerTrim, True, True, False)

        LBL_ImpellerTrimUnits.Enabled = True

        ' A blank trim is filled with the impeller diameter of the pump's current configuration;
        ' unlike the ratio default, this also happens while LoadFlag is set.
        If String.IsNullOrEmpty(TXT_ImpellerTrim.Text) Then TXT_ImpellerTrim.Text = ToSTR(FormJctObj.JPump.PumpConfig(FormJctObj.JPump.CurrentConfig).ImpellerDia)
        If Not LoadFlag Then
            With TXT_ImpellerTrim
                If .Visible And .Enabled Then .Focus()
            End With
        End If
        ' This handler and the ratio handler call ToggleHighlightTwice whatever the value of
        ' HighlightOn.
        ToggleHighlightTwice()
    End Sub

    Private Sub OPT_ImpellerRatio_RatioAsPercent_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_ImpellerRatio_RatioAsPercent.CheckedChanged
        If EXE_Mode Then
            On Error Resume Next
        End If

        EnableTextBox(TXT_ImpellerRatio, True, True, False)

        ' A blank ratio defaults to 100 percent, but only when LoadFlag is not set.
        If String.IsNullOrEmpty(TXT_ImpellerRatio.Text) And Not LoadFlag Then TXT_ImpellerRatio.Text = "100"

        EnableTextBox(TXT_ImpellerTrim, False, True, True)
        LBL_ImpellerTrimUnits.Enabled = False

        If Not LoadFlag Then
            With TXT_ImpellerRatio
                If .Visible And .Enabled Then .Focus()
            End With
        End If

        ToggleHighlightTwice()
    End Sub

    Private Sub OPT_HeatAddedType_PercentOfIdeal_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_HeatAddedType_PercentOfIdeal.CheckedChanged
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' Both percentage heat-added options load percent units into the shared thermal units
        ' combo; the user-specified option loads heat-rate units into that same combo.
        Load_Percent_Units(CMB_ThermalPercentageUnits, True)

        If Not LoadFlag Then
            With TXT_ThermalPercentage
                If .Visible And .Enabled Then .Focus()
            End With
        End If

    End Sub

    Private Sub OPT_HeatAddedType_PercentOfInefficiency_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_HeatAddedType_PercentOfInefficiency.CheckedChanged
        If EXE_Mode Then
            On Error Resume Next
        End If

        Load_Percent_Units(CMB_ThermalPercentageUnits, True)
        If Not LoadFlag Then
            With TXT_ThermalPercentage
                If .Visible And .Enabled Then .Focus()
            End With
        End If

    End Sub

    Private Sub OPT_HeatAddedType_UserSpecified_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_HeatAddedType_UserSpecified.CheckedChanged
        If EXE_Mode Then
            On Error Resume Next
        End If

        ' User-specified heat added takes a heat rate, so the shared combo is reloaded with
        ' heat-rate units instead of percent.
        Load_HeatRate_Units(CMB_ThermalPercentageUnits)

        If Not LoadFlag Then
            With TXT_ThermalPercentage
                If .Visible And .Enabled Then .Focus()
            End With
        End If

    End Sub

    Private Sub OPT_HeadCorrection_AssumeFlowAtBEP_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_HeadCorrection_AssumeFlowAtBEP.CheckedChanged
        If Not OPT_HeadCorrection_AssumeFlowAtBEP.Checked Then Exit Sub
        ' Assuming flow at BEP clears both BEP-flow options and disables their frame, so neither
        ' calculated nor user-specified BEP flow stays selected.
        OPT_BEPFlow_Calculated.Checked = False
        OPT_BEPFlow_UserSpecified.Checked = False
        EnableControlsInContainer(Me, FRM_BEPFlow, False, False, True)
        ToggleHighlightTwice()
    End Sub
    Private Sub OPT_HeadCorrection_BaseCorrectionOnBEP_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OPT_HeadCorrection_BaseCorrectionOnBEP.CheckedChanged

    End Sub

End Class
