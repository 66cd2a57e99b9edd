' Handles the flow junction window's events for its two transient data grids, its links to
' connected pipes, its flow, pressure, location, cost and transient-start options, and its design
' alert list. Both transient grids share one right-click menu, mEditGrid, and the menu's click
' handler works on whichever grid is visible. The start-transient options form a small state
' machine in PreviousType: 0 time, 1 single, 2 dual cyclic, 3 dual sequential. Each switch
' rebuilds only the event tabs that the previous mode lacked. The event tabs and transient data
' tabs are kept paired, so selecting one selects its match. Option Compare Text makes every string
' comparison here case-insensitive, including the "None" checks on the pipe labels.
Option Compare Text
Option Explicit On

Partial Friend Class FlowJctForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm, JUNCTION.iCommonJunctionTransientform

    ''' <summary>
    ''' Runs the command picked from the shared grid menu. Both grids open the same menu, so the
    ''' target grid is found by visibility rather than from the sender: when the first grid is
    ''' hidden, the second is assumed to be the one on screen.
    ''' </summary>
    Private Sub mEditGrid_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mEditGrid.ItemClicked

        Me.Cursor = Cursors.WaitCursor

        'grab a reference to the datagrid that is visible
        Dim grdTrans As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        If GRD_TransientData_FirstTransient.Visible Then
            grdTrans = GRD_TransientData_FirstTransient
        Else
            grdTrans = GRD_TransientData_SecondTransient
        End If

        ' Hide the menu that was shown.
        ' Operations will be performed on this datagrid
        mEditGrid.Hide()

        Select Case e.ClickedItem.Name

            Case mPaste.Name
                SpecWindowPasteMultipliers(grdTrans)

            Case mClear.Name
                ' Clearing content removes the header text along with the data, so the headers are
                ' rebuilt right after.
                grdTrans.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
                LoadTransientGridHeaders()

            Case mImport.Name
                Dim file_type As Integer
                ' A file type of 0 makes the import ask the user for the format instead of
                ' assuming one.
                file_type = 0   'let user choose
                SpecWindowImportMultipliers(grdTrans, file_type)

            Case mCopy.Name
                ' Copies untransposed and without headers.
                Dim copy_xpose As Boolean = False, withHeaders As Boolean = False
                SpecWindowCopyMultipliers(grdTrans, copy_xpose, withHeaders)

            Case mAddTime.Name
                SpecWindowAddTimeOffset(grdTrans, Me)

            Case mChangeMaxDataPoints.Name
                ChangeMaxAllowedDataPoints(grdTrans, Me)
        End Select

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Double-clicking a connected pipe number jumps to that pipe. The label holds the pipe's
    ''' number as shown to the user, and PipeIndexFromTag turns it into an internal index. The jump
    ''' button's handler is then called directly, so it runs the same jump path as a real click.
    ''' Because of Option Compare Text, "none" or "NONE" also stops the jump.
    ''' </summary>
    Private Sub LBL_ConnectedPipe_Downstream_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBL_ConnectedPipe_Downstream.DoubleClick
        ' Make sure there is a downstream pipe available to jump to
        If LBL_ConnectedPipe_Downstream.Text = "None" Then Return

        ' initialize the pipe index variable with a number in a string
        Me.JumpToPipeIndex = PipeIndexFromTag(CInteger(LBL_ConnectedPipe_Downstream.Text, False))

        ' press the jump to button
        BTN_Jump_Click(BTN_Jump, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Same as the downstream handler, for the upstream pipe. The label text is the pipe number, it
    ''' is mapped to an index, and the jump button handler is reused.
    ''' </summary>
    Private Sub LBL_ConnectedPipe_Upstream_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LBL_ConnectedPipe_Upstream.DoubleClick
        ' Make sure there is an upstream pipe available to jump to
        If LBL_ConnectedPipe_Upstream.Text = "None" Then Return

        ' initialize the pipe index variable with a number in a string
        Me.JumpToPipeIndex = PipeIndexFromTag(CInteger(LBL_ConnectedPipe_Upstream.Text, False))

        ' press the jump to button
        BTN_Jump_Click(BTN_Jump, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' The guard skips a cleared selection (SelectedIndex -1), which also raises this event. The
    ''' last argument, 0, marks the fields as belonging to the first event frame.
    ''' </summary>
    Private Sub CMB_EventParameter_FirstEvent_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_EventParameter_FirstEvent.SelectedIndexChanged

        If CMB_EventParameter_FirstEvent.SelectedIndex >= 0 Then
            LoadFieldsforEvent(CMB_EventParameter_FirstEvent.AFTListSelectedValue, FRM_EventTab_FirstEvent, Me, 0)
        End If
    End Sub

    ''' <summary>
    ''' Same as the first-event handler, but it fills the second event frame and passes 1 as the
    ''' event number.
    ''' </summary>
    Private Sub CMB_EventParameter_SecondEvent_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CMB_EventParameter_SecondEvent.SelectedIndexChanged

        If CMB_EventParameter_SecondEvent.SelectedIndex >= 0 Then
            LoadFieldsforEvent(CMB_EventParameter_SecondEvent.AFTListSelectedValue, FRM_EventTab_SecondEvent, Me, 1)
        End If
    End Sub

    Private Sub BTN_ShowGraph_FirstTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ShowGraph_FirstTransient.Click
        ' 0 selects the first transient's data; the second-transient button passes 1.
        UpdateTransGraph(0)
    End Sub

    Private Sub BTN_ShowGraph_SecondTransient_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_ShowGraph_SecondTransient.Click
        UpdateTransGraph(1)
    End Sub

    ''' <summary>
    ''' Column 0 cannot be edited. Any column below 1, including -1, cancels the edit before the
    ''' editor opens.
    ''' </summary>
    Private Sub GRD_TransientData_FirstTransient_BeforeEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_FirstTransient.BeforeEdit
        If e.Col < 1 Then
            e.Cancel = True
        End If
    End Sub

    Private Sub GRD_TransientData_SecondTransient_BeforeEdit(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_SecondTransient.BeforeEdit
        If e.Col < 1 Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Ctrl+V while a cell is in edit mode pastes the clipboard into the whole grid. Focus first
    ''' moves to the grid's edit button, taking it away from the cell editor, before the grid-wide
    ''' paste runs. VB's And evaluates both comparisons, and both must hold.
    ''' </summary>
    Private Sub GRD_TransientData_FirstTransient_KeyDownEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_TransientData_FirstTransient.KeyDownEdit
        If e.Modifiers = Keys.Control And e.KeyCode = Keys.V Then
            BTN_EditTransGrid_FirstTransient.Focus()
            SpecWindowPasteMultipliers(GRD_TransientData_FirstTransient)
        End If
    End Sub

    ''' <summary>
    ''' Rejects cell text that does not parse as a Single, keeping the editor open with a warning.
    ''' Empty text passes, but whitespace-only text such as "  " fails TryParse and is rejected.
    ''' "1.5e3" is accepted.
    ''' </summary>
    Private Sub GRD_TransientData_FirstTransient_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_TransientData_FirstTransient.ValidateEdit
        With GRD_TransientData_FirstTransient
            Dim val As Single = 0.0
            If (Not String.IsNullOrEmpty(.EditText)) AndAlso (Not Single.TryParse(.EditText, val)) Then
                ShowMessage("Only real numbers are allowed. Please enter a new value.", MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                e.Cancel = True
            Else
                e.Cancel = False
            End If
        End With
    End Sub

    ''' <summary>
    ''' The second grid's copy of the Ctrl+V handling. Focus moves to its own edit button, then the
    ''' grid-wide paste runs.
    ''' </summary>
    Private Sub GRD_TransientData_SecondTransient_KeyDownEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_TransientData_SecondTransient.KeyDownEdit
        If e.Modifiers = Keys.Control And e.KeyCode = Keys.V Then
            BTN_EditTransGrid_SecondTransient.Focus()
            SpecWindowPasteMultipliers(GRD_TransientData_SecondTransient)
        End If
    End Sub
    ''' <summary>
    ''' IsNullOrWhiteSpace lets empty and whitespace-only text through. Any other text must parse as
    ''' a Single, otherwise a warning is shown and the edit is cancelled.
    ''' </summary>
    Private Sub GRD_TransientData_SecondTransient_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_TransientData_SecondTransient.ValidateEdit
        With GRD_TransientData_SecondTransient
            Dim val As Single = 0.0
            If (Not String.IsNullOrWhiteSpace(.EditText)) AndAlso (Not Single.TryParse(.EditText, val)) Then
                ShowMessage("Only real numbers are allowed. Please enter a new value.", MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                e.Cancel = True
            Else
                e.Cancel = False
            End If
        End With
    End Sub

    ''' <summary>
    ''' Switching between absolute and relative values changes the grid column headers, so they are
    ''' reloaded.
    ''' </summary>
    Private Sub OPT_AbsoluteTransient_Absolute_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_AbsoluteTransient_Absolute.CheckedChanged
        LoadTransientGridHeaders()
    End Sub

    Private Sub OPT_AbsoluteTransient_Relative_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_AbsoluteTransient_Relative.CheckedChanged
        LoadTransientGridHeaders()
    End Sub

    ''' <summary>
    ''' The flow basis sets which units the unit combo lists and the grid headers. The custom-value
    ''' check is skipped while LoadFlag is set, during loading.
    ''' </summary>
    Private Sub OPT_Flow_Mass_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Flow_Mass.CheckedChanged
        If Not LoadFlag Then ChkCustomVal(CMB_CustomList)
        ' In EXE_Mode, errors from this line onward are skipped, covering the unit load and header
        ' reload but not the custom-value check above. In any other mode they propagate.
        If EXE_Mode Then On Error Resume Next
        Load_MassFlowRate_Units(CMB_FlowUnits)
        LoadTransientGridHeaders()
    End Sub

    ''' <summary>
    ''' Volumetric counterpart of the mass flow handler, with the same LoadFlag and EXE_Mode
    ''' handling.
    ''' </summary>
    Private Sub OPT_Flow_Volumetric_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Flow_Volumetric.CheckedChanged
        If Not LoadFlag Then ChkCustomVal(CMB_CustomList)
        If EXE_Mode Then On Error Resume Next
        Load_VolumetricFlowRate_Units(CMB_FlowUnits)
        LoadTransientGridHeaders()
    End Sub

    ''' <summary>
    ''' The cost database controls are enabled only when the cost data is monetary. A radio button
    ''' raises CheckedChanged both when it is set and when it is cleared, so this can run more than
    ''' once per switch. The optimization check is therefore chosen from the Checked states, not
    ''' from the sender. Do not include maps to (-1, 0, 0), report only to (0, 1, 0) and all to (1,
    ''' 2, 0).
    ''' </summary>
    Private Sub OPT_IncludeCost_All_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_All.CheckedChanged

        If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
            LBL_CostDBDesc.Enabled = True
            LST_CostsInfo.Enabled = True
            BTN_SetJctCost.Enabled = True
        Else
            LBL_CostDBDesc.Enabled = False
            LST_CostsInfo.Enabled = False
            BTN_SetJctCost.Enabled = False
        End If

        If OPT_IncludeCost_DoNotInclude.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, -1, 0, 0)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, 0, 1, 0)
        ElseIf OPT_IncludeCost_All.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, 1, 2, 0)
        End If
    End Sub

    ''' <summary>
    ''' Identical to the include-all handler, so either option's event gives the same enabling and
    ''' the same optimization check for the current choice.
    ''' </summary>
    Private Sub OPT_IncludeCost_CostReportOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_CostReportOnly.CheckedChanged

        If CostSettings.CostDataType = optobjCategoryEnum.optobjCatMonetary Then
            LBL_CostDBDesc.Enabled = True
            LST_CostsInfo.Enabled = True
            BTN_SetJctCost.Enabled = True
        Else
            LBL_CostDBDesc.Enabled = False
            LST_CostsInfo.Enabled = False
            BTN_SetJctCost.Enabled = False
        End If

        If OPT_IncludeCost_DoNotInclude.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, -1, 0, 0)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, 0, 1, 0)
        ElseIf OPT_IncludeCost_All.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, 1, 2, 0)
        End If
    End Sub

    ''' <summary>
    ''' Always disables the cost database controls, whatever the cost data type. It then runs the
    ''' same Checked-state chain as the other two cost options.
    ''' </summary>
    Private Sub OPT_IncludeCost_DoNotInclude_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_DoNotInclude.CheckedChanged

        LBL_CostDBDesc.Enabled = False
        LST_CostsInfo.Enabled = False
        BTN_SetJctCost.Enabled = False

        If OPT_IncludeCost_DoNotInclude.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, -1, 0, 0)

        ElseIf OPT_IncludeCost_CostReportOnly.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, 0, 1, 0)

        ElseIf OPT_IncludeCost_All.Checked = True Then
            CheckOptimizationOnTab(TAB_Sizing, 1, 2, 0)

        End If
    End Sub

    ''' <summary>
    ''' 0 loads head units into the initial pressure unit combo; the pressure option passes 1.
    ''' </summary>
    Private Sub OPT_InitialPressure_Head_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_InitialPressure_Head.CheckedChanged
        LoadInitialPressureUnits(0, CMB_InitialPressureUnits, False)
    End Sub

    Private Sub OPT_InitialPressure_Pressure_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_InitialPressure_Pressure.CheckedChanged
        LoadInitialPressureUnits(1, CMB_InitialPressureUnits, False)
    End Sub

    ''' <summary>
    ''' Updates the connected pipe labels for the new location, then enables temperature entry. The
    ''' highlight is refreshed only when HighlightOn is exactly -1.
    ''' </summary>
    Private Sub OPT_Location_Inflow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Location_Inflow.CheckedChanged

        SetConnectedPipeLabels()

        If Not LoadFlag Then ChkCustomVal(CMB_CustomList)

        ' Temperature is INFLOW property
        ' as is heat loss/add

        LBL_Temperature.Enabled = True

        LBL_Static.Enabled = True

        EnableTextBox(TXT_Temperature, True, False, False)
        CMB_TemperatureUnits.Enabled = True

        If HighlightOn = -1 Then
            ToggleHighlightTwice()
        End If

    End Sub

    ''' <summary>
    ''' Mirror of the inflow handler. It disables the temperature label, text box and units and uses
    ''' the same HighlightOn = -1 condition.
    ''' </summary>
    Private Sub OPT_Location_Outflow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_Location_Outflow.CheckedChanged

        SetConnectedPipeLabels()

        If Not LoadFlag Then ChkCustomVal(CMB_CustomList)

        LBL_Temperature.Enabled = False

        LBL_Static.Enabled = False

        EnableTextBox(TXT_Temperature, False, True, True)
        CMB_TemperatureUnits.Enabled = False

        If HighlightOn = -1 Then
            ToggleHighlightTwice()
        End If
    End Sub

    Private Sub OPT_ReferencePressure_Head_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ReferencePressure_Head.CheckedChanged

    End Sub

    Private Sub OPT_ReferencePressure_Pressure_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_ReferencePressure_Pressure.CheckedChanged

    End Sub

    ''' <summary>
    ''' Dual cyclic mode, state 2, needs both event tabs and both transient tabs. Only what the
    ''' previous mode lacked is rebuilt. From 0 (time) both event frames are cleared and their
    ''' combos reloaded. From 1 (single) only the second is rebuilt. From 3 (dual sequential)
    ''' neither is, so their settings survive.
    ''' </summary>
    Private Sub OPT_StartTransient_DualCyclic_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_StartTransient_DualCyclic.CheckedChanged
        If PreviousType <> 2 Then ' 2 for dual cyclic

            ' reload the first event and second event combos
            If PreviousType = 0 Then
                HideAllControlsinFrame(Me, FRM_EventTab_FirstEvent)
                LoadEventsinCombo(CMB_EventParameter_FirstEvent)
                FRM_EventTab_FirstEvent.Visible = True
                CMB_EventParameter_FirstEvent.Visible = True
                LBL_EventParameter_FirstEvent.Visible = True
            End If

            ' Covers both 0 and 1, since neither time nor single mode shows a second event.
            If PreviousType <= 1 Then
                HideAllControlsinFrame(Me, FRM_EventTab_SecondEvent)
                LoadEventsinCombo(CMB_EventParameter_SecondEvent)
                FRM_EventTab_SecondEvent.Visible = True
                CMB_EventParameter_SecondEvent.Visible = True
                LBL_EventParameter_SecondEvent.Visible = True
            End If

            ' if this is not set to true either, the page's data does not show on 
            ' the grid which makes the page inoperable
            TAB_Event_FirstEvent.TabVisible = True
            ' The first event tab is selected before the second is shown, so each switch opens on
            ' the first event.
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
            TAB_Event_SecondEvent.TabVisible = True
            TAB_TransientData_SecondTransient.TabVisible = True


            ' set the text of the tab controls
            TAB_Event_FirstEvent.Text = "First Event"
            TAB_Event_SecondEvent.Text = "Second Event"
            TAB_TransientData_FirstTransient.Text = "First Transient"
            TAB_TransientData_SecondTransient.Text = "Second Transient"
            TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient

            ' tab control visibility
            TAB_Event.Visible = True


        End If
        ' Recorded after the rebuild so the next mode switch can tell what is already on screen.
        ' The highlight is refreshed for any nonzero HighlightOn, unlike the location handlers.
        PreviousType = 2
        If HighlightOn <> 0 Then ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' Dual sequential mode, state 3, uses the same rebuild rules as dual cyclic. Moving between 2
    ''' and 3 reloads nothing; only the tab texts and selections are reset.
    ''' </summary>
    Private Sub OPT_StartTransient_DualSequential_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_StartTransient_DualSequential.CheckedChanged
        If PreviousType <> 3 Then ' 3 for dual sequential

            ' reload the first event and second event combos
            If PreviousType = 0 Then
                HideAllControlsinFrame(Me, FRM_EventTab_FirstEvent)
                LoadEventsinCombo(CMB_EventParameter_FirstEvent)
                FRM_EventTab_FirstEvent.Visible = True
                CMB_EventParameter_FirstEvent.Visible = True
                LBL_EventParameter_FirstEvent.Visible = True
            End If

            If PreviousType <= 1 Then
                HideAllControlsinFrame(Me, FRM_EventTab_SecondEvent)
                LoadEventsinCombo(CMB_EventParameter_SecondEvent)
                FRM_EventTab_SecondEvent.Visible = True
                CMB_EventParameter_SecondEvent.Visible = True
                LBL_EventParameter_SecondEvent.Visible = True
            End If

            ' if this is not set to true either, the page's data does not show on 
            ' the grid which makes the page inoperable
            TAB_Event_FirstEvent.TabVisible = True
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
            TAB_Event_SecondEvent.TabVisible = True
            TAB_TransientData_SecondTransient.TabVisible = True

            ' set the text of the tab controls
            TAB_TransientData_FirstTransient.Text = "First Transient"
            TAB_TransientData_SecondTransient.Text = "Second Transient"
            TAB_Event_FirstEvent.Text = "First Event"
            TAB_Event_SecondEvent.Text = "Second Event"
            TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient

            ' tab control visibility
            TAB_Event.Visible = True

        End If
        ' Stores 3 so a later switch to dual cyclic skips both reloads.
        PreviousType = 3
        If HighlightOn <> 0 Then ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' Single event mode, state 1, rebuilds the first event only when coming from time mode. From 2
    ''' or 3 it keeps the first event's settings and hides the second event and second transient
    ''' tabs.
    ''' </summary>
    Private Sub OPT_StartTransient_Single_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_StartTransient_Single.CheckedChanged
        If PreviousType <> 1 Then ' 1 for single

            If PreviousType = 0 Then
                HideAllControlsinFrame(Me, FRM_EventTab_FirstEvent)
                LoadEventsinCombo(CMB_EventParameter_FirstEvent)
                FRM_EventTab_FirstEvent.Visible = True
                CMB_EventParameter_FirstEvent.Visible = True
                LBL_EventParameter_FirstEvent.Visible = True
            End If

            ' if this is not set to true either, the page's data does not show on 
            ' the grid which makes the page inoperable
            TAB_Event_FirstEvent.TabVisible = True
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
            TAB_Event_SecondEvent.TabVisible = False
            TAB_TransientData_SecondTransient.TabVisible = False

            ' With one transient left, the remaining tabs drop their "First" prefix.
            TAB_TransientData_FirstTransient.Text = "Transient"
            TAB_Event_FirstEvent.Text = "Event"

            ' tab control visibility
            TAB_Event.Visible = True


        End If
        PreviousType = 1
        If HighlightOn <> 0 Then ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' Time mode, state 0, hides the whole event tab control and the second transient tab. Setting
    ''' PreviousType to 0 makes the next event-based mode reload the first event combo.
    ''' </summary>
    Private Sub OPT_StartTransient_Time_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_StartTransient_Time.CheckedChanged

        TAB_Event.Visible = False
        TAB_TransientData_SecondTransient.TabVisible = False
        TAB_TransientData_FirstTransient.Text = "Transient"
        PreviousType = 0
        If HighlightOn <> 0 Then ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' Right-clicking the downstream caption shows a data popup for the pipe number in the
    ''' connected-pipe label. When the text is not a number, such as "None", CInt throws and the
    ''' exception is swallowed, so no popup appears.
    ''' </summary>
    Private Sub LBL_DownstreamPipe_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_DownstreamPipe.MouseDown
        If e.Button = MouseButtons.Right Then
            Try
                Dim num As Integer = CInt(LBL_ConnectedPipe_Downstream.Text)
                globalToolTipShow(objtypesEnum.objtypePipe, num, LBL_ConnectedPipe_Downstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Hiding on right-button release means the popup stays only while the button is held down.
    ''' </summary>
    Private Sub LBL_DownstreamPipe_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_DownstreamPipe.MouseUp
        If e.Button = MouseButtons.Right Then
            globalToolTip.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Upstream version of the caption popup: it reads the upstream connected-pipe label, and
    ''' non-numeric text shows nothing.
    ''' </summary>
    Private Sub LBL_UpstreamPipe_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_UpstreamPipe.MouseDown
        If e.Button = MouseButtons.Right Then
            Try
                Dim num As Integer = CInt(LBL_ConnectedPipe_Upstream.Text)
                globalToolTipShow(objtypesEnum.objtypePipe, num, LBL_ConnectedPipe_Upstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub LBL_UpstreamPipe_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_UpstreamPipe.MouseUp
        If e.Button = MouseButtons.Right Then
            globalToolTip.Hide()
        End If
    End Sub

    ''' <summary>
    ''' The number label itself also opens the popup on right-click, with the same parse-or-ignore
    ''' rule.
    ''' </summary>
    Private Sub LBL_ConnectedPipe_Downstream_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseDown
        If e.Button = MouseButtons.Right Then
            Try
                Dim num As Integer = CInt(LBL_ConnectedPipe_Downstream.Text)
                globalToolTipShow(objtypesEnum.objtypePipe, num, LBL_ConnectedPipe_Downstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub LBL_ConnectedPipe_Downstream_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Downstream.MouseUp
        If e.Button = MouseButtons.Right Then
            globalToolTip.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Upstream number label popup, shown while the right button is down.
    ''' </summary>
    Private Sub LBL_ConnectedPipe_Upstream_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseDown
        If e.Button = MouseButtons.Right Then
            Try
                Dim num As Integer = CInt(LBL_ConnectedPipe_Upstream.Text)
                globalToolTipShow(objtypesEnum.objtypePipe, num, LBL_ConnectedPipe_Upstream, PopUpConstants.popupSelectData, False)
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub LBL_ConnectedPipe_Upstream_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles LBL_ConnectedPipe_Upstream.MouseUp
        If e.Button = MouseButtons.Right Then
            globalToolTip.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Fonts are applied first. The two build strings are taken from the junction object before any
    ''' edit on this form, so they record the junction as it was on entry. One is the full build and
    ''' the other the output-dependent build.
    ''' </summary>
    Private Sub FlowJctForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        SetFonts(Me)
        SuppressClearOutput = True
        Me.FullBuildStringUponFormEntry = CStr(FormJctObj.BuildData(False, False))
        Me.OutputDependentBuildStringUponEntry = CStr(FormJctObj.BuildData(False, True))

    End Sub

    ''' <summary>
    ''' A right-click opens the shared edit menu at the click point. Cancelling stops the grid from
    ''' handling the click, so the selection does not move.
    ''' </summary>
    Private Sub GRD_TransientData_FirstTransient_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_TransientData_FirstTransient.BeforeMouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            mEditGrid.Show(CType(sender, Control), e.X, e.Y)
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Attaches the same menu to the in-cell editor, so a right-click while editing shows the grid
    ''' commands instead of the editor's default menu.
    ''' </summary>
    Private Sub GRD_TransientData_FirstTransient_SetupEditor(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_FirstTransient.SetupEditor
        GRD_TransientData_FirstTransient.Editor.ContextMenuStrip = mEditGrid
    End Sub

    ''' <summary>
    ''' Second grid's right-click handling, opening the same shared menu and cancelling the grid's
    ''' own handling.
    ''' </summary>
    Private Sub GRD_TransientData_SecondTransient_BeforeMouseDown(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.BeforeMouseDownEventArgs) Handles GRD_TransientData_SecondTransient.BeforeMouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            mEditGrid.Show(CType(sender, Control), e.X, e.Y)
            e.Cancel = True
        End If
    End Sub

    Private Sub GRD_TransientData_SecondTransient_SetupEditor(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_SecondTransient.SetupEditor
        GRD_TransientData_SecondTransient.Editor.ContextMenuStrip = mEditGrid
    End Sub

    ''' <summary>
    ''' Keeps the transient data tabs in step with the event tabs. The first event pairs with the
    ''' first transient and the second with the second, and any other state falls back to the first.
    ''' </summary>
    Private Sub TAB_Event_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TAB_Event.Click

        If TAB_Event_FirstEvent.IsSelected Then
            TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient
        ElseIf TAB_Event_SecondEvent.IsSelected Then
            TAB_TransientData.SelectedTab = TAB_TransientData_SecondTransient
        Else
            TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient
        End If

    End Sub

    ''' <summary>
    ''' Reverse pairing of the event tab handler, so clicking either tab control selects the
    ''' matching tab in the other.
    ''' </summary>
    Private Sub TAB_TransientData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TAB_TransientData.Click
        If TAB_TransientData_FirstTransient.IsSelected Then
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
        ElseIf TAB_TransientData_SecondTransient.IsSelected Then
            TAB_Event.SelectedTab = TAB_Event_SecondEvent
        Else
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
        End If
    End Sub

    ' Enable/Disable design alerts in junction - not bothering with optimization for circ flow
    Private Sub LST_DesignAlerts_ItemCheck(sender As System.Object, e As System.Windows.Forms.ItemCheckEventArgs) Handles LST_DesignAlerts.ItemCheck
        ' ItemCheck fires before the item's state changes, so the new state is read from
        ' e.NewValue rather than from the list. CBool maps Unchecked (0) to False and both Checked
        ' (1) and Indeterminate (2) to True.
        If e.Index < 0 Then Exit Sub ' Ignore item add

        Dim globalId As Integer = CType(LST_DesignAlerts.Items(e.Index), AFTListItem).Value
        Dim SetID As Integer
        Dim Use As Boolean = CBool(e.NewValue)
        ' The list item's value is a global design alert id. Only a mapped index above 0 updates
        ' the current junction; anything else leaves its usage unchanged.
        SetID = DesignAlertMgr.GetDAIndexFromSetID(globalId)
        If SetID > 0 Then
            JctObj(CurrentJctIndex).UpdateDesignAlertUsage(SetID, Use)
        End If

        CheckDesignAlertsOnTab()
    End Sub

    Private Sub LST_DesignAlerts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LST_DesignAlerts.SelectedIndexChanged
        CheckDesignAlertsOnTab()
    End Sub

    ''' <summary>
    ''' Selects every design alert in the list, then refreshes the tab's design alert check.
    ''' </summary>
    Private Sub BTN_DAAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DAAll.Click
        ListSelect(-1, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()
    End Sub

    ''' <summary>
    ''' Clears the selection in the design alert list, then refreshes the tab's design alert check.
    ''' </summary>
    Private Sub BTN_DANone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_DANone.Click
        ListSelect(0, LST_DesignAlerts, True)
        CheckDesignAlertsOnTab()
    End Sub


End Class
