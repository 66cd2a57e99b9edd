' Moves a branch junction's data between FormJctObj (its JBranch part, pipe list, custom name and
' design alerts) and the form's controls, and lays out the two transient grids' headers.
' Load_BranchData fills the imposed flow, the pipe table, the transient grids, the event and
' sizing options and the design alert list. While loading it saves OriginalCustomData and
' SaveDAIDs for later comparison. Transfer_Branch_Data writes the common junction data first, then
' the branch fields, then the transient and sizing data, then checks the custom name against
' OriginalCustomData. Because of that check, the load must run before the transfer on the same
' FormJctObj.
Option Strict Off
Option Explicit On

' The branch form's load and transfer routines, written after the sibling junction forms
' (SprayForm, FlowJctForm, ValveForm): Load_BranchData puts FormJctObj into the controls and
' Transfer_Branch_Data takes them back.
Partial Friend Class BranchForm

    ''' <summary>
    ''' Copies FormJctObj (the imposed flow, the pipe table, the transient data, sizing, design
    ''' alerts and common junction data) into the form's controls.
    ''' </summary>
    Private Sub Load_BranchData()
        ' With EXE_Mode set, a runtime error in any statement is passed over and the next
        ' statement runs, so one bad value leaves that control as it was instead of stopping the
        ' whole load.
        If EXE_Mode Then On Error Resume Next

        Dim Row As Integer
        Dim Index1 As Integer
        Dim FMI As Integer
        Dim NumRows As Integer

        ' Only the cell content is cleared, so the grids keep their formatting; the row counts are
        ' set again further down from each transient's point count.
        GRD_TransientData_FirstTransient.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
        GRD_TransientData_SecondTransient.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)

        SetupJctName(Me)

        ' OriginalCustomData holds the junction's type data as it was when loaded, and
        ' Transfer_Branch_Data compares against it. It stays empty when the junction has no custom
        ' name.
        OriginalCustomData = ""
        If Not EmptyString(FormJctObj.CustomName) Then
            SetCustomCombo(Me)
            OriginalCustomData = FormJctObj.JBranch.BuildJctTypeData(True)
        End If

        TXT_Flow.Text = ""
        TXT_BoundaryTemperature.Text = ""

        With FormJctObj.JBranch
            ' The imposed flow's check enables the flow frame and loads its units lists.
            If .IsThereBoundaryFlow Then
                CHK_ImposedFlow.CheckState = CheckState.Checked
                If .BoundaryFlowType = 1 Then OPT_Flow_Volumetric.Checked = True Else OPT_Flow_Mass.Checked = True
                ' The flow value is written only when selecting the stored units in the list
                ' returns True, so the text box is left empty rather than showing a number beside
                ' other units.
                If Change_ComboBox_ListIndex(CMB_FlowUnits, .BoundaryFlowUnits, False, False, False) Then
                    TXT_Flow.Text = ToSTR(.BoundaryFlow)
                End If
                ' Flag 0 is a temperature, 1 an enthalpy.
                If .BoundaryTempEnthFlag = 1 Then
                    OPT_Temperature_Enthalpy.Checked = True
                Else
                    OPT_Temperature_Temperature.Checked = True
                End If
                ' A temperature whose units are missing or unknown to UnitsExist is not loaded,
                ' and the temperature box stays blank.
                If UnitsExist(.BoundaryTemperatureUnits) Then
                    If Change_ComboBox_ListIndex(CMB_BoundaryTemperatureUnits, .BoundaryTemperatureUnits, False, False, False) Then
                        TXT_BoundaryTemperature.Text = ToSTR(.BoundaryTemperature)
                    End If
                End If
                If Not EmptyString(.FluidName) Then
                    Change_ComboBox_ListIndex(CMB_Fluid, .FluidName, False, False, False)
                End If
            Else
                CHK_ImposedFlow.CheckState = CheckState.Unchecked
            End If

            ' The elevation change units are set apart from the imposed flow, because the pipe
            ' table's elevation column is used even without an imposed flow.
            If UnitsExist(.ElevationDeltaUnits) Then
                Change_ComboBox_ListIndex(CMB_ElevDeltaUnits, .ElevationDeltaUnits, False, False, False)
            End If
        End With

        ' Row Row of the pipe table is connected pipe Row: the pipe number (its tag kept as row
        ' data), In or Out, K in, K out and the elevation change. The template junction (index 0)
        ' has one row for all pipes.
        If FillGrid = -1 Then
            With GRD_PipeData
                If CurrentJctIndex > 0 Then
                    NumRows = FormJctObj.NumberOfPipes
                    ' Rows includes the header row, so three pipes give Rows = 4; with no pipes,
                    ' one data row is still kept.
                    If NumRows >= 1 Then .Rows = NumRows + 1 Else .Rows = 2
                    For Row = 1 To .Rows - 1
                        ' The sign of PipeNumber gives the direction and its absolute value gives
                        ' the pipe: for example, -7 is shown as pipe 7, Out, and 7 is kept as the
                        ' row data.
                        .set_RowData(Row, Math.Abs(FormJctObj.PipeNumber(Row)))
                        .set_TextMatrix(Row, 0, ToSTR(Math.Abs(FormJctObj.PipeNumber(Row))))
                        If FormJctObj.PipeNumber(Row) > 0 Then
                            .set_TextMatrix(Row, 1, "In")
                        Else
                            .set_TextMatrix(Row, 1, "Out")
                        End If
                        .set_TextMatrix(Row, 2, ToSTR(FormJctObj.JBranch.K_In(Row)))
                        .set_TextMatrix(Row, 3, ToSTR(FormJctObj.JBranch.K_Out(Row)))
                        .set_TextMatrix(Row, 4, ToSTR(FormJctObj.JBranch.ElevationDelta(Row)))
                    Next Row
                Else
                    ' The template gets a single "All" row with zero losses and no elevation
                    ' change, since it has no real pipes.
                    .Rows = 2
                    .set_TextMatrix(1, 0, "All")
                    .set_TextMatrix(1, 1, "In")
                    .set_TextMatrix(1, 2, "0")
                    .set_TextMatrix(1, 3, "0")
                    .set_TextMatrix(1, 4, "0")
                End If
            End With
        End If

        With FormJctObj.JBranch
            ' The headers are written first, then each grid is resized to its transient's
            ' NumDataPoints, with row 0 as the header.
            LoadTransientGridHeaders()

            ' The grids show times in the preferred time units.
            For Index1 = 0 To 1
                With .TransientData(Index1)
                    If Index1 = 0 Then
                        ResetMaxGridRowsOnDataLoad(GRD_TransientData_FirstTransient, .NumDataPoints, 1, True)
                    Else
                        ResetMaxGridRowsOnDataLoad(GRD_TransientData_SecondTransient, .NumDataPoints, 1, True)
                    End If
                    For Row = 1 To .NumDataPoints
                        Dim TimeText As String
                        Dim ValueText As String
                        ' Index 24 of PreferredUnits is the same one the time header shows. Stored
                        ' times in other units are multiplied by GetConversionFactor. For example,
                        ' a factor of 60 turns a stored 2 into 120 in the grid; the stored data
                        ' itself is not changed.
                        If ParameterData.PreferredUnits(24) = .XUnits Then
                            TimeText = ToSTR(.XValue(Row))
                        Else
                            TimeText = FormatStandard(.XValue(Row) * GetConversionFactor(24, .XUnits, ParameterData.PreferredUnits(24)), True)
                        End If
                        ' A Y value not above GetSpecialOutputFlags(0, True) is shown as an empty
                        ' cell instead of as a number.
                        If .YValue(Row, 1) > GetSpecialOutputFlags(0, True) Then ValueText = ToSTR(.YValue(Row, 1)) Else ValueText = ""
                        If Index1 = 0 Then
                            GRD_TransientData_FirstTransient.set_TextMatrix(Row, 1, TimeText)
                            GRD_TransientData_FirstTransient.set_TextMatrix(Row, 2, ValueText)
                        Else
                            GRD_TransientData_SecondTransient.set_TextMatrix(Row, 1, TimeText)
                            GRD_TransientData_SecondTransient.set_TextMatrix(Row, 2, ValueText)
                        End If
                    Next Row
                End With
            Next Index1
            CommonControls.SetCheckBox(CHK_RepeatTransient_FirstTransient, .RepeatTransient(0))
            CommonControls.SetCheckBox(CHK_RepeatTransient_SecondTransient, .RepeatTransient(1))

            ' Negative values are raised to 0 in the object itself, so the option groups below
            ' fall back to their first choice. A value beyond the listed cases, such as
            ' AbsoluteTime 5, leaves every option in that frame cleared by ClearOptions.
            If .PctDependentValues < 0 Then .PctDependentValues = 0
            If .TransientSpecialCondition < 0 Then .TransientSpecialCondition = 0
            If .AbsoluteTime < 0 Then .AbsoluteTime = 0

            ClearOptions(FRM_TransientData)
            ClearOptions(FRM_ApplyTransient)
            ClearOptions(FRM_Event)

            Select Case .PctDependentValues
                Case 0 : OPT_AbsoluteTransient_Absolute.Checked = True
                Case 1 : OPT_AbsoluteTransient_Relative.Checked = True
            End Select

            Select Case .AbsoluteTime
                Case 0 : OPT_StartTransient_Time.Checked = True
                Case 1 : OPT_StartTransient_Single.Checked = True
                Case 2 : OPT_StartTransient_DualCyclic.Checked = True
                Case 3 : OPT_StartTransient_DualSequential.Checked = True
            End Select

            ' The first event is used from a single event on, the second only for dual events.
            ' Entry 0 of the parameter list is the multi-condition event, whose ID is kept in the
            ' event tab's control.
            If .AbsoluteTime >= 1 Then
                ' Row is reused here as a list index. An index of -1 from AFTListGetIndex leaves
                ' that combo's selection unchanged.
                LoadEventsinCombo(CMB_EventParameter_FirstEvent)
                If .EventParameter(0) >= 0 Then
                    Row = CMB_EventParameter_FirstEvent.AFTListGetIndex(.EventParameter(0))
                    If Row >= 0 Then CMB_EventParameter_FirstEvent.SelectedIndex = Row
                    If Row = 0 Then
                        ' For the multi-condition entry, the operator holds the event number,
                        ' padded to three digits: an operator of 7 gives the ID "M007".
                        CType(FRM_EventTab_FirstEvent.Tag, EventMultiCondition_UC).EventMultiConditionCurrentID = "M" & Format(.EventOperator(0), "000")
                    End If
                    Row = CMB_EventOperator_FirstEvent.AFTListGetIndex(.EventOperator(0))
                    If Row >= 0 Then CMB_EventOperator_FirstEvent.SelectedIndex = Row
                    ' As with the flow, the event value is shown only when its stored units can be
                    ' selected.
                    If Change_ComboBox_ListIndex(CMB_EventValueUnits_FirstEvent, .EventValueUnits(0), False, False, False) Then
                        TXT_EventValue_FirstEvent.Text = ToSTR(.EventValue(0))
                    End If
                    Row = CMB_EventFirstLocation_FirstEvent.AFTListGetIndex(.EventFirstLocation(0))
                    If Row >= 0 Then CMB_EventFirstLocation_FirstEvent.SelectedIndex = Row
                    Row = CMB_EventFirstObject_FirstEvent.AFTListGetIndex(.EventFirstObject(0))
                    If Row >= 0 Then CMB_EventFirstObject_FirstEvent.SelectedIndex = Row
                    Row = CMB_EventSecondLocation_FirstEvent.AFTListGetIndex(.EventSecondLocation(0))
                    If Row >= 0 Then CMB_EventSecondLocation_FirstEvent.SelectedIndex = Row
                    Row = CMB_EventSecondObject_FirstEvent.AFTListGetIndex(.EventSecondObject(0))
                    If Row >= 0 Then CMB_EventSecondObject_FirstEvent.SelectedIndex = Row
                End If
            End If
            ' Only dual events (AbsoluteTime 2 or 3) fill the second event's controls; the second
            ' event's parameter list is not loaded otherwise.
            If .AbsoluteTime >= 2 Then
                LoadEventsinCombo(CMB_EventParameter_SecondEvent)
                If .EventParameter(1) >= 0 Then
                    Row = CMB_EventParameter_SecondEvent.AFTListGetIndex(.EventParameter(1))
                    If Row >= 0 Then CMB_EventParameter_SecondEvent.SelectedIndex = Row
                    If Row = 0 Then
                        CType(FRM_EventTab_SecondEvent.Tag, EventMultiCondition_UC).EventMultiConditionCurrentID = "M" & Format(.EventOperator(1), "000")
                    End If
                    Row = CMB_EventOperator_SecondEvent.AFTListGetIndex(.EventOperator(1))
                    If Row >= 0 Then CMB_EventOperator_SecondEvent.SelectedIndex = Row
                    If Change_ComboBox_ListIndex(CMB_EventValueUnits_SecondEvent, .EventValueUnits(1), False, False, False) Then
                        TXT_EventValue_SecondEvent.Text = ToSTR(.EventValue(1))
                    End If
                    Row = CMB_EventFirstLocation_SecondEvent.AFTListGetIndex(.EventFirstLocation(1))
                    If Row >= 0 Then CMB_EventFirstLocation_SecondEvent.SelectedIndex = Row
                    Row = CMB_EventFirstObject_SecondEvent.AFTListGetIndex(.EventFirstObject(1))
                    If Row >= 0 Then CMB_EventFirstObject_SecondEvent.SelectedIndex = Row
                    Row = CMB_EventSecondLocation_SecondEvent.AFTListGetIndex(.EventSecondLocation(1))
                    If Row >= 0 Then CMB_EventSecondLocation_SecondEvent.SelectedIndex = Row
                    Row = CMB_EventSecondObject_SecondEvent.AFTListGetIndex(.EventSecondObject(1))
                    If Row >= 0 Then CMB_EventSecondObject_SecondEvent.SelectedIndex = Row
                End If
            End If

            ' Flag 3 loads as Report Only when no automated sizing is used.
            ClearOptions(FRM_Sizing)
            ' An OptimizeFlag of 1 or any value not listed leaves every option in FRM_Sizing
            ' unchecked after ClearOptions.
            Select Case .OptimizeFlag
                Case 0 : OPT_IncludeCost_DoNotInclude.Checked = True
                Case 2 : OPT_IncludeCost_CostReportOnly.Checked = True
                Case 3
                    If IsAutomatedSizingUsedAny() Then
                        OPT_IncludeCost_All.Checked = True
                    Else
                        OPT_IncludeCost_CostReportOnly.Checked = True
                    End If
            End Select

            FillJctCostInfo(LST_CostsInfo, FormJctObj)
        End With

        ' Design alerts: only version 2 and later are ticked, as Transfer_Branch_Data rebuilds the
        ' object's alerts from the ticked items.
        With FormJctObj
            ' SaveDAIDs keeps the alert set IDs from index 1 to NumDesignAlerts, with element 0
            ' unused. The copy is taken before the checked list is refilled.
            NumSaveDAIDs = .NumDesignAlerts
            ReDim SaveDAIDs(NumSaveDAIDs)
            For Index1 = 1 To .NumDesignAlerts
                SaveDAIDs(Index1) = .DesignAlertSetID(Index1)
            Next Index1
            ' The list is refilled with every item unticked; the ticks are set only afterwards,
            ' item by item.
            DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 1, False)
            For Index1 = 1 To .NumDesignAlerts
                If .DesignAlertVersion(Index1) >= 2 Then
                    FMI = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, .DesignAlertSetID(Index1))
                    If FMI >= 0 Then LST_DesignAlerts.SetItemChecked(FMI, True)
                End If
            Next Index1
        End With

        LoadCommonJctData(Me)

        ' These tab checks run after every control is filled, so they see the loaded state.
        CheckTransientOnTab()
        CheckDesignAlertsOnTab()
    End Sub

    ''' <summary>
    ''' Copies the form's controls back into FormJctObj: the common junction data first, then the
    ''' imposed flow, the pipe table, the transient and sizing data, custom data and design alerts.
    ''' </summary>
    Private Sub Transfer_Branch_Data(ByVal ChangeTag As Boolean)
        Dim DataSource As GlobalMod.datasourceEnum
        Dim Row As Integer
        Dim CustomString As String
        Dim CustomLabel As String
        Dim aItem As AFTListItem

        If EXE_Mode Then On Error Resume Next

        ' The common junction data is written before the branch-specific fields, in the reverse of
        ' the load order.
        JUNCTION.XferCommonJctData(Me, ChangeTag)

        ' The flow is stored only when the box is ticked and the flow text is not empty; a ticked
        ' box with an empty flow is treated as no imposed flow.
        With FormJctObj.JBranch
            ' Without an imposed flow the flow, temperature and fluid are stored as "None".
            If CHK_ImposedFlow.CheckState = CheckState.Checked And Len(TXT_Flow.Text) > 0 Then
                ' If neither flow option is checked, BoundaryFlowType keeps its earlier value.
                If OPT_Flow_Volumetric.Checked Then .BoundaryFlowType = 1 Else If OPT_Flow_Mass.Checked Then .BoundaryFlowType = 0
                .BoundaryFlow = CSingle(TXT_Flow.Text, False, False)
                .BoundaryFlowUnits = CMB_FlowUnits.Text
                If OPT_Temperature_Enthalpy.Checked Then .BoundaryTempEnthFlag = 1 Else .BoundaryTempEnthFlag = 0
                If Len(TXT_BoundaryTemperature.Text) > 0 Then
                    .BoundaryTemperature = CSingle(TXT_BoundaryTemperature.Text, False, False)
                    .BoundaryTemperatureUnits = CMB_BoundaryTemperatureUnits.Text
                Else
                    .BoundaryTemperature = 0
                    .BoundaryTemperatureUnits = "None"
                End If
                ' With no fluid selected, the stored FluidName is left unchanged.
                If CMB_Fluid.SelectedIndex >= 0 Then .FluidName = CMB_Fluid.Text
            Else
                .BoundaryFlow = 0
                .BoundaryFlowUnits = "None"
                .BoundaryTemperature = 0
                .BoundaryTemperatureUnits = "None"
                .FluidName = "None"
            End If

            If CMB_ElevDeltaUnits.SelectedIndex >= 0 Then .ElevationDeltaUnits = CMB_ElevDeltaUnits.Text

            ' Row Row of the pipe table is connected pipe Row: K in, K out and the elevation
            ' change in columns 2 to 4. The template junction (index 0) has no connected pipes.
            If CurrentJctIndex > 0 Then
                With GRD_PipeData
                    For Row = 1 To .Rows - 1
                        FormJctObj.JBranch.K_In(Row) = CSingle(.get_TextMatrix(Row, 2), False, False)
                        FormJctObj.JBranch.K_Out(Row) = CSingle(.get_TextMatrix(Row, 3), False, False)
                        FormJctObj.JBranch.ElevationDelta(Row) = CSingle(.get_TextMatrix(Row, 4), False, False)
                    Next Row
                End With
            End If
        End With

        ' These run before the custom data check below, so that check builds its type data after
        ' them.
        TransferTransientData()
        TransferOptimizationData()

        ' With a custom name, any custom field that now holds a value resets the name to "None".
        If EmptyString(FormJctObj.CustomName) = False Then
            ' CustomString is the type data as now edited. BuildJctTypeScenarioData compares it
            ' with OriginalCustomData from the load and returns the result as CustomLabel.
            CustomString = FormJctObj.JBranch.BuildJctTypeData(True)
            CustomLabel = FormJctObj.JBranch.BuildJctTypeScenarioData(3, 2, CustomString, 0, 2, OriginalCustomData, 0, 0, DataSource, "", -1, 0, 0, 0)
            ' Outside custom junction editing, non-custom fields are removed first, so only the
            ' custom fields decide whether the name is dropped.
            If FormUsage <> specwinUsageEnum.specwinUsageCustomJctEdit Then CustomLabel = FormJctObj.JBranch.RemoveNonCustomData(CustomLabel)
            If AreAllFieldsNull(CustomLabel, False) = False Then
                FormJctObj.CustomName = "None"
            End If
        End If

        With FormJctObj
            ' The alerts are rebuilt from scratch. Unticking an item removes it, and each ticked
            ' item is stored as version 2 whatever version it had before.
            .ClearAllDesignAlerts()
            For Each aItem In LST_DesignAlerts.CheckedItems
                .AddDesignAlert(aItem.Value, 2, COMPDATA.objtypesEnum.objtypeJct)
            Next aItem
        End With
    End Sub

    ''' <summary>
    ''' Writes the two transient grids' headers as FlowJctForm does: point numbers, the time in the
    ''' preferred time units and the imposed flow, in CMB_FlowUnits for absolute values and as a
    ''' percent of the steady flow for relative ones. It runs again when those choices change.
    ''' </summary>
    Private Sub LoadTransientGridHeaders()
        Dim RowIndex As Integer
        Dim Grid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic

        ' The same header layout is applied to both transient grids by looping over a two-element
        ' array.
        For Each Grid In New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic() {GRD_TransientData_FirstTransient, GRD_TransientData_SecondTransient}
            ' The grid's row limit is set before the point numbers are written, so the numbering
            ' covers the rows the grid now has.
            SetGridMaxRows(Grid, 1)
            With Grid
                .Cols = 3
                .set_TextMatrix(0, 0, "Data" & vbCrLf & "Point")
                .set_TextMatrix(0, 1, "Time" & vbCrLf & "(" & ParameterData.PreferredUnits(24) & ")")
                If OPT_AbsoluteTransient_Absolute.Checked Then
                    .set_TextMatrix(0, 2, "Flow" & vbCrLf & "(" & CMB_FlowUnits.Text & ")")
                Else
                    .set_TextMatrix(0, 2, "% Flow of" & vbCrLf & "Steady State")
                End If
                ' Column 0 numbers the data rows from 1, matching the point indexes the load
                ' writes in columns 1 and 2.
                For RowIndex = 1 To .Rows - 1
                    .set_TextMatrix(RowIndex, 0, ToSTR(RowIndex))
                Next RowIndex
                ' The header cells are centred. Point numbers are centred, and times and values
                ' are right-aligned so their digits line up.
                .set_FixedAlignment(0, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
                .set_FixedAlignment(1, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
                .set_FixedAlignment(2, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
                .set_ColAlignment(0, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignCenterBottom)
                .set_ColAlignment(1, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightBottom)
                .set_ColAlignment(2, C1.Win.C1FlexGrid.Classic.AlignmentSettings.flexAlignRightBottom)
            End With
        Next Grid
    End Sub

End Class
