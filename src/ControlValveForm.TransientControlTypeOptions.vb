' Event handlers for the control valve form react to option buttons and buttons. The
' cost-inclusion options re-run CheckOptimizationOnTab on the sizing tab, and the transient-start
' options show or hide the event and transient tabs. Those tab changes depend on the PreviousType
' field, which records the last start mode. Control-type and valve-type options reload the unit
' lists and setpoint labels and then rebuild the transient grid headers, while loss-model options
' pass a model value to SetLossModelFields. Handlers share form state: LoadFlag skips reloads and
' clears during loading, HighlightOn triggers ToggleHighlightTwice, and EXE_Mode switches on On
' Error Resume Next.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports ArrowReports
Imports ArrowGlobal.LicenseNamespace
Imports DevExpress.Utils
Imports AFT.GridComboMappings

Partial Friend Class ControlValveForm
    Inherits System.Windows.Forms.Form

#Region " 1: Form Member Variables and Initialization"
#Region " A: Form Member Variables and Initialization"

#End Region
#End Region '#Region "1: Form Member Variables and Initialization"

#Region " 2: FORM EVENTS"

#Region " A: Form EVENTS"

    ''' <summary>
    ''' ListSelect changes the constraint selection first, so the count passed below is the new one.
    ''' Each cost option maps to a fixed argument pair: DoNotInclude gives (-1, 0), CostReportOnly
    ''' gives (0, 1) and All gives (1, 2). If no cost option is checked, nothing is re-checked. The
    ''' same chain is repeated in the three cost handlers below, so keep all four copies in step.
    ''' </summary>
    Private Sub BTN_SelectConstraint_None_Click(sender As Object, e As EventArgs) Handles BTN_SelectConstraint_None.Click
        Call ListSelect(0, LST_Constraints, True)
        If OPT_IncludeCost_DoNotInclude.Checked = True Then
            Call CheckOptimizationOnTab(Me.TAB_Sizing, -1, 0, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked = True Then
            Call CheckOptimizationOnTab(Me.TAB_Sizing, 0, 1, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_All.Checked = True Then
            Call CheckOptimizationOnTab(Me.TAB_Sizing, 1, 2, LST_Constraints.SelectedItems.Count)
        End If
    End Sub

    Private Sub BTN_ShowCVOpenPctGraph_Click(sender As Object, e As EventArgs) Handles BTN_ShowCVOpenPctGraph.Click

        ' Show a preview of the graph, based upon what is currently on the form and is not yet transfered into the pipe data structures.

        Call TransferOpenPctData()
        ' This is True once any data point's column-2 Y value exceeds GetSpecialOutputFlags(0,
        ' True). The loop stops at the first such point. With zero data points the loop does not
        ' run and the flag stays False.
        Dim bAddRows As Boolean = False
        With FormJctObj.JControlValve.OpenPctInfo
            For Index = 1 To .NumDataPoints
                ' Check for scem values
                If .YValue(Index, 2) > GetSpecialOutputFlags(0, True) Then
                    bAddRows = True
                    Exit For
                End If
            Next Index
        End With

        ' The Cv, None and K loss models all label the Y axis "Cv", and KvConstant labels it "Kv".
        ' With none of these four checked, no graph is shown.
        If OPT_Loss_Cv.Checked = True Or OPT_Loss_None.Checked = True Or OPT_Loss_K.Checked = True Then
            If bAddRows Then
                ' When the flag is set, the graph gets series count 2 with a header built from the
                ' current flow area unit text. Otherwise it gets 0 and empty strings, so only the
                ' open-percent curve is drawn.
                Dim strHdr As String = "Flow Area (" & CMB_FlowAreaUnits.Text & ")"
                CommonControls.DisplayQuickGraphData(Me, FormJctObj.JControlValve.OpenPctInfo, "Open Percent", "Cv", "Junction J" & ToSTR(FormJctObj.Number), 2, strHdr, "Cv", "Flow Area", , , , , )
            Else
                CommonControls.DisplayQuickGraphData(Me, FormJctObj.JControlValve.OpenPctInfo, "Open Percent", "Cv", "Junction J" & ToSTR(FormJctObj.Number), 0, "", "", "", , , , , )
            End If
        ElseIf OPT_Loss_KvConstant.Checked Then
            If bAddRows Then
                Dim strHdr As String = "Flow Area (" & CMB_FlowAreaUnits.Text & ")"
                CommonControls.DisplayQuickGraphData(Me, FormJctObj.JControlValve.OpenPctInfo, "Open Percent", "Kv", "Junction J" & ToSTR(FormJctObj.Number), 2, strHdr, "Kv", "Flow Area", , , , , )
            Else
                CommonControls.DisplayQuickGraphData(Me, FormJctObj.JControlValve.OpenPctInfo, "Open Percent", "Kv", "Junction J" & ToSTR(FormJctObj.Number), 0, "", "", "", , , , , )
            End If
        End If

    End Sub


#End Region
#Region " B: User Event Handlers that belong to Controls on this Form"
    ''' <summary>
    ''' The cost list, its label and the set-cost button are enabled only when the cost data type is
    ''' monetary. The same test is used by the CostReportOnly handler. CheckedChanged also fires on
    ''' the button being cleared, so the chain below reads whichever option is now checked rather
    ''' than assuming this one.
    ''' </summary>
    Private Sub OPT_IncludeCost_All_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_IncludeCost_All.CheckedChanged
        If Optimization.CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
            LBL_CostDBDesc.Enabled = True
            LST_CostsInfo.Enabled = True
            BTN_SetJctCost.Enabled = True
        Else
            LBL_CostDBDesc.Enabled = False
            LST_CostsInfo.Enabled = False
            BTN_SetJctCost.Enabled = False
        End If
        If OPT_IncludeCost_DoNotInclude.Checked = True Then
            Call CheckOptimizationOnTab(Me.TAB_Sizing, -1, 0, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked = True Then
            Call CheckOptimizationOnTab(Me.TAB_Sizing, 0, 1, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_All.Checked = True Then
            Call CheckOptimizationOnTab(Me.TAB_Sizing, 1, 2, LST_Constraints.SelectedItems.Count)
        End If
    End Sub

    Private Sub OPT_IncludeCost_CostReportOnly_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_IncludeCost_CostReportOnly.CheckedChanged
        If Optimization.CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
            LBL_CostDBDesc.Enabled = True
            LST_CostsInfo.Enabled = True
            BTN_SetJctCost.Enabled = True
        Else
            LBL_CostDBDesc.Enabled = False
            LST_CostsInfo.Enabled = False
            BTN_SetJctCost.Enabled = False
        End If
        If OPT_IncludeCost_DoNotInclude.Checked = True Then
            Call CheckOptimizationOnTab(Me.TAB_Sizing, -1, 0, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked = True Then
            Call CheckOptimizationOnTab(Me.TAB_Sizing, 0, 1, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_All.Checked = True Then
            Call CheckOptimizationOnTab(Me.TAB_Sizing, 1, 2, LST_Constraints.SelectedItems.Count)
        End If
    End Sub

    ''' <summary>
    ''' Choosing not to include costs disables the cost controls whatever the cost data type is.
    ''' </summary>
    Private Sub OPT_IncludeCost_DoNotInclude_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_IncludeCost_DoNotInclude.CheckedChanged
        LBL_CostDBDesc.Enabled = False
        LST_CostsInfo.Enabled = False
        BTN_SetJctCost.Enabled = False
        If OPT_IncludeCost_DoNotInclude.Checked = True Then
            Call CheckOptimizationOnTab(Me.TAB_Sizing, -1, 0, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked = True Then
            Call CheckOptimizationOnTab(Me.TAB_Sizing, 0, 1, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_All.Checked = True Then
            Call CheckOptimizationOnTab(Me.TAB_Sizing, 1, 2, LST_Constraints.SelectedItems.Count)
        End If
    End Sub


    ''' <summary>
    ''' Head passes 0 and Pressure passes 1 to LoadInitialPressureUnits. Neither handler tests
    ''' Checked, so each runs both for the button being checked and for the one being cleared.
    ''' </summary>
    Private Sub OPT_InitialPressure_Head_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_InitialPressure_Head.CheckedChanged
        Call LoadInitialPressureUnits(0, CMB_InitialPressureUnits, False)
    End Sub

    Private Sub OPT_InitialPressure_Pressure_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_InitialPressure_Pressure.CheckedChanged
        Call LoadInitialPressureUnits(1, CMB_InitialPressureUnits, False)
    End Sub


    ''' <summary>
    ''' Both optimize handlers set every control inside FRM_Linking and LBL_CVList to the same
    ''' enabled state: False here, True in the Optimize handler.
    ''' </summary>
    Private Sub OPT_Optimize_DoNotOptimize_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_Optimize_DoNotOptimize.CheckedChanged
        Dim Val As Boolean = False
        EnableControlsInContainer(Me, FRM_Linking, Val, False, True)
        LBL_CVList.Enabled = Val
        LBL_CVList.Enabled = Val
        ' Custom junctions are reloaded only after loading; during form load LoadFlag is True and
        ' the reload is skipped.
        If LoadFlag = False Then Call LoadCustomJcts()
    End Sub

    Private Sub OPT_Optimize_Optimize_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_Optimize_Optimize.CheckedChanged
        Dim Val As Boolean = True
        EnableControlsInContainer(Me, FRM_Linking, Val, False, True)
        LBL_CVList.Enabled = Val
        LBL_CVList.Enabled = Val
        If LoadFlag = False Then Call LoadCustomJcts()
    End Sub


    ''' <summary>
    ''' These handlers set PreviousType to 0 for time, 1 for single, 2 for dual cyclic and 3 for
    ''' dual sequential. Nothing is rebuilt if dual cyclic was already the mode.
    ''' </summary>
    Private Sub OPT_StartTransient_DualCyclic_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_StartTransient_DualCyclic.CheckedChanged
        If PreviousType <> 2 Then
            ' Only a time start (0) leaves the first event frame unbuilt, so it is rebuilt only in
            ' that case. Example: going from Single (1) to dual cyclic keeps the first frame and
            ' rebuilds only the second, because 1 <= 1.
            If PreviousType = 0 Then
                Call HideAllControlsinFrame(Me, FRM_EventTab_FirstEvent)
                Call LoadEventsinCombo(CMB_EventParameter_FirstEvent)
                FRM_EventTab_FirstEvent.Visible = True
                CMB_EventParameter_FirstEvent.Visible = True
                LBL_EventParameter_FirstEvent.Visible = True
            End If
            If PreviousType <= 1 Then
                Call HideAllControlsinFrame(Me, FRM_EventTab_SecondEvent)
                Call LoadEventsinCombo(CMB_EventParameter_SecondEvent)
                FRM_EventTab_SecondEvent.Visible = True
                CMB_EventParameter_SecondEvent.Visible = True
                LBL_EventParameter_SecondEvent.Visible = True
            End If
            TAB_Event_FirstEvent.TabVisible = True
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
            TAB_Event_SecondEvent.TabVisible = True
            TAB_ControlTransientData_SecondTransient.TabVisible = True
            ' Both dual modes label the tabs as first and second, while the single mode renames
            ' them to "Event" and "Transient".
            TAB_Event_FirstEvent.Text = "First Event"
            TAB_Event_SecondEvent.Text = "Second Event"
            TAB_ControlTransientData_FirstTransient.Text = "First Transient"
            TAB_ControlTransientData_SecondTransient.Text = "Second Transient"
            TAB_ControlTransientData.SelectedTab = TAB_ControlTransientData_FirstTransient
            TAB_Event.Visible = True
        End If
        ' PreviousType is set outside the If, so the highlight is toggled even when dual cyclic
        ' was already the mode.
        PreviousType = 2
        If HighlightOn Then Call ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' Dual sequential follows the same rebuild rules as dual cyclic and differs only in recording
    ''' PreviousType 3.
    ''' </summary>
    Private Sub OPT_StartTransient_DualSequential_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_StartTransient_DualSequential.CheckedChanged
        If PreviousType <> 3 Then
            If PreviousType = 0 Then
                Call HideAllControlsinFrame(Me, FRM_EventTab_FirstEvent)
                Call LoadEventsinCombo(CMB_EventParameter_FirstEvent)
                FRM_EventTab_FirstEvent.Visible = True
                CMB_EventParameter_FirstEvent.Visible = True
                LBL_EventParameter_FirstEvent.Visible = True
            End If
            If PreviousType <= 1 Then
                Call HideAllControlsinFrame(Me, FRM_EventTab_SecondEvent)
                Call LoadEventsinCombo(CMB_EventParameter_SecondEvent)
                FRM_EventTab_SecondEvent.Visible = True
                CMB_EventParameter_SecondEvent.Visible = True
                LBL_EventParameter_SecondEvent.Visible = True
            End If
            TAB_Event_FirstEvent.TabVisible = True
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
            TAB_Event_SecondEvent.TabVisible = True
            TAB_ControlTransientData_SecondTransient.TabVisible = True
            TAB_ControlTransientData_FirstTransient.Text = "First Transient"
            TAB_ControlTransientData_SecondTransient.Text = "Second Transient"
            TAB_Event_FirstEvent.Text = "First Event"
            TAB_Event_SecondEvent.Text = "Second Event"
            TAB_ControlTransientData.SelectedTab = TAB_ControlTransientData_FirstTransient
            TAB_Event.Visible = True
        End If
        PreviousType = 3
        If HighlightOn Then Call ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' Single hides the second event and second transient tabs but leaves their frames built.
    ''' Coming back to a dual mode from 1 rebuilds the second frame anyway, because 1 &lt;= 1.
    ''' </summary>
    Private Sub OPT_StartTransient_Single_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_StartTransient_Single.CheckedChanged
        If PreviousType <> 1 Then
            If PreviousType = 0 Then
                Call HideAllControlsinFrame(Me, FRM_EventTab_FirstEvent)
                Call LoadEventsinCombo(CMB_EventParameter_FirstEvent)
                FRM_EventTab_FirstEvent.Visible = True
                CMB_EventParameter_FirstEvent.Visible = True
                LBL_EventParameter_FirstEvent.Visible = True
            End If
            TAB_Event_FirstEvent.TabVisible = True
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
            TAB_Event_SecondEvent.TabVisible = False
            TAB_ControlTransientData_SecondTransient.TabVisible = False
            TAB_ControlTransientData_FirstTransient.Text = "Transient"
            TAB_Event_FirstEvent.Text = "Event"
            TAB_Event.Visible = True
            ' Here PreviousType and the highlight toggle sit inside the If, so re-entering Single
            ' while already single does nothing at all.
            PreviousType = 1
            If HighlightOn Then Call ToggleHighlightTwice()
        End If
    End Sub

    ''' <summary>
    ''' A time start hides the whole event tab control and leaves the event frames untouched.
    ''' Because PreviousType becomes 0, the next event-based mode rebuilds the first frame.
    ''' </summary>
    Private Sub OPT_StartTransient_Time_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_StartTransient_Time.CheckedChanged
        TAB_Event.Visible = False
        TAB_ControlTransientData_SecondTransient.TabVisible = False
        TAB_ControlTransientData_FirstTransient.Text = "Transient"
        PreviousType = 0
        If HighlightOn Then Call ToggleHighlightTwice()
    End Sub


    ''' <summary>
    ''' All four absolute/relative handlers only rebuild the transient grid headers, which
    ''' presumably depend on these option states.
    ''' </summary>
    Private Sub OPT_AbsoluteTransient_Absolute_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_AbsoluteTransient_Absolute.CheckedChanged
        LoadTransientGridHeaders()
    End Sub

    Private Sub OPT_AbsoluteTransient_Relative_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_AbsoluteTransient_Relative.CheckedChanged
        LoadTransientGridHeaders()
    End Sub

    Private Sub OPT_AbsoluteTransientFailure_Absolute_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_AbsoluteTransientFailure_Absolute.CheckedChanged
        LoadTransientGridHeaders()
    End Sub

    Private Sub OPT_AbsoluteTransientFailure_Relative_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_AbsoluteTransientFailure_Relative.CheckedChanged
        LoadTransientGridHeaders()
    End Sub


    ''' <summary>
    ''' The current unit text is saved before the list is reloaded, so SetListIndexToUnits can try
    ''' to reselect the same unit in the new list.
    ''' </summary>
    Private Sub OPT_OverrideType_Head_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_OverrideType_Head.CheckedChanged
        ' Errors are suppressed only when EXE_Mode is True; otherwise they propagate to the
        ' caller.
        If EXE_Mode Then On Error Resume Next
        Dim Str1 As String = CMB_OverrideUnits.Text
        Select Case CMB_OverrideFunction.AFTListSelectedValue
            ' Override functions 1 and 2 use length units and default the stagnation choice to
            ' Static when neither option is set. Function 3 uses volumetric flow units and does
            ' not reselect the saved unit. Any other value leaves the unit list as it is.
            Case 1, 2
                Call Load_Length_Units(CMB_OverrideUnits)
                Call SetListIndexToUnits(CMB_OverrideUnits, Str1)

                If OPT_OverrideStagnation_Stagnation.Checked = False And OPT_OverrideStagnation_Static.Checked = False Then
                    OPT_OverrideStagnation_Static.Checked = True
                End If
            Case 3
                Call Load_VolumetricFlowRate_Units(CMB_OverrideUnits)
        End Select

        If HighlightOn Then Call ToggleHighlightTwice()

        Call LoadTransientGridHeaders()
    End Sub

    ''' <summary>
    ''' This is the pressure counterpart: functions 1 and 2 get pressure units, and function 3 gets
    ''' mass flow units.
    ''' </summary>
    Private Sub OPT_OverrideType_Pressure_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_OverrideType_Pressure.CheckedChanged
        If EXE_Mode Then On Error Resume Next
        Dim Str1 As String = CMB_OverrideUnits.Text
        Select Case CMB_OverrideFunction.AFTListSelectedValue
            Case 1, 2
                Call Load_Pressure_Units(CMB_OverrideUnits)
                Call SetListIndexToUnits(CMB_OverrideUnits, Str1)
                If OPT_OverrideStagnation_Stagnation.Checked = False And OPT_OverrideStagnation_Static.Checked = False Then OPT_OverrideStagnation_Static.Checked = True
            Case 3
                Call Load_MassFlowRate_Units(CMB_OverrideUnits)
        End Select
        If HighlightOn Then Call ToggleHighlightTwice()
        Call LoadTransientGridHeaders()
    End Sub


    Private Sub OPT_ControlType_Head_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_ControlType_Head.CheckedChanged

        If EXE_Mode Then On Error Resume Next
        ' If no valve type option is checked, ValveType keeps the Integer default 0 and the
        ' handler treats the valve as PRV.
        Dim ValveType As Integer ' 0=PR, 1=PS, 2=FC, 3=PD
        Dim Str1 As String

        ' The custom-list check is skipped during form load.
        If LoadFlag = False Then Call ChkCustomVal(CMB_CustomList)

        If OPT_ValveType_PRV.Checked = True Then
            ValveType = 0
        ElseIf OPT_ValveType_PSV.Checked = True Then
            ValveType = 1
        ElseIf OPT_ValveType_FCV.Checked = True Then
            ValveType = 2
        ElseIf OPT_ValveType_PDCV.Checked = True Then
            ValveType = 3
        End If

        Str1 = CMB_ControlUnits.Text

        If OPT_ValveType_PRV.Checked = True Or OPT_ValveType_PSV.Checked = True Then Call UpdateStagnationSetpointRadioButtons()

        ' PRV, PSV and PDCV get length units, while FCV gets volumetric flow units, matching the
        ' relabelled Head option. The Static stagnation default applies only to PRV and PSV (0 and
        ' 1).
        If ValveType <= 1 Or ValveType = 3 Then
            Call Load_Length_Units(CMB_ControlUnits)
            Call SetListIndexToUnits(CMB_ControlUnits, Str1)
            If ValveType <= 1 Then
                If OPT_Stagnation_Stagnation.Checked = False And OPT_Stagnation_Static.Checked = False Then OPT_Stagnation_Static.Checked = True
            End If
        Else
            Call Load_VolumetricFlowRate_Units(CMB_ControlUnits)
        End If

        If HighlightOn = True Then Call ToggleHighlightTwice()

        Call LoadTransientGridHeaders()

        ' The PDCV label is set after the grid headers are rebuilt and only for PDCV; other valve
        ' types keep the label set elsewhere.
        If OPT_ValveType_PDCV.Checked = True Then
            LBL_Control.Text = "Head (HGL/EGL) Drop:"
        End If
    End Sub

    Private Sub OPT_ControlType_Pressure_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_ControlType_Pressure.CheckedChanged

        If EXE_Mode Then On Error Resume Next
        Dim ValveType As Integer ' 0=PR, 1=PS, 2=FC, 3=PD
        Dim Str1 As String

        If LoadFlag = False Then Call ChkCustomVal(CMB_CustomList)

        If OPT_ValveType_PRV.Checked = True Then
            ValveType = 0
        ElseIf OPT_ValveType_PSV.Checked = True Then
            ValveType = 1
        ElseIf OPT_ValveType_FCV.Checked = True Then
            ValveType = 2
        ElseIf OPT_ValveType_PDCV.Checked = True Then
            ValveType = 3
        End If

        Str1 = CMB_ControlUnits.Text

        If OPT_ValveType_PRV.Checked = True Or OPT_ValveType_PSV.Checked = True Then Call UpdateStagnationSetpointRadioButtons()

        ' Here PDCV gets pressure differential units, PRV and PSV get plain pressure units, and
        ' FCV gets mass flow units.
        If ValveType <= 1 Or ValveType = 3 Then
            If ValveType = 3 Then
                Call Load_PressureDifferential_Units(CMB_ControlUnits)
            Else
                Call Load_Pressure_Units(CMB_ControlUnits)
            End If
            Call SetListIndexToUnits(CMB_ControlUnits, Str1)
            If ValveType <= 1 Then
                If OPT_Stagnation_Stagnation.Checked = False And OPT_Stagnation_Static.Checked = False Then OPT_Stagnation_Static.Checked = True
            End If
        Else
            Call Load_MassFlowRate_Units(CMB_ControlUnits)
        End If

        If HighlightOn = True Then Call ToggleHighlightTwice()

        Call LoadTransientGridHeaders()

        If OPT_ValveType_PDCV.Checked = True Then
            LBL_Control.Text = "Pressure Drop:"
        End If
    End Sub


    ''' <summary>
    ''' The loss handlers act only when their button becomes checked, so the call for the button
    ''' being cleared does nothing. The Cv option maps to lossModelSpecific.
    ''' </summary>
    Private Sub OPT_Loss_Cv_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_Loss_Cv.CheckedChanged
        If EXE_Mode Then On Error Resume Next
        If OPT_Loss_Cv.Checked Then SetLossModelFields(lossModelEnum.lossModelSpecific)
    End Sub

    Private Sub OPT_Loss_K_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_Loss_K.CheckedChanged
        If EXE_Mode Then On Error Resume Next
        If OPT_Loss_K.Checked Then SetLossModelFields(lossModelEnum.lossModelKConstant)
    End Sub

    Private Sub OPT_Loss_None_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_Loss_None.CheckedChanged
        If EXE_Mode Then On Error Resume Next
        If OPT_Loss_None.Checked Then SetLossModelFields(lossModelEnum.lossModelNone)
    End Sub


    ''' <summary>
    ''' Switching to FCV does all its work only when the button becomes checked, not when it is
    ''' cleared.
    ''' </summary>
    Private Sub OPT_ValveType_FCV_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_ValveType_FCV.CheckedChanged

        If EXE_Mode Then On Error Resume Next

        If OPT_ValveType_FCV.Checked Then
            Dim StrToInsert As String
            Dim AlwaysControlState As Integer

            If LoadFlag = False Then Call ChkCustomVal(CMB_CustomList)
            ' The loss text and the always-control state are captured before the frames are
            ' re-enabled and written back afterwards. This keeps the user's values across the
            ' rearrangement.
            StrToInsert = TXT_Loss.Text.Trim()

            AlwaysControlState = CInt(CHK_AlwaysControl.CheckState)

            ' For FCV the two control-type options are relabelled as flows. Head now means
            ' volumetric flow and Pressure means mass flow, matching the units their handlers load
            ' when ValveType is 2.
            OPT_ControlType_Head.Text = "Volumetric Flow &Rate (at inlet)"
            OPT_ControlType_Pressure.Text = "Ma&ss Flow Rate"

            Call ClearOptions(FRM_Control)
            ' Once ClearOptions has run, setting Pressure to checked raises
            ' OPT_ControlType_Pressure_CheckedChanged if the state changes. With FCV checked, that
            ' handler loads mass flow units.
            OPT_ControlType_Pressure.Checked = True
            Call ArrangeSetpointFrame()
            LBL_Control.Text = "Flo&w Setpoint:"

            ' FCV disables the stagnation frame and the failure outlet frame. It enables the
            ' action, loss and open-percent frames.
            Call EnableControlsInContainer(Me, FRM_Stag, False)
            Call EnableControlsInContainer(Me, FRM_Action, True, , True)
            Call EnableControlsInContainer(Me, FRM_FailureOutlet, False, , True)
            Call EnableControlsInContainer(Me, FRM_Loss, True, , True)
            TXT_Loss.Text = StrToInsert

            Call EnableControlsInContainer(Me, FRM_OpenPct, True, , True)

            CHK_AlwaysControl.CheckState = AlwaysControlState

            ' Perform twice so that no matter what, results in a valid index.
            CHK_DefaultFailure.CheckState = System.Windows.Forms.CheckState.Unchecked
            CHK_DefaultFailure.CheckState = System.Windows.Forms.CheckState.Checked
            ' Only FCV retitles the inlet failure frame to the insufficient-pressure wording.
            FRM_FailureInlet.Text = "Action If Insufficient Pressure"

            Call SetUpRateLimitsGrid()
            Call SetRateGridEditColors()

            FRM_Stag.Visible = False ' Put invisible last to avoid flashing

            ' The setpoint is cleared only on a user switch, so a value loaded into TXT_Control
            ' during form load survives.
            If LoadFlag = False Then
                TXT_Control.Text = ""
            End If

            ' Set focus to the setpoint text box if it is enabled and visible
            With TXT_Control
                ' Focus is given only if the box is both enabled and visible. Any existing text is
                ' fully selected so typing replaces it, and empty text gets no selection.
                If .Enabled And .Visible Then
                    .Focus()
                    If Not String.IsNullOrEmpty(.Text) Then
                        .SelectionStart = 0
                        .SelectionLength = .Text.Length
                    End If
                End If
            End With

            If HighlightOn Then Call ToggleHighlightTwice()

            ' Sets the appropriate labels for the Inlet and Outlet of the pipe
            Call SetConnectedPipeLabels()
            ' The grid headers are rebuilt last, after pipe labels and override functions, so they
            ' reflect the new valve type.
            Call LoadOverrideFunctions()
            Call LoadTransientGridHeaders()

        End If
    End Sub

    ''' <summary>
    ''' PDCV loads pressure differential units directly, whatever the control type. The label is
    ''' then chosen from the Head option.
    ''' </summary>
    Private Sub OPT_ValveType_PDCV_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_ValveType_PDCV.CheckedChanged

        If EXE_Mode Then On Error Resume Next

        If OPT_ValveType_PDCV.Checked Then
            Dim StrToInsert As String
            Dim AlwaysControlState As Integer

            If LoadFlag = False Then Call ChkCustomVal(CMB_CustomList)
            StrToInsert = TXT_Loss.Text.Trim()
            AlwaysControlState = CInt(CHK_AlwaysControl.CheckState)

            Call Load_PressureDifferential_Units(CMB_ControlUnits)

            Call ArrangeSetpointFrame()
            If OPT_ControlType_Head.Checked Then
                LBL_Control.Text = "Head (HGL/EGL) Drop:"
            Else
                LBL_Control.Text = "Pre&ssure Drop:"
            End If

            ' Checking None raises OPT_Loss_None_CheckedChanged, which applies lossModelNone. The
            ' loss frame is then disabled, so PDCV always runs with no loss model.
            OPT_Loss_None.Checked = True

            Call EnableControlsInContainer(Me, FRM_Stag, False)
            ' Unlike FCV, PDCV disables the action and loss frames and does not touch the failure
            ' outlet frame. It does not write the saved loss text back.
            Call EnableControlsInContainer(Me, FRM_Action, False, , True)
            Call EnableControlsInContainer(Me, FRM_Loss, False, , True)
            Call EnableControlsInContainer(Me, FRM_OpenPct, True, , True)

            CHK_AlwaysControl.CheckState = AlwaysControlState

            Call SetUpRateLimitsGrid()
            Call SetRateGridEditColors()

            FRM_Stag.Visible = False ' Put invisible last to avoid flashing

            ' The setpoint is cleared only on a user switch and kept during form load, as in the
            ' FCV handler.
            If LoadFlag = False Then
                TXT_Control.Text = ""
            End If

            ' Set focus to the setpoint text box if it is enabled and visible
            With TXT_Control
                If .Enabled And .Visible Then
                    .Focus()
                    If Not String.IsNullOrEmpty(.Text) Then
                        .SelectionStart = 0
                        .SelectionLength = .Text.Length
                    End If
                End If
            End With

            If HighlightOn Then Call ToggleHighlightTwice()

            ' Sets the appropriate labels for the Inlet and Outlet of the pipe
            Call SetConnectedPipeLabels()
            ' The header rebuild again comes after the override functions are reloaded, so the
            ' headers match PDCV.
            Call LoadOverrideFunctions()
            Call LoadTransientGridHeaders()

        End If

    End Sub

#End Region '#Region " B: User Event Handlers that belong to Controls on this Form"


#End Region

End Class
