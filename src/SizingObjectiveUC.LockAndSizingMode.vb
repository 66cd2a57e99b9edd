' Adjusts the sizing objective panel's cost-type grid and lock state to match the chosen sizing
' mode and the optimization lock status. RefreshGridColumnsEnabled walks the grid's cost rows and
' turns the objective and cost-report columns on or off with check boxes, hatching and tints.
' LockStatusChanged locks or unlocks the panel's containers and caches the status it applied in
' LockState. A fading lock icon is shown near the mouse by a timer, and the remaining handlers
' copy check boxes into OptimizationData or preferences. Most handlers do nothing while LoadFlag
' is set.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports C1.Win.C1FlexGrid.Classic


Partial Friend Class SizingObjectiveUC
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Column indices of GRD_CostTypes; costGridColNone is the column that is checked when a cost
    ''' row takes part in neither the objective nor the cost report.
    ''' </summary>
    Private Enum costGridColEnum
        costGridColCostType = 0
        costGridColObjective = 1
        costGridColCostReport = 2
        costGridColNone = 3
    End Enum

    ''' <summary>
    ''' Row indices of GRD_CostTypes; rows 0, 1 and 4 are headers, so the row loops start at
    ''' costGridMaterial (2) and skip costGridRecurHeader (4), visiting rows 2, 3, 5 and 6 when the
    ''' grid has 7 rows.
    ''' </summary>
    Private Enum costGridRowEnum
        costGridHeader = 0
        costGridInitHeader = 1
        costGridMaterial = 2
        costGridInstallation = 3
        costGridRecurHeader = 4
        costGridEnergy = 5
        costGridMaintenance = 6
    End Enum

    ''' <summary>
    ''' Indices for the monetary cost profiles, in the order initial only, initial with energy info,
    ''' recurring, custom.
    ''' </summary>
    Private Enum monetaryCostProfileEnum
        monetaryCostInitialOnly = 0
        monetaryCostInitialWithEnergyInfo = 1
        monetaryCostRecurring = 2
        monetaryCostCustom = 3
    End Enum

    ''' <summary>
    ''' Cost categories, in the same order as the grid's material, installation, energy and
    ''' maintenance rows.
    ''' </summary>
    Private Enum costSelectionMtxCostCatEnum
        costSelectionMtxMaterial = 0
        costSelectionMtxInstallation = 1
        costSelectionMtxEnergy = 2
        costSelectionMtxMaintenance = 3
    End Enum

#Region "Cost Analysis - Objective Frame 2"

    Private Sub RefreshGridColumnsEnabled()
        'Disables cells in the cost type grid based on the currently selected sizing mode.
        'If in cost report mode, disables the objective column.
        'If in sizing mode, enables the objective and cost report columns.

        Dim cost As Integer 'used in most loops in this function
        ' Walks grid columns 1 through Cols - 1 in the no-sizing loop.
        Dim catagory As Integer

        If OPT_NoSizing.Checked Then 'In no sizing mode, ignore objective function. Preserve checked state.
            ' Each cost row is forced to the None column; any other checked column is cleared, and
            ' both working columns lose their check boxes and are hatched, so nothing in them can
            ' be selected.
            For cost = costGridRowEnum.costGridMaterial To GRD_CostTypes.Rows - 1
                If cost = costGridRowEnum.costGridRecurHeader Then GoTo NextCost
                SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, cost, costGridColEnum.costGridColNone)
                For catagory = costGridColEnum.costGridColCostType + 1 To GRD_CostTypes.Cols - 1
                    If catagory <> costGridColEnum.costGridColNone Then
                        If GetGridRadioButtonState(GRD_CostTypes, cost, catagory) = CellCheckedSettings.flexChecked Then
                            SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexUnchecked, cost, catagory)
                        End If
                    End If
                Next catagory
                SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexNoCheckbox, cost, costGridColEnum.costGridColObjective)
                SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexNoCheckbox, cost, costGridColEnum.costGridColCostReport)
                SetGridHatchStyle(GRD_CostTypes, Drawing2D.HatchStyle.LightDownwardDiagonal, cost, costGridColEnum.costGridColObjective)
                SetGridHatchStyle(GRD_CostTypes, Drawing2D.HatchStyle.LightDownwardDiagonal, cost, costGridColEnum.costGridColCostReport)
                SetGridHatchForeColor(GRD_CostTypes, Color.Black, cost, costGridColEnum.costGridColObjective)
                SetGridHatchForeColor(GRD_CostTypes, Color.Black, cost, costGridColEnum.costGridColCostReport)
NextCost:
            Next cost

        ElseIf OPT_CostReport.Checked Then 'In cost report mode, ignore objective function. Preserve checked state.
            For cost = costGridRowEnum.costGridMaterial To GRD_CostTypes.Rows - 1
                If cost = costGridRowEnum.costGridRecurHeader Then GoTo NextCost2
                ' A check box removed by no-sizing mode is restored unchecked before its state is
                ' tested below.
                If GetGridRadioButtonState(GRD_CostTypes, cost, costGridColEnum.costGridColCostReport) = CellCheckedSettings.flexNoCheckbox Then
                    SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexUnchecked, cost, costGridColEnum.costGridColCostReport)
                End If
                ClearGridHatching(GRD_CostTypes, cost, costGridColEnum.costGridColCostReport)
                ' A cost that was in the objective moves to the cost report, so it is still
                ' counted once the objective column is disabled.
                If GetGridRadioButtonState(GRD_CostTypes, cost, costGridColEnum.costGridColObjective) = CellCheckedSettings.flexChecked Then
                    SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexUnchecked, cost, costGridColEnum.costGridColObjective)
                    SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, cost, costGridColEnum.costGridColCostReport)
                End If
                'Disable objective column by removing its check box. Also, set hatch pattern and color.
                SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexNoCheckbox, cost, costGridColEnum.costGridColObjective)
                SetGridHatchStyle(GRD_CostTypes, Drawing2D.HatchStyle.LightDownwardDiagonal, cost, costGridColEnum.costGridColObjective)
                SetGridHatchForeColor(GRD_CostTypes, Color.Black, cost, costGridColEnum.costGridColObjective)
                ' This sits inside the row loop, so while loading UpdateObjectiveCostTypes runs
                ' once for every cost row.
                If LoadFlag Then
                    LoadFlag = False 'Avoid infinite loop.
                    UpdateObjectiveCostTypes()
                    LoadFlag = True
                End If
NextCost2:
            Next cost

        Else 'In sizing mode, both columns are available. Preserve checked state.
            For cost = costGridRowEnum.costGridMaterial To GRD_CostTypes.Rows - 1
                If cost = costGridRowEnum.costGridRecurHeader Then GoTo NextCost3
                ' Returning from another mode, check boxes removed there come back unchecked;
                ' cells that still have a box keep their state.
                If GetGridRadioButtonState(GRD_CostTypes, cost, costGridColEnum.costGridColObjective) = CellCheckedSettings.flexNoCheckbox Then
                    SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexUnchecked, cost, costGridColEnum.costGridColObjective)
                End If
                If GetGridRadioButtonState(GRD_CostTypes, cost, costGridColEnum.costGridColCostReport) = CellCheckedSettings.flexNoCheckbox Then
                    SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexUnchecked, cost, costGridColEnum.costGridColCostReport)
                End If
                'Enable both columns by clearing the hatching.
                ClearGridHatching(GRD_CostTypes, cost, costGridColEnum.costGridColObjective)
                ClearGridHatching(GRD_CostTypes, cost, costGridColEnum.costGridColCostReport)
                'Color cells by setting cell color
                SetGridCellColor(GRD_CostTypes, System.Windows.Forms.ControlPaint.LightLight(COMPDATA.SizingPrefs.SizingColors(GlobalMod.sizingColorsEnum.sizingColorSized)), cost, costGridColEnum.costGridColObjective)
                SetGridCellColor(GRD_CostTypes, System.Windows.Forms.ControlPaint.LightLight(COMPDATA.SizingPrefs.SizingColors(GlobalMod.sizingColorsEnum.sizingColorCostOnly)), cost, costGridColEnum.costGridColCostReport)
NextCost3:
            Next cost

        End If

        ' Passes True only when not loading.
        GridSelectionChanged(Not LoadFlag) 'call this to assert the gray availibility of the cost profiles.

        GRD_CostTypes.Refresh()

    End Sub

    ''' <summary>
    ''' Ignored during load; otherwise a cleared limit also blanks the maximum-cost text before the
    ''' limit is updated and the highlight is toggled.
    ''' </summary>
    Private Sub FRM_InitialCostLimit_CheckedChanged() Handles FRM_InitialCostLimit.CheckedChanged
        If LoadFlag Then
        Else
            If Not FRM_InitialCostLimit.RENVEVIAChecked Then
                TXT_MaxInitialCost.Text = ""
            End If
            Call UpdateInitialCostLimit()
            Call ToggleHighlightTwice()
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Runs its body only while loading or when PanelLockStatus(0) differs from the cached
    ''' LockState, so repeated calls with an unchanged status do nothing after load.
    ''' </summary>
    Friend Sub LockStatusChanged()

        Dim EnergyActive As Boolean
        Dim SystemLifeActive As Boolean
        Dim InitialCostLimitActive As Boolean

        If LoadFlag OrElse (LockState <> Optimization.OptimizationData.PanelLockStatus(0)) Then

            ' Raised for the whole change and lowered only after LockState is stored.
            LockStatusChangingFlag = True

            ' Enabled states are read before any locking, so only the frames that were enabled on
            ' entry are locked or unlocked below.
            EnergyActive = FRM_EnergyCost.Enabled
            SystemLifeActive = FRM_SystemLife.Enabled
            InitialCostLimitActive = FRM_InitialCostLimit.Enabled

            ' Locking disables the profile list, the warning and DDC check boxes and every control
            ' in Panel2 and the objective frame; the cost frames are touched only for a monetary
            ' objective.
            If Optimization.OptimizationData.PanelLockStatus(0) Then
                LSB_CostProfiles.Enabled = False
                CHK_AlwaysWarn.Enabled = False

                CommonControls.LockControlsInContainer(Panel2, True, True, True)
                CommonControls.LockControlsInContainer(FRM_Objective, True, True, True)
                If Optimization.OptimizationData.ObjectiveCategory = Optimization.optobjCategoryEnum.optobjCatMonetary Then
                    CommonControls.LockFrame(FRM_CostSettings, True, True)
                    If EnergyActive Then CommonControls.LockControlsInContainer(FRM_EnergyCost, True, True, True)
                    If SystemLifeActive Then CommonControls.LockControlsInContainer(FRM_SystemLife, True, True, True)
                    If InitialCostLimitActive Then CommonControls.LockControlsInContainer(FRM_InitialCostLimit, True, True, True)
                End If

                CHK_EnableDDC.Enabled = False

                Call ToggleHighlightTwice()

            Else 'istrue = false (Lock off)
                ' The last argument is False during load and True otherwise.
                CommonControls.LockControlsInContainer(Panel2, False, True, Not LoadFlag)
                CommonControls.LockControlsInContainer(FRM_Objective, False, True, Not LoadFlag)
                ' The profile list is re-enabled only in sizing mode; otherwise it keeps the
                ' disabled state from locking.
                If OPT_Size.Checked Then LSB_CostProfiles.Enabled = True
                If Optimization.OptimizationData.ObjectiveCategory = Optimization.optobjCategoryEnum.optobjCatMonetary Then
                    CommonControls.LockFrame(FRM_CostSettings, False, True)
                    If EnergyActive Then CommonControls.LockControlsInContainer(FRM_EnergyCost, False, True, Not LoadFlag)
                    If SystemLifeActive Then CommonControls.LockControlsInContainer(FRM_SystemLife, False, True, Not LoadFlag)
                    If InitialCostLimitActive Then CommonControls.LockControlsInContainer(FRM_InitialCostLimit, False, True, Not LoadFlag)
                End If

                GridSelectionChanged(False)

                CHK_AlwaysWarn.Enabled = True

                ' The DDC check box is not simply re-enabled here; CheckToDisableDDCCheckbox
                ' decides its state.
                CheckToDisableDDCCheckbox()

                Call ToggleHighlightTwice()
            End If 'end OptimizationData.PanelLockStatus(0) = true

            ' Caching the applied status is what lets the guard at the top skip later calls with
            ' the same status.
            LockState = Optimization.OptimizationData.PanelLockStatus(0)
            LockStatusChangingFlag = False

        End If 'end loadflag or lockstate <> OptimizationData.PanelLockStatus(0)

    End Sub

    Private Sub BTN_Help_LockAftrRn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Help_LockAftrRn.Click

        ' Text is built around AFTAppName and shown with this control as owner.
        Dim Temp As String = "In order to prevent the erasing of output results, which can occur as a result of changing settings, the " & AFTAppName & " ANS Module automatically locks all of the sizing panel settings after each run. To turn this feature off, please uncheck the checkbox."

        ShowMessage(Temp, MessageBoxButtons.OK, MessageBoxIcon.Information, Me, -1, MessageBoxDefaultButton.Button1, Nothing)

    End Sub

    ''' <summary>
    ''' Starts the lock icon fade from a delay of 20; each tick lowers it by one until it reaches
    ''' zero.
    ''' </summary>
    Private Sub ShowLockNearMouse()
        LockShowDelay = 20
        Me.PIC_LockMouseIcon.Image = My.Resources.Sizing_16x16_Locked

        ' Adding the picture to the grid's controls makes MouseX and MouseY grid-relative
        ' coordinates.
        Me.GRD_CostTypes.Controls.Add(Me.PIC_LockMouseIcon)
        Me.PIC_LockMouseIcon.Location = New Point(MouseX, MouseY)
        PIC_LockMouseIcon.Visible = True
        TIM_ShowLock.Start()
    End Sub

    Private Sub HideLockNearMouse()
        PIC_LockMouseIcon.Visible = False
    End Sub

    Private Sub timer_tick() Handles TIM_ShowLock.Tick
        Dim oldImage As System.Drawing.Image = PIC_LockMouseIcon.Image
        ' Alpha is floor(LockShowDelay / LockDelayMax * 255); when the delay equals LockDelayMax
        ' it is 255, and at half of it floor(127.5) gives 127.
        PIC_LockMouseIcon.Image = GetTranslucentImageFromBitmap(My.Resources.Sizing_16x16_Locked, CInt(Math.Floor((LockShowDelay / LockDelayMax) * 255)))
        ' The replaced image is disposed only after the new one is assigned, so the picture box
        ' never holds a disposed image.
        If oldImage IsNot Nothing Then oldImage.Dispose()
        LockShowDelay = LockShowDelay - 1
        ' The decrement comes before the test, so the last image drawn uses a delay of 1 and the
        ' timer stops as the count hits zero.
        If LockShowDelay = 0 Then
            TIM_ShowLock.Stop()
            HideLockNearMouse()
        End If
    End Sub

    Private Sub BTN_LockToDefaults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_LockGetDefaults.Click
        ' Setting Checked raises CHK_LockAll_CheckedChanged only when the value changes, and that
        ' handler copies it into OptimizationData.
        CHK_LockAll.Checked = COMPDATA.GeneralPref.LockAfterRun
    End Sub

    Private Sub CHK_LockAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_LockAll.CheckedChanged
        ' During load the box is being filled from the data, so writing back is skipped.
        If LoadFlag Then Exit Sub
        Optimization.OptimizationData.LockAfterRun = CHK_LockAll.Checked
    End Sub

    Private Sub BTN_LockSetDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_LockSetDefault.Click
        ' Stores the current choice as the default and persists it through
        ' Write_INI_SizingPanelLock.
        COMPDATA.GeneralPref.LockAfterRun = CHK_LockAll.Checked
        Write_INI_SizingPanelLock()
    End Sub

    Private Sub CHK_EnableDDC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CHK_EnableDDC.CheckedChanged
        If Not LoadFlag Then
            ' CInt of a Boolean gives -1 for True and 0 for False, so DependentDesignCase becomes
            ' -1 when checked.
            Optimization.OptimizationData.DependentDesignCase = CInt(CHK_EnableDDC.Checked)
            FORMSizingPanel.ShowOrHideDDCButton()
        End If
    End Sub

    Private Sub BTN_Help_DDC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_Help_DDC.Click
        ' The text is built in two paragraphs separated by a blank line and shown without an
        ' owner.
        Dim Temp As String = "Dependent Design Cases (DDC) are used to size systems which need to meet different requirements across multiple operating conditions. This is accomplished by creating copies of the system. These copies will then be sized for all conditions simultaneously."
        Temp = Temp & vbNewLine & vbNewLine & "Enable Dependent Design Case capabilities by checking the check box. Then go to the Dependent Design Case" & " Sizing Panel for instructions on how to create a Dependent Design Case of the system."
        ShowMessage(Temp, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BTN_TurnOnANS.Click
        ' Calls the menu handler with the argument 3, then reloads the active sizing panel with
        ' the got-focus change kind so it reflects the new state.
        FORMMenus.MNU_Analysis_ApsAns(3)
        FORMSizingPanel.ReloadActiveSizingPanel(SizingConfigPanelForm.WorkspaceSizingChangeEnum.workspaceSizingGotFocus)


    End Sub

    Friend Sub SetupFormForSizingModeNoSizing()
        ' Copies the control's size and then fixes the height at 500, so the overlay covers the
        ' full width from the top-left corner.
        PNL_SizingOff.Size = Me.Size
        PNL_SizingOff.Height = 500
        PNL_SizingOff.Location = New Point(0, 0)
        PNL_SizingOff.Visible = True
    End Sub

    Friend Sub SetupFormForSizingModeNetwork()
        ' Hiding the overlay exposes the panel's controls again.
        PNL_SizingOff.Visible = False
    End Sub

    ''' <summary>
    ''' Owner-drawn items: after the background is drawn, the selected item is white, other items
    ''' are black while the list is enabled and dim gray when it is disabled.
    ''' </summary>
    Private Sub LSB_CostProfiles_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles LSB_CostProfiles.DrawItem
        e.DrawBackground()
        ' Selection is tested first, so a selected item stays white even when the list is
        ' disabled.
        If LSB_CostProfiles.SelectedIndex = e.Index Then
            e.Graphics.DrawString(LSB_CostProfiles.Items.Item(e.Index).ToString, e.Font, Brushes.White, e.Bounds)
        ElseIf LSB_CostProfiles.Enabled = True Then
            e.Graphics.DrawString(LSB_CostProfiles.Items.Item(e.Index).ToString, e.Font, Brushes.Black, e.Bounds)
        Else
            e.Graphics.DrawString(LSB_CostProfiles.Items.Item(e.Index).ToString, e.Font, Brushes.DimGray, e.Bounds)
        End If
    End Sub

End Class
