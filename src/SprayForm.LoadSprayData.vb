' Fills the spray junction form from FormJctObj and its JSpray data. It loads back pressure and
' temperature, the geometry and loss model options, flow areas, the connected-pipe grid, two
' transient tables with their event triggers, sizing constraints, cost flags and design alert
' checks. Load_SprayData sets the option buttons before calling LoadTransientGridHeaders, because
' that method reads those options to pick enabled frames and column titles. The tab-status checks
' run last, once every control holds its loaded value. Option Compare Text makes string
' comparisons here, such as unit-name matches, ignore case.
Option Compare Text

Partial Friend Class SprayForm
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Steps run top to bottom, and later steps read controls set by earlier ones. Values tied to a
    ''' unit combo are written only when the stored unit can be selected, so a number never appears
    ''' beside a different unit.
    ''' </summary>
    Private Sub Load_SprayData()
        ''===================================================================================================
        ''   Loads Junction data into the form
        ''===================================================================================================
        If EXE_Mode Then On Error Resume Next
        ' Pipe and Row are reused: Pipe indexes the transient tables and events (0 and 1) and the
        ' constraints, and Row serves as both grid row and list index. NumRows stays 0 unless set
        ' below, and it ends up in SizeGrid.
        Dim Pipe, Row, Col, NumRows, PipeNum As Integer
        Dim LoadOK As Boolean
        Dim i As Integer

        ' Only cell content is cleared, so each grid keeps its layout; ResetMaxGridRowsOnDataLoad
        ' resizes both grids later.
        GRD_TransientData_FirstTransient.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
        GRD_TransientData_SecondTransient.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)

        SetupJctName(Me)

        ' When the grid is not rebuilt below, NumRows comes from the existing grid minus its
        ' header row; e.g. 4 rows give 3.
        If GRD_PipeData.Rows > 1 Then
            NumRows = GRD_PipeData.Rows - 1
        End If

        '' initalisation
        TXT_FlowArea.Text = ""
        ' Blanking these first means that a failed unit lookup below shows an empty box, not the
        ' previous junction's value.
        TXT_Loss.Text = ""
        TXT_BackPressure.Text = ""
        ' OriginalCustomData stays empty unless the junction has a custom name. In that case it
        ' holds BuildJctTypeData(True) taken after SetCustomCombo runs.
        OriginalCustomData = ""

        '' Set up for possible custom data
        If Not EmptyString(FormJctObj.CustomName) Then
            SetCustomCombo(Me)
            OriginalCustomData = FormJctObj.JSpray.BuildJctTypeData(True)
        End If

        With FormJctObj.JSpray

            '' Set up current column
            For Col = 0 To 2
                ' Focus is reset for each of the three tracked columns, 0 through 2.
                ColOnFocus(Col) = 0
                RowOnFocus(Col) = 0
            Next Col

            '' Set up the grid size
            If FillGrid = -1 Then
                ' A FillGrid of -1 rebuilds the pipe grid with one row per connected pipe plus the
                ' header. For example, 3 pipes give 4 rows, and 0 pipes still give 2 rows so that
                ' one data row exists. A CurrentJctIndex of 0 gets a single placeholder row.
                GRD_PipeData.Rows = 1
                If CurrentJctIndex > 0 Then
                    NumRows = FormJctObj.NumberOfPipes
                    If NumRows >= 1 Then
                        GRD_PipeData.Rows = NumRows + 1
                    Else
                        GRD_PipeData.Rows = 2
                    End If
                Else
                    '' Just has one
                    NumRows = 1
                    GRD_PipeData.Rows = NumRows + 1
                End If
            End If

            TXT_BackPressure.Text = ""
            ' Change_ComboBox_ListIndex reports whether the stored unit was found in the combo,
            ' and the pressure value is shown only when it was.
            LoadOK = Change_ComboBox_ListIndex(CMB_BackPressureUnits, .ExitPressureUnits, False, False, False)
            If LoadOK Then
                TXT_BackPressure.Text = ToSTR(.ExitPressure)
            End If

            ' Without heat transfer the temperature controls are blanked and disabled. The modeled
            ' branch fills them but leaves their Enabled state as it finds it.
            If IsHeatTransferModeled() Then

                TXT_BackTemperature.Text = ""
                LoadOK = Change_ComboBox_ListIndex(CMB_BackTemperatureUnits, .ExitTemperatureUnits, False, False, False)
                If LoadOK Then
                    TXT_BackTemperature.Text = ToSTR(.ExitTemperature)
                End If

            Else
                TXT_BackTemperature.Text = ""
                TXT_BackTemperature.Enabled = False
                CMB_BackTemperatureUnits.Enabled = False
                LBL_BackTemperature.Enabled = False
            End If


            '' Set spray option
            Select Case .SprayType
                ' A SprayType other than these two leaves both geometry options unchanged.
                Case JunctionSprayTypeName.JctSprayNozzle
                    OPT_Geometry_SprayNozzle.Checked = True
                Case JunctionSprayTypeName.JctSpargerNozzle
                    OPT_Geometry_Sparger.Checked = True
            End Select

            ' Setting Checked raises the option's CheckedChanged event when the state changes. A
            ' loss type not listed, such as not-modeled, checks none of the three options here.
            Select Case .LossType
                Case JunctionLossModelName.JctCdSpray
                    OPT_Loss_CdSpray.Checked = True
                Case JunctionLossModelName.JctKFireSprinkler
                    OPT_Loss_KFireSprinkler.Checked = True
                Case JunctionLossModelName.JctSpecifiedCurve
                    OPT_Loss_ResistanceCurve.Checked = True
            End Select

            ' This second pass fills the values for the chosen loss model. For CdSpray the loss
            ' value is shown only when it is zero or more; for KFireSprinkler it is always shown.
            Select Case .LossType
                Case JunctionLossModelName.JctCdSpray
                    If .LossValue >= 0 Then TXT_Loss.Text = ToSTR(.LossValue)
                    Select Case .SprayType
                        Case JunctionSprayTypeName.JctSprayNozzle
                            OPT_Geometry_SprayNozzle.Checked = True
                        Case JunctionSprayTypeName.JctSpargerNozzle
                            OPT_Geometry_Sparger.Checked = True
                    End Select
                    ' The sparger hole count is shown only when the Sparger option is checked
                    ' after the selects above, and a negative count shows as blank.
                    If OPT_Geometry_Sparger.Checked Then
                        If .SpargerHoles >= 0 Then
                            TXT_SpargerHoles.Text = ToSTR(.SpargerHoles)
                        Else
                            TXT_SpargerHoles.Text = ""
                        End If
                    End If

                Case JunctionLossModelName.JctKFireSprinkler
                    TXT_Loss.Text = ToSTR(.LossValue)
                    If OPT_Geometry_Sparger.Checked Then
                        If .SpargerHoles >= 0 Then
                            TXT_SpargerHoles.Text = ToSTR(.SpargerHoles)
                        Else
                            TXT_SpargerHoles.Text = ""
                        End If
                    End If

                Case JunctionLossModelName.JctSpecifiedCurve
                    ' The handler is called directly with fresh EventArgs, so its setup runs even
                    ' when the option was already checked and no CheckedChanged event fired.
                    OPT_Loss_ResistanceCurve_CheckedChanged(OPT_Loss_ResistanceCurve, New System.EventArgs())

            End Select

            TXT_FlowArea.Text = ""
            ' The flow area is shown whenever its units exist, even if selecting the unit in the
            ' combo fails, because LoadOK is not checked here.
            If UnitsExist(.FlowAreaUnits) Then
                LoadOK = Change_ComboBox_ListIndex(CMB_FlowAreaUnits, .FlowAreaUnits, False, False, False)
                TXT_FlowArea.Text = ToSTR(.FlowArea)
            End If

            ' TXT_RestrictedArea is not blanked first, so when no units exist it keeps whatever
            ' text it held.
            If UnitsExist(.RestrictedAreaUnits) Then
                LoadOK = Change_ComboBox_ListIndex(CMB_RestrictedAreaUnits, .RestrictedAreaUnits, False, False, False)
                TXT_RestrictedArea.Text = ToSTR(.RestrictedArea)
            End If
        End With


        '' Set the pipe data
        If FillGrid = -1 Then
            ' Junction index 0 gets a single placeholder row: All, In, 0, 0.
            If CurrentJctIndex = 0 Then
                With GRD_PipeData
                    .set_TextMatrix(1, 0, "All")
                    .set_TextMatrix(1, 1, "In")
                    .set_TextMatrix(1, 2, "0")
                    .set_TextMatrix(1, 3, "0")
                End With
            Else
                With GRD_PipeData
                    For Row = 1 To .Rows - 1
                        ' The sign of PipeNumber gives the direction: positive is In and negative
                        ' is Out. The row data and column 0 hold the absolute number, so -7 shows
                        ' as pipe 7, Out.
                        .set_RowData(Row, Math.Abs(FormJctObj.PipeNumber(Row)))
                        .set_TextMatrix(Row, 0, ToSTR(Math.Abs(FormJctObj.PipeNumber(Row))))
                        If FormJctObj.PipeNumber(Row) > 0 Then
                            .set_TextMatrix(Row, 1, "In")
                        Else
                            .set_TextMatrix(Row, 1, "Out")
                        End If

                        ' A pipe tag that resolves to index 0 is treated as a new connection: both
                        ' K cells show "0", and "0" is also written to the grid's current cell.
                        PipeNum = PipeIndexFromTag(FormJctObj.PipeNumber(Row))
                        If PipeNum = 0 Then
                            '' New row
                            .set_TextMatrix(Row, 2, "0")
                            .set_TextMatrix(Row, 3, "0")
                            GRD_PipeData.Text = "0"
                        Else
                            ' K values that are zero or negative display as "0"; e.g. a stored -1
                            ' shows "0", and 0.5 shows via ToSTR.
                            If FormJctObj.JSpray.K_In(Row) > 0 Then
                                .set_TextMatrix(Row, 2, ToSTR(FormJctObj.JSpray.K_In(Row)))
                            Else
                                .set_TextMatrix(Row, 2, "0")
                            End If

                            If FormJctObj.JSpray.K_Out(Row) > 0 Then
                                .set_TextMatrix(Row, 3, ToSTR(FormJctObj.JSpray.K_Out(Row)))
                            Else
                                .set_TextMatrix(Row, 3, "0")
                            End If

                        End If
                    Next Row
                    ' Only the pipe-number column gets an explicit alignment here.
                    .set_ColAlignment(0, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)

                End With
            End If

        End If

        ' NumRows is the pipe count, 1 for the placeholder, or the existing row count, depending
        ' on the branch taken above.
        SizeGrid(NumRows)


        With FormJctObj.JSpray

            ' The headers come before the data because LoadTransientGridHeaders reads the option
            ' buttons loaded above. For NotModeled and SpecifiedCurve it only sets the enabled
            ' state of the transient frames and leaves the headers untouched.
            Call LoadTransientGridHeaders()

            '============================================================================================================================
            '   Transient Data
            '============================================================================================================================
            For Pipe = 0 To 1
                ' Here Pipe selects transient table 0 or 1, not a pipe. Each table fills its own
                ' grid and repeat checkbox the same way.
                Select Case Pipe
                    Case 0
                        ' The grid is sized to the number of points with one header row; with zero
                        ' points the row loop below does not run.
                        ResetMaxGridRowsOnDataLoad(GRD_TransientData_FirstTransient, .TransientData(Pipe).NumDataPoints, 1, True)
                        With .TransientData(Pipe)
                            For Row = 1 To .NumDataPoints
                                ' Times are converted when their stored units differ from the
                                ' preferred unit for category 24, the category that also labels
                                ' the Time header. For example, with a conversion factor of 60, a
                                ' stored 2 displays as 120 through FormatStandard.
                                If ParameterData.PreferredUnits(24) = .XUnits Then
                                    GRD_TransientData_FirstTransient.set_TextMatrix(Row, 1, ToSTR(.XValue(Row)))
                                Else
                                    GRD_TransientData_FirstTransient.set_TextMatrix(Row, 1, FormatStandard(.XValue(Row) * GetConversionFactor(24, .XUnits, ParameterData.PreferredUnits(24)), True))
                                End If


                                ' Only Y values above GetSpecialOutputFlags(0, True) are written;
                                ' any value at or below it leaves the cell blank.
                                If .YValue(Row, 1) > GetSpecialOutputFlags(0, True) Then
                                    GRD_TransientData_FirstTransient.set_TextMatrix(Row, 2, ToSTR(.YValue(Row, 1)))
                                Else
                                    GRD_TransientData_FirstTransient.set_TextMatrix(Row, 2, "")
                                End If

                            Next Row
                        End With

                        ' Each table has its own repeat flag, indexed the same way as
                        ' TransientData.
                        CommonControls.SetCheckBox(CHK_RepeatTransient_FirstTransient, .RepeatTransient(Pipe))

                    Case 1
                        ' This mirrors table 0 for the second transient grid and checkbox.
                        ResetMaxGridRowsOnDataLoad(GRD_TransientData_SecondTransient, .TransientData(Pipe).NumDataPoints, 1, True)
                        With .TransientData(Pipe)
                            For Row = 1 To .NumDataPoints
                                If ParameterData.PreferredUnits(24) = .XUnits Then
                                    GRD_TransientData_SecondTransient.set_TextMatrix(Row, 1, ToSTR(.XValue(Row)))
                                Else
                                    GRD_TransientData_SecondTransient.set_TextMatrix(Row, 1, FormatStandard(.XValue(Row) * GetConversionFactor(24, .XUnits, ParameterData.PreferredUnits(24)), True))
                                End If
                                If .YValue(Row, 1) > GetSpecialOutputFlags(0, True) Then
                                    GRD_TransientData_SecondTransient.set_TextMatrix(Row, 2, ToSTR(.YValue(Row, 1)))
                                Else
                                    GRD_TransientData_SecondTransient.set_TextMatrix(Row, 2, "")
                                End If

                            Next Row
                        End With

                        CommonControls.SetCheckBox(CHK_RepeatTransient_SecondTransient, .RepeatTransient(Pipe))
                End Select
            Next Pipe

            '============================================================================================================================
            '   Junction Transient specifics
            '============================================================================================================================
            If .PctDependentValues < 0 Then .PctDependentValues = 0

            ' Like PctDependentValues just above, a negative value is replaced by 0 in the
            ' junction object itself, not just on the form.
            If .TransientSpecialCondition < 0 Then .TransientSpecialCondition = 0

            If .AbsoluteTime < 0 Then .AbsoluteTime = 0

            ' The frames are cleared first, so afterwards only the loaded values are checked; a
            ' value that matches no case leaves its frame with nothing selected.
            ClearOptions(FRM_TransientData)
            ClearOptions(FRM_ApplyTransient)
            ClearOptions(FRM_Event)

            Select Case .PctDependentValues
                Case ValueType.JctAbsolute
                    OPT_AbsoluteTransient_Absolute.Checked = True
                Case ValueType.JctRelative
                    OPT_AbsoluteTransient_Relative.Checked = True
            End Select

            ' The order of the TimeSpecialCondition values matters below, where >= tests decide
            ' which event tabs are loaded.
            Select Case .AbsoluteTime
                Case TimeSpecialCondition.JctTime
                    OPT_StartTransient_Time.Checked = True
                Case TimeSpecialCondition.JctSingleEventTransientDriven
                    OPT_StartTransient_Single.Checked = True
                Case TimeSpecialCondition.JctDualEventCyclic
                    OPT_StartTransient_DualCyclic.Checked = True
                Case TimeSpecialCondition.JctDualEventSequential
                    OPT_StartTransient_DualSequential.Checked = True
            End Select

            For Pipe = 0 To 1
                Select Case Pipe
                    Case 0
                        ' The first event loads for Single and every later mode; the second event
                        ' loads only from DualEventCyclic onward.
                        If .AbsoluteTime >= TimeSpecialCondition.JctSingleEventTransientDriven Then

                            ''load the events pull-down list on the junction's form
                            LoadEventsinCombo(CMB_EventParameter_FirstEvent)

                            ''load values from the junction field class
                            If .EventParameter(Pipe) >= 0 Then
                                ' A negative EventParameter skips every event combo. For each
                                ' combo, a negative index from AFTListGetIndex leaves that combo's
                                ' selection unchanged.
                                Row = CMB_EventParameter_FirstEvent.AFTListGetIndex(.EventParameter(Pipe))
                                If Row >= 0 Then CMB_EventParameter_FirstEvent.SelectedIndex = Row

                                ''Event Interlocking Logic
                                If Row = 0 Then
                                    ' When the parameter is the first list entry, the tab's Tag
                                    ' must hold an EventMultiCondition_UC. Its current ID becomes
                                    ' "M" plus EventOperator padded to three digits; e.g. 5 gives
                                    ' "M005".
                                    CType(FRM_EventTab_FirstEvent.Tag, EventMultiCondition_UC).EventMultiConditionCurrentID = "M" & Format(.EventOperator(Pipe), "000")
                                End If

                                ' Row is reused for each combo in turn, so each lookup result is
                                ' applied before the next overwrites it.
                                Row = CMB_EventOperator_FirstEvent.AFTListGetIndex(.EventOperator(Pipe))
                                If Row >= 0 Then CMB_EventOperator_FirstEvent.SelectedIndex = Row

                                ' The event value text is filled only when its unit is found in
                                ' the units combo.
                                If Change_ComboBox_ListIndex(CMB_EventValueUnits_FirstEvent, .EventValueUnits(Pipe), False, False, False) Then
                                    TXT_EventValue_FirstEvent.Text = ToSTR(.EventValue(Pipe))
                                End If

                                Row = CMB_EventFirstLocation_FirstEvent.AFTListGetIndex(.EventFirstLocation(Pipe))
                                If Row >= 0 Then CMB_EventFirstLocation_FirstEvent.SelectedIndex = Row

                                Row = CMB_EventFirstObject_FirstEvent.AFTListGetIndex(.EventFirstObject(Pipe))
                                If Row >= 0 Then CMB_EventFirstObject_FirstEvent.SelectedIndex = Row

                                Row = CMB_EventSecondLocation_FirstEvent.AFTListGetIndex(.EventSecondLocation(Pipe))
                                If Row >= 0 Then CMB_EventSecondLocation_FirstEvent.SelectedIndex = Row

                                Row = CMB_EventSecondObject_FirstEvent.AFTListGetIndex(.EventSecondObject(Pipe))
                                If Row >= 0 Then CMB_EventSecondObject_FirstEvent.SelectedIndex = Row

                            End If

                        End If
                    Case 1
                        ' The second event's combos are filled only for the dual-event modes,
                        ' using index 1 of the same arrays.
                        If .AbsoluteTime >= TimeSpecialCondition.JctDualEventCyclic Then

                            ''load the events pull-down list on the junction's form
                            LoadEventsinCombo(CMB_EventParameter_SecondEvent)

                            ''load values from the junction field class
                            If .EventParameter(Pipe) >= 0 Then
                                Row = CMB_EventParameter_SecondEvent.AFTListGetIndex(.EventParameter(Pipe))
                                If Row >= 0 Then CMB_EventParameter_SecondEvent.SelectedIndex = Row

                                ''Event Interlocking Logic
                                If Row = 0 Then
                                    ' This uses the same ID rule as the first event, through the
                                    ' second tab's Tag.
                                    CType(FRM_EventTab_SecondEvent.Tag, EventMultiCondition_UC).EventMultiConditionCurrentID = "M" & Format(.EventOperator(Pipe), "000")
                                End If

                                Row = CMB_EventOperator_SecondEvent.AFTListGetIndex(.EventOperator(Pipe))
                                If Row >= 0 Then CMB_EventOperator_SecondEvent.SelectedIndex = Row

                                If Change_ComboBox_ListIndex(CMB_EventValueUnits_SecondEvent, .EventValueUnits(Pipe), False, False, False) Then
                                    TXT_EventValue_SecondEvent.Text = ToSTR(.EventValue(Pipe))
                                End If

                                Row = CMB_EventFirstLocation_SecondEvent.AFTListGetIndex(.EventFirstLocation(Pipe))
                                If Row >= 0 Then CMB_EventFirstLocation_SecondEvent.SelectedIndex = Row

                                Row = CMB_EventFirstObject_SecondEvent.AFTListGetIndex(.EventFirstObject(Pipe))
                                If Row >= 0 Then CMB_EventFirstObject_SecondEvent.SelectedIndex = Row

                                Row = CMB_EventSecondLocation_SecondEvent.AFTListGetIndex(.EventSecondLocation(Pipe))
                                If Row >= 0 Then CMB_EventSecondLocation_SecondEvent.SelectedIndex = Row

                                Row = CMB_EventSecondObject_SecondEvent.AFTListGetIndex(.EventSecondObject(Pipe))
                                If Row >= 0 Then CMB_EventSecondObject_SecondEvent.SelectedIndex = Row

                            End If

                        End If
                End Select
            Next Pipe
            '=================================================================================================================
            '   Optimization Constraints
            '=================================================================================================================
            If IsAutomatedSizingUsedAny() Then
                ' The list is rebuilt for this junction type, and each stored constraint name
                ' (1-based) is checked if found; names not in the list are dropped from the view.
                JctConstraints.LoadConstraintList(LST_Constraints, FormJctObj.JctType)
                For Pipe = 1 To .NumConstraints
                    Row = Find_ListBox_ListIndex(LST_Constraints, .ConstraintName(Pipe), False, False)
                    If Row >= 0 Then LST_Constraints.SetItemChecked(Row, True)
                Next Pipe

                ' The select buttons are enabled only when the list has at least one item.
                BTN_SelectConstraint_All.Enabled = LST_Constraints.AFTList.Count > 0
                BTN_SelectConstraint_None.Enabled = LST_Constraints.AFTList.Count > 0
                BTN_SelectConstraint_Invert.Enabled = LST_Constraints.AFTList.Count > 0
            End If

            '=================================================================================================================
            '   Optimization Flags
            '=================================================================================================================
            ClearOptions(FRM_Sizing)


            ' Because FRM_Sizing was cleared, a flag not listed here leaves no option checked.
            ' UseInSizeOptimization falls back to CostReportOnly when no automated sizing is in
            ' use; otherwise it leaves nothing checked.
            Select Case .OptimizeFlag
                Case EquipmentSizingOptimization.DoNotIncludeInSizeOptimization
                    OPT_IncludeCost_DoNotInclude.Checked = True
                Case EquipmentSizingOptimization.CostReportOnly
                    OPT_IncludeCost_CostReportOnly.Checked = True
                Case EquipmentSizingOptimization.UseInSizeOptimization
                    'cannot be used - defalt
                    If Not IsAutomatedSizingUsedAny() Then OPT_IncludeCost_CostReportOnly.Checked = True
            End Select

            ' The cost list is filled from the whole junction object, not only from JSpray.
            Call FillJctCostInfo(LST_CostsInfo, FormJctObj)

        End With

        '=================================================================================================================
        '   Design Alert Warnings
        '=================================================================================================================
        With FormJctObj
            ' The current design alert IDs are copied into SaveDAIDs, 1-based, so index 0 is
            ' unused; e.g. 3 alerts give an array sized 0 to 3.
            NumSaveDAIDs = .NumDesignAlerts
            ReDim SaveDAIDs(NumSaveDAIDs)
            For i = 1 To .NumDesignAlerts
                SaveDAIDs(i) = .DesignAlertSetID(i)
            Next i
            ' Only alerts with version 2 or higher are checked, and they are matched by item data
            ' rather than by text.
            DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 1, False)
            For i = 1 To .NumDesignAlerts
                If .DesignAlertVersion(i) >= 2 Then
                    Row = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, .DesignAlertSetID(i))
                    If Row >= 0 Then LST_DesignAlerts.SetItemChecked(Row, True)
                End If
            Next i
        End With

        ' The shared junction fields load after the spray-specific ones.
        Call LoadCommonJctData(Me)
        RawDataFileName = FormJctObj.RawDataFileName

        ' The tab indicators are computed last, from the values now in the controls.
        Call CheckTransientOnTab()
        Call CheckOptionalDataOnTab()
        Call CheckDesignAlertsOnTab()

    End Sub

    ''' <summary>
    ''' Marks the Optional tab with image 4 when the design factor text is anything other than
    ''' exactly "1" (so "1.0" counts as different) or when the closed condition is checked;
    ''' otherwise it clears the image.
    ''' </summary>
    Private Sub CheckOptionalDataOnTab()
        With TAB_Optional
            .Text = TAB_Optional.Text.Trim
            If TXT_DesignFactorJct.Text <> "1" Or OPT_SpecialCondition_Closed.Checked Then
                .ImageIndex = 4
            Else
                .ImageIndex = -1
            End If
        End With
    End Sub

    ''' <summary>
    ''' Sets the enabled state of the transient frames from the selected loss model, then titles,
    ''' numbers and aligns both transient grids. Column 2's header depends on the Absolute/Relative
    ''' and loss-model options, so those must be loaded first.
    ''' </summary>
    Private Sub LoadTransientGridHeaders()
        ''================================================================================================================
        ''   Sets up the transient grid headers and special formats and such
        ''================================================================================================================
        Dim Row, Pipe As Integer


        ' CdSpray and KFireSprinkler enable the transient frames and go on to build the headers.
        ' NotModeled and SpecifiedCurve disable them and return early. Any other value builds the
        ' headers and leaves the frames as they were.
        Select Case GetOption(FRM_LossModel, -1)
            Case JunctionLossModelName.JctCdSpray, JunctionLossModelName.JctKFireSprinkler
                Call EnableControlsInContainer(Me, FRM_ApplyTransient, True, True, True)
                Call EnableControlsInContainer(Me, FRM_Event, True, True, False)
                Call EnableControlsInContainer(Me, FRM_TransientData, True, True, True)
            Case JunctionLossModelName.JctNotModeled, JunctionLossModelName.JctSpecifiedCurve
                Call EnableControlsInContainer(Me, FRM_ApplyTransient, False, True, True)
                Call EnableControlsInContainer(Me, FRM_Event, False, False, True)
                Call EnableControlsInContainer(Me, FRM_TransientData, False, True, True)
                Exit Sub
        End Select

        ' Both transient grids get the same layout, with three columns: point number, time and
        ' value.
        For Pipe = 0 To 1
            Select Case Pipe
                Case 0
                    ' The grid is cut to a single data row before titling; the data load resizes
                    ' it later.
                    Call SetGridMaxRows(GRD_TransientData_FirstTransient, 1)
                    With GRD_TransientData_FirstTransient
                        .Cols = 3
                        .set_TextMatrix(0, 0, "Data" & vbNewLine & "Point")
                        .set_TextMatrix(0, 1, "Time" & vbNewLine & "(" & ParameterData.PreferredUnits(24) & ")")
                        ' Absolute mode titles column 2 with the loss model's units, and Relative
                        ' mode with a percent of steady state. With ResistanceCurve under
                        ' Absolute, column 2's header is left as it was.
                        If OPT_AbsoluteTransient_Absolute.Checked Then
                            If OPT_Loss_CdSpray.Checked Then
                                .set_TextMatrix(0, 2, "CdA" & vbNewLine & "(" & CMB_FlowAreaUnits.Text & ")")
                            ElseIf OPT_Loss_KFireSprinkler.Checked Then
                                .set_TextMatrix(0, 2, "K (" & CMB_SprinklerFlowUnits.Text & " per" & vbNewLine & "sqrt " & CMB_SprinklerPressureUnits.Text & ")")
                            End If
                        Else
                            If OPT_Loss_CdSpray.Checked Then
                                .set_TextMatrix(0, 2, "% CdA" & vbNewLine & "of Steady State")
                            ElseIf OPT_Loss_KFireSprinkler.Checked Then
                                .set_TextMatrix(0, 2, "% K Sprinkler" & vbNewLine & "of Steady State")
                            ElseIf OPT_Loss_ResistanceCurve.Checked Then
                                .set_TextMatrix(0, 2, "Loss" & vbNewLine & "Multiplier")
                            End If
                        End If
                        ' Column 0 numbers the data rows from 1 up to the grid's last row.
                        For Row = 1 To .Rows - 1
                            .set_TextMatrix(Row, 0, ToSTR(Row))
                        Next Row
                        ' The header cells are centered; the time and value columns are
                        ' right-aligned for numbers.
                        .set_FixedAlignment(0, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
                        .set_FixedAlignment(1, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
                        .set_FixedAlignment(2, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
                        .set_ColAlignment(0, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
                        .set_ColAlignment(1, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightBottom)
                        .set_ColAlignment(2, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightBottom)
                    End With


                Case 1
                    Call SetGridMaxRows(GRD_TransientData_SecondTransient, 1)
                    With GRD_TransientData_SecondTransient
                        .Cols = 3
                        .set_TextMatrix(0, 0, "Data" & vbNewLine & "Point")
                        .set_TextMatrix(0, 1, "Time" & vbNewLine & "(" & ParameterData.PreferredUnits(24) & ")")
                        If OPT_AbsoluteTransient_Absolute.Checked Then
                            If OPT_Loss_CdSpray.Checked Then
                                .set_TextMatrix(0, 2, "CdA" & vbNewLine & "(" & CMB_FlowAreaUnits.Text & ")")
                            ElseIf OPT_Loss_KFireSprinkler.Checked Then
                                .set_TextMatrix(0, 2, "K (" & CMB_SprinklerFlowUnits.Text & " per" & vbNewLine & "sqrt " & CMB_SprinklerPressureUnits.Text & ")")
                            End If
                        Else
                            If OPT_Loss_CdSpray.Checked Then
                                .set_TextMatrix(0, 2, "% CdA" & vbNewLine & "of Steady State")
                            ElseIf OPT_Loss_KFireSprinkler.Checked Then
                                .set_TextMatrix(0, 2, "% K Sprinkler" & vbNewLine & "of Steady State")
                            ElseIf OPT_Loss_ResistanceCurve.Checked Then
                                .set_TextMatrix(0, 2, "Loss" & vbNewLine & "Multiplier")
                            End If
                        End If
                        For Row = 1 To .Rows - 1
                            .set_TextMatrix(Row, 0, ToSTR(Row))
                        Next Row
                        .set_FixedAlignment(0, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
                        .set_FixedAlignment(1, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
                        .set_FixedAlignment(2, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
                        .set_ColAlignment(0, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
                        .set_ColAlignment(1, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightBottom)
                        .set_ColAlignment(2, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightBottom)
                    End With
            End Select
        Next Pipe

        ' Both grids are sized after titling, with the same arguments.
        Call SizeGridGenericTopBottomRowsOnly(GRD_TransientData_FirstTransient, 10, 0)

        Call SizeGridGenericTopBottomRowsOnly(GRD_TransientData_SecondTransient, 10, 0)

    End Sub

End Class
