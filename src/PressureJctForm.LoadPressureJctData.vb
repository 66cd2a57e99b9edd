' Copies a pressure-known junction's stored data into this editing form, and sets up the form
' before that copy. New_JctLoad prepares FormJctObj first: it copies JctObj(0) when
' CurrentJctIndex is 0 and JctObj(CurrentJctIndex) otherwise. It then fills the unit and fluid
' combos, sets FillGrid and calls Load_PressureJctData. That routine writes the basic values, both
' transient grids, the event combos, cost options, the pipe K-factor grid and design alerts into
' the controls, then calls SizeGrid to format the pipe grid. LoadFlag stays True for the whole
' load, so ToggleHighlightTwice ignores changes made by the program.
Option Compare Text
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid.Classic
Imports C1.Win.C1FlexGrid
Partial Friend Class PressureJctForm
	Inherits System.Windows.Forms.Form
	Implements JUNCTION.iCommonJunctionForm
	Implements JUNCTION.iCommonJunctionTransientform
    Private Sub Load_PressureJctData()
        ' In EXE_Mode a failing step is skipped and loading carries on with the next line, so one
        ' bad value cannot leave the rest of the form empty.
        If EXE_Mode Then On Error Resume Next

        Dim I, L, Jr As Integer
        Dim Change As Boolean
        Dim Ti As Integer
        Dim Ival As Boolean

        SetupJctName(Me)

        ' L counts data rows without the header row; when FillGrid is True it is replaced below by
        ' the pipe count.
        If GRD_PipeData.Rows > 1 Then L = (GRD_PipeData.Rows - 1)


        ColOnFocus = 0 : RowOnFocus = 0
        ' The pipe grid is rebuilt only when FillGrid is set. It is cut back to the header row and
        ' then gets one row per pipe plus the header. For example, 3 pipes give Rows = 4; no pipes
        ' give Rows = 2 and L = 0; global edit (index 0) gives one placeholder row with L = 1.
        If FillGrid = True Then
            GRD_PipeData.Rows = 1
            If (CurrentJctIndex > 0) Then
                L = FormJctObj.NumberOfPipes
                If L >= 1 Then
                    GRD_PipeData.Rows = L + 1
                Else
                    GRD_PipeData.Rows = 2
                End If
            Else
                L = 1 : GRD_PipeData.Rows = L + 1
            End If
        End If

        'Load default (custom) junction data
        OriginalCustomData = ""
        ' When a custom name is set, the custom combo is selected and a snapshot of the JPresKnown
        ' data is kept in OriginalCustomData; without a custom name the snapshot stays empty.
        If Not CommonStrings.EmptyString(FormJctObj.CustomName) Then
            Call SetCustomCombo(Me)
            OriginalCustomData = FormJctObj.JPresKnown.BuildJctTypeData(True)
        End If

        With FormJctObj.JPresKnown
            'Load fluid name
            If CommonStrings.EmptyString(.FluidName) = False Then _
                Change = CommonControls.Change_ComboBox_ListIndex(CMB_Fluid, .FluidName, False, False, False)

            'Load the basic data
            TXT_Pressure.Text = ""
            ' The pressure is shown only if its units are found and selected in the combo, so a
            ' number never appears beside the wrong units; otherwise the text box stays empty.
            If CommonStrings.UnitsExist(.PressureUnits) Then
                Change = CommonControls.Change_ComboBox_ListIndex(CMB_PressureUnits, .PressureUnits, False, False, False)
                If (Change) Then TXT_Pressure.Text = CommonStrings.ToSTR(.Pressure)
            End If
            TXT_Temperature.Text = ""
            ' Temperature is loaded only when heat transfer is modeled; otherwise the text box is
            ' left blank.
            If OUTPUT.IsHeatTransferModeled = True Then
                If CommonStrings.UnitsExist(.TemperatureUnits) Then
                    Change = CommonControls.Change_ComboBox_ListIndex(CMB_TemperatureUnits, .TemperatureUnits, False, False, False)
                    If (Change) Then TXT_Temperature.Text = CommonStrings.ToSTR(.Temperature)
                End If
            End If

            If (.BalanceEnergy = True) Then
                CHK_BalanceEnergy.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                CHK_BalanceEnergy.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If
            If (.BalanceConcentration = True) Then
                CHK_BalanceConcentration.CheckState = System.Windows.Forms.CheckState.Checked
            Else
                CHK_BalanceConcentration.CheckState = System.Windows.Forms.CheckState.Unchecked
            End If
            ' The CdA text is written only when the stored area units are matched in the combo.
            If CommonStrings.UnitsExist(.RestrictedAreaUnits) Then
                Change = CommonControls.Change_ComboBox_ListIndex(CMB_CdAUnits, .RestrictedAreaUnits, False, False, False)
                If (Change) Then TXT_CdA.Text = CommonStrings.ToSTR(.RestrictedArea)
            End If

            ' Values other than the two listed cases check neither option here.
            Select Case .Stagnation
                Case CJctPressureKnown.enumSTAGNATION.STAGNATION 'Total (stagnation) pressure
                    OPT_Stagnation_Stagnation.Checked = True
                Case CJctPressureKnown.enumSTAGNATION.STATIC 'Static pressure
                    OPT_Stagnation_Static.Checked = True
            End Select

            ' The transient grid headers are set before the rows are filled, so the column layout
            ' is in place when the text is written.
            Call LoadTransientGridHeaders()

            'Load transient data.
            For I = 0 To 1
                'The transient data as entered by the user.
                Select Case I
                    Case 0
                        ' The grid is sized to NumDataPoints rows. Data rows are 1-based, so point
                        ' Jr goes to grid row Jr and row 0 stays the header.
                        CommonControls.ResetMaxGridRowsOnDataLoad(GRD_TransientData_FirstTransient, .Transient(I).NumDataPoints, 1, True)
                        With .Transient(I)
                            For Jr = 1 To .NumDataPoints
                                ' X values are shown in the preferred units of parameter 24 and
                                ' converted only when the stored units differ. For example, with a
                                ' conversion factor of 60, a stored 2 shows as 120.
                                If COMPDATA.ParameterData.PreferredUnits(24) = .XUnits Then
                                    GRD_TransientData_FirstTransient.set_TextMatrix(Jr, 1, CommonStrings.ToSTR(.XValue(Jr)))
                                Else
                                    GRD_TransientData_FirstTransient.set_TextMatrix(Jr, 1, CommonStrings.FormatStandard(.XValue(Jr) * UNITS.GetConversionFactor(24, .XUnits, COMPDATA.ParameterData.PreferredUnits(24)), True))
                                End If

                                ' A Y value at or below the special flag from
                                ' GetSpecialOutputFlags(0, True) is shown as a blank cell instead
                                ' of a number.
                                If (.YValue(Jr, 1) > COMMON.GetSpecialOutputFlags(0, True)) Then
                                    GRD_TransientData_FirstTransient.set_TextMatrix(Jr, 2, CommonStrings.ToSTR(.YValue(Jr, 1)))
                                Else
                                    GRD_TransientData_FirstTransient.set_TextMatrix(Jr, 2, "")
                                End If
                            Next Jr
                        End With
                        CommonControls.SetCheckBox(CHK_RepeatTransient_FirstTransient, .RepeatTransient(I))
                    Case 1
                        ' The second transient is loaded the same way into its own grid and repeat
                        ' checkbox.
                        CommonControls.ResetMaxGridRowsOnDataLoad(GRD_TransientData_SecondTransient, .Transient(I).NumDataPoints, 1, True)
                        With .Transient(I)
                            For Jr = 1 To .NumDataPoints
                                If COMPDATA.ParameterData.PreferredUnits(24) = .XUnits Then
                                    GRD_TransientData_SecondTransient.set_TextMatrix(Jr, 1, CommonStrings.ToSTR(.XValue(Jr)))
                                Else
                                    GRD_TransientData_SecondTransient.set_TextMatrix(Jr, 1, CommonStrings.FormatStandard(.XValue(Jr) * UNITS.GetConversionFactor(24, .XUnits, COMPDATA.ParameterData.PreferredUnits(24)), True))
                                End If

                                If (.YValue(Jr, 1) > COMMON.GetSpecialOutputFlags(0, True)) Then
                                    GRD_TransientData_SecondTransient.set_TextMatrix(Jr, 2, CommonStrings.ToSTR(.YValue(Jr, 1)))
                                Else
                                    GRD_TransientData_SecondTransient.set_TextMatrix(Jr, 2, "")
                                End If
                            Next Jr
                        End With
                        CommonControls.SetCheckBox(CHK_RepeatTransient_SecondTransient, .RepeatTransient(I))
                End Select
            Next I

            'Give values to PctDependentValues, TransientSpecialCondition and AbsoluteTime in case they are invalid.
            If .PctDependentValues < 0 Then .PctDependentValues = 0
            ' These resets change the stored object, not just the display, so later option
            ' selection always gets a non-negative value.
            If .TransientSpecialCondition < 0 Then .TransientSpecialCondition = 0
            If .AbsoluteTime < 0 Then .AbsoluteTime = 0

            'Clear all option buttons
            CommonControls.ClearOptions(FRM_TransientData)
            CommonControls.ClearOptions(FRM_ApplyTransient)
            CommonControls.ClearOptions(FRM_Event)

            'Determine how to fill in the buttons.
            Select Case .PctDependentValues
                Case CJunction.ENUM_PCTDEPENDENTVALUES.Absolute  'Absolute values.
                    OPT_AbsoluteTransient_Absolute.Checked = True
                Case CJunction.ENUM_PCTDEPENDENTVALUES.Relative  'Relative values.
                    OPT_AbsoluteTransient_Relative.Checked = True
            End Select

            Select Case .AbsoluteTime
                Case CJunction.ENUM_ABSOLUTE_TIME.Time
                    OPT_StartTransient_Time.Checked = True
                Case CJunction.ENUM_ABSOLUTE_TIME.Single
                    OPT_StartTransient_Single.Checked = True
                Case CJunction.ENUM_ABSOLUTE_TIME.DualCyclic
                    OPT_StartTransient_DualCyclic.Checked = True
                Case CJunction.ENUM_ABSOLUTE_TIME.DualSequential
                    OPT_StartTransient_DualSequential.Checked = True
            End Select

            ' The events depend on the order of the AbsoluteTime enum. The first event loads for
            ' Single and above, the second only for DualCyclic and above, and Time loads neither.
            For I = 0 To 1
                Select Case I
                    Case 0
                        'First event
                        If .AbsoluteTime >= CJunction.ENUM_ABSOLUTE_TIME.Single Then
                            'Load in the event parameters
                            Call LoadEventsinCombo(CMB_EventParameter_FirstEvent)
                            ' A negative EventParameter means no event parameter is stored, and
                            ' every event combo is then left as it is.
                            If .EventParameter(I) >= 0 Then
                                ' AFTListGetIndex turns the stored value into a list position. A
                                ' negative result leaves the selection unchanged.
                                Ti = CMB_EventParameter_FirstEvent.AFTListGetIndex(.EventParameter(I))
                                If (Ti >= 0) Then CMB_EventParameter_FirstEvent.SelectedIndex = Ti
                                ' When the parameter is the first list entry, the
                                ' EventMultiCondition_UC in the tab's Tag gets an ID of "M" plus
                                ' the operator in three digits; operator 7 gives "M007".
                                If Ti = 0 Then _
                                    CType(FRM_EventTab_FirstEvent.Tag, EventMultiCondition_UC).EventMultiConditionCurrentID = "M" & VB.Format(.EventOperator(I), "000")
                                Ti = CMB_EventOperator_FirstEvent.AFTListGetIndex(.EventOperator(I))
                                If (Ti >= 0) Then CMB_EventOperator_FirstEvent.SelectedIndex = Ti
                                ' As with pressure, the event value is shown only when its units
                                ' were found in the combo.
                                Ival = CommonControls.Change_ComboBox_ListIndex(CMB_EventValueUnits_FirstEvent, .EventValueUnits(I), False, False, False)
                                If (Ival) Then TXT_EventValue_FirstEvent.Text = CommonStrings.ToSTR(.EventValue(I))

                                Ti = CMB_EventFirstLocation_FirstEvent.AFTListGetIndex(.EventFirstLocation(I))
                                If (Ti >= 0) Then CMB_EventFirstLocation_FirstEvent.SelectedIndex = Ti
                                Ti = CMB_EventFirstObject_FirstEvent.AFTListGetIndex(.EventFirstObject(I))
                                If (Ti >= 0) Then CMB_EventFirstObject_FirstEvent.SelectedIndex = Ti
                                Ti = CMB_EventSecondLocation_FirstEvent.AFTListGetIndex(.EventSecondLocation(I))
                                If (Ti >= 0) Then CMB_EventSecondLocation_FirstEvent.SelectedIndex = Ti
                                Ti = CMB_EventSecondObject_FirstEvent.AFTListGetIndex(.EventSecondObject(I))
                                If (Ti >= 0) Then CMB_EventSecondObject_FirstEvent.SelectedIndex = Ti
                            End If
                        End If
                    ' The second event repeats the first event's steps with the SecondEvent
                    ' controls and index 1.
                    Case 1
                        'Second event
                        If .AbsoluteTime >= CJunction.ENUM_ABSOLUTE_TIME.DualCyclic Then
                            'Load in the event parameters
                            Call LoadEventsinCombo(CMB_EventParameter_SecondEvent)
                            If (.EventParameter(I) >= 0) Then
                                Ti = CMB_EventParameter_SecondEvent.AFTListGetIndex(.EventParameter(I))
                                If (Ti >= 0) Then CMB_EventParameter_SecondEvent.SelectedIndex = Ti
                                If Ti = 0 Then _
                                    CType(FRM_EventTab_SecondEvent.Tag, EventMultiCondition_UC).EventMultiConditionCurrentID = "M" & VB.Format(.EventOperator(I), "000")
                                Ti = CMB_EventOperator_SecondEvent.AFTListGetIndex(.EventOperator(I))
                                If (Ti >= 0) Then CMB_EventOperator_SecondEvent.SelectedIndex = Ti
                                Ival = CommonControls.Change_ComboBox_ListIndex(CMB_EventValueUnits_SecondEvent, .EventValueUnits(I), False, False, False)
                                If (Ival) Then TXT_EventValue_SecondEvent.Text = CommonStrings.ToSTR(.EventValue(I))

                                Ti = CMB_EventFirstLocation_SecondEvent.AFTListGetIndex(.EventFirstLocation(I))
                                If (Ti >= 0) Then CMB_EventFirstLocation_SecondEvent.SelectedIndex = Ti
                                Ti = CMB_EventFirstObject_SecondEvent.AFTListGetIndex(.EventFirstObject(I))
                                If (Ti >= 0) Then CMB_EventFirstObject_SecondEvent.SelectedIndex = Ti
                                Ti = CMB_EventSecondLocation_SecondEvent.AFTListGetIndex(.EventSecondLocation(I))
                                If (Ti >= 0) Then CMB_EventSecondLocation_SecondEvent.SelectedIndex = Ti
                                Ti = CMB_EventSecondObject_SecondEvent.AFTListGetIndex(.EventSecondObject(I))
                                If (Ti >= 0) Then CMB_EventSecondObject_SecondEvent.SelectedIndex = Ti

                            End If
                        End If
                End Select
            Next I

            ' The sizing options are cleared so that only the option set below remains checked.
            CommonControls.ClearOptions(FRM_Sizing)

            Select Case .OptimizeFlag
                Case CJunction.ENUM_OPTIMIZE_FLAGS.None   'No optimization
                    OPT_IncludeCost_DoNotInclude.Checked = True
                Case CJunction.ENUM_OPTIMIZE_FLAGS.CostOnly   'Cost only optimization
                    OPT_IncludeCost_CostReportOnly.Checked = True
                ' CostWithDiameters is shown as CostReportOnly when automated sizing is not used
                ' anywhere; when it is used, no option is checked by this block.
                Case CJunction.ENUM_OPTIMIZE_FLAGS.CostWithDiameters 'Cost with diameters
                    If Not GlobalMod.IsAutomatedSizingUsedAny Then 'Not allowed
                        OPT_IncludeCost_CostReportOnly.Checked = True
                    End If
            End Select

            Call JUNCTION.FillJctCostInfo(LST_CostsInfo, FormJctObj)

        End With

        ' At index 0 the single placeholder row reads All / In / 0 / 0, and because its first cell
        ' is not empty or "0", SizeGrid keeps it visible.
        If FillGrid = True Then
            'Load in the grid.
            If CurrentJctIndex = 0 Then
                'Clear out grid
                With GRD_PipeData
                    .set_TextMatrix(1, 0, "All")
                    .set_TextMatrix(1, 1, "In")
                    .set_TextMatrix(1, 2, "0")
                    .set_TextMatrix(1, 3, "0")
                End With
            Else
                With GRD_PipeData
                    For I = 1 To (.Rows - 1)
                        ' The sign of PipeNumber holds the direction: positive is In, negative is
                        ' Out. RowData and column 0 hold the absolute number, so -12 shows as 12 /
                        ' Out.
                        .set_RowData(I, Math.Abs(FormJctObj.PipeNumber(I)))
                        .set_TextMatrix(I, 0, CommonStrings.ToSTR(Math.Abs(FormJctObj.PipeNumber(I))))

                        If (FormJctObj.PipeNumber(I) > 0) Then
                            .set_TextMatrix(I, 1, "In")
                        Else
                            .set_TextMatrix(I, 1, "Out")
                        End If
                        ' When PipeIndexFromTag returns 0, both K columns show "0" instead of
                        ' reading K_In or K_Out.
                        Jr = WORKMOD.PipeIndexFromTag(FormJctObj.PipeNumber(I))
                        If Jr = 0 Then
                            .set_TextMatrix(I, 2, "0")
                            .set_TextMatrix(I, 3, "0")
                            GRD_PipeData.Text = "0"
                        Else
                            ' Zero or negative K factors display as "0".
                            If FormJctObj.JPresKnown.K_In(I) > 0 Then
                                .set_TextMatrix(I, 2, CommonStrings.ToSTR(FormJctObj.JPresKnown.K_In(I)))
                            Else
                                .set_TextMatrix(I, 2, "0")
                            End If
                            If FormJctObj.JPresKnown.K_Out(I) > 0 Then
                                .set_TextMatrix(I, 3, CommonStrings.ToSTR(FormJctObj.JPresKnown.K_Out(I)))
                            Else
                                .set_TextMatrix(I, 3, "0")
                            End If
                        End If
                    Next I
                    .set_ColAlignment(0, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
                End With
            End If

            ' SizeGrid gets the pipe count L, which decides whether a vertical scroll bar is
            ' shown.
            Call SizeGrid(L)
        End If


        'Backup these design alerts
        With FormJctObj
            ' The design alert IDs are saved before the list is filled. SaveDAIDs is used from
            ' index 1, and ReDim(N) makes slots 0..N, so slot 0 stays unset.
            NumSaveDAIDs = .NumDesignAlerts
            ReDim SaveDAIDs(NumSaveDAIDs)
            For I = 1 To .NumDesignAlerts
                SaveDAIDs(I) = .DesignAlertSetID(I)
            Next
        End With

        ' The list has to be filled before items can be checked below.
        COMPDATA.DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 1, False)

        With FormJctObj
            For I = 1 To .NumDesignAlerts
                ' Only alerts of version 2 or higher are checked, and IDs not found in the list
                ' are skipped.
                If .DesignAlertVersion(I) >= 2 Then
                    Jr = CommonControls.Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, .DesignAlertSetID(I))
                    If (Jr >= 0) Then LST_DesignAlerts.SetItemChecked(Jr, True)
                End If
            Next I
        End With

        ' The common junction data is loaded last, after the form-specific controls.
        Call JUNCTION.LoadCommonJctData(Me)

        ' These checks run after every control is filled, so they see the loaded data.
        CheckTransientOnTab() 'Check if there is any data on the transient tab.
        CheckOptionalDataOnTab() 'Check if there is any data on the optional data tab.
        CheckDesignAlertsOnTab() 'Check if there is any data on the design alerts tab.

    End Sub
    ''' <summary>
    ''' The unit and fluid combos must be filled before Load_PressureJctData, because
    ''' Change_ComboBox_ListIndex can only select entries that already exist.
    ''' </summary>
    Private Sub LoadUnits()
        If EXE_Mode Then On Error Resume Next
        Call UNITS.Load_Pressure_Units(CMB_PressureUnits)
        Call UNITS.Load_Temperature_Units(CMB_TemperatureUnits)
        Call UNITS.Load_Area_Units(CMB_CdAUnits)
        Call WORKMOD.Load_ProjectFluids(CMB_Fluid)
    End Sub
    ''' <summary>
    ''' Builds FormJctObj, fills the lists and calls Load_PressureJctData with FillGrid set. It
    ''' keeps LoadFlag True until the programmatic changes are done, and it resets Popup to 0 so
    ''' GRD_PipeData_SelChange is not blocked.
    ''' </summary>
    Private Sub New_JctLoad()
        If EXE_Mode Then On Error Resume Next

        Dim Ti As Integer

        Me.BTN_Cancel.Enabled = True
        LoadFlag = True
        Popup = 0
        ' Index 0 means several junctions are edited at once. The form then has no own junction
        ' number and works from JctObj(0).
        If CurrentJctIndex = 0 Then
            'Set up all regular junctions
            Call SetGlblEdt()
            ' Custom junction review copies JctObj(0) whole. Other uses copy only the icon, and
            ' global edit also adds a placeholder pipe to both objects.
            If FormUsage = GlobalMod.specwinUsageEnum.specwinUsageCustomJctReview Then
                FormJctObj.CopyMeFrom(JctObj(0), 1)
            Else

                With FormJctObj
                    .IconIndex = JctObj(0).IconIndex
                    .IconRotation = JctObj(0).IconRotation
                End With

                If FormUsage = GlobalMod.specwinUsageEnum.specwinUsageGlobalEdit Then
                    Call JctObj(0).AddPipe(0, 0, False)
                    Call FormJctObj.AddPipe(0, 0, False)
                End If
            End If
            ' Global edit copies JctObj(0) again after AddPipe, so the form object gets the
            ' placeholder pipe in the same state as JctObj(0).
            If (FormUsage = specwinUsageEnum.specwinUsageGlobalEdit) Then
                FormJctObj.CopyMeFrom(JctObj(0), 1)
            End If
        Else
            'Set up child junctions
            Ti = JctObj(CurrentJctIndex).SetConnectedPipes(True)
            ' A child junction is copied after its connected pipes are set, so the copy holds the
            ' current pipe list. The negative ParentJctIndex below marks the index of the junction
            ' being edited.
            FormJctObj.CopyMeFrom(JctObj(CurrentJctIndex), 1)
            Me.TXT_JctNumber.Text = CommonStrings.ToSTR(FormJctObj.Number)
            FormJctObj.JctIndex = CurrentJctIndex
            FormJctObj.SpecificJunctionType.ParentJctIndex = -CurrentJctIndex
        End If

        GRD_PipeData.Cols = 4

        ' The energy checkbox is usable only when heat transfer is modeled.
        If Not OUTPUT.IsHeatTransferModeled Then
            CHK_BalanceEnergy.Enabled = False
        Else
            CHK_BalanceEnergy.Enabled = True
            CHK_BalanceConcentration.Enabled = True
        End If

        Call LoadUnits()

        'Load custom data
        Call JUNCTION.LoadCustomData(CMB_CustomList, 4)
        Call JUNCTION.LoadJctsIntoCombo(CMB_SameAs, 4, False, FormJctObj.Number, False, False, True, False)

        ' When the scenario manager finds a parent (Ti > 0), an entry for it is put first in
        ' CMB_SameAs with Ti as its data, and the selection is cleared so nothing is applied by
        ' default.
        Ti = COMPDATA.ScenarioMgr.FindParentArrayIndex(1, JctObj(CurrentJctIndex).Number)
        If (Ti > 0) Then
            Me.CMB_SameAs.AFTListInsert(0, "Parent Junction Data", Ti)
            Me.CMB_SameAs.SelectedIndex = -1
        End If

        ' FillGrid is set so that Load_PressureJctData rebuilds the pipe grid from FormJctObj.
        FillGrid = True
        Call Load_PressureJctData()
        GRD_PipeData.Col = 1
        ' The focus cell goes to the first pipe row, or to the header row when there are no pipes.
        If FormJctObj.NumberOfPipes > 0 Then
            GRD_PipeData.Row = 1
        Else
            GRD_PipeData.Row = 0
        End If

        ' Review uses and read-only scenarios lock the form; NormalNoJump only disables the jump
        ' button.
        If FormUsage = GlobalMod.specwinUsageEnum.specwinUsageDataReview Or FormUsage = GlobalMod.specwinUsageEnum.specwinUsageCustomJctReview Then
            Call SetupReadOnly()
        ElseIf (COMPDATA.ScenarioMgr.ActiveScenario.ReadOnlyScenarioFlag > 0) Then
            Call SetupReadOnly()
        Else
            If FormUsage = GlobalMod.specwinUsageEnum.specwinUsageNormalNoJump Then _
                Me.BTN_Jump.Enabled = False

        End If
        ' LoadFlag is cleared only after every programmatic change, so change handlers that check
        ' it ignore the load.
        LoadFlag = False
        CloseFormFlag = False

        HighlightOn = JUNCTION.CheckHighlight()
        ' A simulated F2 key event applies the highlight state read just above.
        PressureJctForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))

        ' An empty elevation box gets the elevation data last used, through SetLastElevationData.
        If String.IsNullOrEmpty(TXT_Elevation.Text) Then
            JUNCTION.SetLastElevationData(CMB_ElevationUnits, TXT_Elevation)
        End If

        Cursor.Current = Cursors.Default

    End Sub
    ''' <summary>
    ''' The label and state of the "make all pipes same" button follow the focused pipe grid column;
    ''' Popup = -1 stops any update.
    ''' </summary>
    Private Sub GRD_PipeData_SelChange(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GRD_PipeData.SelChange
        If EXE_Mode Then On Error Resume Next

        If Popup = -1 Then Exit Sub
        Select Case GRD_PipeData.Col
            Case 2, 3
                Me.BTN_MakePipesSame.Text = "Make All Pipes Same &K Factor"
                Me.BTN_MakePipesSame.Enabled = True
            Case 4
                Me.BTN_MakePipesSame.Text = "Ma&ke All Pipes Same Elevation"
                Me.BTN_MakePipesSame.Enabled = True
            Case Else
                Me.BTN_MakePipesSame.Enabled = False
        End Select

    End Sub
    ''' <summary>
    ''' In global edit there is no single junction number, so the number box, its label and the jump
    ''' button are blanked and disabled.
    ''' </summary>
    Private Sub SetGlblEdt()
        TXT_JctNumber.Text = ""
        TXT_JctNumber.Enabled = False
        LBL_JctNumber.Enabled = False
        BTN_Jump.Enabled = False
    End Sub
    ''' <summary>
    ''' Formats the pipe grid after it is filled: alignment, read-only columns, hidden empty first
    ''' row, headers, auto sizing and scroll bars.
    ''' </summary>
    Private Sub SizeGrid(ByVal NRows As Integer)
        If EXE_Mode Then On Error Resume Next
        Dim Ti As Integer
        With GRD_PipeData
            'Fix the column alignments
            For Ti = 0 To .Cols - 1
                .set_FixedAlignment(Ti, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
                If (Ti >= .FixedCols) Then .set_ColAlignment(Ti, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
                ' Columns 0 and 1 (pipe number and direction) come from the pipe connections and
                ' cannot be edited.
                If (Ti < 2) Then
                    .ColumnCollection(Ti).AllowEditing = False
                End If
            Next Ti

            ' Row 1 is hidden when its pipe cell is empty or "0", so a grid with no pipes shows
            ' only headers.
            If String.IsNullOrEmpty(.get_TextMatrix(1, 0)) Or .get_TextMatrix(1, 0) = "0" Then
                .set_RowHidden(1, True)
            Else
                .set_RowHidden(1, False)
            End If

            .set_TextMatrix(0, 0, "Pipe")
            .set_TextMatrix(0, 1, "Dir.")
            .set_TextMatrix(0, 2, "K - Flow" & vbCrLf & "into pipe")
            .set_TextMatrix(0, 3, "K - Flow" & vbCrLf & "out of pipe")

            ' Auto sizing runs after the two-line headers are written, so the widths and heights
            ' fit them.
            .AutoSizeCols(0, 0, .Rows - 1, .Cols - 1, 0, C1.Win.C1FlexGrid.AutoSizeFlags.None)
            .AutoSizeRows(0, 0, .Rows - 1, .Cols - 1, 0, C1.Win.C1FlexGrid.AutoSizeFlags.None)

            ' A vertical scroll bar appears only for more than 4 rows; NRows = 5 shows one, NRows
            ' = 4 does not.
            If NRows > 4 Then
                .ScrollBars = ScrollBars.Vertical
            Else
                .ScrollBars = ScrollBars.None
            End If
        End With
    End Sub
    ''' <summary>
    ''' Runs the form's F2 key handling twice in a row. It is skipped while LoadFlag is True, so
    ''' only changes made by the user trigger it.
    ''' </summary>
    Private Sub ToggleHighlightTwice()
        If CBool(LoadFlag) = True Then Exit Sub 'Only want to activate for user enter triggered events. (no program triggered events)
        PressureJctForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
        PressureJctForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
    End Sub
End Class
