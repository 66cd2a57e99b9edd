' The partial PumpForm class moves pump junction settings between the dialog's controls and the
' pump object held in FormJctObj.JPump. Transient choices flow from option buttons, the two
' transient grids, checkboxes and event combos into that object, while configuration data (RPM,
' impeller diameter, run-out flow, raw curve data) flows from it into combos, labels and the curve
' graph. The temp raw-data arrays filled by SetupConfigRawData are read back by GetRawDataString,
' and the RPM config combo must be loaded before the impeller combo, which filters on the RPM
' combo's text. Many routines switch to On Error Resume Next when EXE_Mode is set, so a failing
' step is skipped and the routine carries on.
Option Compare Text
Option Strict Off
Option Explicit On

Imports AFT.RegistryHelpers
Imports AFTCollections
Imports C1.Win.C1FlexGrid.Classic
Imports AFT.OleNames

Partial Friend Class PumpForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm, JUNCTION.iSpecWinCurveData, JUNCTION.iCommonJunctionTransientform

    ''' <summary>
    ''' Folds two option groups, the hydraulic model (MC or 4Q) and the transient type, into one
    ''' TransientModel integer. For example, 4Q with Startup gives 6 and MC with Trip gives 2. If
    ''' neither hydraulic model option is checked, or no transient option is checked, TransientModel
    ''' is left as it was.
    ''' </summary>
    Private Sub TransferAndMapNewTransientSelectionsToOldTransientEnum()
        With FormJctObj.JPump
            If OPT_HydroModel_MC.Checked Then
                If OPT_Trans_None.Checked Then
                    .TransientModel = 0
                ElseIf OPT_Trans_vTime.Checked Then
                    .TransientModel = 1
                ElseIf OPT_Trans_Startup.Checked Then
                    .TransientModel = 5
                ElseIf OPT_Trans_Trip.Checked Then
                    .TransientModel = 2
                End If
            ElseIf OPT_HydroModel_4Q.Checked Then
                If OPT_Trans_None.Checked Then
                    .TransientModel = 7
                ElseIf OPT_Trans_vTime.Checked Then
                    .TransientModel = 4
                ElseIf OPT_Trans_Startup.Checked Then
                    .TransientModel = 6
                ElseIf OPT_Trans_Trip.Checked Then
                    .TransientModel = 3
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Copies both transients, their units and their two event conditions from the controls into
    ''' the pump, then resets TransientSpecialCondition where the result leaves nothing to model.
    ''' Nothing happens unless XTSEnabled is set.
    ''' </summary>
    Private Sub TransferTransientData()
        If Not XTSEnabled Then Exit Sub
        Dim z As Integer
        With FormJctObj.JPump
            ' TransientModel is set to 1 before any data is copied; CheckAndClearTransientModel
            ' runs only after both transients and events have been stored.
            .TransientModel = 1
            ' Each pass of the loop handles one transient: slot 0 reads the first grid and
            ' checkbox, slot 1 the second. Each slot is cleared before its grid is read.
            For z = 0 To 1
                Select Case z
                    Case 0
                        .ClearAllTransientData(z)
                        .TransientData(z).TransferDataFromGrid(GRD_TransientData_FirstTransient, 1, 1, 1)
                        ' CBool of a CheckState gives False only for Unchecked (0); Checked and
                        ' Indeterminate both give True.
                        .RepeatTransient(z) = CBool(CHK_RepeatTransient_FirstTransient.CheckState)
                    Case 1
                        .ClearAllTransientData(z)
                        .TransientData(z).TransferDataFromGrid(GRD_TransientData_SecondTransient, 1, 1, 1)
                        .RepeatTransient(z) = CBool(CHK_RepeatTransient_SecondTransient.CheckState) 'can always repeat
                End Select
            Next z
            ' Both values are read from the option groups in these frames through GetOption. They
            ' decide the Y units below and which event conditions are stored.
            .PctDependentValues = GetOption(FRM_TransientData)
            .AbsoluteTime = GetOption(FRM_Event)
            ' The Y units for both transients are picked in this order. Percent-of-design data is
            ' stored as "Percent". Otherwise a sizing pump or the PD category uses the design
            ' flow/head units, and a fixed-speed pump uses "Percent". Any other pump takes the
            ' control units, or the setpoint combo text when those units don't exist.
            If .PctDependentValues = PctOfDesignValues Then
                'no conversion needed.  Get in the user's preferred units
                .TransientData(0).YUnits(1) = "Percent"
                .TransientData(1).YUnits(1) = "Percent"
            ElseIf (OPT_Type_Sizing.Checked Or OPT_Category_PD.Checked) Then
                'this scenario is overwhelmingly where the flow and head (or pressure increment) is listed in actual values and units.
                .TransientData(0).YUnits(1) = .DesignFlowHeadUnits
                .TransientData(1).YUnits(1) = .DesignFlowHeadUnits
            ElseIf OPT_Speed_Fixed.Checked Then
                .TransientData(0).YUnits(1) = "Percent"
                .TransientData(1).YUnits(1) = "Percent"
            Else
                'constant speed and variable pump
                'control the parameters are speed and hdp and we need to be sure the units used are either
                'the default units or if the control parameter units are NA then it's an AFPDC type of control.
                'in that case we'll need to use the flow head pressure units associated with this pump
                If UnitsExist(.ControlUnits) Then
                    ' Taken only when UnitsExist accepts ControlUnits; otherwise the two lines
                    ' below fall back to whatever text the setpoint units combo shows.
                    .TransientData(0).YUnits(1) = .ControlUnits
                    .TransientData(1).YUnits(1) = .ControlUnits
                Else
                    .TransientData(0).YUnits(1) = CMB_ControlSetpointUnits.Text
                    .TransientData(1).YUnits(1) = CMB_ControlSetpointUnits.Text
                End If
            End If
            ' Both transients always take the preferred time units as their X units, whichever
            ' Y-unit branch ran.
            .TransientData(0).XUnits = COMPDATA.ParameterData.PreferredUnits(TimeParameter)
            .TransientData(1).XUnits = COMPDATA.ParameterData.PreferredUnits(TimeParameter)
            For z = 0 To 1
                Select Case z
                    Case 0
                        .EventParameter(z) = CMB_EventParameter_FirstEvent.AFTListSelectedValue
                        ' Here z is 0, so only AbsoluteTime >= 1 counts; the second event below
                        ' needs AbsoluteTime >= 2. With AbsoluteTime = 1 only the first event's
                        ' details are stored, and with 2 both are. The first event's parameter is
                        ' assigned above this check, the second event's inside it.
                        If (z = 0 And .AbsoluteTime >= 1) Or (z = 1 And .AbsoluteTime >= 2) Then
                            If .EventParameter(z) = TimeParameter Then
                                ' For a time event, the operator comes from the multi-condition
                                ' control kept in the frame's Tag: its current ID with the first
                                ' character dropped is converted to an integer, so an ID such as
                                ' "C2" gives 2. Units are fixed to "sec", and the location and
                                ' object fields get fixed placeholder values.
                                .EventOperator(z) = CInteger(CType(FRM_EventTab_FirstEvent.Tag, EventMultiCondition_UC).EventMultiConditionCurrentID.Substring(1))
                                .EventValueUnits(z) = "sec"
                                .EventFirstLocation(z) = orphanLocatedObjects
                                .EventFirstObject(z) = NoCurrentObject
                                .EventSecondLocation(z) = NotAssigned
                                .EventSecondObject(z) = NotAssigned
                            Else
                                .EventOperator(z) = CMB_EventOperator_FirstEvent.AFTListSelectedValue
                                ' An empty value box stores 0 with units "None"; any other text
                                ' must convert with CSingle.
                                If Not String.IsNullOrEmpty(TXT_EventValue_FirstEvent.Text) Then
                                    .EventValue(z) = CSingle(TXT_EventValue_FirstEvent.Text)
                                    .EventValueUnits(z) = CMB_EventValueUnits_FirstEvent.Text.Trim
                                Else
                                    .EventValue(z) = 0.0F
                                    .EventValueUnits(z) = "None"
                                End If
                                ' Each location and object is written only when its combo has a
                                ' selection; at SelectedIndex -1 the value already stored on the
                                ' pump is kept.
                                If CMB_EventFirstLocation_FirstEvent.SelectedIndex >= 0 Then .EventFirstLocation(z) = CMB_EventFirstLocation_FirstEvent.AFTListSelectedValue()
                                If CMB_EventFirstObject_FirstEvent.SelectedIndex >= 0 Then .EventFirstObject(z) = CMB_EventFirstObject_FirstEvent.AFTListSelectedValue()
                                If CMB_EventSecondLocation_FirstEvent.SelectedIndex >= 0 Then .EventSecondLocation(z) = CMB_EventSecondLocation_FirstEvent.AFTListSelectedValue()
                                If CMB_EventSecondObject_FirstEvent.SelectedIndex >= 0 Then .EventSecondObject(z) = CMB_EventSecondObject_FirstEvent.AFTListSelectedValue()
                            End If
                        End If
                    Case 1
                        If (z = 0 And .AbsoluteTime >= 1) Or (z = 1 And .AbsoluteTime >= 2) Then

                            ' Same mapping as the first event, but drawn from the second event's
                            ' controls and only when AbsoluteTime is at least 2.
                            .EventParameter(z) = CMB_EventParameter_SecondEvent.AFTListSelectedValue
                            If .EventParameter(z) = TimeParameter Then
                                .EventOperator(z) = CInteger(CType(FRM_EventTab_SecondEvent.Tag, EventMultiCondition_UC).EventMultiConditionCurrentID.Substring(1))
                                .EventValueUnits(z) = "sec"
                                .EventFirstLocation(z) = orphanLocatedObjects
                                .EventFirstObject(z) = NoCurrentObject
                                .EventSecondLocation(z) = NotAssigned
                                .EventSecondObject(z) = NotAssigned
                            Else
                                .EventOperator(z) = CMB_EventOperator_SecondEvent.AFTListSelectedValue
                                If Not String.IsNullOrEmpty(TXT_EventValue_SecondEvent.Text) Then
                                    .EventValue(z) = CSingle(TXT_EventValue_SecondEvent.Text)
                                    .EventValueUnits(z) = CMB_EventValueUnits_SecondEvent.Text.Trim
                                Else
                                    .EventValue(z) = 0.0F
                                    .EventValueUnits(z) = "None"
                                End If
                                If CMB_EventFirstLocation_SecondEvent.SelectedIndex >= 0 Then .EventFirstLocation(z) = CMB_EventFirstLocation_SecondEvent.AFTListSelectedValue()
                                If CMB_EventFirstObject_SecondEvent.SelectedIndex >= 0 Then .EventFirstObject(z) = CMB_EventFirstObject_SecondEvent.AFTListSelectedValue()
                                If CMB_EventSecondLocation_SecondEvent.SelectedIndex >= 0 Then .EventSecondLocation(z) = CMB_EventSecondLocation_SecondEvent.AFTListSelectedValue()
                                If CMB_EventSecondObject_SecondEvent.SelectedIndex >= 0 Then .EventSecondObject(z) = CMB_EventSecondObject_SecondEvent.AFTListSelectedValue()
                            End If
                        End If
                End Select
            Next z
            FormJctObj.JPump.CheckAndClearTransientModel()
            ' In global edit the routine leaves here, so TransientSpecialCondition stays as it was
            ' for that usage.
            Select Case mvarFormUsage
                Case specwinUsageEnum.specwinUsageGlobalEdit
                    Exit Sub 'can't change this value here
                Case Else
                    ' A non-zero special condition is reset to 0 when "None" is checked. It is
                    ' also reset when there are no four-quadrant points, the selected model isn't
                    ' 4Q, and both transients have zero points. For example, an empty 4Q table,
                    ' model 1 and two empty grids give 0.
                    If .TransientSpecialCondition > 0 Then
                        If OPT_Trans_None.Checked Then .TransientSpecialCondition = 0
                        If .FourQuadData.NumDataPoints <= 0 Then
                            If CMB_TransientModel.AFTListSelectedValue <> TransientModel4Q Then
                                If (.TransientData(0).NumDataPoints = 0) And (.TransientData(1).NumDataPoints = 0) Then
                                    .TransientSpecialCondition = 0
                                End If
                            End If
                        End If
                    End If
            End Select
        End With
    End Sub

#Region "Custom Junction User Form Required Functions"
    ''' <summary>
    ''' Interface entry point that loads the custom junction at CustomIndex into the form; in
    ''' EXE_Mode any error it raises is skipped.
    ''' </summary>
    Public Sub cShowCustomJctEdit(ByRef CustomIndex As Integer) Implements JUNCTION.iCommonJunctionForm.cShowCustomJctEdit
        If EXE_Mode Then On Error Resume Next
        LoadDataFromCustomObj(CustomIndex)
    End Sub

#End Region

#Region "Lower Left Control Events"
    ''' <summary>
    ''' Checked means the outlet elevation equals the inlet: the outlet and NPSH reference boxes are
    ''' disabled, blanked and given the form's cursor and colour. Unchecked re-enables both and
    ''' seeds them with the inlet elevation text, so the user edits from a sensible start.
    ''' Indeterminate changes nothing.
    ''' </summary>
    Private Sub CHK_ElevationSame_CheckStateChanged(eventSender As Object, eventArgs As EventArgs) Handles CHK_ElevationSame.CheckStateChanged
        With CHK_ElevationSame
            Select Case .CheckState
                Case System.Windows.Forms.CheckState.Checked
                    'hide the text box for elevation out so it is not edited
                    TXT_ElevationOut.Enabled = False
                    TXT_ElevationOut.Cursor = Cursor
                    TXT_ElevationOut.BackColor = BackColor
                    TXT_ElevationOut.Text = ""
                    TXT_NPSHRefElevation.Enabled = False
                    TXT_NPSHRefElevation.Cursor = Cursor
                    TXT_NPSHRefElevation.BackColor = BackColor
                    TXT_NPSHRefElevation.Text = ""
                Case System.Windows.Forms.CheckState.Unchecked
                    With TXT_ElevationOut
                        .Enabled = True
                        .Cursor = Cursors.IBeam
                        .BackColor = TXT_Elevation.BackColor
                        .Text = TXT_Elevation.Text
                    End With
                    With TXT_NPSHRefElevation
                        .Enabled = True
                        .Cursor = Cursors.IBeam
                        .BackColor = TXT_Elevation.BackColor
                        .Text = TXT_Elevation.Text
                    End With
                    With TXT_ElevationOut
                        ' Focus moves to the outlet elevation only when it can take input, so the
                        ' user can edit it at once.
                        If .Enabled And .Visible Then .Focus()
                    End With
            End Select
        End With
    End Sub

#End Region

    ''' <summary>
    ''' Finds the first temp raw-data slot whose config index equals ConfigNum and returns its data
    ''' string and source index through the ByRef arguments. ConfigDataIndex = 0 signals no match,
    ''' with an empty string and TempObjIndex 0. Because SetupConfigRawData stores index y in slot
    ''' y, config 3 is found in slot 3.
    ''' </summary>
    Public Sub GetRawDataString(ByRef ConfigNum As Integer, ByRef RawDataString As String, ByRef TempObjIndex As Integer, ByRef ConfigDataIndex As Integer)
        If EXE_Mode Then On Error Resume Next
        Dim y As Integer
        Dim x As Integer
        x = 0
        For y = 1 To NumTempRawData
            If mvarRawDataConfigIndex(y) = ConfigNum Then
                x = y
                Exit For
            End If
        Next y
        ConfigDataIndex = x
        If x = 0 Then
            RawDataString = ""
            TempObjIndex = 0
        Else
            RawDataString = mvarTempRawDataObj(x).BuildDataSetData(True)
            TempObjIndex = mvarTempRawDataObj(x).TempObjIndex
        End If
    End Sub

    Private Function GetFourQuadTabIndex_DEAD() As Integer
    End Function

    ''' <summary>
    ''' Type 0 fills the RPM combo and any other value fills the impeller combo. With no configs,
    ''' either combo gets a single "Unspecified" item with value -1, selected, and the routine
    ''' returns.
    ''' </summary>
    Private Sub LoadConfigCombos(ByRef ComboType As Integer)
        'ComboType = 0 for RPM and 1 for Impeller Dia
        If EXE_Mode Then On Error Resume Next
        Dim x As Integer
        Dim y As Integer
        Dim Temp As Boolean
        Dim TempRPM As Single
        Dim ComboText As String
        If ComboType = 0 Then
            CMB_PumpConfig_RPM.BindStart()
            If FormJctObj.JPump.NumConfigs = 0 Then
                With CMB_PumpConfig_RPM
                    .AFTListAdd("Unspecified", -1)
                    .BindEnd()
                    .SelectedIndex = 0
                End With
                Exit Sub
            End If
            With FormJctObj.JPump
                For y = 1 To .NumConfigs
                    With .PumpConfig(y)
                        ' A negative RPM is shown as "Unspecified RPM"; any other value is shown
                        ' as the number followed by " RPM".
                        If .RPM < 0 Then
                            ComboText = "Unspecified RPM"
                        Else
                            ComboText = ToSTR(.RPM) & " RPM"
                        End If
                        Temp = False
                        ' Labels already in the list are skipped, so configs at 1750, 1750 and
                        ' 3550 RPM give two RPM items.
                        For x = 0 To CMB_PumpConfig_RPM.AFTList.Count - 1
                            If CMB_PumpConfig_RPM.AFTList(x).Name = ComboText Then
                                Temp = True
                                Exit For
                            End If
                        Next x
                        If Not Temp Then CMB_PumpConfig_RPM.AFTListAdd(ComboText)
                    End With
                Next y
            End With
            CMB_PumpConfig_RPM.BindEnd()
        Else
            CMB_PumpConfig_Impeller.BindStart()
            If FormJctObj.JPump.NumConfigs = 0 Then
                With CMB_PumpConfig_Impeller
                    .AFTListAdd("Unspecified", -1)
                    .BindEnd()
                    .SelectedIndex = 0
                End With
                Exit Sub
            End If
            With FormJctObj.JPump
                ' The impeller list depends on the RPM combo's current text, which is why the RPM
                ' combo must be loaded and selected first.
                If CMB_PumpConfig_RPM.Text = "Unspecified RPM" Then
                    TempRPM = -1.0
                Else
                    TempRPM = CSingle(CMB_PumpConfig_RPM.Text)
                End If
                For y = 1 To .NumConfigs
                    With .PumpConfig(y)
                        ' The RPM filter is an exact Single comparison, and each matching config
                        ' is added with its config number y as the item value. A negative diameter
                        ' or "None" units shows "Unspecified Dia.".
                        If .RPM = TempRPM Then
                            If .ImpellerDia < 0 Or .ImpellerDiaUnits = "None" Then
                                ComboText = "Unspecified Dia."
                            Else
                                ComboText = ToSTR(.ImpellerDia) & " " & .ImpellerDiaUnits.Trim
                            End If
                            CMB_PumpConfig_Impeller.AFTListAdd(ComboText, y)
                        End If
                    End With
                Next y
            End With
            CMB_PumpConfig_Impeller.BindEnd()
        End If
    End Sub


    ''' <summary>
    ''' Shows or hides the config combos, works out the density used to correct the curve, refreshes
    ''' the BEP for the current config, and fills the end-of-curve label, the axis boxes and the
    ''' graph.
    ''' </summary>
    Private Sub LoadCurrentConfig()
        '--------------------------------------------------------------------------
        'Description:   Loads config data into form controls.
        '
        '
        'Assumptions:	None
        '
        'Parameters:	None
        '
        'Returns:	Nothing
        '--------------------------------------------------------------------------
        Dim ConfigNum As Integer
        Dim PipeIdx As Integer
        If EXE_Mode Then On Error Resume Next
        With FormJctObj.JPump
            ' The combos are hidden when there is nothing to choose between: no configs, or a
            ' single config whose RPM is not positive.
            If .NumConfigs <= 0 Then
                ShowConfigCombos(False)
            ElseIf .NumConfigs = 1 And .PumpConfig(1).RPM <= 0 Then
                ShowConfigCombos(False)
            Else
                ShowConfigCombos(True)
            End If
            ' The empty Then branch means nothing past the combo visibility is loaded when there
            ' are no configs or no current config is set.
            If .NumConfigs = 0 Or .CurrentConfig = 0 Then
            Else
                'Set curve density so the update my short circuit
                If (.ParentJctIndex <> nojunctionselected) Then
                    'Set curve density so the update my short circuit
                    If UnitsExist(SystemData.DensityUnits) Then
                        ' The density is built in layers, and the last one that applies wins.
                        ' First comes the system density converted to lbm/ft3, or WaterDens when
                        ' its units don't exist. Next, under variable properties, the fluid
                        ' density of the parent junction's first pipe. Last, the RefDensityType
                        ' override.
                        FormJctObj.CurveRefDensitySolver = SystemData.Density * Convert_To_lbm_ft3(SystemData.DensityUnits)
                    Else
                        FormJctObj.CurveRefDensitySolver = WaterDens
                    End If

                    Select Case SystemData.VariableProperties
                        Case DensityConstant
                        'do nothing - use system density
                        Case Else
                            ' Math.Abs lets a negative ParentJctIndex still address its junction.
                            PipeIdx = JctObj(Math.Abs(.ParentJctIndex)).PipeIndex(1)
                            ' Under Option Strict Off a non-zero index counts as True, so a pipe
                            ' index of 0 skips the pipe lookup.
                            If PipeIdx Then
                                With PipeObj(PipeIdx)
                                    If UnitsExist(.FluidDensityUnits) And SystemData.ConstantDensity = 0 Then FormJctObj.CurveRefDensitySolver = .FluidDensity * Convert_To_lbm_ft3(.FluidDensityUnits)
                                End With
                            End If
                    End Select
                    ' WaterAtSTP and UserSpecified replace any density chosen above; UserSpecified
                    ' applies only when its units exist.
                    Select Case .RefDensityType
                        Case refdensityEnum.NoCorrection
                        'do nothing - no need to correct anything
                        Case refdensityEnum.WaterAtSTP
                            FormJctObj.CurveRefDensitySolver = WaterDens
                        Case refdensityEnum.UserSpecified
                            If UnitsExist(.RefDensityUserUnits) Then FormJctObj.CurveRefDensitySolver = .RefDensityUserValue * Convert_To_lbm_ft3(.RefDensityUserUnits)
                    End Select
                Else
                    ' A pump with no parent junction always uses WaterDens.
                    FormJctObj.CurveRefDensitySolver = WaterDens
                End If
                'update so we get the correct BEP for the specified config
                .UpdateBEP(.CurrentConfig, 0, FormJctObj.CurveRefDensitySolver) 'need BEP info for graph
                With .PumpConfig(.CurrentConfig)

                    ' With run-out flow units, the run-out flow fills the end-of-curve label and
                    ' both max-axis boxes, which are enabled. Without them, the label shows "None"
                    ' and both boxes are disabled with their text left unchanged.
                    If UnitsExist(.RunoutFlowUnits) Then
                        LBL_EndofCurve.Text = "End of Curve:" & vbCrLf & ToSTR(.RunoutFlow) & " " & .RunoutFlowUnits
                        TXT_MaxAxisValue_Pump.Text = ToSTR(.RunoutFlow)
                        EnableTextBox(TXT_MaxAxisValue_Pump, True)
                        TXT_MaxAxisValue_NPSHR.Text = ToSTR(.RunoutFlow)
                        EnableTextBox(TXT_MaxAxisValue_NPSHR, True)
                    Else
                        LBL_EndofCurve.Text = "End of Curve:" & vbCrLf & "None"
                        EnableTextBox(TXT_MaxAxisValue_Pump, False)
                        EnableTextBox(TXT_MaxAxisValue_NPSHR, False)
                    End If
                    LBL_ConfigName.Text = .ConfigName
                    ' The graph is redrawn only after the config name and axis limits are set.
                    UpdatePumpCurveGraph()
                End With

            End If
        End With
    End Sub

    ''' <summary>
    ''' Selects the RPM and impeller combo items that match the pump's current config. With no
    ''' configs the combos are hidden. With configs but no current config, the RPM combo is loaded
    ''' and its first item selected, and the combos are shown only when there is more than one
    ''' config.
    ''' </summary>
    Private Sub SetCurrentConfigCombos()
        If EXE_Mode Then On Error Resume Next
        Dim RPMIndex As Integer
        Dim ComboText As String
        Dim ComboIsSet As Boolean
        If FormJctObj.JPump.NumConfigs = 0 Then
            ShowConfigCombos(False)
            Exit Sub
        End If
        If FormJctObj.JPump.CurrentConfig = 0 Then
            LoadConfigCombos(0)
            CMB_PumpConfig_RPM.SelectedIndex = 0
            If FormJctObj.JPump.NumConfigs > 1 Then
                ShowConfigCombos(True)
            Else
                ShowConfigCombos(False)
            End If
            Exit Sub
        End If
        With FormJctObj.JPump.PumpConfig(FormJctObj.JPump.CurrentConfig)

            LoadConfigCombos(0) 'this combo must be loaded first
            If .RPM < 0 Then
                ComboText = "Unspecified RPM"
            Else
                ComboText = ToSTR(.RPM) & " RPM"
            End If
            RPMIndex = Find_ComboBox_ListIndex(CMB_PumpConfig_RPM, ComboText)
            ' Setting SelectedIndex to the index it already holds raises no SelectedIndexChanged
            ' event, so the handler is called directly to make sure its work still runs.
            If CMB_PumpConfig_RPM.SelectedIndex = RPMIndex Then
                CMB_PumpConfig_RPM_SelectedIndexChanged(CMB_PumpConfig_RPM, New System.EventArgs())
            Else
                CMB_PumpConfig_RPM.SelectedIndex = RPMIndex
            End If

            ' The impeller label is rebuilt the same way the combo items are, so the text lookup
            ' can match it.
            If .ImpellerDia < 0 Or Not UnitsExist(.ImpellerDiaUnits) Then
                ComboText = "Unspecified Dia."
            Else
                ComboText = ToSTR(.ImpellerDia) & " " & .ImpellerDiaUnits.Trim
            End If
            ComboIsSet = Change_ComboBox_ListIndex(CMB_PumpConfig_Impeller, ComboText)
        End With
    End Sub

    ''' <summary>
    ''' Rebuilds the custom junction combo. Without a selected pump list or the Optimize option, the
    ''' standard custom data (category 17) is loaded. Otherwise, only when automated sizing is in
    ''' use, the combo lists the pumps of the selected list, each with its custom index as value.
    ''' </summary>
    Private Sub LoadCustomJcts()
        If EXE_Mode Then On Error Resume Next
        Dim CurrentSpecsTabIndex As Integer = TAB_Specs.SelectedIndex
        Dim PumpListStart As Integer
        Dim PumpListEnd As Integer
        Dim Msg As String
        Dim CurrentJctID As String
        Dim j As Integer
        If LST_PumpList.SelectedIndex = -1 Or Not OPT_Optimize_Optimize.Checked Then
            LoadCustomData(CMB_CustomList, 17)
            SetCustomCombo(Me)
        Else
            If IsAutomatedSizingUsedAny() Then
                ' SettingOptimizationList stays True while the list is rebuilt and is cleared at
                ' the end of the routine.
                SettingOptimizationList = True
                CurrentJctID = CMB_CustomList.Text
                CMB_CustomList.BindStart()
                PumpListStart = GetPumpListIndex(LST_PumpList.Text)
                For PumpListEnd = 1 To PumpLists(PumpListStart).NumPumpsInList
                    CMB_CustomList.AFTListAdd(PumpLists(PumpListStart).PumpName(PumpListEnd), GetCustomCompIndex(PumpLists(PumpListStart).PumpName(PumpListEnd)))
                Next PumpListEnd
                CMB_CustomList.BindEnd()
                ' The previous selection is kept if it is in the new list. A previous selection
                ' that is missing brings up a warning and falls back to the first item, and an
                ' empty one simply selects the first item.
                If Not EmptyString(CurrentJctID) Then
                    j = Change_ComboBox_ListIndex(CMB_CustomList, CurrentJctID) 'Looking for CurrentJctID
                    If j = 0 Then
                        Msg = "The current custom junction is not included in the compressor/fan list selected."
                        Msg = Msg & vbCrLf & "  " & CurrentJctID
                        ShowMessage(Msg, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me)
                        CMB_CustomList.SelectedIndex = 0
                    End If
                Else
                    CMB_CustomList.SelectedIndex = 0
                End If
            End If
        End If
        ' Restores the Specs tab selected on entry, so the rebuild leaves the same tab selected as
        ' before.
        TAB_Specs.SelectedIndex = CurrentSpecsTabIndex
        SettingOptimizationList = False
    End Sub

    ''' <summary>
    ''' A negative left or top centres the form. Otherwise only X and Y are applied, because
    ''' BoundsSpecified leaves width and height alone despite the zeros passed. CInt rounds half to
    ''' even, so 100.6 becomes 101.
    ''' </summary>
    Public Sub PositionForm(ByRef FormPositionLeft As Single, ByRef FormPositionTop As Single)
        If FormPositionLeft < 0.0# Or FormPositionTop < 0.0# Then
            CenterForm(Me)
        Else
            SetBounds(CInt(FormPositionLeft), CInt(FormPositionTop), 0, 0, BoundsSpecified.X Or BoundsSpecified.Y)
        End If
    End Sub

    ''' <summary>
    ''' Sizes the temp raw-data arrays to NumConfigs and fills slots 1..NumConfigs, leaving slot 0
    ''' unused. A slot whose config names a raw data file known to RawDataManager gets a copy of
    ''' that data set (built as a string, then parsed), the manager index in TempObjIndex, and a
    ''' reference to this junction in the current scenario.
    ''' </summary>
    Private Sub SetupConfigRawData()
        Dim mvarRawDataString As String
        Dim x As Integer
        Dim y As Integer
        Dim z As Integer
        If EXE_Mode Then On Error Resume Next
        NumTempRawData = FormJctObj.JPump.NumConfigs
        ReDim mvarTempRawDataObj(NumTempRawData)
        ReDim mvarRawDataConfigIndex(NumTempRawData)
        ReDim mvarRawDataFileName(NumTempRawData)
        ReDim mvarTempRawDataOverwrite(NumTempRawData)
        For y = 1 To NumTempRawData
            mvarTempRawDataObj(y) = New CRawDataSet
            mvarTempRawDataObj(y).ResetNumYGroups(2)
            ' Slot y always belongs to config y, which GetRawDataString depends on when it
            ' searches by config number.
            mvarRawDataConfigIndex(y) = y 'with temp config this is always equal
            mvarRawDataFileName(y) = FormJctObj.JPump.PumpConfig(y).RawDataFileName
            If Not EmptyString(mvarRawDataFileName(y)) Then
                x = RawDataManager.GetDataSetIndex(mvarRawDataFileName(y))
                If x > 0 Then
                    mvarRawDataString = RawDataManager(x).BuildDataSetData(True)
                    ' z is reset to 1 before each parse because it is passed ByRef.
                    z = 1
                    mvarTempRawDataObj(y).ParseDataSetData(mvarRawDataString, z, True)
                    mvarTempRawDataObj(y).TempObjIndex = x
                    mvarTempRawDataObj(y).AddRefObj(FormJctObj.JctIndex, ScenarioMgr.CurrentNumber, 1)
                End If
            Else
                'see if we have config that needs deleted
                If y = FormJctObj.JPump.CurrentConfig Then
                    FormJctObj.JPump.ClearConfigs()
                End If
            End If
        Next y
    End Sub

    ''' <summary>
    ''' PressureType 1 allows the stagnation option. PressureType 0 forces static and disables
    ''' stagnation. Other values, or a pump with no configs, leave the options as they are.
    ''' </summary>
    Private Sub SetStagnationEnabled()
        If FormJctObj.JPump.NumConfigs < 1 Then Exit Sub 'don't do the check
        With FormJctObj.JPump
            Select Case .PressureType
                Case 1
                    OPT_Stagnation_Stagnation.Enabled = True
                Case 0
                    OPT_Stagnation_Static.Checked = True
                    OPT_Stagnation_Stagnation.Enabled = False
                Case Else
                    'do nothing
            End Select
        End With
    End Sub

    Private Sub CHK_DefaultIconSize_CheckStateChanged(eventSender As Object, eventArgs As EventArgs) Handles CHK_DefaultIconSize.CheckStateChanged
        ' The icon size label and combo are enabled only while the default-size box is not on.
        LBL_IconSize.Enabled = Not CBoolean(ToSTR(CHK_DefaultIconSize.CheckState))
        CMB_IconSize.Enabled = LBL_IconSize.Enabled
        If CHK_DefaultIconSize.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            ' On unchecking, the combo is preset from the workspace junction icon size; any
            ' exception is ignored and the current selection is kept.
            Try
                CMB_IconSize.SelectedIndex = GetWSJctIconSizeIndex(WorkspacePref.JunctionIconSize)
            Catch ex As Exception
            End Try
        End If
    End Sub

#Region "Bottom Control Events"
    Private Sub BTN_Cancel_Click(eventSender As Object, eventArgs As EventArgs) Handles BTN_Cancel.Click
        Cancelled = True
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        ' Cancelling restores the design alerts saved when the form opened, but only for a real
        ' junction index above 0.
        If CurrentJctIndex > 0 Then JctObj(CurrentJctIndex).RestoreDesignAlerts(SaveDAIDs, NumSaveDAIDs)
        Close()
    End Sub

    Private Sub BTN_ClearText_Click(eventSender As Object, eventArgs As EventArgs) Handles BTN_ClearText.Click
        TXT_Notes.Text = ""
        ' The notes tab is rechecked after clearing and on leaving the box, so its state always
        ' follows the current note text.
        CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
    End Sub

    Private Sub TXT_Notes_Leave(eventSender As Object, eventArgs As EventArgs) Handles TXT_Notes.Leave
        CheckNotesOnTab(TAB_Notes, TXT_Notes.Text)
    End Sub
#End Region
End Class
