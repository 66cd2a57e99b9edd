' Fills the pump junction form from the pump object held in FormJctObj.JPump, one area of controls
' at a time: general type and control settings, piping groups, slurry derating, thermal and
' efficiency data, two transients with their events, cost, and design alerts. The routine mostly
' reads the object and writes controls, but it also normalizes a few pump fields in place, such as
' an unset category and negative transient selectors, so a load can change the pump data. LoadFlag
' is the shared state that marks a load in progress; it is dropped briefly around the grid-header
' and curve-graph refreshes and cleared on exit. Option Compare Text makes every string comparison
' here case-insensitive, including the unit-name test on transient X data.
Option Compare Text

Partial Friend Class PumpForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iCommonJunctionTransientform


    ''' <summary>
    ''' Expects FormJctObj and its JPump to be set before the call. Many controls are blanked first
    ''' so that a branch that skips a control leaves it empty.
    ''' </summary>
    Private Sub Load_PumpData()


        'PURPOSE: LOADS PUMP DATA INTO FORM
        Dim I As Integer
        Dim Boolean_Renamed As Boolean
        Dim N As Integer
        Dim Parameter As String
        Dim Saved As Integer
        Dim tmpbool As Boolean
        tmpbool = True

        ' Any runtime error below jumps to ErrorHandler, so one failing control update ends the
        ' whole load instead of moving on to the next step.
        On Error GoTo ErrorHandler

        ' LoadFlag stays True for the whole load and is cleared only at the end or on an error. The
        ' transient-header and pump-curve steps clear it briefly and then restore it.
        LoadFlag = True

        'Initialize grid right away for data loading
        GRD_TransientData_FirstTransient.Clear()
        GRD_TransientData_SecondTransient.Clear()

        'GENERAL----------------------------------------------------------------------------------------------------
        SetupJctName(Me)

        ' Connected pipe labels are set only when CurrentJctIndex is positive.
        If CurrentJctIndex > 0 Then SetConnectedPipeLabels()

        ' These controls are reset up front because the branches below fill them only under
        ' conditions such as a positive speed, existing units or a variable-speed control type; a
        ' skipped branch leaves this cleared state.
        TXT_AssignedFlowPressure.Text = ""
        TXT_Speed.Text = ""
        TXT_ControlSetpoint.Text = ""
        OPT_ControlExceed_Always.Checked = True
        FRM_CloseVelocity.RENVEVIACheckBox.Checked = False
        TXT_NominalEfficiency.Text = ""
        OriginalCustomData = ""

        'Load pump custom data and buttons
        If Not CommonStrings.EmptyString(FormJctObj.CustomName) = True Then
            ' With a custom name set, the custom combo is filled and OriginalCustomData receives
            ' the type data built from the pump; otherwise it stays empty as set above.
            SetCustomCombo(Me)
            OriginalCustomData = FormJctObj.JPump.BuildJctTypeData(True)   'Need to resave because of port name changes
        End If

        With FormJctObj.JPump
            ' A negative PumpCategory marks the category as unset, so it is derived from PumpType
            ' and written back into the pump object. For example, PumpType 2 with category -1
            ' becomes PMP_POSDISP, while PumpType 0, or any type outside 0 to 2, becomes
            ' PMP_CENTRIFUGAL.
            If .PumpCategory < 0 Then
                Select Case .PumpType
                    Case 0
                        .PumpCategory = PMP_CENTRIFUGAL  'Current default
                    Case 1 'some pump-type pd
                        .PumpCategory = PMP_POSDISP
                    Case 2
                        .PumpCategory = PMP_POSDISP
                    Case Else
                        .PumpCategory = PMP_CENTRIFUGAL   'Current default
                End Select
            End If

            ' Each category checks its option button. The multistage case reuses the centrifugal
            ' option and also turns on the interstage bleed frame.
            Select Case .PumpCategory
                Case PMP_CENTRIFUGAL
                    OPT_Category_Centrifugal.Checked = True

                    With FRM_CloseVelocity
                        ' For centrifugal pumps the close-velocity frame is lined up with the Type
                        ' frame's left edge and placed 7 pixels below the compression
                        ' thermodynamics frame.
                        .Left = FRM_Type.Left
                        .Top = FRM_CompressionThermodynamics.Top + FRM_CompressionThermodynamics.Height + 7
                    End With


                Case PMP_POSDISP
                    OPT_Category_PD.Checked = True
                    ' Positive-displacement pumps hide the piping-group frame unless those
                    ' features are enabled. The piping-group block further down hides it for every
                    ' category in that same case.
                    If Not GlobalMod.EnableMisaVoFeatures Then
                        FRM_PipingGroup.Visible = False
                    End If

                Case PMP_MULTISTAGE
                    ' The takeoff junction numbers are copied into form fields. A positive
                    ' upstream number takes precedence and fills the upstream list. The downstream
                    ' number is used only when the upstream one is zero or less, and when neither
                    ' is positive no takeoff option is checked.
                    UpstreamJctForTakeoff = .UpstreamJctForTakeoffCalcs
                    DownstreamJctForTakeoff = .DownstreamJctForTakeoffCalcs
                    OPT_Category_Centrifugal.Checked = True
                    FRM_InterstageBleedFlow.RENVEVIAChecked = True
                    If UpstreamJctForTakeoff > 0 Then
                        OPT_DownstreamJct.Checked = True
                        LoadMultistagePumpList(CMB_SelectUpstreamJct, UpstreamJctForTakeoff)
                    Else
                        If DownstreamJctForTakeoff > 0 Then
                            OPT_UpstreamJct.Checked = True
                            LoadMultistagePumpList(CMB_SelectDownstreamJct, DownstreamJctForTakeoff)
                        End If
                    End If

                Case PMP_FANBLOWER
                    OPT_Category_Fan.Checked = True

                Case PMP_PAT
                    OPT_Category_PAT.Checked = True

                Case Else 'must be PMP_UNASSIGNED...at this stage, category should be set

            End Select
            ' Checking and then unchecking the frame leaves acceleration head off for every
            ' category; only the branch below turns it back on.
            FRM_PDAccHead.RENVEVIAChecked = True
            FRM_PDAccHead.RENVEVIAChecked = False
            ' Acceleration-head data loads only when the category equals 1 and CalcPDAccHead is
            ' set. The C and K boxes are filled only when their pump-type and fluid-type
            ' selections are 0.
            If .PumpCategory = 1 Then
                If .CalcPDAccHead Then
                    FRM_PDAccHead.RENVEVIAChecked = True
                    CMB_AccHead_PumpType.AFTListSetSelectedItem(.PDAccHead_PumpType, True)
                    If .PDAccHead_PumpType = 0 Then TXT_AccHead_C.Text = .PDAccHead_C
                    CMB_AccHead_FluidType.AFTListSetSelectedItem(.PDAccHead_FluidType, True)
                    If .PDAccHead_FluidType = 0 Then TXT_AccHead_K.Text = .PDAccHead_K
                    TXT_AccHead_SpeedRPM.Text = .PDAccHead_SpeedRPM
                End If

            End If
            ' PumpType 0 selects the pump-curve option, and types 1 to 5 select sizing plus one
            ' fixed-value option. For positive-displacement pumps the Type frame is hidden
            ' instead, and for types 2 to 5 its options are cleared first; the fixed-value option
            ' is still checked.
            Select Case .PumpType
                Case 0
                    OPT_Type_PumpCurve.Checked = True

                Case 1
                    If .PumpCategory = PMP_POSDISP Then
                        FRM_Type.Visible = False
                    Else
                        OPT_Type_Sizing.Checked = True
                    End If
                    OPT_Type_VolumetricFlowFixed.Checked = True
                Case 2
                    If .PumpCategory = PMP_POSDISP Then
                        ClearOptions(FRM_Type)
                        FRM_Type.Visible = False
                    Else
                        OPT_Type_Sizing.Checked = True
                    End If
                    OPT_Type_MassFlowFixed.Checked = True
                Case 3
                    If .PumpCategory = PMP_POSDISP Then
                        ClearOptions(FRM_Type)
                        FRM_Type.Visible = False
                    Else
                        OPT_Type_Sizing.Checked = True
                    End If

                    OPT_Type_HeadRiseFixed.Checked = True
                Case 4
                    If .PumpCategory = PMP_POSDISP Then
                        ClearOptions(FRM_Type)
                        FRM_Type.Visible = False
                    Else
                        OPT_Type_Sizing.Checked = True
                    End If
                    OPT_Type_PressureRiseFixed.Checked = True
                Case 5
                    If .PumpCategory = PMP_POSDISP Then
                        ClearOptions(FRM_Type)
                        FRM_Type.Visible = False
                    Else
                        OPT_Type_Sizing.Checked = True
                    End If
                    OPT_Type_FixedCompressionRatio.Checked = True
            End Select


            Select Case .IntegralCheckValve
                Case False
                    FRM_CloseVelocity.RENVEVIACheckBox.Checked = False

                Case True
                    FRM_CloseVelocity.RENVEVIACheckBox.Checked = True

            End Select

            TXT_CloseVelocity.Text = ""
            TXT_DeltaPressure.Text = ""
            ' The close-velocity frame options are cleared before the delta-pressure type is
            ' chosen, so a DeltaPressureType other than 0 or 1 leaves none checked.
            ClearOptions(FRM_CloseVelocity)
            Select Case .DeltaPressureType
                Case 0
                    OPT_DeltaPressureType_Head.Checked = True
                Case 1
                    OPT_DeltaPressureType_Pressure.Checked = True
            End Select
            ' Only the True case has a body, so with no integral check valve the close-velocity
            ' and delta-pressure boxes stay blank from the clear above.
            Select Case .IntegralCheckValve
                Case True

                    ' The text is preset to "0" so the CDbl below always gets a number, even when
                    ' the units are missing or cannot be selected and the stored velocity is not
                    ' shown.
                    TXT_CloseVelocity.Text = "0"
                    If UnitsExist(.CloseVelocityUnits) Then
                        Boolean_Renamed = CommonControls.Change_ComboBox_ListIndex(CMB_CloseVelocityUnits, .CloseVelocityUnits)
                        If Boolean_Renamed Then
                            TXT_CloseVelocity.Text = ToSTR(.CloseVelocity)
                        End If
                    End If

                    ' A negative close velocity switches the hydraulic-model tooltip to the
                    ' deadhead graph. For example, a stored -2 gives the deadhead image, while 0
                    ' or 3 gives the normal one.
                    If CDbl(TXT_CloseVelocity.Text) >= 0 Then
                        Me.TT_PmpfrmImages.SetToolTipImage(Me.OPT_HydroModel_MC, My.Resources.pmpfrm_graphMC)
                    Else
                        Me.TT_PmpfrmImages.SetToolTipImage(Me.OPT_HydroModel_MC, My.Resources.pmpfrm_graphMCDeadhead)
                    End If

                    TXT_DeltaPressure.Text = "0"
                    If UnitsExist(.DeltaPressureUnits) Then
                        Boolean_Renamed = CommonControls.Change_ComboBox_ListIndex(CMB_DeltaPressureUnits, .DeltaPressureUnits)
                        If Boolean_Renamed = True Then
                            TXT_DeltaPressure.Text = ToSTR(.DeltaPressure)
                        End If
                    End If


            End Select

            ' The box is checked when backwards rotation is not allowed, which is the inverse of
            ' the stored flag.
            SetCheckBox(CHK_PreventBackRotation, .BackwardsRotationAllowed = False)


            TXT_ControlSetpoint.Text = ""

            ' Any value other than PRESSURE_STAGNATION selects static control pressure.
            If .ControlPressureStagnation = PRESSURE_STAGNATION Then 'default to stagnation
                OPT_StagnationControl_Stagnation.Checked = True
            Else
                OPT_StagnationControl_Static.Checked = True
            End If

            ' Speed controls depend on PumpType. Curve-based pumps (type 0) may be fixed or
            ' variable speed, while every fixed-value type is forced to fixed speed.
            Select Case .PumpType
                Case 0
                    If .ControlType = 0 Then
                        OPT_Speed_Fixed.Checked = True
                        ' Setting Checked raises CheckedChanged only when the state actually
                        ' changes. The handler is therefore also called directly, so its setup
                        ' runs even when the option was already checked.
                        OPT_Speed_Fixed_CheckedChanged(OPT_Speed_Fixed, New System.EventArgs())
                        ' Speeds are stored as fractions and shown as percentages: a stored 0.85
                        ' passes 100 * 0.85 = 85 to ToSTR. A zero or negative value leaves the box
                        ' blank.
                        If .Speed > 0 Then TXT_Speed.Text = ToSTR(100 * .Speed)
                        If .MinPumpSpeed > 0 Then TXT_MinSpeed.Text = ToSTR(100 * .MinPumpSpeed)

                    Else
                        OPT_Speed_Variable.Checked = True
                        OPT_Speed_Variable_CheckedChanged(OPT_Speed_Variable, New System.EventArgs())
                        ' ControlType 1 to 6 picks the controlled parameter, and each option is
                        ' followed by a direct call to its handler, as in the fixed-speed case.
                        Select Case .ControlType
                            Case 1
                                OPT_ControlType_VolumetricFlow.Checked = True
                                OPT_ControlType_VolumetricFlow_CheckedChanged(OPT_ControlType_VolumetricFlow, New System.EventArgs())
                            Case 2
                                OPT_ControlType_MassFlow.Checked = True
                                OPT_ControlType_MassFlow_CheckedChanged(OPT_ControlType_MassFlow, New System.EventArgs())
                            Case 3
                                OPT_ControlType_DischargeHead.Checked = True
                                OPT_ControlType_DischargeHead_CheckedChanged(OPT_ControlType_DischargeHead, New System.EventArgs())
                            Case 4
                                OPT_ControlType_DischargePressure.Checked = True
                                OPT_ControlType_DischargePressure_CheckedChanged(OPT_ControlType_DischargePressure, New System.EventArgs())
                            Case 5
                                OPT_ControlType_SuctionHead.Checked = True
                                OPT_ControlType_SuctionHead_CheckedChanged(OPT_ControlType_SuctionHead, New System.EventArgs())
                            Case 6
                                OPT_ControlType_SuctionPressure.Checked = True
                                OPT_ControlType_SuctionPressure_CheckedChanged(OPT_ControlType_SuctionPressure, New System.EventArgs())
                        End Select
                        ' The setpoint is shown only when its units exist; the units combo is then
                        ' moved to the stored units.
                        If UnitsExist(.ControlUnits) = True Then
                            TXT_ControlSetpoint.Text = ToSTR(.ControlValue)
                            TXT_ControlSetpoint.Text = ToSTR(.ControlValue)
                            Boolean_Renamed = CommonControls.Change_ComboBox_ListIndex(CMB_ControlSetpointUnits, .ControlUnits)
                        End If
                        ' ControlIfExceeded values 0, 1 and 2 map to always, exceeds and below.
                        ' Any other value keeps the Always option set at the start.
                        Select Case .ControlIfExceeded
                            Case 0
                                OPT_ControlExceed_Always.Checked = True
                            Case 1
                                OPT_ControlExceed_ExceedsSetting.Checked = True
                            Case 2
                                OPT_ControlExceed_BelowSetting.Checked = True
                        End Select

                        ' In settling-slurry mode the slurry flow type index is taken directly
                        ' from the stored value.
                        If SlurryMode() = slurrymodeEnum.slurrymodeSettling Then
                            CMB_ControlFlowTypeSlurry.SelectedIndex = .SlurryFlowType
                        End If
                    End If
                Case 1, 2
                    ' Fixed flow types always run at fixed speed. Without a positive stored speed,
                    ' the box defaults to 100 percent.
                    OPT_Speed_Fixed.Checked = True
                    If .Speed > 0 Then
                        TXT_Speed.Text = ToSTR(100 * .Speed)
                    Else
                        TXT_Speed.Text = "100" 'default
                    End If

                    If UnitsExist(.DesignFlowHeadUnits) = True Then
                        ' The preferred flow units are selected first and the stored design units
                        ' second. When the second selection returns False, the Type frame is
                        ' cleared and its option is rechecked from PumpType. The design value is
                        ' shown either way.
                        Parameter = GetPreferredFlowUnits(COMPDATA.ParameterData.FlowType)
                        Boolean_Renamed = CommonControls.Change_ComboBox_ListIndex(CMB_FlowPressureUnits, Parameter)
                        Boolean_Renamed = CommonControls.Change_ComboBox_ListIndex(CMB_FlowPressureUnits, .DesignFlowHeadUnits)
                        If Boolean_Renamed = False Then
                            ClearOptions(FRM_Type)
                            Select Case .PumpType
                                Case 0
                                    OPT_Type_VolumetricFlowFixed.Checked = True
                                Case 1
                                    OPT_Type_VolumetricFlowFixed.Checked = True
                                Case 2
                                    OPT_Type_MassFlowFixed.Checked = True
                                Case 3
                                    OPT_Type_HeadRiseFixed.Checked = True
                                Case 4
                                    OPT_Type_PressureRiseFixed.Checked = True
                            End Select
                        End If
                        TXT_AssignedFlowPressure.Text = ToSTR(.DesignFlowHead)
                        If SlurryMode() = slurrymodeEnum.slurrymodeSettling Then
                            CMB_FlowTypeSlurry.SelectedIndex = .SlurryFlowType
                        End If
                    Else
                        TXT_AssignedFlowPressure.Text = ""
                    End If
                    ' Nominal efficiency is shown only when its units exist and can be selected in
                    ' the combo.
                    If UnitsExist(.NominalEfficiencyUnits) = True Then
                        Boolean_Renamed = CommonControls.Change_ComboBox_ListIndex(CMB_NominalEfficiencyUnits, .NominalEfficiencyUnits)
                        If Boolean_Renamed Then
                            TXT_NominalEfficiency.Text = ToSTR(.NominalEfficiency)
                        End If
                    End If
                Case 3, 4
                    ' Head and pressure types follow the same pattern as the flow types, starting
                    ' from the preferred pressure units, but leave the speed box blank as it was
                    ' cleared at the start.
                    OPT_Speed_Fixed.Checked = True
                    If UnitsExist(.DesignFlowHeadUnits) = True Then
                        Parameter = GetPreferredFlowUnits(COMPDATA.ParameterData.PressureType)
                        Boolean_Renamed = CommonControls.Change_ComboBox_ListIndex(CMB_FlowPressureUnits, Parameter)
                        Boolean_Renamed = CommonControls.Change_ComboBox_ListIndex(CMB_FlowPressureUnits, .DesignFlowHeadUnits)
                        If Boolean_Renamed = False Then
                            ClearOptions(FRM_Type)
                            Select Case .PumpType
                                Case 0 'not an option
                                    OPT_Type_PumpCurve.Checked = True
                                Case 1
                                    OPT_Type_VolumetricFlowFixed.Checked = True
                                Case 2
                                    OPT_Type_MassFlowFixed.Checked = True
                                Case 3
                                    OPT_Type_HeadRiseFixed.Checked = True
                                Case 4
                                    OPT_Type_PressureRiseFixed.Checked = True
                            End Select
                        End If
                        TXT_AssignedFlowPressure.Text = ToSTR(.DesignFlowHead)
                    Else
                        TXT_AssignedFlowPressure.Text = ""
                    End If
                    If UnitsExist(.NominalEfficiencyUnits) = True Then
                        Boolean_Renamed = CommonControls.Change_ComboBox_ListIndex(CMB_NominalEfficiencyUnits, .NominalEfficiencyUnits)
                        If Boolean_Renamed Then
                            TXT_NominalEfficiency.Text = ToSTR(.NominalEfficiency)
                        End If
                    End If
                Case 5
                    ' A fixed compression ratio has no units combo here, and its design value is
                    ' shown only when positive.
                    OPT_Speed_Fixed.Checked = True
                    If .DesignFlowHead > 0 Then
                        TXT_AssignedFlowPressure.Text = ToSTR(.DesignFlowHead)
                    Else
                        TXT_AssignedFlowPressure.Text = ""
                    End If
                    If UnitsExist(.NominalEfficiencyUnits) = True Then
                        Boolean_Renamed = CommonControls.Change_ComboBox_ListIndex(CMB_NominalEfficiencyUnits, .NominalEfficiencyUnits)
                        If Boolean_Renamed Then
                            TXT_NominalEfficiency.Text = ToSTR(.NominalEfficiency)
                        End If
                    End If
            End Select

            'Load piping groups
            If EnableMisaVoFeatures Then
                ' The list starts with "(none)" under key 0, then adds general-type workspace
                ' groups keyed by group index. A junction with a positive number sees only the
                ' groups that contain it; a junction numbered 0 or less sees every general group.
                CMB_PipingGroup.BindStart()
                CMB_PipingGroup.AFTListAdd("(none)", 0)
                For I = 1 To COMPDATA.WkspGroups.NumGroups
                    If COMPDATA.WkspGroups(I).GroupType = CGroup.grouptypeEnum.grouptypeGeneral Then
                        If Me.FormJctObj.Number > 0 Then
                            If COMPDATA.WkspGroups(I).IsJctInGroup(Me.FormJctObj.Number) Then
                                CMB_PipingGroup.AFTListAdd(COMPDATA.WkspGroups(I).GroupName, I)
                            End If
                        Else
                            CMB_PipingGroup.AFTListAdd(COMPDATA.WkspGroups(I).GroupName, I)
                        End If
                    End If
                Next
                CMB_PipingGroup.BindEnd()
                ' An empty group name selects "(none)". A name that is not in the list leaves
                ' SelectedIndex below 0, which also falls back to "(none)".
                If CommonStrings.EmptyString(.PipingGroup) Then
                    CMB_PipingGroup.AFTListSetSelectedItem(0, True)
                Else
                    CMB_PipingGroup.AFTListSetSelectedItem(.PipingGroup, True)
                    If CMB_PipingGroup.SelectedIndex < 0 Then
                        CMB_PipingGroup.AFTListSetSelectedItem(0, True)
                    End If
                End If
            Else
                FRM_PipingGroup.Visible = False
            End If


            'DERATING---------------------------------------------------------------------------------------------------
            ClearOptions(FRM_DeratingMethod)
            ' SlurryDerateMethod values 0 to 3 pick none, HI standard, Warman or user derating.
            ' Any other value leaves the frame with no option checked after the clear.
            Select Case .SlurryDerateMethod
                Case 0
                    OPT_DeratingMethod_None.Checked = True
                Case 1
                    OPT_DeratingMethod_HIStandard.Checked = True
                Case 2
                    OPT_DeratingMethod_Warman.Checked = True
                Case 3
                    OPT_DeratingMethod_User.Checked = True
            End Select

            ' Impeller and efficiency derating details load only in settling-slurry mode. The
            ' impeller link applies to methods 1 and 2, and a size is read only when the link is 1
            ' and its units can be selected. Percent fines apply to method 1 alone.
            If SlurryMode() = slurrymodeEnum.slurrymodeSettling Then
                ClearOptions(FRM_DeratingData)
                ClearOptions(FRM_EffDerating)
                If .SlurryDerateMethod = 1 Or .SlurryDerateMethod = 2 Then
                    Select Case .SlurryDerateImpellerLink
                        Case 0
                            OPT_DeratingImpellerLink_LinkToPumpCurve.Checked = True
                        Case 1
                            OPT_DeratingImpellerLink_Specify.Checked = True
                    End Select
                    If .SlurryDerateImpellerLink = 1 Then
                        Boolean_Renamed = CommonControls.Change_ComboBox_ListIndex(CMB_DerateImpellerSizeUnits, .SlurryDerateImpellerSizeUnits)
                        If Boolean_Renamed = True Then
                            TXT_DerateImpellerSize.Text = ToSTR(.SlurryDerateImpellerSize)
                        End If
                    End If
                End If
                Select Case .SlurryEffDeratingType
                    Case 0
                        OPT_EffDerating_EffSameAsHead.Checked = True
                    Case 1
                        OPT_EffDerating_UserSpecified.Checked = True
                End Select

                ' This tests the option just set from SlurryEffDeratingType, so the value loads
                ' only for type 1.
                If OPT_EffDerating_UserSpecified.Checked Then
                    TXT_EffDerating.Text = ToSTR(.SlurryEffDeratingValue)
                End If
                If .SlurryDerateMethod = 1 Then
                    TXT_DeratePercentFines.Text = ToSTR(.SlurryDeratePercentFines)
                End If

            End If

            ' User derating coefficients load for method 3 in any slurry mode. Each coefficient
            ' that is zero or negative is shown blank rather than as a number.
            If Me.FormJctObj.JPump.SlurryDerateMethod = 3 Then
                If .UserPumpCH <= 0 Then
                    TXT_UserHeadDerating.Text = ""
                Else
                    TXT_UserHeadDerating.Text = ToSTR(.UserPumpCH)
                End If
                If .UserPumpCQ <= 0 Then
                    TXT_UserFlowDerating.Text = ""
                Else
                    TXT_UserFlowDerating.Text = ToSTR(.UserPumpCQ)
                End If
                If .UserPumpCE <= 0 Then
                    TXT_UserEffDerating.Text = ""
                Else
                    TXT_UserEffDerating.Text = ToSTR(.UserPumpCE)
                End If
            End If
            'EFFICIENCIES
            'Thermal ---------------------------------------------------------------------------------------------------
            ClearOptions(FRM_CompressionThermodynamics)
            Select Case .ThermalEffType
                Case 0
                    OPT_Thermal_Adiabatic.Checked = True
                Case 1
                    OPT_Thermal_Polytropic.Checked = True
                Case 2
                    OPT_Thermal_FromEfficiencyData.Checked = True
            End Select
            ' The polytropic constant is shown only for thermal type 1 with a positive constant.
            If .ThermalEffType = 1 And .PolytropicConstant > 0 Then TXT_PolytropicConstant.Text = ToSTR(.PolytropicConstant)

            If .Stagnation = PRESSURE_STAGNATION Then
                OPT_Stagnation_Stagnation.Checked = True
            Else
                OPT_Stagnation_Static.Checked = True
            End If

            ' Efficiency grid headers are set here, before the motor and VFD efficiency rows are
            ' written further down.
            LoadEffGridHeaders()

            ClearOptions(FRM_NumParallelPumps)
            ' The sign of NumPumps selects the arrangement: 0 means one pump, a positive value
            ' means parallel using NumberParallelPumps, and a negative value means series using
            ' NumberSeriesPumps. For example, NumPumps -1 checks the series option and shows
            ' NumberSeriesPumps.
            Select Case .NumPumps
                Case 0
                    OPT_MultiplePumps_OnePump.Checked = True
                Case Is > 0
                    OPT_MultiplePumps_Parallel.Checked = True
                    CMB_NumPumps.Text = ToSTR(.NumberParallelPumps)
                Case Is < 0
                    OPT_MultiplePumps_Series.Checked = True
                    CMB_NumPumps.Text = ToSTR(.NumberSeriesPumps)
            End Select
            'TRANSIENT --------------------------------------------------------------------------------------------------

            '***** Temporary so grid loads properly
            Saved = LoadFlag
            ' Saved is an Integer, so True is stored as -1 and converts back to True on restore.
            LoadFlag = False
            LoadTransientGridHeaders()
            LoadFlag = Saved

            ' N = 0 and N = 1 fill the first and second transient grids the same way, writing rows
            ' 1 to NumDataPoints with X in column 1 and Y in column 2.
            For N = 0 To 1
                Select Case N
                    Case 0 'First Transient
                        CommonControls.ResetMaxGridRowsOnDataLoad(GRD_TransientData_FirstTransient, .TransientData(N).NumDataPoints, 1, True)

                        With .TransientData(N)
                            For I = 1 To .NumDataPoints
                                ' Under Option Compare Text, units that differ only in letter case
                                ' count as equal and are shown unconverted. Otherwise the X value
                                ' is multiplied by the conversion factor from its stored units to
                                ' the preferred units for parameter 24 before formatting.
                                If COMPDATA.ParameterData.PreferredUnits(24) = .XUnits Then
                                    GRD_TransientData_FirstTransient.TextMatrix(I, 1) = CommonStrings.ToSTR(.XValue(I))
                                Else
                                    GRD_TransientData_FirstTransient.TextMatrix(I, 1) = CommonStrings.FormatStandard((.XValue(I) * GetConversionFactor(24, .XUnits, COMPDATA.ParameterData.PreferredUnits(24))), True)
                                End If
                                ' Y values at or below the flag value from GetSpecialOutputFlags
                                ' are shown as blank cells.
                                If .YValue(I, 1) > GetSpecialOutputFlags(0, True) Then
                                    GRD_TransientData_FirstTransient.TextMatrix(I, 2) = CommonStrings.ToSTR(.YValue(I, 1))
                                Else
                                    GRD_TransientData_FirstTransient.TextMatrix(I, 2) = ""
                                End If
                            Next
                        End With
                        SetCheckBox(CHK_RepeatTransient_FirstTransient, .RepeatTransient(N))
                    Case 1 'Second Transient
                        CommonControls.ResetMaxGridRowsOnDataLoad(GRD_TransientData_SecondTransient, .TransientData(N).NumDataPoints, 1, True)
                        With .TransientData(N)
                            For I = 1 To .NumDataPoints
                                If COMPDATA.ParameterData.PreferredUnits(24) = .XUnits Then
                                    GRD_TransientData_SecondTransient.TextMatrix(I, 1) = CommonStrings.ToSTR(.XValue(I))
                                Else
                                    GRD_TransientData_SecondTransient.TextMatrix(I, 1) = CommonStrings.FormatStandard((.XValue(I) * GetConversionFactor(24, .XUnits, COMPDATA.ParameterData.PreferredUnits(24))), True)
                                End If
                                If .YValue(I, 1) > GetSpecialOutputFlags(0, True) Then
                                    GRD_TransientData_SecondTransient.TextMatrix(I, 2) = CommonStrings.ToSTR(.YValue(I, 1))
                                Else
                                    GRD_TransientData_SecondTransient.TextMatrix(I, 2) = ""
                                End If
                            Next
                        End With
                        SetCheckBox(CHK_RepeatTransient_SecondTransient, .RepeatTransient(N))
                End Select
            Next

            ' Negative selectors are clamped to 0 and written back to the pump, so the option
            ' selections below always find a matching case.
            If .PctDependentValues < 0 Then .PctDependentValues = 0
            If .TransientSpecialCondition < 0 Then .TransientSpecialCondition = 0
            If .AbsoluteTime < 0 Then .AbsoluteTime = 0

            ClearOptions(FRM_TransientData)
            ClearOptions(FRM_ApplyTransient)
            ClearOptions(FRM_Event)
            Select Case .PctDependentValues
                Case 0
                    OPT_AbsoluteTransient_Absolute.Checked = True
                Case 1
                    OPT_AbsoluteTransient_Relative.Checked = True
            End Select
            Select Case .AbsoluteTime
                Case 0
                    OPT_StartTransient_Time.Checked = True
                Case 1
                    OPT_StartTransient_Single.Checked = True
                Case 2
                    OPT_StartTransient_DualCyclic.Checked = True
                Case 3
                    OPT_StartTransient_DualSequential.Checked = True
            End Select
            ' LoadFlag is True at this point because it was restored after the header refresh, so
            ' PreviousType is reset to -1 on every load.
            If LoadFlag Then PreviousType = -1
            '***** Load Events
            For N = 0 To 1
                ' Events load only when the start mode uses them: the first event for AbsoluteTime
                ' 1 or higher, the second for 2 or higher. For example, AbsoluteTime 1 loads the
                ' first event and leaves the second untouched.
                Select Case N
                    Case 0
                        'First Event
                        If .AbsoluteTime >= 1 Then
                            LoadEventsinCombo(CMB_EventParameter_FirstEvent)
                            ' A negative EventParameter means no stored event. Each
                            ' AFTListGetIndex result is applied only when it is 0 or more, so a
                            ' stored value missing from a list leaves that combo unchanged.
                            If .EventParameter(N) >= 0 Then
                                I = CMB_EventParameter_FirstEvent.AFTListGetIndex(.EventParameter(N))
                                If I >= 0 Then CMB_EventParameter_FirstEvent.SelectedIndex = I
                                ' When the parameter is at list index 0, the multi-condition
                                ' control gets an ID of "M" plus the operator padded to three
                                ' digits. For example, EventOperator 12 gives "M012".
                                If I = 0 Then CType(FRM_EventTab_FirstEvent.Tag, EventMultiCondition_UC).EventMultiConditionCurrentID = "M" & Format(.EventOperator(N), "000")

                                I = CMB_EventOperator_FirstEvent.AFTListGetIndex(.EventOperator(N))
                                If I >= 0 Then CMB_EventOperator_FirstEvent.SelectedIndex = I


                                ' The event value is shown only when its units can be selected.
                                If CommonControls.Change_ComboBox_ListIndex(CMB_EventValueUnits_FirstEvent, .EventValueUnits(N)) Then TXT_EventValue_FirstEvent.Text = CommonStrings.ToSTR(.EventValue(N))

                                I = CMB_EventFirstLocation_FirstEvent.AFTListGetIndex(.EventFirstLocation(N))
                                If I >= 0 Then CMB_EventFirstLocation_FirstEvent.SelectedIndex = I

                                I = CMB_EventFirstObject_FirstEvent.AFTListGetIndex(.EventFirstObject(N))
                                If I >= 0 Then CMB_EventFirstObject_FirstEvent.SelectedIndex = I

                                I = CMB_EventSecondLocation_FirstEvent.AFTListGetIndex(.EventSecondLocation(N))
                                If I >= 0 Then CMB_EventSecondLocation_FirstEvent.SelectedIndex = I

                                I = CMB_EventSecondObject_FirstEvent.AFTListGetIndex(.EventSecondObject(N))
                                If I >= 0 Then CMB_EventSecondObject_FirstEvent.SelectedIndex = I
                            End If
                        End If
                    Case 1
                        'Second Event
                        If .AbsoluteTime >= 2 Then
                            LoadEventsinCombo(CMB_EventParameter_SecondEvent)
                            If .EventParameter(N) >= 0 Then
                                I = CMB_EventParameter_SecondEvent.AFTListGetIndex(.EventParameter(N))
                                If I >= 0 Then CMB_EventParameter_SecondEvent.SelectedIndex = I
                                ' The second event uses the same index-0 rule and "M" ID format as
                                ' the first.
                                If I = 0 Then CType(FRM_EventTab_SecondEvent.Tag, EventMultiCondition_UC).EventMultiConditionCurrentID = "M" & Format(.EventOperator(N), "000")

                                I = CMB_EventOperator_SecondEvent.AFTListGetIndex(.EventOperator(N))
                                If I >= 0 Then CMB_EventOperator_SecondEvent.SelectedIndex = I
                                If CommonControls.Change_ComboBox_ListIndex(CMB_EventValueUnits_SecondEvent, .EventValueUnits(N)) Then TXT_EventValue_SecondEvent.Text = CommonStrings.ToSTR(.EventValue(N))

                                I = CMB_EventFirstLocation_SecondEvent.AFTListGetIndex(.EventFirstLocation(N))
                                If I >= 0 Then CMB_EventFirstLocation_SecondEvent.SelectedIndex = I

                                I = CMB_EventFirstObject_SecondEvent.AFTListGetIndex(.EventFirstObject(N))
                                If I >= 0 Then CMB_EventFirstObject_SecondEvent.SelectedIndex = I

                                I = CMB_EventSecondLocation_SecondEvent.AFTListGetIndex(.EventSecondLocation(N))
                                If I >= 0 Then CMB_EventSecondLocation_SecondEvent.SelectedIndex = I

                                I = CMB_EventSecondObject_SecondEvent.AFTListGetIndex(.EventSecondObject(N))
                                If I >= 0 Then CMB_EventSecondObject_SecondEvent.SelectedIndex = I
                            End If
                        End If
                End Select
            Next

            'COST ------------------------------------------------------------------------------------------------------
            ClearOptions(FRM_Sizing)
            ' OptimizeFlag 0 and 2 each check an option. Any other value leaves the sizing frame
            ' with no option checked after the clear.
            Select Case .OptimizeFlag
                Case 0
                    OPT_IncludeCost_DoNotInclude.Checked = True
                Case 2
                    OPT_IncludeCost_CostReportOnly.Checked = True
                Case 3
            End Select

            FillJctCostInfo(LST_CostsInfo, FormJctObj)

            'EFFICIENCY -------------------------------------------------------------------------------------------------
            With FormJctObj.JPump.MotorEfficiency
                ' Motor and VFD efficiency curves share the rows of one grid, with motor points in
                ' columns 1 and 2 and VFD points in columns 3 and 4. Y values at or below the flag
                ' value show as blank.
                For I = 1 To .NumDataPoints
                    GRD_EfficiencyData.TextMatrix(I, 1) = CommonStrings.ToSTR(.XValue(I))
                    If .YValue(I, 1) > GetSpecialOutputFlags(0, True) Then
                        GRD_EfficiencyData.TextMatrix(I, 2) = CommonStrings.ToSTR(.YValue(I, 1))
                    Else
                        GRD_EfficiencyData.TextMatrix(I, 2) = ""
                    End If
                Next
                ' The power units combo follows the motor curve's X units.
                Boolean_Renamed = CommonControls.Change_ComboBox_ListIndex(CMB_EffPowerUnits, .XUnits)
            End With
            With FormJctObj.JPump.VFDEfficiency
                For I = 1 To .NumDataPoints
                    GRD_EfficiencyData.TextMatrix(I, 3) = ToSTR(.XValue(I))
                    If .YValue(I, 1) > GetSpecialOutputFlags(0, True) Then
                        GRD_EfficiencyData.TextMatrix(I, 4) = CommonStrings.ToSTR(.YValue(I, 1))
                    Else
                        GRD_EfficiencyData.TextMatrix(I, 4) = ""
                    End If
                Next
            End With

        End With 'FormJctObj.JPump

        'DESIGN ALERTS------------------------------------------------------------------------------------------------
        With FormJctObj
            ' The alert IDs are copied into SaveDAIDs before the checked list is built. ReDim
            ' gives indexes 0 to NumSaveDAIDs and the copy uses 1 onward, so with no alerts the
            ' array has one unused slot and nothing is copied.
            NumSaveDAIDs = .NumDesignAlerts
            ReDim SaveDAIDs(NumSaveDAIDs)
            For I = 1 To .NumDesignAlerts
                SaveDAIDs(I) = .DesignAlertSetID(I)
            Next
            COMPDATA.DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 21, True)
            ' An alert is checked only when its DesignAlertVersion is 2 or more and its set ID is
            ' found in the list.
            For I = 1 To .NumDesignAlerts
                If .DesignAlertVersion(I) >= 2 Then
                    N = CommonControls.Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, .DesignAlertSetID(I))
                    If N >= 0 Then LST_DesignAlerts.SetItemChecked(N, True)
                End If
            Next
        End With 'FormJctObj

        ' Shared junction data loads after all pump-specific controls have been filled.
        LoadCommonJctData(Me)

        ' For curve-based pumps, the graph is redrawn with LoadFlag off, and LoadFlag is then
        ' restored to its saved value.
        If FormJctObj.JPump.PumpType = 0 Then
            'Update the pump curve graph with latest data
            Saved = LoadFlag
            LoadFlag = False
            UpdatePumpCurveGraph(0)
            LoadFlag = Saved
        End If

        ' Custom junctions load only when the optimization list is not being set. The tab checks
        ' and the enable-state update below run after every control already holds its loaded
        ' value.
        If SettingOptimizationList = False Then LoadCustomJcts()
        CheckVariableSpeedOnTab()
        CheckTransientOnTab()
        CheckOptionalDataOnTab()
        CheckDeRatingOnTab()
        CheckDesignAlertsOnTab()

        SetFourQuadrantModelEnableState()

        UpdatePeriodicFlowGraph()

        ' On a normal finish, LoadFlag is cleared so the load-in-progress state ends with the
        ' routine.
        LoadFlag = False
        Exit Sub

' Loading stops at the failing statement, LoadFlag is cleared, and the error is passed on to
' the caller.
ErrorHandler:
        LoadFlag = False
        Err.Raise(Err.Number, Err.Source, Err.Description)

    End Sub

End Class
