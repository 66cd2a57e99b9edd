' Copies the objective and cost settings from this control's option buttons, cost-type grid, text
' boxes and combo boxes into the shared OptimizationData and CostSettings objects. Most handlers
' return early while LoadFlag is set. Otherwise they mark the model as needing a save, push the
' edited value through UpdateEnergyCostData or UpdateSizingPeriodData (both end in
' XferOptCostInfo), refresh highlighting, and call SetOptControlStatus unless StatusUpdateQueued
' is set. UpdateObjectiveCostTypes rebuilds the objective between SetOldCostCategoryAndType and
' SetNewCostCategoryAndType, so VerifyUnitConsistency can compare the before and after states and
' reset cost units when they differ. SaveObjectiveGridState records which column is checked in
' each cost row of the grid.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Partial Class SizingObjectiveUC
    Inherits UserControl

    ''' <summary>
    ''' Rebuilds the objective category, the 1-based ObjectiveCostType list and InfoOnlyCostTypes
    ''' from the current option buttons and grid. The old category and type must be captured before
    ''' anything is cleared, because the reset below overwrites the values they are read from.
    ''' </summary>
    Private Sub UpdateObjectiveCostTypes()
    'Possible Costtypes are Pipe (Pipe and Fluid), Volume (Flow Volume)
    'NumObjectiveCostTypes = 0, meaning none(none checked).
    '                     = 1, meaning there are 1 or more like objectivecosttypes - i.e. all Material, all Installaion, etc. available
    '                     = 2, meaning cross categories like Material and Installation, etc.

        If LoadFlag Then Exit Sub
        SetOldCostCategoryAndType()

        ' Only the slots that the previous count marked as used are reset to None. The count is
        ' then zeroed, so later code must trust NumObjectiveCostTypes rather than scan the array.
        For I = 1 To OptimizationData.NumObjectiveCostTypes
            OptimizationData.ObjectiveCostType(I) = optobjCostTypeEnum.None 'initialize
        Next
        OptimizationData.NumObjectiveCostTypes = 0
        OptimizationData.InfoOnlyCostTypes.Clear()

        ' Each of the four engineering objectives produces exactly one cost type. With OPT_Size it
        ' is only the sizing objective; with OPT_CostReport it is also listed as info-only. If
        ' neither is checked, the count stays 0 and ObjectiveCategory keeps its previous value.
        If OPT_Obj_PipeWeight.Checked Then
            If OPT_Size.Checked Then
                OptimizationData.ObjectiveCategory = optobjCategoryEnum.optobjCatEngineering
                OptimizationData.NumObjectiveCostTypes = 1
                OptimizationData.ObjectiveCostType(OptimizationData.NumObjectiveCostTypes) = optobjCostTypeEnum.optobjCostTypePipeWeight
            ElseIf OPT_CostReport.Checked Then
                OptimizationData.ObjectiveCategory = optobjCategoryEnum.optobjCatEngineering
                OptimizationData.NumObjectiveCostTypes = 1
                OptimizationData.ObjectiveCostType(OptimizationData.NumObjectiveCostTypes) = optobjCostTypeEnum.optobjCostTypePipeWeight
                OptimizationData.InfoOnlyCostTypes.Add(optobjCostTypeEnum.optobjCostTypePipeWeight)
            End If
        ElseIf OPT_Obj_PipeAndFluidWeight.Checked Then
            If OPT_Size.Checked Then
                OptimizationData.ObjectiveCategory = optobjCategoryEnum.optobjCatEngineering
                OptimizationData.NumObjectiveCostTypes = 1
                OptimizationData.ObjectiveCostType(OptimizationData.NumObjectiveCostTypes) = optobjCostTypeEnum.optobjCostTypePipeFluidWeight
            ElseIf OPT_CostReport.Checked Then
                OptimizationData.ObjectiveCategory = optobjCategoryEnum.optobjCatEngineering
                OptimizationData.NumObjectiveCostTypes = 1
                OptimizationData.ObjectiveCostType(OptimizationData.NumObjectiveCostTypes) = optobjCostTypeEnum.optobjCostTypePipeFluidWeight
                OptimizationData.InfoOnlyCostTypes.Add(optobjCostTypeEnum.optobjCostTypePipeFluidWeight)
            End If
        ElseIf OPT_Obj_SurfaceArea.Checked Then
            If OPT_Size.Checked Then
                OptimizationData.ObjectiveCategory = optobjCategoryEnum.optobjCatEngineering
                OptimizationData.NumObjectiveCostTypes = 1
                OptimizationData.ObjectiveCostType(OptimizationData.NumObjectiveCostTypes) = optobjCostTypeEnum.optobjCostTypeInnerSurface
            ElseIf OPT_CostReport.Checked Then
                OptimizationData.ObjectiveCategory = optobjCategoryEnum.optobjCatEngineering
                OptimizationData.NumObjectiveCostTypes = 1
                OptimizationData.ObjectiveCostType(OptimizationData.NumObjectiveCostTypes) = optobjCostTypeEnum.optobjCostTypeInnerSurface
                OptimizationData.InfoOnlyCostTypes.Add(optobjCostTypeEnum.optobjCostTypeInnerSurface)
            End If
        ElseIf OPT_Obj_FlowVolume.Checked Then
            If OPT_Size.Checked Then
                OptimizationData.ObjectiveCategory = optobjCategoryEnum.optobjCatEngineering
                OptimizationData.NumObjectiveCostTypes = 1
                OptimizationData.ObjectiveCostType(OptimizationData.NumObjectiveCostTypes) = optobjCostTypeEnum.optobjCostTypeFlowVolume
            ElseIf OPT_CostReport.Checked Then
                OptimizationData.ObjectiveCategory = optobjCategoryEnum.optobjCatEngineering
                OptimizationData.NumObjectiveCostTypes = 1
                OptimizationData.ObjectiveCostType(OptimizationData.NumObjectiveCostTypes) = optobjCostTypeEnum.optobjCostTypeFlowVolume
                OptimizationData.InfoOnlyCostTypes.Add(optobjCostTypeEnum.optobjCostTypeFlowVolume)
            End If
        ElseIf OPT_Obj_Monetary.Checked Then

            ' Grid rows 2, 3, 5 and 6 hold Material, Installation, Operation and Maintenance.
            ' Column 1 adds that type to the objective and column 2 lists it as info-only; column
            ' 1 wins because of the ElseIf. For example, Material and Installation in column 1
            ' plus Operation in column 2 give NumObjectiveCostTypes = 2, the types Material and
            ' Installation, and InfoOnlyCostTypes = {Operation}.
            OptimizationData.ObjectiveCategory = optobjCategoryEnum.optobjCatMonetary
            If CommonControls.GetGridRadioButtonState(Me.GRD_CostTypes, 2, 1) = CellCheckedSettings.flexChecked Then 'Material, OPT
                OptimizationData.NumObjectiveCostTypes += 1
                OptimizationData.ObjectiveCostType(OptimizationData.NumObjectiveCostTypes) = optobjCostTypeEnum.optobjCostTypeMaterial
            ElseIf CommonControls.GetGridRadioButtonState(Me.GRD_CostTypes, 2, 2) = CellCheckedSettings.flexChecked Then
                OptimizationData.InfoOnlyCostTypes.Add(optobjCostTypeEnum.optobjCostTypeMaterial)
            End If
            If CommonControls.GetGridRadioButtonState(Me.GRD_CostTypes, 3, 1) = CellCheckedSettings.flexChecked Then 'installation, OPT
                OptimizationData.NumObjectiveCostTypes += 1
                OptimizationData.ObjectiveCostType(OptimizationData.NumObjectiveCostTypes) = optobjCostTypeEnum.optobjCostTypeInstallation
            ElseIf CommonControls.GetGridRadioButtonState(Me.GRD_CostTypes, 3, 2) = CellCheckedSettings.flexChecked Then
                OptimizationData.InfoOnlyCostTypes.Add(optobjCostTypeEnum.optobjCostTypeInstallation)
            End If
            If CommonControls.GetGridRadioButtonState(Me.GRD_CostTypes, 5, 1) = CellCheckedSettings.flexChecked Then 'operation, OPT
                OptimizationData.NumObjectiveCostTypes += 1
                OptimizationData.ObjectiveCostType(OptimizationData.NumObjectiveCostTypes) = optobjCostTypeEnum.optobjCostTypeOperation
            ElseIf CommonControls.GetGridRadioButtonState(Me.GRD_CostTypes, 5, 2) = CellCheckedSettings.flexChecked Then 'info only
                OptimizationData.InfoOnlyCostTypes.Add(optobjCostTypeEnum.optobjCostTypeOperation)
            End If
            If CommonControls.GetGridRadioButtonState(Me.GRD_CostTypes, 6, 1) = CellCheckedSettings.flexChecked Then 'maintenance, OPT
                OptimizationData.NumObjectiveCostTypes += 1
                OptimizationData.ObjectiveCostType(OptimizationData.NumObjectiveCostTypes) = optobjCostTypeEnum.optobjCostTypeMaintenance
            ElseIf CommonControls.GetGridRadioButtonState(Me.GRD_CostTypes, 6, 2) = CellCheckedSettings.flexChecked Then 'info only
                OptimizationData.InfoOnlyCostTypes.Add(optobjCostTypeEnum.optobjCostTypeMaintenance)
            End If
        End If
        'OK, we have the category type and the number of cost types that make up the objective

        Call SetNewCostCategoryAndType()
        ' Records the new state for VerifyUnitConsistency. The status refresh is skipped when one
        ' is already queued, to avoid running it twice.
        If Not StatusUpdateQueued Then SetOptControlStatus()

    End Sub

    ''' <summary>
    ''' A cleared initial-cost-limit frame is stored as the pair -1.0 and "None".
    ''' UpdateSizingPeriodData also uses this pair to mean no limit.
    ''' </summary>
    Private Sub UpdateInitialCostLimit()
        If FRM_InitialCostLimit.RENVEVIAChecked = False Then
            CostSettings.MaxInitialCostUnits = "None"
            CostSettings.MaxInitialCost = -1.0
        Else
            CostSettings.MaxInitialCostUnits = CMB_MaxInitialCostUnits.SelectedItem.ToString
            CostSettings.MaxInitialCost = CSingle(TXT_MaxInitialCost.Text, False, False)
        End If
    End Sub
    ''' <summary>
    ''' Only the first objective cost type is remembered. A monetary objective whose later types
    ''' change while the first stays the same therefore looks unchanged to VerifyUnitConsistency.
    ''' </summary>
    Private Sub SetOldCostCategoryAndType()
        oldCat = OptimizationData.ObjectiveCategory
        If OptimizationData.NumObjectiveCostTypes > 0 Then oldCostType = OptimizationData.ObjectiveCostType(1) 'For now
    End Sub
    ''' <summary>
    ''' Counterpart of SetOldCostCategoryAndType. It must run after the objective is rebuilt so that
    ''' newCat and newCostType reflect the current selection.
    ''' </summary>
    Private Sub SetNewCostCategoryAndType()
        newCat = OptimizationData.ObjectiveCategory
        If OptimizationData.NumObjectiveCostTypes > 0 Then newCostType = OptimizationData.ObjectiveCostType(1) 'For now
    End Sub
    ''' <summary>
    ''' Units are reset in two cases: when the category changes, or when it started as engineering
    ''' and the single cost type changed. For example, PipeWeight to FlowVolume resets the units,
    ''' while Material to Installation within the monetary category does not.
    ''' </summary>
    Private Sub VerifyUnitConsistency()
    'Verify that the pipe weight dimenson (newCostType) is consistent with other volume/linear/monetary units
        If (Not oldCat = newCat) Or (oldCat = optobjCategoryEnum.optobjCatEngineering And Not oldCostType = newCostType) Then
            Call SetCostReportDefault(OutputData, -1, 0) 'Depening on system, change units to US or metric
            Call SetOutputCostUnits(-1, 0)
        End If
        ' Highlighting is refreshed whether or not the units were reset. The status refresh waits
        ' until loading has finished and no refresh is already queued.
        ToggleHighlightTwice()
        If LoadFlag = False And StatusUpdateQueued = False Then SetOptControlStatus()
    End Sub
    ''' <summary>
    ''' Writes the energy source, value and units in full on every call, then hands them on through
    ''' XferOptCostInfo. That call has to come last so the transfer sees all four fields.
    ''' </summary>
    Private Sub UpdateEnergyCostData()
    'This sub updates the cost data during recurring costing
        If OPT_EnergyCostSource_CostDatabases.Checked Then
            CostSettings.EnergyCostSource = EnergySourceEnum.energyFromCostDatabase
        Else
            CostSettings.EnergyCostSource = EnergySourceEnum.energyFromThisInformation
        End If
        ' The energy text box is read through ConvertToNumber, whereas the rate and limit boxes
        ' elsewhere go through CSingle with two extra flags.
        CostSettings.EnergyCostValue = CSng(ConvertToNumber(TXT_EnergyCost.Text))
        CostSettings.EnergyCostUnits = CMB_EnergyMonetaryUnit.Text
        CostSettings.EnergyCostPerUnits = CMB_EnergyCostPerUnits.Text
        XferOptCostInfo()
    End Sub

    ''' <summary>
    ''' Rewrites every life, rate and limit field on each call, even when only one control changed,
    ''' so one method keeps CostSettings consistent with the whole panel.
    ''' </summary>
    Private Sub UpdateSizingPeriodData()
    'This sub updates the cost data during recurring costing
        CostSettings.SystemLife = CSng(ConvertToNumber(TXT_Life.Text))
        ' A combo box with nothing selected reports SelectedIndex -1. It is stored as "None"
        ' rather than as its empty text.
        If CMB_SystemLifeUnits.SelectedIndex = -1 Then
            CostSettings.SystemLifeUnits = "None"
        Else
            CostSettings.SystemLifeUnits = CMB_SystemLifeUnits.Text
        End If
        CostSettings.InterestRate = CSingle(TXT_InterestRate.Text, False, False)
        CostSettings.InflationRate = CSingle(TXT_InflationRate.Text, False, False)
        CostSettings.RatePerPeriod = CMB_RatePerPeriod.Text
        If FRM_InitialCostLimit.RENVEVIAChecked Then
            CostSettings.MaxInitialCost = CSingle(TXT_MaxInitialCost.Text, False, False)
            ' A non-positive limit is folded into the no-limit value. For example, entering 0
            ' stores -1.0, just as if the limit frame were cleared.
            If CostSettings.MaxInitialCost <= 0.0 Then CostSettings.MaxInitialCost = -1.0
            CostSettings.MaxInitialCostUnits = CMB_MaxInitialCostUnits.Text
        Else
            CostSettings.MaxInitialCost = -1.0
            CostSettings.MaxInitialCostUnits = "None"
        End If
        XferOptCostInfo()
    End Sub
    ''' <summary>
    ''' Asks to clear the output windows and returns True unless the user cancels. On cancel it
    ''' reloads the stored optimization data into the controls and returns False.
    ''' </summary>
    Private Function AskForClearOutput_DEAD() As Boolean
        Dim SuppressMessage As Boolean = False
        Dim ClearMessages As Boolean = True
        ClearOutputWindows(SuppressMessage, ClearMessages, True, UserCancel, False)
        If UserCancel Then
            ' LoadFlag is raised around the reload so that the change events fired by repopulating
            ' the controls return early instead of writing back to the model.
            LoadFlag = True
            Call Load_OptimizationData()
            LoadFlag = False
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' A new monetary unit for energy marks the model as changed and rewrites all the energy cost
    ''' fields.
    ''' </summary>
    Private Sub CMB_EnergyMonetaryUnit_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CMB_EnergyMonetaryUnit.SelectedIndexChanged
        If LoadFlag Then Exit Sub

        FORMSizingPanel.SetModelSaveFlag()
        UpdateEnergyCostData()
        ToggleHighlightTwice()
        If Not StatusUpdateQueued Then SetOptControlStatus()

    End Sub
    ''' <summary>
    ''' Same flow as the monetary-unit handler, but without the highlight refresh.
    ''' </summary>
    Private Sub CMB_EnergyCostPerUnits_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CMB_EnergyCostPerUnits.SelectedIndexChanged
        If LoadFlag Then Exit Sub

        FORMSizingPanel.SetModelSaveFlag()
        UpdateEnergyCostData()
        If Not StatusUpdateQueued Then SetOptControlStatus()

    End Sub
    ''' <summary>
    ''' Validates only when focus leaves the box, so a half-typed value is never rejected.
    ''' TextChanged below stores numeric text as it is typed.
    ''' </summary>
    Private Sub TXT_EnergyCost_Leave(sender As Object, e As EventArgs) Handles TXT_EnergyCost.Leave
        'Validate range of entries
        Dim Cancel As Boolean
        If LoadFlag Then Exit Sub


        ' The magnitude check is given a lower bound of 0 with the greater-than type and no upper
        ' bound. It sets Cancel when the entry fails.
        CommonControls.CheckParameterMagnitude(Me.TXT_EnergyCost, "Energy Cost", 0, magnitudeValueTypeEnum.magnitudeValueTypeGreaterThan, 0, magnitudeValueTypeEnum.magnitudeValueTypeNone, Cancel, False)
        If Not Cancel Then
            UpdateEnergyCostData()
        Else
            ' A rejected entry pulls focus back, so the user has to correct it before moving on.
            ' The highlight and status are still refreshed.
            Me.TXT_EnergyCost.Focus()
        End If
        ToggleHighlightTwice()
        If Not StatusUpdateQueued Then SetOptControlStatus()

    End Sub

    Private Sub TXT_InterestRate_Leave(sender As Object, e As EventArgs) Handles TXT_InterestRate.Leave
        'Validate range of entries
        If LoadFlag Then Exit Sub

        ' Both non-numeric and empty text are rejected with a message, and the box keeps focus.
        If IsNumeric(TXT_InterestRate.Text) = False Or String.IsNullOrEmpty(TXT_InterestRate.Text) = True Then
            ShowMessage("Invalid entry for Interest Rate.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
            TXT_InterestRate.Focus()
        Else
            UpdateSizingPeriodData()
        End If
        ToggleHighlightTwice()
        If Not StatusUpdateQueued Then SetOptControlStatus()

    End Sub

    ''' <summary>
    ''' Uses Double.TryParse instead of IsNumeric. The parsed value only confirms the entry is
    ''' valid, because UpdateSizingPeriodData reads the text box again itself.
    ''' </summary>
    Private Sub TXT_InflationRate_Leave(sender As Object, e As EventArgs) Handles TXT_InflationRate.Leave
        'Validate range of entries
        If LoadFlag Then Exit Sub

        Dim InflationRate As Double
        InflationRate = Nothing
        If String.IsNullOrEmpty(TXT_InflationRate.Text) = False Then
            If Double.TryParse(TXT_InflationRate.Text, InflationRate) = True Then
                UpdateSizingPeriodData()
                ' On success, the jump skips the error message and the refocus and goes straight
                ' to the status refresh. This handler refreshes no highlighting.
                GoTo SkipOutSave
            End If
        End If
        ShowMessage("Invalid entry for Inflation Rate.", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
        TXT_InflationRate.Focus()
SkipOutSave:
        If Not StatusUpdateQueued Then SetOptControlStatus()
    End Sub

    ''' <summary>
    ''' Changing the life units rewrites all period data. An empty selection is stored as "None" by
    ''' UpdateSizingPeriodData.
    ''' </summary>
    Private Sub CMB_SystemLifeUnits_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CMB_SystemLifeUnits.SelectedIndexChanged
        If LoadFlag Then Exit Sub

        FORMSizingPanel.SetModelSaveFlag()
        UpdateSizingPeriodData()
        ToggleHighlightTwice()
        If Not StatusUpdateQueued Then SetOptControlStatus()
    End Sub

    Private Sub CMB_RatePerPeriod_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CMB_RatePerPeriod.SelectedIndexChanged
        If LoadFlag Then Exit Sub

        FORMSizingPanel.SetModelSaveFlag()
        UpdateSizingPeriodData()
        If Not StatusUpdateQueued Then SetOptControlStatus()
    End Sub

    Private Sub CMB_MaxInitialCostUnits_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CMB_MaxInitialCostUnits.SelectedIndexChanged
        If LoadFlag Then Exit Sub

        FORMSizingPanel.SetModelSaveFlag()
        UpdateSizingPeriodData()
        ToggleHighlightTwice()
        If Not StatusUpdateQueued Then SetOptControlStatus()
    End Sub

    ''' <summary>
    ''' Builds one multi-line description of the four cost objective modes and shows it in a single
    ''' information message box. It reads and changes no settings.
    ''' </summary>
    Private Sub BTN_CostSettingsInfo_Click(sender As Object, e As EventArgs)
        Dim StrBld As System.Text.StringBuilder = New System.Text.StringBuilder
        StrBld.AppendLine("Initial Cost:")
        StrBld.AppendLine("   Performs sizing calculations with the initial cost")
        StrBld.AppendLine("   of the system as the objective. Both Material")
        StrBld.AppendLine("   and Installation costs can be included.")
        StrBld.AppendLine()
        StrBld.AppendLine("Initial Cost, Show Energy (Info only):")
        StrBld.AppendLine("   Performs sizing calculations with the initial cost")
        StrBld.AppendLine("   of the system as the objective. The system energy")
        StrBld.AppendLine("   costs are included for information only, and are not")
        StrBld.AppendLine("   included as part of the sizing objective. Can include")
        StrBld.AppendLine("   both Material and Installation costs.")
        StrBld.AppendLine()
        StrBld.AppendLine("Recurring Cost (Life Cycle):")
        StrBld.AppendLine("   Performs sizing calculations with the both initial cost")
        StrBld.AppendLine("   and the recurring costs of the system as the objective.")
        StrBld.AppendLine("   Can include Material, Installation, Maintenance, and")
        StrBld.AppendLine("   Operation/Energy costs.")
        StrBld.AppendLine()
        StrBld.AppendLine("Recurring Cost with Initial Cost Limit:")
        StrBld.AppendLine("   Performs sizing calculations with the both initial cost")
        StrBld.AppendLine("   and the recurring costs of the system as the objective,")
        StrBld.AppendLine("   but includes a limit on the initial system cost.")
        StrBld.AppendLine("   Can include Material, Installation, Maintenance, and")
        StrBld.AppendLine("   Operation/Energy costs.")
        ShowMessage(StrBld, MessageBoxButtons.OK, MessageBoxIcon.Information, Me, -1, MessageBoxDefaultButton.Button1, Nothing)
    End Sub

    ''' <summary>
    ''' Unlike the other handlers, this one updates WarnForNoPipeSubCosts even while LoadFlag is
    ''' set. Only the save flag and the status refresh are held back during loading.
    ''' </summary>
    Private Sub CHK_AlwaysWarn_CheckedChanged(sender As Object, e As EventArgs) Handles CHK_AlwaysWarn.CheckedChanged
        If LoadFlag = False Then
            FORMSizingPanel.SetModelSaveFlag()
        End If
        If CHK_AlwaysWarn.CheckState = CheckState.Checked Then
            CostSettings.WarnForNoPipeSubCosts = True
        Else
            CostSettings.WarnForNoPipeSubCosts = False
        End If
        ToggleHighlightTwice()
        If LoadFlag = False And StatusUpdateQueued = False Then SetOptControlStatus()
    End Sub

    ''' <summary>
    ''' Each keystroke marks the model as changed. Only text that IsNumeric accepts is stored, so
    ''' empty or partial entries are left out of CostSettings until they parse.
    ''' </summary>
    Private Sub TXT_MaxInitialCost_TextChanged(sender As Object, e As EventArgs) Handles TXT_MaxInitialCost.TextChanged
        If LoadFlag Then Exit Sub

        FORMSizingPanel.SetModelSaveFlag()
        If IsNumeric(TXT_MaxInitialCost.Text) Then
            UpdateSizingPeriodData()
        End If
        ToggleHighlightTwice()
        If Not StatusUpdateQueued Then SetOptControlStatus()
    End Sub

    ''' <summary>
    ''' Same keystroke pattern for the energy cost. Range checking is left to the Leave handler.
    ''' </summary>
    Private Sub TXT_EnergyCost_TextChanged(sender As Object, e As EventArgs) Handles TXT_EnergyCost.TextChanged
        If LoadFlag Then Exit Sub

        FORMSizingPanel.SetModelSaveFlag()
        If IsNumeric(TXT_EnergyCost.Text) Then
            UpdateEnergyCostData()
        End If
        ToggleHighlightTwice()
        If Not StatusUpdateQueued Then SetOptControlStatus()
    End Sub

    ''' <summary>
    ''' Numeric inflation text is stored as it is typed. Non-numeric text is reported only when the
    ''' box loses focus.
    ''' </summary>
    Private Sub TXT_InflationRate_TextChanged(sender As Object, e As EventArgs) Handles TXT_InflationRate.TextChanged
        If LoadFlag Then Exit Sub

        FORMSizingPanel.SetModelSaveFlag()
        If IsNumeric(TXT_InflationRate.Text) Then
            UpdateSizingPeriodData()
        End If
        ToggleHighlightTwice()
        If Not StatusUpdateQueued Then SetOptControlStatus()
    End Sub

    ''' <summary>
    ''' Numeric interest text is stored as it is typed. The Leave handler reports invalid entries.
    ''' </summary>
    Private Sub TXT_InterestRate_TextChanged(sender As Object, e As EventArgs) Handles TXT_InterestRate.TextChanged
        If LoadFlag Then Exit Sub

        FORMSizingPanel.SetModelSaveFlag()
        If IsNumeric(TXT_InterestRate.Text) Then
            UpdateSizingPeriodData()
        End If
        ToggleHighlightTwice()
        If Not StatusUpdateQueued Then SetOptControlStatus()
    End Sub

    ''' <summary>
    ''' System life is checked only with IsNumeric here, and no Leave handler for it appears in this
    ''' code.
    ''' </summary>
    Private Sub TXT_Life_TextChanged(sender As Object, e As EventArgs) Handles TXT_Life.TextChanged
        If LoadFlag Then Exit Sub

        FORMSizingPanel.SetModelSaveFlag()
        If IsNumeric(TXT_Life.Text) Then
            UpdateSizingPeriodData()
        End If
        ToggleHighlightTwice()
        If Not StatusUpdateQueued Then SetOptControlStatus()
    End Sub

    ''' <summary>
    ''' The three custom energy inputs are enabled only when the energy cost comes from this
    ''' information rather than from the cost databases.
    ''' </summary>
    Private Sub EnableOrDisableCustomEnergyCost_DEAD()
        If OPT_EnergyCostSource_ThisInformation.Checked Then
            Me.TXT_EnergyCost.Enabled = True
            Me.CMB_EnergyCostPerUnits.Enabled = True
            Me.CMB_EnergyMonetaryUnit.Enabled = True
        Else
            Me.TXT_EnergyCost.Enabled = False
            Me.CMB_EnergyCostPerUnits.Enabled = False
            Me.CMB_EnergyMonetaryUnit.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Cancelling every edit keeps users from typing into the cost-type grid. Its check states
    ''' change only through code that sets them.
    ''' </summary>
    Private Sub GRD_CostTypes_BeforeEdit(sender As Object, e As RowColEventArgs) Handles GRD_CostTypes.BeforeEdit
        'disable mouse click edit
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Skipped while the sizing level is changing, so the last saved configuration survives that
    ''' change. Otherwise it clears the saved configuration and adds one entry for each checked
    ''' column, 1 to 3, in grid rows 2, 3, 5 and 6, keyed by cost category.
    ''' </summary>
    Private Sub SaveObjectiveGridState()
        If SizingLevelChanging Then Exit Sub
        previousGridConfig.Clear()

        For costColValue = 1 To 3
            If CommonControls.GetGridRadioButtonState(GRD_CostTypes, 2, costColValue) =
                CellCheckedSettings.flexChecked Then

                previousGridConfig.Add(costSelectionMtxCostCatEnum.costSelectionMtxMaterial, costColValue)

            End If
        Next

        For costColValue = 1 To 3
            If CommonControls.GetGridRadioButtonState(GRD_CostTypes, 3, costColValue) =
                CellCheckedSettings.flexChecked Then

                previousGridConfig.Add(costSelectionMtxCostCatEnum.costSelectionMtxInstallation, costColValue)

            End If
        Next

        For costColValue = 1 To 3
            If CommonControls.GetGridRadioButtonState(GRD_CostTypes, 5, costColValue) =
                CellCheckedSettings.flexChecked Then

                previousGridConfig.Add(costSelectionMtxCostCatEnum.costSelectionMtxEnergy, costColValue)

            End If
        Next

        For costColValue = 1 To 3
            If CommonControls.GetGridRadioButtonState(GRD_CostTypes, 6, costColValue) =
                CellCheckedSettings.flexChecked Then

                previousGridConfig.Add(costSelectionMtxCostCatEnum.costSelectionMtxMaintenance, costColValue)

            End If
        Next
    End Sub

End Class
