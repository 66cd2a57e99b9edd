Option Strict Off
Option Explicit On

' The branch window's transient tabs (graph buttons, event parameter lists, transient grids, the
' event and transient data tabs and the start and absolute/relative transient options), its flow
' type and initial pressure options, icon size check box, cost options, pipe grid, undefined list,
' tab strip and flow box, as the other junction windows with the same controls (the assigned flow
' window first) have them.
Partial Class BranchForm

    Private Sub BTN_ShowGraph_FirstTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ShowGraph_FirstTransient.Click
        ' 0 is the first transient; the second transient button passes 1.
        UpdateTransGraph(0)
    End Sub

    Private Sub BTN_ShowGraph_SecondTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ShowGraph_SecondTransient.Click
        UpdateTransGraph(1)
    End Sub

    Private Sub CMB_EventParameter_FirstEvent_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_EventParameter_FirstEvent.SelectedIndexChanged
        ' SelectedIndex is -1 while the list is cleared or refilled; no fields are loaded then.
        If CMB_EventParameter_FirstEvent.SelectedIndex >= 0 Then
            LoadFieldsforEvent(CMB_EventParameter_FirstEvent.AFTListSelectedValue, FRM_EventTab_FirstEvent, Me, 0)
        End If
    End Sub

    Private Sub CMB_EventParameter_SecondEvent_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_EventParameter_SecondEvent.SelectedIndexChanged
        If CMB_EventParameter_SecondEvent.SelectedIndex >= 0 Then
            LoadFieldsforEvent(CMB_EventParameter_SecondEvent.AFTListSelectedValue, FRM_EventTab_SecondEvent, Me, 1)
        End If
    End Sub

    Private Sub GRD_TransientData_FirstTransient_BeforeEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_FirstTransient.BeforeEdit, GRD_TransientData_FirstTransient.StartEdit
        ' Column 0 never enters edit mode, whether the edit is asked for (BeforeEdit) or started
        ' (StartEdit); only columns 1 and up take values.
        If e.Col < 1 Then e.Cancel = True
    End Sub

    Private Sub GRD_TransientData_SecondTransient_BeforeEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_SecondTransient.BeforeEdit, GRD_TransientData_SecondTransient.StartEdit
        If e.Col < 1 Then e.Cancel = True
    End Sub

    Private Sub GRD_TransientData_FirstTransient_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_TransientData_FirstTransient.ValidateEdit
        e.Cancel = Not TransientEntryIsNumber(GRD_TransientData_FirstTransient.EditText)
    End Sub

    Private Sub GRD_TransientData_SecondTransient_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_TransientData_SecondTransient.ValidateEdit
        e.Cancel = Not TransientEntryIsNumber(GRD_TransientData_SecondTransient.EditText)
    End Sub

    ''' <summary>
    ''' A blank entry is accepted and leaves the cell empty; anything else must be a real number,
    ''' or the user is told so and the editor stays open.
    ''' </summary>
    Private Function TransientEntryIsNumber(ByVal EditText As String) As Boolean
        Dim val As Single = 0.0
        If (Not String.IsNullOrEmpty(EditText)) AndAlso (Not Single.TryParse(EditText, val)) Then
            ShowMessage("Only real numbers are allowed. Please enter a new value.", MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            Return False
        End If
        Return True
    End Function

    Private Sub TAB_Event_FirstEvent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_Event_FirstEvent.Click
        FRM_EventTab_FirstEvent.Enabled = True
        FRM_EventTab_SecondEvent.Enabled = False
    End Sub

    Private Sub TAB_Event_SecondEvent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_Event_SecondEvent.Click
        FRM_EventTab_FirstEvent.Enabled = False
        FRM_EventTab_SecondEvent.Enabled = True
    End Sub

    Private Sub TAB_TransientData_FirstTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_TransientData_FirstTransient.Click
        FRM_TransientTab_FirstTransient.Enabled = True
        FRM_TransientTab_SecondTransient.Enabled = False
    End Sub

    Private Sub TAB_TransientData_SecondTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TAB_TransientData_SecondTransient.Click
        FRM_TransientTab_FirstTransient.Enabled = False
        FRM_TransientTab_SecondTransient.Enabled = True
    End Sub

    Private Sub OPT_StartTransient_Time_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_StartTransient_Time.CheckedChanged
        ' Time start has no events, so the whole event tab control is hidden. PreviousType 0 makes
        ' the next event-based choice reload the event lists.
        TAB_Event.Visible = False
        TAB_TransientData_SecondTransient.TabVisible = False
        TAB_TransientData_FirstTransient.Text = "Transient"
        PreviousType = 0
        If HighlightOn <> 0 Then ToggleHighlightTwice()
    End Sub

    Private Sub OPT_StartTransient_Single_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_StartTransient_Single.CheckedChanged
        ' PreviousType codes: 0 time, 1 single, 2 dual cyclic, 3 dual sequential.
        If PreviousType <> 1 Then
            If PreviousType = 0 Then ShowFirstEvent()
            TAB_Event_FirstEvent.TabVisible = True
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
            ' With a single event the second tabs are hidden and the first tabs drop "First".
            TAB_Event_SecondEvent.TabVisible = False
            TAB_TransientData_SecondTransient.TabVisible = False
            TAB_TransientData_FirstTransient.Text = "Transient"
            TAB_Event_FirstEvent.Text = "Event"
            TAB_Event.Visible = True
        End If
        PreviousType = 1
        If HighlightOn <> 0 Then ToggleHighlightTwice()
    End Sub

    Private Sub OPT_StartTransient_DualCyclic_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_StartTransient_DualCyclic.CheckedChanged
        If PreviousType <> 2 Then ShowBothEvents()
        PreviousType = 2
        If HighlightOn <> 0 Then ToggleHighlightTwice()
    End Sub

    Private Sub OPT_StartTransient_DualSequential_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_StartTransient_DualSequential.CheckedChanged
        If PreviousType <> 3 Then ShowBothEvents()
        PreviousType = 3
        If HighlightOn <> 0 Then ToggleHighlightTwice()
    End Sub

    ''' <summary>The first event's frame is rebuilt with a fresh list of events.</summary>
    Private Sub ShowFirstEvent()
        HideAllControlsinFrame(Me, FRM_EventTab_FirstEvent)
        LoadEventsinCombo(CMB_EventParameter_FirstEvent)
        FRM_EventTab_FirstEvent.Visible = True
        CMB_EventParameter_FirstEvent.Visible = True
        LBL_EventParameter_FirstEvent.Visible = True
    End Sub

    ''' <summary>
    ''' Shows the tabs of both events and both transients for the dual start types. The first
    ''' event frame is rebuilt only when coming from time (0), the second from time or single;
    ''' switching between the two dual types keeps both events' fields.
    ''' </summary>
    Private Sub ShowBothEvents()
        If PreviousType = 0 Then ShowFirstEvent()
        If PreviousType <= 1 Then
            HideAllControlsinFrame(Me, FRM_EventTab_SecondEvent)
            LoadEventsinCombo(CMB_EventParameter_SecondEvent)
            FRM_EventTab_SecondEvent.Visible = True
            CMB_EventParameter_SecondEvent.Visible = True
            LBL_EventParameter_SecondEvent.Visible = True
        End If
        TAB_Event_FirstEvent.TabVisible = True
        TAB_Event.SelectedTab = TAB_Event_FirstEvent
        TAB_Event_SecondEvent.TabVisible = True
        TAB_TransientData_SecondTransient.TabVisible = True
        TAB_Event_FirstEvent.Text = "First Event"
        TAB_Event_SecondEvent.Text = "Second Event"
        TAB_TransientData_FirstTransient.Text = "First Transient"
        TAB_TransientData_SecondTransient.Text = "Second Transient"
        TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient
        TAB_Event.Visible = True
    End Sub

    Private Sub OPT_InitialPressure_Head_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_InitialPressure_Head.CheckedChanged
        ' 0 is passed by the head option and 1 by the pressure option.
        LoadInitialPressureUnits(0, CMB_InitialPressureUnits, False)
    End Sub

    Private Sub OPT_InitialPressure_Pressure_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_InitialPressure_Pressure.CheckedChanged
        LoadInitialPressureUnits(1, CMB_InitialPressureUnits, False)
    End Sub

    Private Sub CHK_DefaultIconSize_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CHK_DefaultIconSize.CheckStateChanged
        ' The size list is used only when the default size is not.
        LBL_IconSize.Enabled = Not CBoolean(ToSTR(CHK_DefaultIconSize.CheckState))
        CMB_IconSize.Enabled = LBL_IconSize.Enabled
        If CHK_DefaultIconSize.CheckState = System.Windows.Forms.CheckState.Unchecked Then
            Try
                CMB_IconSize.SelectedIndex = GetWSJctIconSizeIndex(WorkspacePref.JunctionIconSize)
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub OPT_IncludeCost_All_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_All.CheckedChanged
        SetCostControls(CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary)
    End Sub

    Private Sub OPT_IncludeCost_CostReportOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_CostReportOnly.CheckedChanged
        SetCostControls(CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary)
    End Sub

    Private Sub OPT_IncludeCost_DoNotInclude_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_DoNotInclude.CheckedChanged
        SetCostControls(False)
    End Sub

    ''' <summary>
    ''' The cost database controls are enabled only when costs are included and the cost data is
    ''' monetary; the sizing tab's mark follows whichever cost option is checked now.
    ''' </summary>
    Private Sub SetCostControls(ByVal CostDatabaseUsed As Boolean)
        LBL_CostDBDesc.Enabled = CostDatabaseUsed
        LST_CostsInfo.Enabled = CostDatabaseUsed
        BTN_SetJctCost.Enabled = CostDatabaseUsed
        If OPT_IncludeCost_DoNotInclude.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, -1, 0)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, 0, 1)
        ElseIf OPT_IncludeCost_All.Checked Then
            CheckOptimizationOnTab(TAB_Sizing, 1, 2)
        End If
    End Sub

    Private Sub GRD_PipeData_ValidateEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_PipeData.ValidateEdit
        Dim msg As String
        With GRD_PipeData
            If String.IsNullOrEmpty(.EditText) Then
                .EditText = "0"
            ElseIf Not IsNumeric(.EditText) Then
                msg = "Only real numbers are allowed for loss factors. Please enter a new loss factor."
                ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                eventArgs.Cancel = True
                Exit Sub
            ElseIf CSingle(.EditText, False, False) < 0 And (eventArgs.Col = 2 Or eventArgs.Col = 3) Then
                msg = "Loss factors cannot be negative. Please enter a new loss factor."
                ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                eventArgs.Cancel = True
                Exit Sub
            End If
        End With
        eventArgs.Cancel = False
    End Sub

    Private Sub LST_Undefined_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Undefined.SelectedIndexChanged
        ' Any selection is cleared at once, so the list is for display only.
        With LST_Undefined
            If .AFTList.Count > 0 Then .SelectedIndex = -1
        End With
    End Sub

    Private Sub TAB_Specs_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAB_Specs.SelectedPageChanged
        ' The design alerts tab's mark follows the alerts chosen.
        CheckDesignAlertsOnTab()
    End Sub

    Private Sub TXT_Flow_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Flow.Leave
        ' The flow is read when the data is stored; leaving the box checks nothing, as in the
        ' assigned flow window.
    End Sub

    Private Sub OPT_Temperature_Temperature_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Temperature_Temperature.CheckedChanged
        ' Unchecking also raises CheckedChanged; only the newly checked option sets the units.
        If OPT_Temperature_Temperature.Checked = False Then Exit Sub
        LBL_BoundaryTemperature.Text = "Source/Sin&k Temperature:"
        Load_Temperature_Units(CMB_BoundaryTemperatureUnits)
    End Sub

    Private Sub OPT_Temperature_Enthalpy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Temperature_Enthalpy.CheckedChanged
        If OPT_Temperature_Enthalpy.Checked = False Then Exit Sub
        LBL_BoundaryTemperature.Text = "Source/Sin&k Enthalpy:"
        Load_Enthalpy_Units(CMB_BoundaryTemperatureUnits)
    End Sub

    Private Sub OPT_Flow_Mass_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Flow_Mass.CheckedChanged
        ' As in the assigned flow window, the units list follows the flow type (1 mass, 0
        ' volumetric) and the transient grid headers follow the units. Unchecking also raises
        ' CheckedChanged; only the newly checked option loads its list.
        If OPT_Flow_Mass.Checked = False Then Exit Sub
        LoadFlowRateUnits(1, CMB_FlowUnits)
        LoadTransientGridHeaders()
    End Sub

    Private Sub OPT_Flow_Volumetric_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Flow_Volumetric.CheckedChanged
        If OPT_Flow_Volumetric.Checked = False Then Exit Sub
        LoadFlowRateUnits(0, CMB_FlowUnits)
        LoadTransientGridHeaders()
    End Sub

    Private Sub OPT_AbsoluteTransient_Absolute_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_AbsoluteTransient_Absolute.CheckedChanged
        ' The grid headers show the flow units for absolute values and a percent of the steady
        ' flow for relative ones.
        LoadTransientGridHeaders()
    End Sub

    Private Sub OPT_AbsoluteTransient_Relative_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_AbsoluteTransient_Relative.CheckedChanged
        LoadTransientGridHeaders()
    End Sub

End Class
