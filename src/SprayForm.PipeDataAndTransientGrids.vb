' Handles the pipe-data grid, the constraint and cost tabs, the flashing constants button, the
' form layout, and the two transient data grids with their event tabs. The start-transient radio
' buttons record the current mode in PreviousType: 0 for time, 1 for single, 2 for dual cyclic and
' 3 for dual sequential. Each mode handler uses the previous value to decide which event frames to
' rebuild. The flash timer reads ButtonFlashCount and TIM_ButtonFlash, which ButtonFlash sets up.
' Slot 2 of RowOnFocus and ColOnFocus is reset by the pipe-grid edit handlers.
Option Compare Text

#Region "Imports"
Imports System.Windows.Forms
Imports System.Drawing
Imports C1.Win.C1FlexGrid
#End Region

Partial Friend Class SprayForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm, JUNCTION.iSpecWinCurveData, JUNCTION.iCommonJunctionTransientform

    ''' <summary>
    ''' Shows the optimization dialog modally, then records which constraints are checked. It then
    ''' reloads the constraint list and re-checks the recorded names, so checks survive a reload
    ''' whose items may differ.
    ''' </summary>
    Private Sub BTN_Constraints_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constraints.Click
        Dim Index As Integer
        Dim NumSelected, tmp_int As Integer
        Dim Selected(1) As String

        ' When EXE_Mode is set, a runtime error in the rest of this handler is skipped and the
        ' next statement runs; otherwise errors propagate.
        If EXE_Mode Then On Error Resume Next
        Dim Optimize As New GeneralJunctionOptimizationForm
        Optimize.ShowDialog(Me)
        NumSelected = 0
        With LST_Constraints
            ' The names are captured before LoadConstraintList replaces the list; moving this loop
            ' after the reload would lose the user's checks.
            For Index = 0 To .AFTList.Count - 1
                If (.GetItemChecked(Index)) Then
                    NumSelected = NumSelected + 1
                    ' Grows the array by one slot per checked item, so names sit at indices 1 to
                    ' NumSelected and index 0 is never filled. With A and C checked, Selected ends
                    ' as {Nothing, "A", "C"}.
                    ReDim Preserve Selected(NumSelected)
                    Selected(NumSelected) = LST_Constraints.AFTList(Index).Name
                End If
            Next Index
        End With
        ' Rebuilds the list for this junction's type, which clears the previous check state; the
        ' loop below restores it by name.
        JctConstraints.LoadConstraintList(LST_Constraints, FormJctObj.JctType)

        'Set show all buttons enabled status
        BTN_SelectConstraint_All.Enabled = (LST_Constraints.AFTList.Count > 0)
        ' The three selection buttons are enabled only while the reloaded list has at least one
        ' item.
        BTN_SelectConstraint_None.Enabled = (LST_Constraints.AFTList.Count > 0)
        BTN_SelectConstraint_Invert.Enabled = (LST_Constraints.AFTList.Count > 0)

        ' With nothing checked before the reload, the button states above are still refreshed, but
        ' no reselection is needed.
        If NumSelected <= 0 Then Exit Sub

        For tmp_int = 1 To NumSelected
            ' Names no longer present after the reload are skipped, so only constraints that still
            ' exist are re-checked.
            If (ItemIsInList(LST_Constraints, Selected(tmp_int))) Then
                SelectItemInList(LST_Constraints, Selected(tmp_int), 0, True)
            End If
        Next tmp_int

    End Sub

    Private Sub BTN_SizingSummary_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SizingSummary.Click
        Dim DispSummary As New OptSummaryForm

        DispSummary.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Each tick toggles BTN_Constants between the Control colour and FlashColor, counting only the
    ''' switches to FlashColor. With NumFlashes = 3, ticks 1, 3 and 5 show the flash colour and
    ''' ticks 2 and 4 restore it. Tick 6 finds the count at 3, stops the timer and resets the
    ''' colour.
    ''' </summary>
    Private Sub TIM_ButtonFlash_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TIM_ButtonFlash.Tick
        Dim tmp_Button As Windows.Forms.Button
        tmp_Button = BTN_Constants
        ' While the button is hidden or disabled, or LoadFlag is set, ticks change nothing and the
        ' count does not advance, although the timer keeps running.
        If tmp_Button.Visible And tmp_Button.Enabled And Not LoadFlag Then
            If ButtonFlashCount < GeneralPref.NumFlashes Then
                'flash button
                If tmp_Button.BackColor = SystemColors.Control Then
                    ButtonFlashCount = ButtonFlashCount + 1
                    tmp_Button.BackColor = FlashColor
                Else
                    tmp_Button.BackColor = SystemColors.Control
                End If
            Else
                'turn timer off
                ButtonFlashCount = 0
                TIM_ButtonFlash.Enabled = False
                tmp_Button.BackColor = SystemColors.Control
            End If
        End If
        tmp_Button = Nothing
    End Sub

    ''' <summary>
    ''' Starts flashing only when State is True and the timer is idle; any other call stops the
    ''' timer and restores the Control colour. The count is reset on every call, so a restart begins
    ''' from zero flashes.
    ''' </summary>
    Private Sub ButtonFlash(ByRef State As Boolean)
        ' A NumFlashes of 0 turns flashing off entirely; even a stop request then returns here
        ' without touching the timer.
        If GeneralPref.NumFlashes = 0 Then Exit Sub
        ButtonFlashCount = 0

        With TIM_ButtonFlash
            If State = True And .Enabled = False Then
                ' One flash is an on tick plus an off tick, so each cycle takes 500 ms at this
                ' interval.
                .Interval = 250

                .Enabled = True
            Else
                .Enabled = False

                BTN_Constants.BackColor = Color.FromKnownColor(KnownColor.Control)
            End If
        End With

    End Sub

    Private Sub BTN_Constants_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_Constants.Leave
        ' Leaving the button passes False, which stops any flashing and resets the colour.
        ButtonFlash(False)
    End Sub

    Private Sub GRD_PipeData_SelChange(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles GRD_PipeData.SelChange
        If EXE_Mode Then On Error Resume Next

        ' A Popup value of -1 leaves the button's text and enabled state unchanged.
        If Popup = -1 Then Exit Sub

        'turn on the button for manipulating form if appropriate
        Select Case GRD_PipeData.Col
            ' Columns 2 and 3 share the K factor caption, and column 4 gets the elevation caption;
            ' any other column disables the button, so its click handler only runs for these
            ' columns.
            Case 2, 3
                BTN_MakePipesSame.Text = "Make All Pipes Same &K Factor"
                BTN_MakePipesSame.Enabled = True
            Case 4
                BTN_MakePipesSame.Text = "Ma&ke All Pipes Same Elevation"
                BTN_MakePipesSame.Enabled = True
            Case Else
                BTN_MakePipesSame.Enabled = False
        End Select
    End Sub

    Private Sub LST_Constraints_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles LST_Constraints.SelectedIndexChanged
        If OPT_IncludeCost_DoNotInclude.Checked = True Then
            Call CheckOptimizationOnTab(TAB_Sizing, -1, 0, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked = True Then
            Call CheckOptimizationOnTab(TAB_Sizing, 0, 1, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_All.Checked = True Then
            Call CheckOptimizationOnTab(TAB_Sizing, 1, 2, LST_Constraints.SelectedItems.Count)
        End If
    End Sub

    Private Sub BTN_MakePipesSame_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_MakePipesSame.Click
        Dim Index As Integer
        Dim NewValue As String
        With GRD_PipeData
            ' Columns 0 and 1 are never copied; this is the same boundary that BeforeEdit uses to
            ' block editing.
            If .Col < 2 Then Exit Sub

            'get the new value
            NewValue = .TextMatrix(.Row, .Col)
            'change all the data in the column
            For Index = 1 To .Rows - 1
                ' Writes rows 1 to Rows - 1 and never row 0, including the source row itself. For
                ' example, "10" at row 3 of column 4 is copied into column 4 of every data row.
                .TextMatrix(Index, .Col) = NewValue
            Next Index
        End With
    End Sub

    ''' <summary>
    ''' Clears slot 2 of the focus-tracking arrays once an edit in this grid finishes.
    ''' </summary>
    Private Sub GRD_PipeData_AfterEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PipeData.AfterEdit
        RowOnFocus(2) = 0
        ColOnFocus(2) = 0
    End Sub

    Private Sub GRD_PipeData_BeforeEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PipeData.BeforeEdit
        ' Cancelling here makes columns 0 and 1 read-only; the focus slot is cleared as well, just
        ' as after a completed edit.
        If eventArgs.Col < 2 Then
            ColOnFocus(2) = 0
            RowOnFocus(2) = 0
            eventArgs.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Hides controls this form does not use and restacks the remaining ones. From the exit valve
    ''' frame down, each Top is derived from the control above, so moving one control shifts the
    ''' rest. The tab set shown depends on XTSEnabled, on automated sizing and cost mode, and on
    ''' ComplexityLevel.
    ''' </summary>
    Private Sub ArrangeForm()

        SetFormStyles(Me, 0)

        OPT_Loss_KFireSprinkler.Visible = False
        OPT_BackPressureType_Head.Visible = False
        OPT_BackPressureType_Pressure.Visible = False
        LBL_SprinklerPer.Visible = False
        CMB_SprinklerPressureUnits.Visible = False
        CMB_SprinklerFlowUnits.Visible = False
        CMB_ElevDeltaUnits.Visible = False

        ' These fixed sizes close the gaps left by the hidden loss-model and back-pressure option
        ' buttons.
        FRM_LossModel.Height = 89
        OPT_Loss_ResistanceCurve.Top = 40
        BTN_Constants.Top = 60

        FRM_Geometry.Height = 89
        LBL_BackPressure.Top = 27
        TXT_BackPressure.Top = 27
        CMB_BackPressureUnits.Top = 27

        LBL_BackTemperature.Top = 50
        TXT_BackTemperature.Top = 50
        CMB_BackTemperatureUnits.Top = 50

        '---------------------------------------------'
        'Changes to Junction Form to create Spray Form
        '---------------------------------------------'
        FRM_ExitValve.Top = FRM_LossModel.Top + FRM_LossModel.Height + 5
        ' The frame ends 12 pixels below the back temperature box, which was placed at 50. With a
        ' box height of 20, the height is 50 + 20 + 12 = 82.
        FRM_ExitValve.Height = (TXT_BackTemperature.Top + TXT_BackTemperature.Height + 12)

        LBL_Loss.Top = FRM_ExitValve.Top + FRM_ExitValve.Height + 10
        ' The text box sits 8 pixels below the exit valve frame and its label 10 pixels below, so
        ' the label is drawn 2 pixels lower than the box.
        TXT_Loss.Top = FRM_ExitValve.Top + FRM_ExitValve.Height + 8

        LBL_FlowArea.Top = LBL_Loss.Top + LBL_Loss.Height + 6
        TXT_FlowArea.Top = TXT_Loss.Top + TXT_Loss.Height + 4
        CMB_FlowAreaUnits.Top = TXT_FlowArea.Top

        LBL_FlowArea.Top = LBL_Loss.Top + LBL_Loss.Height + 6
        TXT_FlowArea.Top = TXT_Loss.Top + TXT_Loss.Height + 4
        CMB_FlowAreaUnits.Top = TXT_FlowArea.Top

        ' The sparger row follows the flow area row with the same spacing: 6 pixels for labels and
        ' 4 for text boxes.
        LBL_Sparger.Top = LBL_FlowArea.Top + LBL_FlowArea.Height + 6
        TXT_SpargerHoles.Top = TXT_FlowArea.Top + TXT_FlowArea.Height + 4

        ' The restricted area frame is anchored to the sparger label, so it moves with any change
        ' made above it.
        FRM_RestrictedArea.Top = LBL_Sparger.Top + LBL_Sparger.Height + 4

        FRM_LossModel.Text = "Subsonic Loss Model"

        OPT_InitialPressure_Head.Visible = False
        OPT_InitialPressure_Pressure.Visible = False

        'assign the images to the event parameter tabs
        TAB_Event_FirstEvent.Image = My.Resources.aft16_Flag_Blue
        TAB_Event_SecondEvent.Image = My.Resources.aft16_Flag_Green
        TAB_TransientData_FirstTransient.Image = My.Resources.aft16_Flag_Blue
        TAB_TransientData_SecondTransient.Image = My.Resources.aft16_Flag_Green

        ' Without XTSEnabled, the whole transient tab is hidden, although its controls are still
        ' laid out.
        If XTSEnabled = False Then
            TAB_Transient.TabVisible = False
        End If

        'If cost isn't enabled, remove the sizing summary code
        If (Not IsAutomatedSizingUsedAny()) Then

            ' In full cost mode the sizing tab becomes a cost-report tab. Two options are left,
            ' the third is hidden, and the frame shrinks by 20 pixels to close its gap. In any
            ' other mode the tab is hidden.
            If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcFullCost Then
                TAB_Sizing.Text = "Cost"
                OPT_IncludeCost_DoNotInclude.Text = "Do Not Inclu&de Cost in &Report"
                OPT_IncludeCost_CostReportOnly.Text = "Include Cost in &Report"
                OPT_IncludeCost_All.Visible = False
                FRM_Sizing.Height -= 20
                FRM_Sizing.Text = "Cost Report"
            Else
                TAB_Sizing.TabVisible = False
            End If

            ' Hides the sizing and constraint controls, whichever cost mode applies; the cost list
            ' then shifts down 8 pixels and grows to 212 pixels, with the set-cost button kept 6
            ' pixels below it.
            LST_Constraints.Visible = False
            LBL_Constraints.Visible = False
            BTN_SizingSummary.Visible = False
            BTN_Constraints.Visible = False
            BTN_SelectConstraint_All.Visible = False
            BTN_SelectConstraint_None.Visible = False
            BTN_SelectConstraint_Invert.Visible = False

            LBL_CostDBDesc.Top = LBL_CostDBDesc.Top + 8
            LST_CostsInfo.Top = LST_CostsInfo.Top + 8
            LST_CostsInfo.Height = 212
            BTN_SetJctCost.Top = LST_CostsInfo.Top + LST_CostsInfo.Height + 6
        Else
            TAB_Sizing.TabVisible = False
        End If

        ' Sets one tab stop at 50 in the cost info list so that tab-separated text lines up in a
        ' column.
        Dim IDX As Integer = SetTabStopsInAFTListBox(LST_CostsInfo, New Integer() {50})


        ' At ComplexityLevel 100 or above, the design alerts and sizing tabs are hidden whatever
        ' the earlier branches chose. Initial temperature is hidden, and the initial pressure
        ' frame is given the display frame's height. The icon frame is moved to 7 pixels below it.
        If ComplexityLevel >= 100 Then
            TAB_DesignAlerts.TabVisible = False
            TAB_Sizing.TabVisible = False

            LBL_InitialTemperature.Visible = False
            TXT_InitialTemperature.Visible = False
            CMB_InitialTemperatureUnits.Visible = False

            TXT_InitialPressure.Top = TXT_InitialPressure.Top + 5
            CMB_InitialPressureUnits.Top = CMB_InitialPressureUnits.Top + 5
            FRM_InitialPressure.Height = FRM_Display.Height

            FRM_Design.Visible = False

            FRM_Icon.Top = FRM_InitialPressure.Top + FRM_InitialPressure.Height + 7
        End If

        ' Always opens the form on the first specifications tab.
        TAB_Specs.SelectedIndex = 0
    End Sub

    Private Sub GRD_TransientData_FirstTransient_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_FirstTransient.BeforeEdit
        ' Column 0 of the transient grid cannot be edited; every other column can.
        If e.Col < 1 Then
            e.Cancel = True
        End If
    End Sub

    Private Sub GRD_TransientData_SecondTransient_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_SecondTransient.BeforeEdit
        If e.Col < 1 Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Accepts an empty cell or any text that Double.TryParse can read under the current culture,
    ''' such as "12.5" or "-3E2". Text such as "abc" shows a warning and sets Cancel, which keeps
    ''' the editor open on that cell. The parsed value is discarded; the cell keeps the text as
    ''' typed.
    ''' </summary>
    Private Sub GRD_TransientData_FirstTransient_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_TransientData_FirstTransient.ValidateEdit
        Dim response As String

        With GRD_TransientData_FirstTransient
            If Not String.IsNullOrEmpty(.EditText) Then
                If Not Double.TryParse(.EditText, 0.0) Then
                    response = "Only real numbers are allowed. Please enter a new value."
                    ShowMessage(response, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                    Exit Sub
                End If
            End If

            ' Cancel is set to False explicitly, so an accepted value always ends the edit.
            e.Cancel = False
        End With

    End Sub

    ''' <summary>
    ''' Applies the same numeric rule to the second transient grid so that both grids accept the
    ''' same input.
    ''' </summary>
    Private Sub GRD_TransientData_SecondTransient_ValidateEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_TransientData_SecondTransient.ValidateEdit
        Dim response As String

        With GRD_TransientData_SecondTransient
            If Not String.IsNullOrEmpty(.EditText) Then
                If Not Double.TryParse(.EditText, 0.0) Then
                    response = "Only real numbers are allowed. Please enter a new value."
                    ShowMessage(response, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                    Exit Sub
                End If
            End If

            e.Cancel = False
        End With

    End Sub

    Private Sub BTN_EditTransGrid_FirstTransient_Click(sender As Object, e As EventArgs) Handles BTN_EditTransGrid_FirstTransient.Click
        ' Opens the edit menu under the clicked button: the y offset equals the button height, so
        ' the menu's top meets the button's bottom edge.
        mEditGrid.Show(sender, 0, CType(sender, Button).Height)
    End Sub

    Private Sub BTN_EditTransGrid_SecondTransient_Click(sender As Object, e As EventArgs) Handles BTN_EditTransGrid_SecondTransient.Click
        mEditGrid.Show(sender, 0, CType(sender, Button).Height)
    End Sub

    ''' <summary>
    ''' Chooses a transient grid, hides the menu, and then runs the action matching the clicked
    ''' item's Name. The wait cursor stays on while the chosen action runs.
    ''' </summary>
    Private Sub mEditGrid_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles mEditGrid.ItemClicked

        Me.Cursor = Cursors.WaitCursor

        'Get the relevant grid
        Dim activeGrid As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic

        ' A control on an unselected tab page reports Visible as False, so this picks the grid on
        ' the currently shown transient tab, falling back to the second grid.
        If GRD_TransientData_FirstTransient.Visible = True Then
            activeGrid = GRD_TransientData_FirstTransient
        Else
            activeGrid = GRD_TransientData_SecondTransient
        End If

        'Close the popup menu
        mEditGrid.Hide()

        'call the menu click handler
        Select Case e.ClickedItem.Name
            Case mPaste.Name
                SpecWindowPasteMultipliers(activeGrid)
            Case mClear.Name
                ' Clearing the content also wipes the header cells, which is why the headers are
                ' reloaded straight after.
                activeGrid.Clear(ClearFlags.Content)
                Me.LoadTransientGridHeaders()
            Case mImport.Name
                ' The second argument is 0 for this import; the other actions pass the grid with
                ' their own flags or with this form.
                SpecWindowImportMultipliers(activeGrid, 0)
            Case mCopy.Name
                SpecWindowCopyMultipliers(activeGrid, False, False)
            Case mAddTime.Name
                SpecWindowAddTimeOffset(activeGrid, Me)
            Case mChangeMaxDataPoints.Name
                ChangeMaxAllowedDataPoints(activeGrid, Me)
        End Select

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub BTN_ShowGraph_FirstTransient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_ShowGraph_FirstTransient.Click
        ' Index 0 graphs the first transient and index 1 the second, matching the event indices
        ' passed to LoadFieldsforEvent.
        UpdateTransGraph(0)
    End Sub

    Private Sub BTN_ShowGraph_SecondTransient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_ShowGraph_SecondTransient.Click
        UpdateTransGraph(1)
    End Sub

    Private Sub FRM_TransientTab_FirstTransient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FRM_TransientTab_FirstTransient.Click
        ' Clicking one transient frame enables it and disables the other, so only one of the pair
        ' accepts input at a time.
        FRM_TransientTab_FirstTransient.Enabled = True
        FRM_TransientTab_SecondTransient.Enabled = False
    End Sub

    Private Sub FRM_TransientTab_SecondTransient_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FRM_TransientTab_SecondTransient.Click
        FRM_TransientTab_FirstTransient.Enabled = False
        FRM_TransientTab_SecondTransient.Enabled = True
    End Sub

    Private Sub CMB_EventParameter_FirstEvent_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_EventParameter_FirstEvent.SelectedIndexChanged
        With CMB_EventParameter_FirstEvent
            ' A SelectedIndex of -1 means nothing is selected; the event frame is left as it is
            ' until a real parameter is chosen.
            If .SelectedIndex >= 0 Then
                LoadFieldsforEvent(CMB_EventParameter_FirstEvent.AFTListSelectedValue(), FRM_EventTab_FirstEvent, Me, 0)
            End If
        End With
    End Sub

    Private Sub CMB_EventParameter_SecondEvent_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_EventParameter_SecondEvent.SelectedIndexChanged
        With CMB_EventParameter_SecondEvent
            If .SelectedIndex >= 0 Then
                ' Loads the fields for the second event into its own frame, using event index 1.
                LoadFieldsforEvent(CMB_EventParameter_SecondEvent.AFTListSelectedValue(), FRM_EventTab_SecondEvent, Me, 1)
            End If
        End With
    End Sub

    Private Sub FRM_EventTab_FirstEvent_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FRM_EventTab_FirstEvent.Click
        ' The event frames follow the same rule as the transient frames: the clicked one is
        ' enabled and the other disabled.
        FRM_EventTab_FirstEvent.Enabled = True
        FRM_EventTab_SecondEvent.Enabled = False
    End Sub

    Private Sub FRM_EventTab_SecondEvent_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FRM_EventTab_SecondEvent.Click
        FRM_EventTab_FirstEvent.Enabled = False
        FRM_EventTab_SecondEvent.Enabled = True
    End Sub

    Private Sub BTN_SelectConstraint_All_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_All.Click
        ' Passes -1 to ListSelect for select all, and the invert and none buttons pass 1 and 0.
        ' Each then repeats the SelectedIndexChanged check so the sizing tab reflects the new
        ' selection count.
        ListSelect(-1, LST_Constraints, True)
        ' Each cost option maps to its own pair of arguments: (-1, 0), (0, 1) or (1, 2). If none
        ' of the options is checked, no check is made.
        If OPT_IncludeCost_DoNotInclude.Checked = True Then
            Call CheckOptimizationOnTab(TAB_Sizing, -1, 0, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked = True Then
            Call CheckOptimizationOnTab(TAB_Sizing, 0, 1, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_All.Checked = True Then
            Call CheckOptimizationOnTab(TAB_Sizing, 1, 2, LST_Constraints.SelectedItems.Count)
        End If
    End Sub

    Private Sub BTN_SelectConstraint_Invert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_Invert.Click
        ListSelect(1, LST_Constraints, True)
        If OPT_IncludeCost_DoNotInclude.Checked = True Then
            Call CheckOptimizationOnTab(TAB_Sizing, -1, 0, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked = True Then
            Call CheckOptimizationOnTab(TAB_Sizing, 0, 1, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_All.Checked = True Then
            Call CheckOptimizationOnTab(TAB_Sizing, 1, 2, LST_Constraints.SelectedItems.Count)
        End If
    End Sub

    Private Sub BTN_SelectConstraint_None_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BTN_SelectConstraint_None.Click
        ListSelect(0, LST_Constraints, True)
        If OPT_IncludeCost_DoNotInclude.Checked = True Then
            Call CheckOptimizationOnTab(TAB_Sizing, -1, 0, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked = True Then
            Call CheckOptimizationOnTab(TAB_Sizing, 0, 1, LST_Constraints.SelectedItems.Count)
        ElseIf OPT_IncludeCost_All.Checked = True Then
            Call CheckOptimizationOnTab(TAB_Sizing, 1, 2, LST_Constraints.SelectedItems.Count)
        End If
    End Sub

    Private Sub OPT_AbsoluteTransient_Absolute_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_AbsoluteTransient_Absolute.CheckedChanged
        ' Both the Absolute and Relative buttons raise CheckedChanged when either is clicked, so
        ' the headers are rebuilt for each.
        LoadTransientGridHeaders()
    End Sub

    Private Sub OPT_AbsoluteTransient_Relative_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_AbsoluteTransient_Relative.CheckedChanged
        LoadTransientGridHeaders()
    End Sub

    Private Sub OPT_StartTransient_DualCyclic_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_StartTransient_DualCyclic.CheckedChanged
        ' Leaving PreviousType at 2 skips the rebuild, so reselecting dual cyclic changes nothing.
        ' Coming from time mode (0), both event frames are rebuilt. From single (1), only the
        ' second is rebuilt, and from dual sequential (3), the frames are left as they were.
        If PreviousType <> 2 Then

            'When going to 2 transients from 1, need to save the data entered in the first tab and
            'also change the load events combo to reflect the defaults for the first event. Then change the format for all.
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

            TAB_Event_FirstEvent.TabVisible = True
            TAB_Event_SecondEvent.TabVisible = True
            TAB_TransientData_SecondTransient.TabVisible = True

            TAB_Event_FirstEvent.Text = "First Event"
            TAB_Event_SecondEvent.Text = "Second Event"
            TAB_TransientData_FirstTransient.Text = "First Transient"
            TAB_TransientData_SecondTransient.Text = "Second Transient"

            ' The first transient and first event tabs are selected so that the user starts on the
            ' first of the pair.
            TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient

            TAB_Event.Visible = True
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
        End If

        ' PreviousType is set even when the rebuild was skipped; the other start-transient
        ' handlers compare against this value.
        PreviousType = 2
        If HighlightOn <> 0 Then ToggleHighlightTwice()
    End Sub

    Private Sub OPT_StartTransient_DualSequential_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_StartTransient_DualSequential.CheckedChanged
        ' Follows the same transition rules as dual cyclic, keyed on 3: from time mode both event
        ' frames are rebuilt, from single only the second, and from dual cyclic the frames are
        ' kept.
        If PreviousType <> 3 Then

            'When going to 2 transients from 1, need to save the data entered in the first tab and
            'also change the load events combo to reflect the defaults for the first event. Then change the format for all.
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

            TAB_Event_FirstEvent.TabVisible = True
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
            TAB_Event_SecondEvent.TabVisible = True
            TAB_TransientData_SecondTransient.TabVisible = True
            TAB_TransientData_FirstTransient.Text = "First Transient"
            TAB_TransientData_SecondTransient.Text = "Second Transient"
            TAB_Event_FirstEvent.Text = "First Event"
            TAB_Event_SecondEvent.Text = "Second Event"

            TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient
            TAB_Event.Visible = True
        End If

        PreviousType = 3
        If HighlightOn <> 0 Then ToggleHighlightTwice()
    End Sub

    Private Sub OPT_StartTransient_Single_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_StartTransient_Single.CheckedChanged
        ' From time mode (0), the first event frame is rebuilt; from either dual mode, the
        ' existing first event is kept. The second event and second transient tabs are then
        ' hidden, and the remaining tabs are captioned without "First".
        If PreviousType <> 1 Then

            If PreviousType = 0 Then
                HideAllControlsinFrame(Me, FRM_EventTab_FirstEvent)
                LoadEventsinCombo(CMB_EventParameter_FirstEvent)

                FRM_EventTab_FirstEvent.Visible = True
                CMB_EventParameter_FirstEvent.Visible = True
                LBL_EventParameter_FirstEvent.Visible = True
            End If

            TAB_Event_FirstEvent.TabVisible = True
            TAB_Event.SelectedTab = TAB_Event_FirstEvent
            TAB_Event_SecondEvent.TabVisible = False
            TAB_TransientData_SecondTransient.TabVisible = False
            TAB_TransientData_FirstTransient.Text = "Transient"
            TAB_Event_FirstEvent.Text = "Event"

            TAB_Event.Visible = True
        End If

        PreviousType = 1
        If HighlightOn <> 0 Then ToggleHighlightTwice()
    End Sub

    ''' <summary>
    ''' Time mode has no event tabs: the whole event tab control and the second transient tab are
    ''' hidden. Unlike the other modes, this runs on every change, whatever PreviousType held.
    ''' </summary>
    Private Sub OPT_StartTransient_Time_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_StartTransient_Time.CheckedChanged
        TAB_Event.Visible = False
        TAB_TransientData_SecondTransient.TabVisible = False
        TAB_TransientData_FirstTransient.Text = "Transient"
        PreviousType = 0
        ' Every start-transient handler ends with this same check on HighlightOn.
        If HighlightOn <> 0 Then ToggleHighlightTwice()
    End Sub
End Class
