' Moves a flow-specified junction's data between the junction object held by the form (FormJctObj
' and its JFlowKnown part) and the form's controls. New_JctLoad prepares FormJctObj by copying
' either the default junction (index 0) or the current junction, fills the static lists and the
' Same As combo, and then calls Load_FlowData to push the stored values into the controls before
' applying read-only rules. Transfer_Flow_Data goes the other way: it reads the controls back into
' FormJctObj, calls TransferOptimizationData and TransferTransientData, rebuilds the design
' alerts, and drops the custom name when the edited data no longer matches it. LoadFlag is held
' True for the whole load, and the remaining handlers switch event and transient tabs, refresh tab
' icons and open the grid edit menu.
Option Compare Text
Option Strict Off
Option Explicit On

Imports AFTExtFormsDotNET

Partial Friend Class FlowJctForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iCommonJunctionTransientform

    ''' <summary>
    ''' Fills every flow-junction control from FormJctObj.JFlowKnown. It also writes corrections
    ''' back into the object (Position, PctDependentValues, TransientSpecialCondition,
    ''' AbsoluteTime), snapshots OriginalCustomData and SaveDAIDs for later comparison, and finishes
    ''' by loading the common data and refreshing the tab icons.
    ''' </summary>
    Private Sub Load_FlowData()

        ' In EXE mode a failing step is skipped, so its controls keep their previous contents
        ' while loading continues.
        If EXE_Mode Then On Error Resume Next
        Dim i As Integer
        Dim idx As Integer

        SetupJctName(Me)

        ' Index 0 is the default junction, whose pipe labels SetGlblEdt has already set to "None".
        ' Pipe labels are set here before the location options are checked below, so
        ' SetConnectedPipeLabels sees whatever check state the options held before this load.
        If CurrentJctIndex > 0 Then
            SetConnectedPipeLabels()
        End If

        ' Reset so Transfer_Flow_Data does not compare against a previous junction's snapshot when
        ' this junction has no custom name.
        OriginalCustomData = ""
        If EmptyString(FormJctObj.CustomName) = False Then
            SetCustomCombo(Me)
            ' Snapshot of the custom data as loaded; Transfer_Flow_Data passes it to
            ' BuildJctTypeScenarioData to detect edits.
            OriginalCustomData = FormJctObj.JFlowKnown.BuildJctTypeData(True)
        End If

        'Load FlowJunction data structure object
        With FormJctObj.JFlowKnown
            'If only one pipe connected and no flow position connected
            'specified, change inflow/outflow position to match connected pipe
            If (FormJctObj.NumberOfPipes = 1) Then
                ' A pipe number's sign gives its side (positive is shown as upstream, negative as
                ' downstream). For example, a single pipe 5 forces an Inflow junction to Outflow,
                ' and a single pipe -5 forces an Outflow junction to Inflow.
                If (FormJctObj.PipeNumber(1) > 0 And .Position = CLng(JunctionPositionEnum.Inflow)) Then
                    .Position = CLng(JunctionPositionEnum.Outflow)
                ElseIf (FormJctObj.PipeNumber(1) < 0 And .Position = CLng(JunctionPositionEnum.Outflow)) Then
                    .Position = CLng(JunctionPositionEnum.Inflow)
                End If
            End If

            'Load Location Data Here
            ClearOptions(FRM_Type)
            ' A Position other than Inflow or Outflow leaves both options cleared. With one pipe,
            ' the opposite option is disabled so the user cannot pick a position that conflicts
            ' with the pipe's side.
            Select Case .Position
                Case CLng(JunctionPositionEnum.Inflow)
                    OPT_Location_Inflow.Checked = True
                    If FormJctObj.NumberOfPipes = 1 Then OPT_Location_Outflow.Enabled = False
                Case CLng(JunctionPositionEnum.Outflow)
                    OPT_Location_Outflow.Checked = True
                    If FormJctObj.NumberOfPipes = 1 Then OPT_Location_Inflow.Enabled = False
            End Select

            'Load Flow and Loss Data Here
            TXT_Flow.Text = ""
            ' TXT_Flow is filled only when the stored units exist and the units combo accepts
            ' them; otherwise it stays blank, which Transfer_Flow_Data reads as no flow given.
            If UnitsExist(.FlowUnits) Then
                ClearOptions(FRM_Flow)
                Select Case .FlowType
                    Case CLng(FlowTypeEnum.Volumetric)
                        OPT_Flow_Volumetric.Checked = True
                    Case CLng(FlowTypeEnum.Mass)
                        OPT_Flow_Mass.Checked = True
                End Select
                If Change_ComboBox_ListIndex(CMB_FlowUnits, .FlowUnits, False, False, False) Then
                    TXT_Flow.Text = ToSTR(.Flow)
                End If
                ' The slurry flow type is applied only in settling slurry mode.
                If SlurryMode() = slurrymodeEnum.slurrymodeSettling Then
                    CMB_FlowTypeSlurry.SelectedIndex = .SlurryFlowType
                End If
            End If
            TXT_Loss.Text = ToSTR(.LossValue)

            ' Headers are loaded before the two grids are filled.
            Call LoadTransientGridHeaders()

            'Load Grid One Variable Data here
            For idx = 0 To 1
                Select Case idx
                    Case 0
                        ' Grid rows are sized to the point count before filling; rows start at 1,
                        ' with column 1 holding X and column 2 holding Y. Index 0 feeds the first
                        ' transient grid and index 1 the second.
                        ResetMaxGridRowsOnDataLoad(GRD_TransientData_FirstTransient, .TransientData(idx).NumDataPoints, 1, True)
                        With .TransientData(idx)
                            For i = 1 To .NumDataPoints
                                ' X values are shown as stored when their units equal preferred
                                ' units 24; otherwise they are converted. For example, an XValue
                                ' of 1.5 with a conversion factor of 2 displays FormatStandard(3).
                                If ParameterData.PreferredUnits(24) = .XUnits Then
                                    GRD_TransientData_FirstTransient.TextMatrix(i, 1) = ToSTR(.XValue(i))
                                Else
                                    GRD_TransientData_FirstTransient.TextMatrix(i, 1) = FormatStandard(.XValue(i) * GetConversionFactor(24, .XUnits, ParameterData.PreferredUnits(24)), True)
                                End If
                                ' Y values at or below the special output flag are shown as blank
                                ' cells rather than numbers.
                                If (.YValue(i, 1) > GetSpecialOutputFlags(0, True)) Then
                                    GRD_TransientData_FirstTransient.TextMatrix(i, 2) = ToSTR(.YValue(i, 1))
                                Else
                                    GRD_TransientData_FirstTransient.TextMatrix(i, 2) = ""
                                End If
                            Next i
                        End With


                        'Set Flags for Repeat Transient Data
                        SetCheckBox(CHK_RepeatTransient_FirstTransient, .RepeatTransient(idx))
                    Case 1
                        ' Same filling as the first grid, applied to the second transient.
                        ResetMaxGridRowsOnDataLoad(GRD_TransientData_SecondTransient, .TransientData(idx).NumDataPoints, 1, True)
                        With .TransientData(idx)
                            For i = 1 To .NumDataPoints

                                If ParameterData.PreferredUnits(24) = .XUnits Then
                                    GRD_TransientData_SecondTransient.TextMatrix(i, 1) = ToSTR(.XValue(i))
                                Else
                                    GRD_TransientData_SecondTransient.TextMatrix(i, 1) = FormatStandard(.XValue(i) * GetConversionFactor(24, .XUnits, ParameterData.PreferredUnits(24)), True)
                                End If

                                If (.YValue(i, 1) > GetSpecialOutputFlags(0, True)) Then
                                    GRD_TransientData_SecondTransient.TextMatrix(i, 2) = ToSTR(.YValue(i, 1))
                                Else
                                    GRD_TransientData_SecondTransient.TextMatrix(i, 2) = ""
                                End If
                            Next i
                        End With

                        'Set Flags for Repeat Transient Data
                        SetCheckBox(CHK_RepeatTransient_SecondTransient, .RepeatTransient(idx))
                End Select
            Next idx

            'Load Optional Tabpages Data Here
            If .PctDependentValues < CLng(AbsRelEnum.AbsoluteVale) Then
                ' Out-of-range stored values are raised to the lowest valid value in the object
                ' itself, so a matching option gets checked below; values above the known cases
                ' still leave every option cleared.
                .PctDependentValues = CLng(AbsRelEnum.AbsoluteVale)
            End If

            If .TransientSpecialCondition < 0 Then .TransientSpecialCondition = 0

            If .AbsoluteTime < 0 Then .AbsoluteTime = 0

            ClearOptions(FRM_TransientData)
            ClearOptions(FRM_ApplyTransient)
            ClearOptions(FRM_Event)
            Select Case .PctDependentValues
                Case CLng(AbsRelEnum.AbsoluteVale)
                    OPT_AbsoluteTransient_Absolute.Checked = True
                Case CLng(AbsRelEnum.RelativeVale)
                    OPT_AbsoluteTransient_Relative.Checked = True
            End Select
            ' AbsoluteTime selects the start mode option.
            Select Case .AbsoluteTime
                Case CLng(TimeCommentEnum.SteadyStateTime)
                    OPT_StartTransient_Time.Checked = True
                Case CLng(TimeCommentEnum.InitialEventStart)
                    OPT_StartTransient_Single.Checked = True
                Case CLng(TimeCommentEnum.RepeatTimePeriod)
                    OPT_StartTransient_DualCyclic.Checked = True
                Case CLng(TimeCommentEnum.SecondEventStart)
                    OPT_StartTransient_DualSequential.Checked = True
            End Select

            For idx = 0 To 1
                Select Case idx
                    Case 0
                        ' The event checks depend on the numeric order of TimeCommentEnum. The
                        ' first event loads for any mode at or above InitialEventStart, and the
                        ' second only at or above RepeatTimePeriod, so SteadyStateTime loads
                        ' neither.
                        If (.AbsoluteTime >= CLng(TimeCommentEnum.InitialEventStart)) Then
                            LoadEventsinCombo(CMB_EventParameter_FirstEvent)
                            ' A negative EventParameter means no event is set, so the event combos
                            ' are left as LoadEventsinCombo filled them.
                            If .EventParameter(idx) >= 0 Then
                                i = CMB_EventParameter_FirstEvent.AFTListGetIndex(.EventParameter(idx))
                                If i >= 0 Then
                                    CMB_EventParameter_FirstEvent.SelectedIndex = i
                                End If
                                ' A parameter matched at combo index 0 uses the multi-condition
                                ' control kept in the frame's Tag; its ID is "M" plus the operator
                                ' padded to three digits, so operator 7 gives "M007".
                                If i = 0 Then
                                    Dim UC As EventMultiCondition_UC
                                    UC = FRM_EventTab_FirstEvent.Tag
                                    UC.EventMultiConditionCurrentID = "M" & Format(.EventOperator(idx), "000")
                                End If
                                ' The operator is still looked up in the operator combo; a value
                                ' not found (index -1) leaves the selection unchanged.
                                i = CMB_EventOperator_FirstEvent.AFTListGetIndex(.EventOperator(idx))
                                If i >= 0 Then
                                    CMB_EventOperator_FirstEvent.SelectedIndex = i
                                End If
                                ' The event value is shown only when its units are accepted by the
                                ' units combo.
                                If Change_ComboBox_ListIndex(CMB_EventValueUnits_FirstEvent, .EventValueUnits(idx), False, False, False) Then
                                    TXT_EventValue_FirstEvent.Text = ToSTR(.EventValue(idx))
                                End If
                                i = CMB_EventFirstLocation_FirstEvent.AFTListGetIndex(.EventFirstLocation(idx))
                                If i >= 0 Then
                                    CMB_EventFirstLocation_FirstEvent.SelectedIndex = i
                                End If
                                i = CMB_EventFirstObject_FirstEvent.AFTListGetIndex(.EventFirstObject(idx))
                                If i >= 0 Then
                                    CMB_EventFirstObject_FirstEvent.SelectedIndex = i
                                End If
                                i = CMB_EventSecondLocation_FirstEvent.AFTListGetIndex(.EventSecondLocation(idx))
                                If i >= 0 Then
                                    CMB_EventSecondLocation_FirstEvent.SelectedIndex = i
                                End If
                                i = CMB_EventSecondObject_FirstEvent.AFTListGetIndex(.EventSecondObject(idx))
                                If i >= 0 Then
                                    CMB_EventSecondObject_FirstEvent.SelectedIndex = i
                                End If
                            End If
                        End If
                    Case 1
                        ' The second event mirrors the first but loads only for the dual start
                        ' modes.
                        If (.AbsoluteTime >= CLng(TimeCommentEnum.RepeatTimePeriod)) Then
                            LoadEventsinCombo(CMB_EventParameter_SecondEvent)
                            If .EventParameter(idx) >= 0 Then
                                i = CMB_EventParameter_SecondEvent.AFTListGetIndex(.EventParameter(idx))
                                If i >= 0 Then
                                    CMB_EventParameter_SecondEvent.SelectedIndex = i
                                End If
                                If i = 0 Then
                                    Dim UC As EventMultiCondition_UC
                                    UC = FRM_EventTab_SecondEvent.Tag
                                    UC.EventMultiConditionCurrentID = "M" & Format(.EventOperator(idx), "000")
                                End If
                                i = CMB_EventOperator_SecondEvent.AFTListGetIndex(.EventOperator(idx))
                                If i >= 0 Then
                                    CMB_EventOperator_SecondEvent.SelectedIndex = i
                                End If
                                If Change_ComboBox_ListIndex(CMB_EventValueUnits_SecondEvent, .EventValueUnits(idx), False, False, False) Then
                                    TXT_EventValue_SecondEvent.Text = ToSTR(.EventValue(idx))
                                End If
                                i = CMB_EventFirstLocation_SecondEvent.AFTListGetIndex(.EventFirstLocation(idx))
                                If i >= 0 Then
                                    CMB_EventFirstLocation_SecondEvent.SelectedIndex = i
                                End If
                                i = CMB_EventFirstObject_SecondEvent.AFTListGetIndex(.EventFirstObject(idx))
                                If i >= 0 Then
                                    CMB_EventFirstObject_SecondEvent.SelectedIndex = i
                                End If
                                i = CMB_EventSecondLocation_SecondEvent.AFTListGetIndex(.EventSecondLocation(idx))
                                If i >= 0 Then
                                    CMB_EventSecondLocation_SecondEvent.SelectedIndex = i
                                End If
                                i = CMB_EventSecondObject_SecondEvent.AFTListGetIndex(.EventSecondObject(idx))
                                If i >= 0 Then
                                    CMB_EventSecondObject_SecondEvent.SelectedIndex = i
                                End If
                            End If
                        End If
                End Select
            Next idx


            ClearOptions(FRM_Sizing)
            ' OptimizeDoSizing is shown as "All" only when automated sizing is used anywhere.
            ' Otherwise it shows as cost report only, so saving through TransferOptimizationData
            ' would then store OptimizeAddCost.
            Select Case .OptimizeFlag
                Case CLng(JunctionOptimizeFlagEnum.DontOptimizeFlag)
                    OPT_IncludeCost_DoNotInclude.Checked = True
                Case CLng(JunctionOptimizeFlagEnum.OptimizeAddCost)
                    OPT_IncludeCost_CostReportOnly.Checked = True
                Case CLng(JunctionOptimizeFlagEnum.OptimizeDoSizing)
                    If IsAutomatedSizingUsedAny() = False Then
                        OPT_IncludeCost_CostReportOnly.Checked = True
                    Else
                        OPT_IncludeCost_All.Checked = True
                    End If
            End Select

            FillJctCostInfo(LST_CostsInfo, FormJctObj)

            TXT_Temperature.Text = ""
            ' Temperature is loaded only when heat transfer is modeled and the junction is inflow.
            ' This relies on the location options already being checked above.
            If IsHeatTransferModeled() Then
                If UnitsExist(.TemperatureUnits) And OPT_Location_Inflow.Checked = True Then
                    If Change_ComboBox_ListIndex(CMB_TemperatureUnits, .TemperatureUnits, False, False, False) Then
                        TXT_Temperature.Text = ToSTR(.Temperature)
                    End If
                End If
                If EmptyString(.FluidName) = False Then
                    'fluid combobox exists even if hidden
                    Change_ComboBox_ListIndex(CMB_Fluid, .FluidName, False, False, False)
                End If
            End If

        End With

        'Initialize FormJctObj with the original data for later comparison
        With FormJctObj
            ' SaveDAIDs keeps the alert IDs present before editing. The array is ReDim'd to
            ' NumSaveDAIDs and filled from index 1, leaving index 0 empty.
            NumSaveDAIDs = .NumDesignAlerts
            ReDim SaveDAIDs(NumSaveDAIDs)
            For idx = 1 To .NumDesignAlerts
                SaveDAIDs(idx) = .DesignAlertSetID(idx)
            Next idx
        End With
        DesignAlertMgr.FillDesignAlertCheckedList(LST_DesignAlerts, 1, False)
        With FormJctObj
            For idx = 1 To .NumDesignAlerts
                ' Only alerts of version 2 or higher are checked in the list. Because
                ' Transfer_Flow_Data rebuilds the alerts solely from the checked items,
                ' older-version alerts are not re-added on transfer.
                If .DesignAlertVersion(idx) >= 2 Then
                    i = Find_ListBox_ItemData_ListIndex(LST_DesignAlerts, .DesignAlertSetID(idx))
                    If i >= 0 Then
                        LST_DesignAlerts.SetItemChecked(i, True)
                    End If
                End If

            Next idx
        End With
        ' Common junction data is loaded last, and the tab icons are then refreshed from the
        ' filled controls.
        LoadCommonJctData(Me)
        CheckTransientOnTab()
        CheckOptionalDataOnTab()
        CheckDesignAlertsOnTab()

    End Sub
    ''' <summary>
    ''' Maps the checked cost option to OptimizeFlag; if none of the three options is checked, the
    ''' stored flag is left unchanged.
    ''' </summary>
    Private Sub TransferOptimizationData()
        If EXE_Mode Then On Error Resume Next
        'Load FormJctObj Internal data structure with fitting data
        With FormJctObj.JFlowKnown
            'Load Optimization Flag based on optimize check status
            If OPT_IncludeCost_DoNotInclude.Checked Then
                .OptimizeFlag = CLng(JunctionOptimizeFlagEnum.DontOptimizeFlag)
            ElseIf OPT_IncludeCost_CostReportOnly.Checked Then
                .OptimizeFlag = CLng(JunctionOptimizeFlagEnum.OptimizeAddCost)
            ElseIf OPT_IncludeCost_All.Checked Then
                .OptimizeFlag = CLng(JunctionOptimizeFlagEnum.OptimizeDoSizing)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Entry point for loading the form. It enables Cancel, holds LoadFlag True, builds FormJctObj,
    ''' fills static lists and combos, loads the flow data, applies read-only rules, restores
    ''' highlight state and clears LoadFlag.
    ''' </summary>
    Private Sub New_JctLoad()

        If EXE_Mode Then On Error Resume Next
        Dim i As Integer
        Dim j As Integer
        Dim idx As Integer

        'allow cancel button on junction form
        BTN_Cancel.Enabled = True

        'Set form load to true so events don't fire
        LoadFlag = True

        With FormJctObj
            ' Index 0 is the default junction. Custom review copies all of its data, other usages
            ' copy only the icon, and global edit copies everything afterwards.
            If CurrentJctIndex = 0 Then
                'Doing global edit on default junction settings
                Call SetGlblEdt()

                'Allow for junction review
                If FormUsage = specwinUsageEnum.specwinUsageCustomJctReview Then
                    .CopyMeFrom(JctObj(0), 1)
                Else
                    .IconIndex = JctObj(0).IconIndex
                    .IconRotation = JctObj(0).IconRotation
                End If

                'Check for global pipe type
                If FormUsage = specwinUsageEnum.specwinUsageGlobalEdit Then .CopyMeFrom(JctObj(0), 1)
            Else

                'Populate connected pipe data
                i = JctObj(CurrentJctIndex).SetConnectedPipes(True)

                'Copy individual junction data to FormJctObj
                With FormJctObj
                    .CopyMeFrom(JctObj(CurrentJctIndex), 1)

                    'Set jct number to object being jumped to!
                    TXT_JctNumber.Text = ToSTR(.Number)

                    'Set Jct index value to jumped to jct
                    .JctIndex = CurrentJctIndex

                    'Set Temp Parent Index so we know what we jumped from
                    .SpecificJunctionType.ParentJctIndex = -CurrentJctIndex

                End With

            End If

        End With

        'Load grid first so that it is empty if called from another routine
        Call LoadStaticData()

        'Fill Custom Jct Droplist box
        LoadCustomData(CMB_CustomList, 3)

        ' The parent lookup uses JctObj(CurrentJctIndex), which is the default junction when
        ' CurrentJctIndex is 0.
        With FormJctObj

            'Load Same as Combo Box
            LoadJctsIntoCombo(CMB_SameAs, 3, False, .Number, False, False, True, False)

            'Find out if a parent exists for this temp object
            j = ScenarioMgr.FindParentArrayIndex(1, JctObj(CurrentJctIndex).Number)
            'Temp object exists, add to combo
            If j > 0 Then
                'Add parent option to combobox
                CMB_SameAs.AFTListInsert(0, "Parent Junction Data", j)
                ' A positive j means a parent record exists; it is inserted at the top with j as
                ' its value, and the selection is cleared so no entry shows as chosen.
                CMB_SameAs.SelectedIndex = -1
            End If
        End With

        'Load flow data
        Call Load_FlowData()

        'Set up form read only if datareview
        If (FormUsage = specwinUsageEnum.specwinUsageDataReview Or FormUsage = specwinUsageEnum.specwinUsageCustomJctReview) Then
            ' Review usages and read-only scenarios both lock the form, and only otherwise is the
            ' Jump button disabled for the no-jump usage.
            SetupReadOnly()
        ElseIf ScenarioMgr.ActiveScenario.ReadOnlyScenarioFlag > 0 Then
            'if scenario is readonly, we disallow all changes
            'scenario manager has many LoadFORM routines that come after the
            'individual SpecWin form load routines, so the options need to be disabled
            'after all forms are loaded
            SetupReadOnly()
        Else
            If FormUsage = specwinUsageEnum.specwinUsageNormalNoJump Then BTN_Jump.Enabled = False
        End If

        'Remember status of highlight on or off
        HighlightOn = CheckHighlight()
        ' HighlightOn is recorded before an F2 key event is sent through the form's KeyDown
        ' handler, the same path ToggleHighlightTwice uses.
        FlowJctForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))

        'set form load to false so events fire correctly
        LoadFlag = False

        'initialize elevation fields with last entry
        If String.IsNullOrEmpty(TXT_Elevation.Text) Then Call SetLastElevationData(CMB_ElevationUnits, TXT_Elevation)

        ' Restores the default cursor once loading is done.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    ''' <summary>
    ''' Any selection made in this list is cleared at once, so it acts as a display-only list while
    ''' it has items.
    ''' </summary>
    Private Sub LST_Undefined_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Undefined.SelectedIndexChanged
        With LST_Undefined
            If .AFTList.Count > 0 Then .SelectedIndex = -1
        End With
    End Sub

    ''' <summary>
    ''' Positive pipe numbers fill the upstream label and negative ones fill the downstream label as
    ''' absolute values. For example, PipeNumber(1) = -4 and PipeNumber(2) = 7 show upstream 7 and
    ''' downstream 4. The checked location option then blanks and disables the side that does not
    ''' apply.
    ''' </summary>
    Private Sub SetConnectedPipeLabels()
        If EXE_Mode Then On Error Resume Next
        Dim upstPipe, downstPipe As Integer
        upstPipe = FormJctObj.PipeNumber(1)
        downstPipe = FormJctObj.PipeNumber(2)

        If upstPipe > 0 Then
            LBL_ConnectedPipe_Upstream.Text = ToSTR(upstPipe)
        ElseIf downstPipe > 0 Then
            LBL_ConnectedPipe_Upstream.Text = ToSTR(downstPipe)
        Else
            LBL_ConnectedPipe_Upstream.Text = "None"
        End If

        If upstPipe < 0 Then
            LBL_ConnectedPipe_Downstream.Text = ToSTR(System.Math.Abs(upstPipe))
        ElseIf downstPipe < 0 Then
            LBL_ConnectedPipe_Downstream.Text = ToSTR(System.Math.Abs(downstPipe))
        Else
            LBL_ConnectedPipe_Downstream.Text = "None"
        End If


        If OPT_Location_Inflow.Checked = True Then
            LBL_ConnectedPipe_Upstream.Text = "None"
            LBL_ConnectedPipe_Upstream.Enabled = False
            LBL_UpstreamPipe.Enabled = False
            LBL_ConnectedPipe_Downstream.Enabled = True
            LBL_DownstreamPipe.Enabled = True
        ElseIf OPT_Location_Outflow.Checked = True Then
            LBL_ConnectedPipe_Downstream.Text = "None"
            LBL_ConnectedPipe_Downstream.Enabled = False
            LBL_DownstreamPipe.Enabled = False
            LBL_ConnectedPipe_Upstream.Enabled = True
            LBL_UpstreamPipe.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Default-junction editing has no number, pipes or jump target, so these fields are blanked
    ''' and disabled.
    ''' </summary>
    Private Sub SetGlblEdt()
        TXT_JctNumber.Text = ""
        TXT_JctNumber.Enabled = False
        LBL_JctNumber.Enabled = False
        BTN_Jump.Enabled = False
        LBL_UpstreamPipe.Enabled = False
        LBL_DownstreamPipe.Enabled = False
        LBL_ConnectedPipe_Upstream.Text = "None"
        LBL_ConnectedPipe_Upstream.Enabled = False
        LBL_ConnectedPipe_Downstream.Text = "None"
        LBL_ConnectedPipe_Downstream.Enabled = False
    End Sub
    ''' <summary>
    ''' Does nothing while LoadFlag is set. Otherwise it sends two F2 key events, which together
    ''' leave the highlight where it started.
    ''' </summary>
    Private Sub ToggleHighlightTwice()
        'Then toggle twice to ensure highlight now back
        If Not LoadFlag Then
            FlowJctForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
            FlowJctForm_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(System.Windows.Forms.Keys.F2))
        End If
    End Sub
    ''' <summary>
    ''' Reads the controls back into FormJctObj; ChangeTag is passed only to XferCommonJctData.
    ''' </summary>
    Private Sub Transfer_Flow_Data(ByVal ChangeTag As Boolean)

        Dim TempCustom As String
        Dim TempSource As datasourceEnum
        Dim TempScenario As String
        Dim DesignAlertItem As AFTListItem

        ' In EXE mode a failing step is skipped, so the field it would have set keeps its old
        ' value.
        If EXE_Mode Then On Error Resume Next

        ' Common data is transferred first, before the flow-specific fields.
        XferCommonJctData(Me, ChangeTag)

        'Load FormJctObj Internal data structure with fitting data
        With FormJctObj.JFlowKnown
            'Load ID Data here
            .FlowType = CLng(FlowTypeEnum.Mass)

            'Check graphics change flag
            If (OPT_Location_Inflow.Checked And .Position = CLng(JunctionPositionEnum.Outflow)) Then
                'Switched from outflow to inflow
                GraphicsChange = True
            ElseIf (OPT_Location_Outflow.Checked And .Position = CLng(JunctionPositionEnum.Inflow)) Then
                'Switched from inflow to outflow
                GraphicsChange = True
            ElseIf CSingle(TXT_Flow.Text, False, False) = 0 And .Flow <> 0 Then
                'Switched flow from zero to non-zero
                GraphicsChange = True
            ElseIf CSingle(TXT_Flow.Text, False, False) <> 0 And .Flow = 0 Then
                'Switched flow from non-zero to zero
                GraphicsChange = True
            End If

            'Load Fluid Name
            If Not String.IsNullOrEmpty(CMB_Fluid.Text) Then
                .FluidName = CMB_Fluid.Text
            Else
                ' An empty fluid selection is stored as "None".
                .FluidName = "None"
            End If

            'Load Location Data Here
            If OPT_Location_Inflow.Checked Then
                .Position = CLng(JunctionPositionEnum.Inflow)
            ElseIf OPT_Location_Outflow.Checked Then
                .Position = CLng(JunctionPositionEnum.Outflow)
            End If

            'Load Flow and Loss Data Here
            If Not String.IsNullOrEmpty(TXT_Flow.Text) Then
                .Flow = CSingle(TXT_Flow.Text, False, False)
                .FlowUnits = CMB_FlowUnits.Text
                .SlurryFlowType = CMB_FlowTypeSlurry.SelectedIndex
            Else
                .FlowType = ParameterData.FlowType
                .FlowUnits = "None"
            End If

            ' The loss value is always parsed, whatever else the form shows.
            .LossValue = CSingle(TXT_Loss.Text, False, False)

            ' Load_FlowData leaves this text blank for outflow junctions or when heat transfer is
            ' off, so saving in those cases resets the temperature to 0 with units "None".
            If Not String.IsNullOrEmpty(TXT_Temperature.Text) Then
                .Temperature = CSingle(TXT_Temperature.Text, False, False)
                .TemperatureUnits = CMB_TemperatureUnits.Text
            Else
                .Temperature = 0
                .TemperatureUnits = "None"
            End If

        End With

        'Load Optimization Data
        TransferOptimizationData()

        ' Transient data is transferred after the optimization flag.
        TransferTransientData()

        'Transfer design alert data
        With FormJctObj
            ' Alerts are rebuilt from scratch: each checked list item is added as version 2, and
            ' unchecked ones are dropped.
            .ClearAllDesignAlerts()
            For Each DesignAlertItem In LST_DesignAlerts.CheckedItems
                .AddDesignAlert(DesignAlertItem.Value, 2, objtypesEnum.objtypeJct)
            Next DesignAlertItem
        End With

        'Save Custom Data if in a custom form
        If EmptyString(FormJctObj.CustomName) = False Then
            ' TempCustom is built after every transfer above, so it reflects the edited values;
            ' the scenario data compares it with OriginalCustomData.
            TempCustom = FormJctObj.JFlowKnown.BuildJctTypeData(True)
            TempScenario = FormJctObj.JFlowKnown.BuildJctTypeScenarioData(3, 2, TempCustom, 0, 2, OriginalCustomData, 0, 0, TempSource, "", -1, 0, 0, 0)

            'Note edit related data could be null even if custom and data exist
            'Dont remove since it could be an edit screen
            If (FormUsage <> specwinUsageEnum.specwinUsageCustomJctEdit) Then
                ' Outside custom-junction editing, the non-custom fields are stripped before the
                ' null check.
                TempScenario = FormJctObj.JFlowKnown.RemoveNonCustomData(TempScenario)
            End If

            ' Any remaining non-null field means the data has diverged from the custom type, so
            ' the custom name is cleared to "None".
            If Not AreAllFieldsNull(TempScenario, 0) Then
                FormJctObj.CustomName = "None"
            End If
        End If

    End Sub
    ''' <summary>
    ''' While a spec window is opening, only pending messages are processed. Otherwise the status
    ''' list is updated when its tab is selected, and all three tab icons are refreshed.
    ''' </summary>
    Private Sub TAB_Specs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Specs.SelectedPageChanged

        'Stops infinite loop case involving edit grid
        If FORMWorkspace.OpeningSpecWindow Then
            System.Windows.Forms.Application.DoEvents()
        Else
            'Update status page if it is selected
            If TAB_Status.IsSelected Then Call UpdateStatusList()

            CheckTransientOnTab()
            CheckOptionalDataOnTab()
            CheckDesignAlertsOnTab()
        End If

    End Sub
    ''' <summary>
    ''' The tab shows icon 3 when at least one alert is checked and no icon (-1) when none is.
    ''' </summary>
    Private Sub CheckDesignAlertsOnTab()
        With TAB_DesignAlerts
            .Text = TAB_DesignAlerts.Text.Trim
            If LST_DesignAlerts.CheckedItems.Count > 0 Then
                .ImageIndex = 3
            Else
                .ImageIndex = -1
            End If
        End With
    End Sub

    Private Sub TXT_Flow_Leave_DEAD(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Flow.Leave

    End Sub
    ''' <summary>
    ''' Only the selected event's frame stays enabled, and the other is disabled.
    ''' </summary>
    Private Sub TAB_FirstEvent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_Event_FirstEvent.Click
        FRM_EventTab_FirstEvent.Enabled = True
        FRM_EventTab_SecondEvent.Enabled = False
    End Sub

    Private Sub TAB_SecondEvent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_Event_SecondEvent.Click
        FRM_EventTab_SecondEvent.Enabled = True
        FRM_EventTab_FirstEvent.Enabled = False
    End Sub

    ''' <summary>
    ''' Only the selected transient's frame stays enabled, and the other is disabled.
    ''' </summary>
    Private Sub TAB_FirstTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_TransientData_FirstTransient.Click
        FRM_TransientTab_FirstTransient.Enabled = True
        FRM_TransientTab_SecondTransient.Enabled = False
    End Sub

    Private Sub TAB_SecondTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_TransientData_SecondTransient.Click
        FRM_TransientTab_SecondTransient.Enabled = True
        FRM_TransientTab_FirstTransient.Enabled = False
    End Sub

    'Show Trans Grid Options
    Private Sub BTN_EditTransGrid_FirstTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_EditTransGrid_FirstTransient.Click
        ' Both edit buttons open the same mEditGrid menu, placed at the left edge of the clicked
        ' button and one button height below its top.
        mEditGrid.Show(sender, 0, CType(sender, System.Windows.Forms.Button).Height)
    End Sub

    Private Sub BTN_EditTransGrid_SecondTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_EditTransGrid_SecondTransient.Click
        mEditGrid.Show(sender, 0, CType(sender, System.Windows.Forms.Button).Height)
    End Sub
End Class
