' Moves the tank form's settings between its controls and the junction object FormJctObj.JTank,
' and handles the grid, menu, tab and cost-option events that support that transfer. ArrangeForm
' sets up the form for tank use: it removes the reservoir tab, hides or relabels the sizing tab,
' and hides transient and design controls according to global settings. TransferOptimizationData
' and TransferTransientData write the option buttons, the two transient grids and the two event
' panels back to JTank. TransferTransientData clears each stored transient before it reads that
' transient's grid, so only the grid rows are kept. The loss-coefficient helpers fill pipe grid
' columns 3 to 5 from the loss-type name in column 2, and use JTank values only for the Custom
' type.
Option Compare Text
Option Strict Off
Option Explicit On

Imports EGIS.ShapeFileLib

Partial Friend Class TankForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm, JUNCTION.iCommonJunctionTransientform

    ''' <summary>
    ''' Fills columns 3 (N/A or the JTank R_D value), 4 (inlet K) and 5 (outlet K) of one pipe row,
    ''' using either the loss type named in column 2 or NewTypeIndex when the caller passes a type
    ''' other than -1. Custom (0) copies K_In and K_Out from JTank. Sharp and Round set K in to 0.5,
    ''' Reentrant sets it to 0.78, and every non-custom type sets K out to 1.0.
    ''' </summary>
    Private Sub FillGridValuesBasedOnType(ByRef LocalRow As Integer, Optional ByRef NewTypeIndex As Integer = -1)
        ' In EXE_Mode any runtime error here is skipped and the next line runs, so a failed cell
        ' write does not stop the remaining cells.
        If EXE_Mode Then On Error Resume Next

        '***************************************************************************************
        ' Description:
        '   Sets the loss coefficient cells of a pipe row in the grid according to the loss
        '   type of the row (or the given new loss type).
        '***************************************************************************************
        Dim PipeDiameter As Single
        Dim LossType As Integer

        With GRD_PipeData

            ' Rows 0 and below are left untouched.
            If LocalRow > 0 Then
                If NewTypeIndex = -1 Then
                    LossType = GetLossTypeForRow(LocalRow)
                Else
                    LossType = NewTypeIndex
                End If

                Select Case LossType
                    ' Loss types with changes made to the Kin or K values.
                    Case 0 ' Custom
                        .set_TextMatrix(LocalRow, 4, ToSTR(FormJctObj.JTank.K_In(LocalRow)))

                    ' For Round (2) this 0.5 is only temporary, because the LossType = 2 branch
                    ' below overwrites column 4.
                    Case 1, 2 ' Sharp, Round
                        .set_TextMatrix(LocalRow, 4, CDecimalRead("0.5"))

                    Case 3 ' Reentrant
                        .set_TextMatrix(LocalRow, 4, CDecimalRead("0.78"))

                End Select
                If LossType = 0 Then
                    .set_TextMatrix(LocalRow, 5, ToSTR(FormJctObj.JTank.K_Out(LocalRow)))
                Else
                    .set_TextMatrix(LocalRow, 5, CDecimalRead("1.0"))
                End If

                ' For Round, column 3 is filled from JTank and then read back as a Single, and
                ' RoundLoss of that value replaces column 4. The "0.####" format keeps at most
                ' four decimals, so a result of 0.123456 shows as 0.1235 and 0.5 shows as 0.5.
                If LossType = 2 Then
                    .set_TextMatrix(LocalRow, 3, ToSTR(FormJctObj.JTank.R_D(LocalRow)))
                    PipeDiameter = CommonNumbers.CSingle(.get_TextMatrix(LocalRow, 3), False, False)
                    .set_TextMatrix(LocalRow, 4, RoundLoss(PipeDiameter).ToString("0.####"))
                Else
                    .set_TextMatrix(LocalRow, 3, "N/A")
                End If
                ' For Round, the current column is moved to 3, and the grid gets focus only when
                ' it can take it, so the user lands on the value that drives the computed K.
                If LossType = 2 Then _
                    .Col = 3
                If LossType = 2 And .Enabled And .Visible Then _
                    .Focus()
            End If
        End With
    End Sub


    ''' <summary>
    ''' Maps the column-2 text of a pipe row to a loss-type index. Option Compare Text makes the
    ''' match case-insensitive, so "sharp" gives 1. Any text that matches none of the four names,
    ''' including an empty cell, leaves LossIndex at its default of 0, the same value as Custom.
    ''' </summary>
    Private Function GetLossTypeForRow(ByRef LocalRow As Integer) As Integer

        '************************************************************************************
        'Description:
        '   This function returns the loss type written in the loss type column of the
        '   given row of the pipe grid as a loss type value.
        '************************************************************************************
        Dim RetVal As Integer
        Dim LossType As String
        Dim LossIndex As Integer

        LossType = GRD_PipeData.get_TextMatrix(LocalRow, 2)
        If LossType = "Sharp" Then
            LossIndex = 1
        ElseIf LossType = "Round" Then
            LossIndex = 2
        ElseIf LossType = "Reentrant" Then
            LossIndex = 3
        ElseIf LossType = "Custom" Then
            LossIndex = 0
        End If
        RetVal = LossIndex
        GetLossTypeForRow = RetVal
    End Function

    Private Sub GRD_PipeData_ComboCloseUp(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_PipeData.ComboCloseUp
    End Sub


    ''' <summary>
    ''' Runs the chosen edit-menu command on one grid. On the loss coefficients tab that grid is
    ''' GRD_TankVolume; otherwise it is whichever transient grid is visible, and the second
    ''' transient grid when the first is hidden.
    ''' </summary>
    Private Sub mEditGrid_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles mEditGrid.ItemClicked
        Me.Cursor = Cursors.WaitCursor
        Dim JG As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        If TAB_Specs.SelectedTab Is TAB_PipeDepthAndLossCoefficiencts Then
            JG = GRD_TankVolume
        Else
            If GRD_TransientData_FirstTransient.Visible Then
                JG = GRD_TransientData_FirstTransient
            Else
                JG = GRD_TransientData_SecondTransient
            End If
        End If

        ' The popup is hidden before the command runs, so it is not left open over any dialog the
        ' command shows.
        mEditGrid.Hide()

        Select Case e.ClickedItem.Name
            Case mPaste.Name
                SpecWindowPasteMultipliers(JG)
            Case mClear.Name
                ' Clearing with ClearFlags.Content also empties the header text, so on the
                ' transient tab the headers are written again below. The loss-coefficient tab
                ' needs no follow-up.
                JG.Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
                If TAB_Specs.SelectedTab Is TAB_PipeDepthAndLossCoefficiencts Then
                ElseIf TAB_Specs.SelectedTab Is TAB_Transient Then
                    Me.LoadTransientGridHeaders()
                End If
            Case mImport.Name
                Dim NumRows As Integer
                ' NumRows is passed by reference and starts at 0, so the import routine can report
                ' back through it.
                NumRows = 0
                SpecWindowImportMultipliers(JG, NumRows)
            Case mCopy.Name
                SpecWindowCopyMultipliers(JG, False, False)
            Case mAddTime.Name
                SpecWindowAddTimeOffset(JG, Me)
            Case mChangeMaxDataPoints.Name
                ChangeMaxAllowedDataPoints(JG, Me)
        End Select

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Maps the three cost options to OptimizeFlag: do-not-include gives 0, report-only gives 2 and
    ''' all gives 3. This routine never sets 1, and when no option is checked the stored flag stays
    ''' as it was.
    ''' </summary>
    Private Sub TransferOptimizationData()

        If EXE_Mode Then On Error Resume Next

        With FormJctObj.JTank
            If OPT_IncludeCost_DoNotInclude.Checked Then
                .OptimizeFlag = 0
            ElseIf OPT_IncludeCost_CostReportOnly.Checked Then
                .OptimizeFlag = 2
            ElseIf OPT_IncludeCost_All.Checked Then
                .OptimizeFlag = 3
            End If
        End With
    End Sub

    ''' <summary>
    ''' Prepares the shared specification form for a tank. It removes the reservoir model tab and
    ''' fixes the elevation, depth and icon controls. It keeps the transient tab only when XTS is
    ''' enabled. It turns the sizing tab into a cost-only page, removes it, or hides it, depending
    ''' on whether automated sizing is used and on the cost calculation mode.
    ''' </summary>
    Public Sub ArrangeForm()

        ' Arrange form controls based on configuration.
        CommonControls.SetFormStyles(Me, 0)
        TAB_TankModel.Visible = True

        TAB_Specs.TabPages.Remove(TAB_ReservoirModel)

        LBL_ZeroDepthMessage.Visible = False
        TAB_PipeDepthAndLossCoefficiencts.Text = "Loss Coefficient&s"
        FRM_Elevation.Visible = True
        FRM_DepthType.Visible = False
        FRM_VariableTankDiagram.Visible = False
        CMB_PipeDepthUnits.Visible = False
        LBL_PipeDepthUnits.Visible = False
        TAB_Event_FirstEvent.Image = My.Resources.aft16_Flag_Blue
        TAB_Event_SecondEvent.Image = My.Resources.aft16_Flag_Green
        TAB_TransientData_FirstTransient.Image = My.Resources.aft16_Flag_Blue
        TAB_TransientData_SecondTransient.Image = My.Resources.aft16_Flag_Green

        If XTSEnabled = False Then
            TAB_Transient.TabVisible = False
        End If

        ' When automated sizing is used anywhere, the sizing tab is hidden and kept. Otherwise it
        ' is either relabelled as a two-option Cost page, with the frame 20 pixels shorter to
        ' close the gap left by the hidden third option, or removed from the tab control.
        If IsAutomatedSizingUsedAny() = False Then
            If FORMMDI.costcalcMode = costcalcmodeEnum.costcalcFullCost Then
                TAB_Sizing.Text = "Cost"
                OPT_IncludeCost_DoNotInclude.Text = "Do Not Inclu&de Cost in &Report"
                OPT_IncludeCost_CostReportOnly.Text = "Include Cost in &Report"
                OPT_IncludeCost_All.Visible = False
                FRM_Sizing.Height -= 20
                FRM_Sizing.Text = "Cost Report"
            Else
                TAB_Specs.TabPages.Remove(TAB_Sizing)
            End If
        Else
            TAB_Sizing.TabVisible = False
        End If

        ' Sets a tab stop at 50 in the costs list box, so the columns that FillJctCostInfo writes
        ' line up.
        Dim Success As Integer = CommonControls.SetTabStopsInAFTListBox(LST_CostsInfo, {50})

        ' At complexity level 100 or above the design alerts and sizing tabs and the design frame
        ' are hidden. The icon frame moves up to sit 7 pixels below the display frame, closing the
        ' gap.
        If ComplexityLevel >= 100 Then
            TAB_DesignAlerts.TabVisible = False
            TAB_Sizing.TabVisible = False
            FRM_Design.Visible = False
            FRM_Icon.Top = FRM_Display.Top + FRM_Display.Height + 7
        End If

        TAB_Specs.SelectedTab = TAB_TankModel
    End Sub

    ''' <summary>
    ''' Saves both transient grids, the transient options and the two event definitions into JTank,
    ''' and returns at once when XTS is disabled. When a closed tank with no maximum pressure uses
    ''' transient model 3 and the first grid has data, both transients are cleared and the model is
    ''' set to 0 instead. At the end, TransientModel falls back to 0 whenever neither transient
    ''' holds any data points.
    ''' </summary>
    Private Sub TransferTransientData()
        ' Transfers transient data from transientgrid to FormJctObj.  If transientgrid is empty, then
        ' we remove any stored transient data.

        Dim xtsevent As Integer

        If EXE_Mode Then On Error Resume Next

        If XTSEnabled = False Then Exit Sub ' No need to transfer any data.

        With FormJctObj.JTank
            If OPT_ReservoirModel_FiniteClosed.Checked And String.IsNullOrEmpty(TXT_MaxPressure.Text) And (CMB_TransientModel.AFTListSelectedValue = 3) And CommonControls.GridHasData(GRD_TransientData_FirstTransient, 1, 2, -1, False) Then
                ' Single closed reservoirs are not allowed to apply transients
                ' They must use free surface limitations.
                ' Since this is a closed reservoir we will attempt to correct this ourselves.
                .ClearAllTransientData(0, False)
                ' Both transient slots are cleared and the routine exits, so none of the grid or
                ' event settings below are stored in this case.
                .ClearAllTransientData(1, False)
                .TransientModel = 0
                Exit Sub
            Else

                ' Index 0 reads the first transient grid and repeat box, and index 1 reads the
                ' second. Each transient is cleared before TransferDataFromGrid, so points from an
                ' earlier, longer table cannot remain after the new rows.
                For xtsevent = 0 To 1 'Loop twice for both Transients
                    Select Case xtsevent
                        Case 0
                            ' Clear out any transient data for the transient (otherwise could have too many point etc).
                            .ClearAllTransientData(xtsevent, False)


                            .TransientData(xtsevent).TransferDataFromGrid(GRD_TransientData_FirstTransient, 1, 1, 1, 0)
                            .RepeatTransient(xtsevent) = (CHK_RepeatTransient_FirstTransient.CheckState)

                        Case 1
                            ' Clear out any transient data for the transient (otherwise could have too many point etc).
                            .ClearAllTransientData(xtsevent, False)


                            .TransientData(xtsevent).TransferDataFromGrid(GRD_TransientData_SecondTransient, 1, 1, 1, 0)
                            .RepeatTransient(xtsevent) = (CHK_RepeatTransient_SecondTransient.CheckState)

                    End Select

                Next xtsevent

                ' Each group of options maps to a code: special condition 0 or 1, dependent values
                ' 0 for absolute or 1 for relative, and start type 0 to 3 in the order time,
                ' single, dual cyclic and dual sequential. When no option in a group is checked,
                ' the stored value is left as it was.
                If OPT_ApplyTransient_None.Checked Then
                    .TransientSpecialCondition = 0
                ElseIf OPT_ApplyTransient_Ignore.Checked Then
                    .TransientSpecialCondition = 1
                End If
                If OPT_AbsoluteTransient_Absolute.Checked Then
                    .PctDependentValues = 0
                ElseIf OPT_AbsoluteTransient_Relative.Checked Then
                    .PctDependentValues = 1
                End If

                If OPT_StartTransient_Time.Checked Then
                    .AbsoluteTime = 0
                ElseIf OPT_StartTransient_Single.Checked Then
                    .AbsoluteTime = 1
                ElseIf OPT_StartTransient_DualCyclic.Checked Then
                    .AbsoluteTime = 2
                ElseIf OPT_StartTransient_DualSequential.Checked Then
                    .AbsoluteTime = 3
                End If

                ' Set transient Y units.
                If .PctDependentValues = 0 Then
                    .TransientData(0).YUnits(1) = "None"
                    .TransientData(1).YUnits(1) = "None"
                Else
                    .TransientData(0).YUnits(1) = "Percent"
                    .TransientData(1).YUnits(1) = "Percent"
                End If

                ' The first event is stored when AbsoluteTime is 1 or more, and the second event
                ' only when it is 2 or more. With start type 1 (single), only event 0 is written,
                ' and event 1 keeps whatever it held before.
                For xtsevent = 0 To 1 'Loop to store transientdata for EVENT A & B.
                    Select Case xtsevent
                        Case 0
                            If .AbsoluteTime >= 1 Then ''store data if Transient at Timestep > 0 or cyclic transient
                                .EventParameter(xtsevent) = CMB_EventParameter_FirstEvent.AFTListSelectedValue
                                ' Parameter 31 takes its operator from the multi-condition control
                                ' held in the event frame's Tag. The first character of the
                                ' current ID is dropped and the rest is converted, so an ID of
                                ' "X12" gives 12. The value units become "sec", and the location
                                ' and object fields are set to the fixed values 0, 0, -1 and -1.
                                If .EventParameter(xtsevent) = 31 Then
                                    .EventOperator(xtsevent) = CInteger(CType(Me.FRM_EventTab_FirstEvent.Tag, EventMultiCondition_UC).EventMultiConditionCurrentID.Substring(1), False)
                                    .EventValueUnits(xtsevent) = "sec"
                                    .EventFirstLocation(xtsevent) = 0
                                    .EventFirstObject(xtsevent) = 0
                                    .EventSecondLocation(xtsevent) = -1
                                    .EventSecondObject(xtsevent) = -1

                                Else
                                    .EventOperator(xtsevent) = CMB_EventOperator_FirstEvent.AFTListSelectedValue
                                    ' An empty value box stores 0 with units "None", so a blank
                                    ' box is not parsed.
                                    If Not String.IsNullOrEmpty(TXT_EventValue_FirstEvent.Text) Then
                                        .EventValue(xtsevent) = CSingle(TXT_EventValue_FirstEvent.Text, False, False)
                                        .EventValueUnits(xtsevent) = CMB_EventValueUnits_FirstEvent.Text.Trim
                                    Else
                                        .EventValue(xtsevent) = 0.0#
                                        .EventValueUnits(xtsevent) = "None"
                                    End If
                                    ' The location and object combos are copied only when an item
                                    ' is selected. With SelectedIndex -1, JTank keeps its earlier
                                    ' value.
                                    If Not CMB_EventFirstLocation_FirstEvent.SelectedIndex < 0 Then .EventFirstLocation(xtsevent) = CMB_EventFirstLocation_FirstEvent.AFTListSelectedValue
                                    If Not CMB_EventFirstObject_FirstEvent.SelectedIndex < 0 Then .EventFirstObject(xtsevent) = CMB_EventFirstObject_FirstEvent.AFTListSelectedValue
                                    If Not CMB_EventSecondLocation_FirstEvent.SelectedIndex < 0 Then .EventSecondLocation(xtsevent) = CMB_EventSecondLocation_FirstEvent.AFTListSelectedValue
                                    If Not CMB_EventSecondObject_FirstEvent.SelectedIndex < 0 Then .EventSecondObject(xtsevent) = CMB_EventSecondObject_FirstEvent.AFTListSelectedValue

                                End If
                            End If
                        Case 1
                            If .AbsoluteTime >= 2 Then 'store data if cyclic transient
                                .EventParameter(xtsevent) = CMB_EventParameter_SecondEvent.AFTListSelectedValue
                                If .EventParameter(xtsevent) = 31 Then
                                    .EventOperator(xtsevent) = CInteger(CType(Me.FRM_EventTab_SecondEvent.Tag, EventMultiCondition_UC).EventMultiConditionCurrentID.Substring(1), False)
                                    .EventValueUnits(xtsevent) = "sec"
                                    .EventFirstLocation(xtsevent) = 0
                                    .EventFirstObject(xtsevent) = 0
                                    .EventSecondLocation(xtsevent) = -1
                                    .EventSecondObject(xtsevent) = -1
                                Else
                                    .EventOperator(xtsevent) = CMB_EventOperator_SecondEvent.AFTListSelectedValue
                                    If Not String.IsNullOrEmpty(TXT_EventValue_SecondEvent.Text) Then
                                        .EventValue(xtsevent) = CSingle(TXT_EventValue_SecondEvent.Text, False, False)
                                        .EventValueUnits(xtsevent) = CMB_EventValueUnits_SecondEvent.Text.Trim()
                                    Else
                                        .EventValue(xtsevent) = 0.0#
                                        .EventValueUnits(xtsevent) = "None"
                                    End If
                                    If Not CMB_EventFirstLocation_SecondEvent.SelectedIndex < 0 Then .EventFirstLocation(xtsevent) = CMB_EventFirstLocation_SecondEvent.AFTListSelectedValue
                                    If Not CMB_EventFirstObject_SecondEvent.SelectedIndex < 0 Then .EventFirstObject(xtsevent) = CMB_EventFirstObject_SecondEvent.AFTListSelectedValue
                                    If Not CMB_EventSecondLocation_SecondEvent.SelectedIndex < 0 Then .EventSecondLocation(xtsevent) = CMB_EventSecondLocation_SecondEvent.AFTListSelectedValue
                                    If Not CMB_EventSecondObject_SecondEvent.SelectedIndex < 0 Then .EventSecondObject(xtsevent) = CMB_EventSecondObject_SecondEvent.AFTListSelectedValue
                                End If
                            End If
                    End Select
                Next

                ' Except during a global edit, the special condition is reset to 0 when neither
                ' transient holds any data points, so the condition is not kept without a
                ' transient to apply to.
                Select Case Me.mvarFormUsage
                    Case GlobalMod.specwinUsageEnum.specwinUsageGlobalEdit
                    Case Else
                        If .TransientSpecialCondition > 0 Then
                            If .TransientData(0).NumDataPoints = 0 And .TransientData(1).NumDataPoints = 0 Then
                                .TransientSpecialCondition = 0
                            End If
                        End If
                End Select

            End If
            ' This check runs after the grids were transferred, so it sees the new point counts.
            ' It is not reached from the closed-tank branch, which sets TransientModel itself.
            If .TransientData(0).NumDataPoints = 0 And .TransientData(1).NumDataPoints = 0 Then
                .TransientModel = 0
            End If
        End With
    End Sub

    ''' <summary>
    ''' The cost manager form always works on junction slot 0. When this form edits a real junction
    ''' (index above 0), slot 0 is rebuilt as a fresh junction of the same type and filled from
    ''' FormJctObj with copy mode 9. After OK, the data is copied back with mode 9 and the cost list
    ''' is refilled. Any other dialog result leaves FormJctObj as it was.
    ''' </summary>
    Private Sub BTN_SetJctCost_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles BTN_SetJctCost.Click
        Dim mAppForm As CodeBase.CostApplyMgrForm
        Dim DResult As DialogResult

        If CurrentJctIndex > 0 Then
            'Copy This jct data to object 0 for the form to use (form will connect to 0).
            GlobalMod.JctObj(0) = Nothing
            GlobalMod.JctObj(0) = New CJctCommon

            GlobalMod.JctObj(0).InitializeJctType(FormJctObj.JctType)
            GlobalMod.JctObj(0).CopyMeFrom(FormJctObj, 9)
        End If

        mAppForm = New CodeBase.CostApplyMgrForm
        mAppForm.SetupForm(COMPDATA.objtypesEnum.objtypeJct, 0)
        DResult = mAppForm.ShowDialog(Me)
        If DResult = Windows.Forms.DialogResult.OK Then
            'the only thing we care about is updating jct cost info
            FormJctObj.CopyMeFrom(GlobalMod.JctObj(0), 9)
            Call JUNCTION.FillJctCostInfo(LST_CostsInfo, FormJctObj)
        End If

    End Sub

    Private Sub GRD_TankVolume_KeyDownEdit(ByVal eventSender As System.Object, ByVal eventArgs As C1.Win.C1FlexGrid.KeyEditEventArgs) Handles GRD_TankVolume.KeyDownEdit
        ' Only an exact Ctrl+V during a cell edit is caught, so Ctrl+Shift+V is not. Focus moves
        ' to the edit button first, which takes the keystroke away from the cell editor before the
        ' paste fills the grid.
        If eventArgs.Modifiers = System.Windows.Forms.Keys.Control And eventArgs.KeyCode = System.Windows.Forms.Keys.V Then
            BTN_EditAreaGrid.Focus()
            Call SpecWindowPasteMultipliers(GRD_TankVolume)
        End If
    End Sub

    ''' <summary>
    ''' Column 0 of each transient grid cannot be edited. Only columns 1 and up, which
    ''' TransferDataFromGrid reads, can be typed into.
    ''' </summary>
    Private Sub GRD_TransientData_FirstTransient_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_FirstTransient.BeforeEdit

        If e.Col < 1 Then
            e.Cancel = True
        End If
    End Sub

    Private Sub GRD_TransientData_SecondTransient_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_TransientData_SecondTransient.BeforeEdit

        If e.Col < 1 Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' An empty cell is accepted and stays blank. Any other text must parse as a Double in the
    ''' current culture, so "2.5" is accepted and "abc" is refused with a warning. Setting e.Cancel
    ''' to True keeps the editor open on the bad text.
    ''' </summary>
    Private Sub GRD_TransientData_FirstTransient_ValidateEdit(sender As Object, e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_TransientData_FirstTransient.ValidateEdit
        Dim msg As String ' where msg is the constant message.
        With GRD_TransientData_FirstTransient
            If Not String.IsNullOrEmpty(.EditText) Then
                If Not Double.TryParse(.EditText, 0.0#) Then
                    msg = "Only real numbers are allowed. Please enter a new value."
                    ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                    Exit Sub
                End If
            End If
            e.Cancel = False
        End With

    End Sub

    ''' <summary>
    ''' Same rule as for the first transient grid: blank passes, and text that Double.TryParse
    ''' refuses keeps the editor open after the warning.
    ''' </summary>
    Private Sub GRD_TransientData_SecondTransient_ValidateEdit(sender As Object, e As C1.Win.C1FlexGrid.ValidateEditEventArgs) Handles GRD_TransientData_SecondTransient.ValidateEdit
        Dim msg As String ' where msg is the constant message.
        With GRD_TransientData_SecondTransient
            If Not String.IsNullOrEmpty(.EditText) Then
                If Not Double.TryParse(.EditText, 0.0#) Then
                    msg = "Only real numbers are allowed. Please enter a new value."
                    ShowMessage(msg, MessageBoxButtons.OK, MessageBoxIcon.Warning, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
                    e.Cancel = True
                    Exit Sub
                End If
            End If
            e.Cancel = False
        End With

    End Sub

    ''' <summary>
    ''' Both the dropdown arrow and the button body open the shared edit menu just under the button,
    ''' with the add-time-offset item and its separator shown, because that command applies to
    ''' transient grids.
    ''' </summary>
    Private Sub BTN_EditTransGrid_FirstTransient_Click(sender As Object, e As System.EventArgs) Handles BTN_EditTransGrid_FirstTransient.DropdownRectangleClicked, BTN_EditTransGrid_FirstTransient.Click
        mAddTime.Visible = True
        ToolStripSeparator1.Visible = True
        mEditGrid.Show(CType(sender, Control), 0, CType(sender, Button).Height)

    End Sub

    Private Sub BTN_EditTransGrid_SecondTransient_Click(sender As Object, e As System.EventArgs) Handles BTN_EditTransGrid_SecondTransient.DropdownRectangleClicked, BTN_EditTransGrid_SecondTransient.Click
        mAddTime.Visible = True
        ToolStripSeparator1.Visible = True
        mEditGrid.Show(CType(sender, Control), 0, CType(sender, Button).Height)

    End Sub

    ''' <summary>
    ''' Index 0 graphs the first transient and index 1 the second, the same indexes
    ''' TransferTransientData uses.
    ''' </summary>
    Private Sub BTN_ShowGraph_FirstTransient_Click(sender As Object, e As System.EventArgs) Handles BTN_ShowGraph_FirstTransient.Click
        Call UpdateTransGraph(0)
    End Sub

    Private Sub BTN_ShowGraph_SecondTransient_Click(sender As Object, e As System.EventArgs) Handles BTN_ShowGraph_SecondTransient.Click
        Call UpdateTransGraph(1)
    End Sub

    ''' <summary>
    ''' Event fields are reloaded only for a real selection. A SelectedIndex of -1, for example
    ''' while the combo is being cleared, is ignored. The last argument gives the event index, 0
    ''' here.
    ''' </summary>
    Private Sub CMB_EventParameter_FirstEvent_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CMB_EventParameter_FirstEvent.SelectedIndexChanged
        With CMB_EventParameter_FirstEvent
            If .SelectedIndex >= 0 Then
                JUNCTION.LoadFieldsforEvent(CMB_EventParameter_FirstEvent.AFTListSelectedValue, FRM_EventTab_FirstEvent, Me, 0)
            End If
        End With
    End Sub

    Private Sub CMB_EventParameter_SecondEvent_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CMB_EventParameter_SecondEvent.SelectedIndexChanged
        With CMB_EventParameter_SecondEvent
            If .SelectedIndex >= 0 Then
                JUNCTION.LoadFieldsforEvent(CMB_EventParameter_SecondEvent.AFTListSelectedValue, FRM_EventTab_SecondEvent, Me, 1)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Only the clicked event's frame is enabled, so only one event's fields can be edited at a
    ''' time. The transient tab handlers below do the same for the two transient frames.
    ''' </summary>
    Private Sub TAB_Event_FirstEvent_Click(sender As System.Object, e As System.EventArgs) Handles TAB_Event_FirstEvent.Click
        FRM_EventTab_FirstEvent.Enabled = True
        FRM_EventTab_SecondEvent.Enabled = False
    End Sub

    Private Sub TAB_Event_SecondEvent_Click(sender As System.Object, e As System.EventArgs) Handles TAB_Event_SecondEvent.Click
        FRM_EventTab_FirstEvent.Enabled = False
        FRM_EventTab_SecondEvent.Enabled = True
    End Sub

    Private Sub TAB_TransientData_FirstTransient_Click(sender As System.Object, e As System.EventArgs) Handles TAB_TransientData_FirstTransient.Click
        FRM_TransientTab_FirstTransient.Enabled = True
        FRM_TransientTab_SecondTransient.Enabled = False
    End Sub

    Private Sub TAB_TransientData_SecondTransient_Click(sender As System.Object, e As System.EventArgs) Handles TAB_TransientData_SecondTransient.Click
        FRM_TransientTab_FirstTransient.Enabled = False
        FRM_TransientTab_SecondTransient.Enabled = True
    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both check and uncheck, so each of the three cost handlers reads all
    ''' three options and passes the state of whichever is checked to CheckOptimizationOnTab. The
    ''' cost list and its controls are enabled only when the cost data type is monetary.
    ''' </summary>
    Private Sub OPT_IncludeCost_All_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_All.CheckedChanged

        ' If there were cost types other than monetary costs,
        ' they would be filled out here.
        If Optimization.CostSettings.CostDataType = Optimization.optobjCategoryEnum.optobjCatMonetary Then
            LBL_CostDBDesc.Enabled = True
            LST_CostsInfo.Enabled = True
            BTN_SetJctCost.Enabled = True
        Else
            LBL_CostDBDesc.Enabled = False
            LST_CostsInfo.Enabled = False
            BTN_SetJctCost.Enabled = False
        End If

        If OPT_IncludeCost_DoNotInclude.Checked Then
            JUNCTION.CheckOptimizationOnTab(TAB_Sizing, -1, 0, 0)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked Then
            JUNCTION.CheckOptimizationOnTab(TAB_Sizing, 0, 1, 0)
        ElseIf OPT_IncludeCost_All.Checked Then
            JUNCTION.CheckOptimizationOnTab(TAB_Sizing, 1, 2, 0)
        End If

    End Sub

    ''' <summary>
    ''' Same handling as the include-all handler: the cost controls are enabled only for monetary
    ''' cost data, then the tab state follows whichever option is checked.
    ''' </summary>
    Private Sub OPT_IncludeCost_CostReportOnly_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_CostReportOnly.CheckedChanged

        ' If there were cost types other than monetary costs,
        ' they would be filled out here.
        If Optimization.CostSettings.CostDataType = Optimization.optobjCategoryEnum.optobjCatMonetary Then
            LBL_CostDBDesc.Enabled = True
            LST_CostsInfo.Enabled = True
            BTN_SetJctCost.Enabled = True
        Else
            LBL_CostDBDesc.Enabled = False
            LST_CostsInfo.Enabled = False
            BTN_SetJctCost.Enabled = False
        End If

        If OPT_IncludeCost_DoNotInclude.Checked Then
            JUNCTION.CheckOptimizationOnTab(TAB_Sizing, -1, 0, 0)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked Then
            JUNCTION.CheckOptimizationOnTab(TAB_Sizing, 0, 1, 0)
        ElseIf OPT_IncludeCost_All.Checked Then
            JUNCTION.CheckOptimizationOnTab(TAB_Sizing, 1, 2, 0)
        End If

    End Sub

    ''' <summary>
    ''' Unlike the other two handlers, this one disables the cost description, list and button
    ''' without checking the cost data type.
    ''' </summary>
    Private Sub OPT_IncludeCost_DoNotInclude_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_IncludeCost_DoNotInclude.CheckedChanged

        LBL_CostDBDesc.Enabled = False
        LST_CostsInfo.Enabled = False
        BTN_SetJctCost.Enabled = False

        If OPT_IncludeCost_DoNotInclude.Checked Then
            JUNCTION.CheckOptimizationOnTab(TAB_Sizing, -1, 0, 0)
        ElseIf OPT_IncludeCost_CostReportOnly.Checked Then
            JUNCTION.CheckOptimizationOnTab(TAB_Sizing, 0, 1, 0)
        ElseIf OPT_IncludeCost_All.Checked Then
            JUNCTION.CheckOptimizationOnTab(TAB_Sizing, 1, 2, 0)
        End If

    End Sub

    Private Sub UpdateReservoirFormLayout()

        If CurrentJctIndex = 0 And Not (FormUsage = GlobalMod.specwinUsageEnum.specwinUsageGlobalEdit Or FormUsage = GlobalMod.specwinUsageEnum.specwinUsageCustomJctEdit) Then

        End If

    End Sub

End Class
