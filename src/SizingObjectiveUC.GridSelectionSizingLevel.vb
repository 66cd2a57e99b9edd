' Partial code-behind for the sizing-objective user control that keeps the cost-type radio grid,
' the cost-profile list box and the three sizing-level buttons in step. Grid rows 2, 3, 5 and 6
' hold the material, installation, energy and maintenance choices, and columns 1 to 3 hold the
' levels discrete, cost report only and none. Clicks and list picks change the grid, and
' GridSelectionChanged then reads it back into OptimizationData, the profile index and the enabled
' state of the energy, system-life and cost-limit frames. The sizing-level handlers set
' OptimizeLevel, may restore a stored grid layout, and then run the same read-back.
' StatusUpdateQueued, LoadFlag and listBoxSelectFlag are shared flags that stop these handlers
' from re-entering each other or running SetOptControlStatus twice.
Option Explicit On
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports DevExpress.XtraCharts.Native
Imports DevExpress.XtraEditors
Imports DevExpress.XtraPrinting.Native

Partial Class SizingObjectiveUC
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Restores only when Size is entered from None or CostReportOnly, or CostReport is entered
    ''' from None; every other switch keeps the grid as it stands. Each stored value is compared
    ''' directly with a column number, so a stored value equal to the column index checks that cell.
    ''' </summary>
    Private Sub RestorePreviousGridState()
        'This Routine restores the previous stored state (Stored in PreviousGridConfig Dictionary) to  the grid by changing radio button values
        'when the optimality level is changed

        If previousGridConfig.Count < 4 Then
            Exit Sub
        End If

        If OPT_CostReport.Checked Then
            ' Under CostReport, column 1 cannot be selected. Any category stored as Objective is
            ' therefore moved to CostReport before the grid is rebuilt, which keeps one checked
            ' cell in each of those rows.
            If previousSizingLevel = optlevelEnum.optlevelNone Then
                If previousGridConfig(costSelectionMtxCostCatEnum.costSelectionMtxMaterial) = costGridColEnum.costGridColObjective Then
                    previousGridConfig(costSelectionMtxCostCatEnum.costSelectionMtxMaterial) = costGridColEnum.costGridColCostReport 'Column 3 not an option
                End If
                If previousGridConfig(costSelectionMtxCostCatEnum.costSelectionMtxInstallation) = costGridColEnum.costGridColObjective Then
                    previousGridConfig(costSelectionMtxCostCatEnum.costSelectionMtxInstallation) = costGridColEnum.costGridColCostReport 'Column 3 not an option
                End If
                If previousGridConfig(costSelectionMtxCostCatEnum.costSelectionMtxEnergy) = costGridColEnum.costGridColObjective Then
                    previousGridConfig(costSelectionMtxCostCatEnum.costSelectionMtxEnergy) = costGridColEnum.costGridColCostReport 'Column 3 not an option
                End If
                If previousGridConfig(costSelectionMtxCostCatEnum.costSelectionMtxMaintenance) = costGridColEnum.costGridColObjective Then
                    previousGridConfig(costSelectionMtxCostCatEnum.costSelectionMtxMaintenance) = costGridColEnum.costGridColCostReport 'Column 3 not an option
                End If
            Else
                Exit Sub
            End If
        Else
            ' Coming from either Size variant into Size again leaves the grid as the user last set
            ' it.
            If previousSizingLevel = optlevelEnum.optlevelContinous Or previousSizingLevel = optlevelEnum.optlevelDiscrete Then
                'Exit Here
                Exit Sub
            End If
        End If

        Dim classR As Integer

        ' Under CostReport the loop starts at column 2, so column 1 of each row is left untouched.
        ' Example: a stored Energy value of 3 unchecks row 5 column 2 and checks row 5 column 3.
        For classR = If(OPT_CostReport.Checked, 2, 1) To 3
            If previousGridConfig(costSelectionMtxCostCatEnum.costSelectionMtxMaterial) = classR Then
                SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 2, classR)
            Else
                SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexUnchecked, 2, classR)
            End If
        Next

        For classR = If(OPT_CostReport.Checked, 2, 1) To 3
            If previousGridConfig(costSelectionMtxCostCatEnum.costSelectionMtxInstallation) = classR Then
                SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 3, classR)
            Else
                SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexUnchecked, 3, classR)
            End If
        Next

        For classR = If(OPT_CostReport.Checked, 2, 1) To 3
            If previousGridConfig(costSelectionMtxCostCatEnum.costSelectionMtxEnergy) = classR Then
                SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 5, classR)
            Else
                SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexUnchecked, 5, classR)
            End If
        Next

        For classR = If(OPT_CostReport.Checked, 2, 1) To 3
            If previousGridConfig(costSelectionMtxCostCatEnum.costSelectionMtxMaintenance) = classR Then
                SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 6, classR)
            Else
                SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexUnchecked, 6, classR)
            End If
        Next
        GRD_CostTypes.Refresh()
    End Sub

    ''' <summary>
    ''' Click carries no cell, so the target is taken from mouseRow and mouseCol, which
    ''' GRD_CostTypes_MouseEnterCell keeps current.
    ''' </summary>
    Private Sub GRD_CostTypes_Click(sender As Object, e As EventArgs) Handles GRD_CostTypes.Click

        'Mask out simple clicks  when Optimization panel is not unlocked
        If OptimizationData.PanelLockStatus(PanelLockDescriptor.lockCostsRadioGrid) = True Then
            ShowLockNearMouse()
            Exit Sub
        End If

        ' Holding StatusUpdateQueued makes GridSelectionChanged skip SetOptControlStatus, so it
        ' runs once at the end of this handler instead of twice.
        StatusUpdateQueued = True

        Dim classR As Integer
        With GRD_CostTypes
            'Disable mouse click over 'fixed settings'
            If OPT_NoSizing.Checked Then
                ' Under NoSizing only column 3 accepts clicks, and under CostReport only columns 2
                ' and 3 do. The flag is cleared before leaving so later updates are not
                ' suppressed.
                If mouseCol < 3 Then
                    StatusUpdateQueued = False
                    Exit Sub
                End If
            ElseIf OPT_CostReport.Checked Then
                If mouseCol < 2 Then
                    StatusUpdateQueued = False
                    Exit Sub
                End If
            End If

            ' Checks under correct column - Must be 1,2 or 3
            If mouseCol >= 1 And mouseCol <= 3 And mouseRow > 0 Then
                ' The row behaves like a radio group: the clicked cell is checked and every other
                ' checked cell in that row is cleared. Example: clicking row 5 column 2 clears row
                ' 5 columns 1 and 3.
                SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, mouseRow, mouseCol)

                'Ensure that only one rb is selected in any row at a time
                For classR = 1 To .Cols - 1
                    If classR <> mouseCol Then
                        If GetGridRadioButtonState(GRD_CostTypes, mouseRow, classR) = CellCheckedSettings.flexChecked Then
                            SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexUnchecked, mouseRow, classR)
                        End If
                    End If
                Next
            End If
        End With
        GRD_CostTypes.Refresh()
        GridSelectionChanged(True)
        If LoadFlag = False Then
            SetOptControlStatus()
        End If
        StatusUpdateQueued = False
    End Sub

    ''' <summary>
    ''' Reads the grid into a 4x3 state table, derives the cost profile and each category's
    ''' optimization level, and then updates the dependent frames and the stored grid state.
    ''' UpdateModelSaveFlag marks the model changed only when the call comes from a user edit and
    ''' not during load.
    ''' </summary>
    Private Sub GridSelectionChanged(ByVal UpdateModelSaveFlag As Boolean)
        GridChangingFlag = True

        If UpdateModelSaveFlag And (LoadFlag = False) Then
            FORMSizingPanel.SetModelSaveFlag()
        End If

        Dim formState(3, 2) As CellCheckedSettings
        Dim genericRB As CellCheckedSettings = CellCheckedSettings.flexChecked
        Dim classR As Integer
        Dim classC As Integer
        With Me.GRD_CostTypes
            ' rowIterator maps grid rows to table rows. Rows 2 and 3 become indexes 0 and 1, row 4
            ' is skipped and raises the offset to 2, and rows 5 and 6 become indexes 2 and 3. The
            ' table holds three columns and four rows, so the grid must not go past column 3 or
            ' row 6.
            Dim rowIterator = 1
            For classR = 2 To .Rows - 1
                If classR = 4 Then 'Skip maintenance
                    rowIterator += 1
                    Continue For
                End If
                For classC = 1 To .Cols - 1
                    formState(classR - 1 - rowIterator, (classC - 1)) = GetGridRadioButtonState(GRD_CostTypes, classR, classC)
                Next
            Next
        End With

        ' The three presets differ only in the energy column (3, 2 or 1). Material and
        ' installation must be discrete and maintenance must be none. Any other pattern selects
        ' list entry 3 and leaves CostSettingType unchanged.
        If (formState(0, 0) = genericRB) And (formState(1, 0) = genericRB) And (formState(2, 2) = genericRB) And (formState(3, 2) = genericRB) Then
            ' When the change came from the list box itself, listBoxSelectFlag stops the index
            ' from being written back into it.
            If listBoxSelectFlag = False Then
                LSB_CostProfiles.SelectedIndex = 0
            End If
            OptimizationData.CostSettingType = costsettingtypeEnum.costsettingtypeInitialCost
        ElseIf (formState(0, 0) = genericRB) And (formState(1, 0) = genericRB) And (formState(2, 1) = genericRB) And (formState(3, 2) = genericRB) Then
            If listBoxSelectFlag = False Then
                LSB_CostProfiles.SelectedIndex = 1
            End If
            OptimizationData.CostSettingType = costsettingtypeEnum.costsettingtypeInitialCostShowEnergy
        ElseIf (formState(0, 0) = genericRB) And (formState(1, 0) = genericRB) And (formState(2, 0) = genericRB) And (formState(3, 2) = genericRB) Then
            If listBoxSelectFlag = False Then
                LSB_CostProfiles.SelectedIndex = 2
            End If
            ' Preset 2 becomes the with-limit variant only while the initial-cost-limit option in
            ' that frame is ticked.
            If FRM_InitialCostLimit.RENVEVIAChecked = True Then
                OptimizationData.CostSettingType = costsettingtypeEnum.costsettingtypeRecurringCostWithLimit
            Else
                OptimizationData.CostSettingType = costsettingtypeEnum.costsettingtypeRecurringCost
            End If
        Else
            If listBoxSelectFlag = False Then
                LSB_CostProfiles.SelectedIndex = 3
            End If
        End If

        'Set Optimimization Scratch as appropriate
        Dim InitialCostLimitFormVisible As Boolean = False
        Dim EnergyCostControls As Boolean = False
        Dim SystemLifeFormVisible As Boolean = False
        ' Energy controls apply only when energy is discrete or cost report only. During load the
        ' sub-controls are set directly; otherwise the source handler runs so its own side effects
        ' take place. If neither source is checked, checking ThisInformation raises that handler.
        If (formState(2, 0) = genericRB) Or (formState(2, 1) = genericRB) Then
            EnergyCostControls = True
            FRM_EnergyCost.Enabled = True
            If OPT_EnergyCostSource_CostDatabases.Checked = True Then
                If LoadFlag = True Then
                    LBL_EnergyCost.Enabled = False
                    TXT_EnergyCost.Enabled = False
                    CMB_EnergyMonetaryUnit.Enabled = False
                    LBL_EnergyPer.Enabled = False
                    CMB_EnergyCostPerUnits.Enabled = False
                Else
                    OPT_EnergyCostSource_CostDatabases_CheckedChanged(Nothing, Nothing)
                End If
            ElseIf OPT_EnergyCostSource_ThisInformation.Checked = True Then
                If LoadFlag = True Then
                    LBL_EnergyCost.Enabled = True
                    TXT_EnergyCost.Enabled = True
                    CMB_EnergyMonetaryUnit.Enabled = True
                    LBL_EnergyPer.Enabled = True
                    CMB_EnergyCostPerUnits.Enabled = True
                Else
                    OPT_EnergyCostSource_ThisInformation_CheckedChanged(Nothing, Nothing)
                End If
            Else
                OPT_EnergyCostSource_ThisInformation.Checked = True
            End If
        Else
            FRM_EnergyCost.Enabled = False
        End If

        ' System life matters when energy or maintenance carries a cost. The initial-cost limit is
        ' offered only under Size, and it is cleared whenever neither of those categories is
        ' costed.
        If (formState(2, 0) = genericRB) Or (formState(2, 1) = genericRB) Or (formState(3, 0) = genericRB) Or (formState(3, 1) = genericRB) Then
            SystemLifeFormVisible = True
            InitialCostLimitFormVisible = OPT_Size.Checked
            FRM_InitialCostLimit.Enabled = InitialCostLimitFormVisible
            FRM_SystemLife.Enabled = True
        Else
            FRM_SystemLife.Enabled = False
            Me.FRM_InitialCostLimit.Enabled = False
            Me.FRM_InitialCostLimit.RENVEVIAChecked = False
        End If
        ' Column 1 maps to discrete, column 2 to cost report only and column 3 to none. A row with
        ' no checked cell leaves its level as it was.
        If (formState(0, 0) = genericRB) Then
            OptimizationData.MaterialOptLevel = optlevelEnum.optlevelDiscrete
        ElseIf (formState(0, 1) = genericRB) Then
            OptimizationData.MaterialOptLevel = optlevelEnum.optlevelCostReportOnly
        ElseIf (formState(0, 2) = genericRB) Then
            OptimizationData.MaterialOptLevel = optlevelEnum.optlevelNone
        End If
        If (formState(1, 0) = genericRB) Then
            OptimizationData.InstallOptLevel = optlevelEnum.optlevelDiscrete
        ElseIf (formState(1, 1) = genericRB) Then
            OptimizationData.InstallOptLevel = optlevelEnum.optlevelCostReportOnly
        ElseIf (formState(1, 2) = genericRB) Then
            OptimizationData.InstallOptLevel = optlevelEnum.optlevelNone
        End If
        If (formState(2, 0) = genericRB) Then 'Energy Cost
            OptimizationData.EnergyOptLevel = optlevelEnum.optlevelDiscrete
        ElseIf (formState(2, 1) = genericRB) Then
            OptimizationData.EnergyOptLevel = optlevelEnum.optlevelCostReportOnly
        ElseIf (formState(2, 2) = genericRB) Then
            OptimizationData.EnergyOptLevel = optlevelEnum.optlevelNone
        End If
        If (formState(3, 0) = genericRB) Then
            OptimizationData.MaintOptLevel = optlevelEnum.optlevelDiscrete
        ElseIf (formState(3, 1) = genericRB) Then
            OptimizationData.MaintOptLevel = optlevelEnum.optlevelCostReportOnly
        ElseIf (formState(3, 2) = genericRB) Then
            OptimizationData.MaintOptLevel = optlevelEnum.optlevelNone
        End If
        'Propagate Sizing and Cost Type(s) flags to backend data structures
        Me.UpdateObjectiveCostTypes()

        'Update control status (enable state of controls)
        If LoadFlag = False And StatusUpdateQueued = False Then
            SetOptControlStatus()
        End If
        ToggleHighlightTwice()
        SaveObjectiveGridState()
        GridChangingFlag = False
    End Sub

    ''' <summary>
    ''' Stores the press point shifted 7 pixels right and 7 pixels up.
    ''' </summary>
    Private Sub GRD_CostTypes_MouseDown(sender As Object, e As MouseEventArgs) Handles GRD_CostTypes.MouseDown
        MouseX = e.X + 7
        MouseY = e.Y - 7
    End Sub

    ''' <summary>
    ''' Records the hovered cell for the Click handler, which has no cell coordinates. The
    ''' disabled-option tooltip is shown only over columns that the current sizing level locks.
    ''' </summary>
    Private Sub GRD_CostTypes_MouseEnterCell(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles GRD_CostTypes.MouseEnterCell
        mouseCol = e.Col
        mouseRow = e.Row
        'Update Tooltip - Dont display tooltip by default
        If OPT_CostReport.Checked Then
            ' Under CostReport the tooltip text is the one set by OPT_CostReport_CheckedChanged,
            ' so only its active state changes here.
            If e.Col = 1 Then
                TT_DisableInfo.Active = True
            Else
                TT_DisableInfo.Active = False
            End If
        ElseIf OPT_NoSizing.Checked Then
            If e.Col = 1 Then
                TT_DisableInfo.SetToolTip(GRD_CostTypes, "This cost option is currently unavailable. Select 'Perform Sizing' to enable.")
                TT_DisableInfo.Active = True
            ElseIf e.Col = 2 Then
                TT_DisableInfo.SetToolTip(GRD_CostTypes, "This cost option is currently unavailable. Select 'Calculate Cost, Do Not Size' or 'Perform Sizing' to enable.")
                TT_DisableInfo.Active = True
            Else
                TT_DisableInfo.Active = False
            End If
        Else
            TT_DisableInfo.Active = False
        End If
    End Sub

    ''' <summary>
    ''' Applies the chosen preset to the grid, then runs the normal read-back. Entry 3 (custom)
    ''' neither clears nor sets any cell, so the current grid is kept.
    ''' </summary>
    Private Sub LSB_CostProfiles_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LSB_CostProfiles.SelectedIndexChanged
        If LoadFlag = True Then Exit Sub
        Dim classR As Integer
        Dim classC As Integer
        With GRD_CostTypes
            If Me.LSB_CostProfiles.SelectedIndex <> 3 Then
                For classR = 1 To .Rows - 1
                    For classC = 1 To .Cols - 1
                        SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexUnchecked, classR, classC)
                    Next
                Next
            End If
            Select Case Me.LSB_CostProfiles.SelectedIndex
                Case 0
                    SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 2, 1)
                    SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 3, 1)
                    SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 5, 3)
                    SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 6, 3)
                Case 1
                    SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 2, 1)
                    SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 3, 1)
                    SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 5, 2)
                    SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 6, 3)
                Case 2
                    SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 2, 1)
                    SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 3, 1)
                    SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 5, 1)
                    SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 6, 3)
                Case 3
            End Select

            .Refresh()
        End With
        ' listBoxSelectFlag is raised only around this call, so GridSelectionChanged does not
        ' reassign SelectedIndex while this handler is running.
        listBoxSelectFlag = True
        GridSelectionChanged(True)
        listBoxSelectFlag = False
    End Sub

    ''' <summary>
    ''' CheckedChanged also fires for the button being cleared, so only the newly checked button
    ''' acts. This level neither restores the grid nor reads it back; it hides the objective and
    ''' cost panels.
    ''' </summary>
    Private Sub OPT_NoSizing_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_NoSizing.CheckedChanged
        If OPT_NoSizing.Checked = False Then Exit Sub
        If LoadFlag = True Then Exit Sub
        Me.StatusUpdateQueued = True
        Me.SizingLevelChanging = True
        TT_DisableInfo.SetToolTip(GRD_CostTypes, "This cost option is currently unavailable. Select 'Calculate Cost, Do Not Size' or 'Perform Sizing' to enable.")
        OptimizationData.OptimizeLevel = 0
        RefreshGridColumnsEnabled()
        FORMSizingPanel.OptLevelChanged()
        Me.LSB_CostProfiles.Enabled = False

        Me.SetSizingLevelButtonColors()
        ' Recorded so that the next RestorePreviousGridState knows that None is the level being
        ' left.
        Me.previousSizingLevel = optlevelEnum.optlevelNone
        Me.UpdateObjectiveCostTypes()

        'Update control status (enable state of controls)
        If LoadFlag = False Then
            Call SetOptControlStatus()
        End If
        StatusUpdateQueued = False
        'Panel Visibility
        FRM_Objective.Visible = False
        FRM_CostSettings.Visible = False
        SizingLevelChanging = False
    End Sub

    ''' <summary>
    ''' RestorePreviousGridState must run before previousSizingLevel is overwritten, because it
    ''' decides from the level being left. The read-back passes False, so switching levels alone
    ''' does not mark the model changed.
    ''' </summary>
    Private Sub OPT_CostReport_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_CostReport.CheckedChanged
        If OPT_CostReport.Checked = False Then Exit Sub
        If LoadFlag = True Then Exit Sub
        Me.StatusUpdateQueued = True
        Me.SizingLevelChanging = True
        TT_DisableInfo.SetToolTip(GRD_CostTypes, "This cost option is currently unavailable. Select 'Perform Sizing' to enable.")
        OptimizationData.OptimizeLevel = 2
        RefreshGridColumnsEnabled()
        FORMSizingPanel.OptLevelChanged()
        Me.SetSizingLevelButtonColors()
        Me.LSB_CostProfiles.Enabled = False

        RestorePreviousGridState()

        Me.previousSizingLevel = optlevelEnum.optlevelCostReportOnly
        Me.GridSelectionChanged(False)
        Me.UpdateObjectiveCostTypes()
        'Update control status (enable state of controls)
        If LoadFlag = False Then
            Call SetOptControlStatus()
        End If
        StatusUpdateQueued = False
        'Panel Visibility
        FRM_Objective.Visible = True
        ' The cost-settings panel reappears only for a monetary objective; otherwise its
        ' visibility is left as it was.
        If OPT_Obj_Monetary.Checked Then
            FRM_CostSettings.Visible = True
        End If
        SizingLevelChanging = False
    End Sub

    Private Sub OPT_Size_CheckedChanged(sender As Object, e As EventArgs) Handles OPT_Size.CheckedChanged
        If OPT_Size.Checked = False Then Exit Sub
        If LoadFlag = True Then Exit Sub
        Me.StatusUpdateQueued = True
        Me.SizingLevelChanging = True
        ' OptimizeLevel is 5 for discrete sizing and 4 otherwise, and previousSizingLevel below
        ' follows the same test.
        If OptimizationData.OptLevelIsDiscrete = True Then
            OptimizationData.OptimizeLevel = 5
        Else
            OptimizationData.OptimizeLevel = 4
        End If
        Me.SetSizingLevelButtonColors()
        RefreshGridColumnsEnabled()
        FORMSizingPanel.OptLevelChanged()
        Me.LSB_CostProfiles.Enabled = True

        RestorePreviousGridState()

        If OptimizationData.OptLevelIsDiscrete = True Then
            Me.previousSizingLevel = optlevelEnum.optlevelDiscrete
        Else
            Me.previousSizingLevel = optlevelEnum.optlevelContinous
        End If
        Me.GridSelectionChanged(False)
        Me.UpdateObjectiveCostTypes()
        ' Each pipe with OptimizeFlag above zero has its cost databases synced with the candidate
        ' set for its size range, looked up by range name.
        For currPipeIndex As Integer = 1 To MaxPipeIndex
            If PipeObj(currPipeIndex).OptimizeFlag > 0 Then
                Dim Index As Integer = GetPipeSizeRangeNumber(PipeObj(currPipeIndex).PipeSizeRangeName)
                SyncSinglePipeCostDatabasesWithCandSetDBs(currPipeIndex, Index)

            End If
        Next

        'Update control status (enable state of controls)
        If LoadFlag = False Then
            Call SetOptControlStatus()
        End If
        StatusUpdateQueued = False
        'Panel Visibility
        FRM_Objective.Visible = True
        If OPT_Obj_Monetary.Checked Then
            FRM_CostSettings.Visible = True
        End If
        SizingLevelChanging = False

    End Sub

    ''' <summary>
    ''' All three buttons are reset first, so exactly one keeps the highlight even when focus moves
    ''' between them. If none is checked, none is highlighted.
    ''' </summary>
    Private Sub SetSizingLevelButtonColors()

        OPT_Size.BackColor = SystemColors.ButtonFace
        OPT_CostReport.BackColor = SystemColors.ButtonFace
        OPT_NoSizing.BackColor = SystemColors.ButtonFace
        If OPT_Size.Checked Then
            OPT_Size.BackColor = Color.LightYellow
        ElseIf OPT_CostReport.Checked Then
            OPT_CostReport.BackColor = Color.LightYellow
        ElseIf OPT_NoSizing.Checked Then
            OPT_NoSizing.BackColor = Color.LightYellow
        End If

    End Sub

End Class
