' Fills a sizing-objective user control from the stored optimization settings and responds to
' edits of system life, the initial cost limit and the energy cost source. On load, the control
' fills its combo boxes and lists, builds the cost grid and calls Load_OptimizationData.
' Load_OptimizationData picks the sizing-level and objective radio buttons, sets the cost-type
' grid, chooses the per-objective images and labels, and sets the DDC checkbox. LoadFlag stays
' True for the whole load, so the Leave and CheckedChanged handlers return at once when load code
' changes their controls. StatusUpdateQueued keeps those handlers from calling SetOptControlStatus
' until the load makes that call itself.
Imports C1.Win.C1FlexGrid.Classic

Partial Class SizingObjectiveUC
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Declared WithEvents so that Handles clauses can bind event handlers to these controls.
    ''' </summary>
    Public WithEvents BTN_LockGetDefaults As System.Windows.Forms.Button
    Public WithEvents BTN_LockSetDefault As System.Windows.Forms.Button
    Public WithEvents BTN_Help_DDC As System.Windows.Forms.Button
    Public WithEvents CHK_EnableDDC As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Must run before Load_OptimizationData, because LoadSysLifeAndEnergyData selects items in
    ''' these combo boxes and needs their lists filled first. The system-life and rate-per-period
    ''' boxes both get the same long-time unit list.
    ''' </summary>
    Private Sub LoadUnits()
        UNITS.Load_Time_Long_Units(CMB_SystemLifeUnits)
        UNITS.Load_Time_Long_Units(CMB_RatePerPeriod)


        UNITS.Load_Monetary_Units(CMB_EnergyMonetaryUnit)
        UNITS.Load_Energy_Units(CMB_EnergyCostPerUnits)

        UNITS.Load_Monetary_Units(CMB_MaxInitialCostUnits)
    End Sub

    ''' <summary>
    ''' The order of steps matters: the lists and grid are built, then the stored data is loaded,
    ''' then the dependent panels are refreshed, and the guard flags are cleared only at the end.
    ''' </summary>
    Private Sub SizingObjectiveUC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both flags stay True while controls are set in code. Handlers that see LoadFlag exit
        ' early, so loading never marks the model as needing a save. Handlers that see
        ' StatusUpdateQueued skip SetOptControlStatus.
        LoadFlag = True
        StatusUpdateQueued = True

        'Load the available units into each applicable combobox
        LoadUnits()

        'Add the items for the Minimize vs Maximize combobox
        With CMB_MinOrMax
            ' Index 0 is Minimize and index 1 is Maximize, matching the MinMaxFlag values that
            ' Load_OptimizationData writes into SelectedIndex.
            .BindStart()
            .AFTListAdd("Minimize", 0)
            .AFTListAdd("Maximize", 1)
            .BindEnd()
            .SelectedIndex = 0
        End With

        ' These boxes are cleared first; only the monetary branch of Load_OptimizationData refills
        ' them, so they stay empty for engineering objectives.
        TXT_EnergyCost.Text = ""
        TXT_Life.Text = ""
        TXT_InterestRate.Text = ""
        TXT_InflationRate.Text = ""

        TXT_MaxInitialCost.Text = ""

        ' The order of these four items fixes their list indices, 0 to 3.
        LSB_CostProfiles.Items.Add("Size for Initial Cost")
        LSB_CostProfiles.Items.Add("Size for Initial Cost, Show Energy Costs")
        LSB_CostProfiles.Items.Add("Size for Initial and Recurring Costs")
        LSB_CostProfiles.Items.Add("User Specified")

        ' Must come before Load_OptimizationData, which writes radio states into rows 2, 3, 5 and
        ' 6 of GRD_CostTypes.
        SetupCostGrid()

        'Need to initialize the optimization task with default values.
        Load_OptimizationData()
        UpdateMaxMinCostText()

        ' Calls the selection handler directly with a throwaway sender, so the controls that
        ' depend on the selected profile are set even though no user selection event has fired.
        LSB_CostProfiles_SelectedIndexChanged(New Object(), New System.EventArgs())

        If OPT_NoSizing.Checked Then
            FRM_Objective.Visible = False
        End If

        'When OPT_CostReport is checked, disable the LSB_CostProfiles control
        If OPT_CostReport.Checked Then LSB_CostProfiles.Enabled = False
        RefreshGridColumnsEnabled()

        ' Passes the panel the category that matches the radio button Load_OptimizationData just
        ' checked.
        FORMSizingPanel.ObjectiveTypeChanged(If(OPT_Obj_Monetary.Checked, optobjCategoryEnum.optobjCatMonetary, optobjCategoryEnum.optobjCatEngineering))
        FORMSizingPanel.OptLevelChanged()

        SetSizingLevelButtonColors()

        FRM_InitialCostLimit.RENVEVIACheckBox.BackColor = System.Drawing.Color.FromArgb(235, 236, 239)

        ' The panel's lock state comes from the first PanelLockStatus entry and is shown on the
        ' navigation bar.
        LockState = OptimizationData.PanelLockStatus(0)
        FORMSizingPanel.SetNavBarLockText(LockState)

        ' SetOptControlStatus runs once explicitly. The queue flag is then cleared, so the status
        ' refresh inside LockStatusChanged is no longer suppressed.
        SetOptControlStatus()
        StatusUpdateQueued = False
        LockStatusChanged()

        'update lock all button
        CHK_LockAll.Checked = OptimizationData.LockAfterRun


        ' Cleared only after the last programmatic change, including CHK_LockAll above, so none of
        ' those changes reach the user-edit handlers.
        LoadFlag = False

        HighlightOn = JUNCTION.CheckHighlight()
        ' Sends a synthetic F2 key press through the control's own KeyDown handler after the
        ' highlight state has been read.
        SizingObjectiveUC_KeyDown(Me, New KeyEventArgs(Keys.F2))


    End Sub

    ''' <summary>
    ''' Every branch leaves oldCat equal to newCat and, for engineering, oldCostType equal to
    ''' newCostType, so no category or cost-type change is pending right after a load.
    ''' </summary>
    Private Sub Load_OptimizationData()
        'Purpose: This routine loads the optimization task parameters and status into the form.

        Dim i As Integer
        Dim FoundMaterialRadioBtn As Boolean
        Dim FoundInstallationRadioBtn As Boolean
        Dim FoundMaintenanceRadioBtn As Boolean
        Dim FoundOperationRadioBtn As Boolean

        ' In EXE_Mode a failing statement is skipped and loading continues; otherwise the error
        ' propagates to the caller.
        If EXE_Mode Then On Error Resume Next

        ' Hidden by default; only the monetary branch shows it again, and only when the level is
        ' not a fixed-diameter single pipe.
        FRM_CostSettings.Visible = False

        ' Both diameter sizing and velocity sizing map to the same OPT_Size button. A level not
        ' listed here leaves the three sizing buttons as they were.
        Select Case OptimizationData.OptimizeLevel
            Case optlevelEnum.optlevelSetSinglePipeFixedDiameter
                OPT_NoSizing.Checked = True

            Case optlevelEnum.optlevelPredictPerformance
                OPT_CostReport.Checked = True

            Case optlevelEnum.optlevelSizeDiameters
                OPT_Size.Checked = True

            Case optlevelEnum.optlevelSizeVelocities
                OPT_Size.Checked = True

        End Select

        Select Case OptimizationData.ObjectiveCategory
            Case optobjCategoryEnum.optobjCatMonetary
                oldCat = optobjCategoryEnum.optobjCatMonetary
                newCat = optobjCategoryEnum.optobjCatMonetary
                OPT_Obj_Monetary.Checked = True
                FRM_CostSettings.Visible = OptimizationData.OptimizeLevel <> optlevelEnum.optlevelSetSinglePipeFixedDiameter

                LoadFlag = True

                ' Fills the life, interest, inflation, initial-cost and energy fields from
                ' CostSettings.
                LoadSysLifeAndEnergyData(False)


                ' Records which of the four cost types appear in the objective list, which is
                ' 1-based up to NumObjectiveCostTypes. When the count is zero the loop does not
                ' run and all flags stay False.
                FoundMaterialRadioBtn = False
                FoundInstallationRadioBtn = False
                FoundMaintenanceRadioBtn = False
                FoundOperationRadioBtn = False

                For i = 1 To OptimizationData.NumObjectiveCostTypes
                    Select Case OptimizationData.ObjectiveCostType(i)
                        Case optobjCostTypeEnum.optobjCostTypeMaterial
                            FoundMaterialRadioBtn = True
                        Case optobjCostTypeEnum.optobjCostTypeInstallation
                            FoundInstallationRadioBtn = True
                        Case optobjCostTypeEnum.optobjCostTypeMaintenance
                            FoundMaintenanceRadioBtn = True
                        Case optobjCostTypeEnum.optobjCostTypeOperation
                            FoundOperationRadioBtn = True
                    End Select
                Next i

                'Set the cost type grid
                If FoundMaterialRadioBtn Then
                    ' Each grid row has three radio columns: 1 means the type is in the objective,
                    ' 2 means information only, and 3 means neither. Column 1 wins over column 2.
                    ' For example, if material is absent from the objective but present in
                    ' InfoOnlyCostTypes, row 2 column 2 is checked. Rows are 2 for material, 3 for
                    ' installation, 5 for operation and 6 for maintenance.
                    SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 2, 1)
                ElseIf OptimizationData.InfoOnlyCostTypes.Contains(optobjCostTypeEnum.optobjCostTypeMaterial) Then
                    SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 2, 2)
                Else
                    SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 2, 3)
                End If

                If FoundInstallationRadioBtn Then
                    SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 3, 1)
                ElseIf OptimizationData.InfoOnlyCostTypes.Contains(optobjCostTypeEnum.optobjCostTypeInstallation) Then
                    SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 3, 2)
                Else
                    SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 3, 3)
                End If

                If FoundOperationRadioBtn Then
                    SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 5, 1)
                ElseIf OptimizationData.InfoOnlyCostTypes.Contains(optobjCostTypeEnum.optobjCostTypeOperation) Then
                    SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 5, 2)
                Else
                    SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 5, 3)
                End If

                If FoundMaintenanceRadioBtn Then
                    SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 6, 1)
                ElseIf OptimizationData.InfoOnlyCostTypes.Contains(optobjCostTypeEnum.optobjCostTypeMaintenance) Then
                    SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 6, 2)
                Else
                    SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 6, 3)
                End If

                ' Runs after all four rows are set, so the selection logic sees the complete grid.
                GridSelectionChanged(False)

                'Update the cost type group box
                FRM_CostSettings.Enabled = True
                ' The energy inputs start disabled. They are enabled below only when operation
                ' cost is used (row 5, column 1 or 2) and the energy cost source is user-defined.
                TXT_EnergyCost.Enabled = False
                CMB_EnergyCostPerUnits.Enabled = False
                CMB_EnergyMonetaryUnit.Enabled = False

                ' Or is not short-circuiting, so both cells are read. For example, operation
                ' marked information-only gives row 5 column 2 checked, and the test passes.
                If GetGridRadioButtonState(GRD_CostTypes, 5, 1) = CellCheckedSettings.flexChecked Or GetGridRadioButtonState(GRD_CostTypes, 5, 2) = CellCheckedSettings.flexChecked Then
                    'the operation cost type was selected proceed
                    If CostSettings.EnergyCostSource = EnergyCostSourceEnum.UseprogramDefaults Then
                        'Use Defaults
                        OPT_EnergyCostSource_CostDatabases.Checked = True
                    ElseIf CostSettings.EnergyCostSource = EnergyCostSourceEnum.DefinedbyUser Then
                        OPT_EnergyCostSource_ThisInformation.Checked = True
                        TXT_EnergyCost.Enabled = True
                        CMB_EnergyCostPerUnits.Enabled = True
                        CMB_EnergyMonetaryUnit.Enabled = True
                    End If
                End If


            Case optobjCategoryEnum.optobjCatEngineering
                oldCat = optobjCategoryEnum.optobjCatEngineering
                newCat = optobjCategoryEnum.optobjCatEngineering

                'This significantly only loads the mass weight parameters for optimization objective from a batch file because the
                'ability to select between mass and mass&fluid is not available in the models prior to Pipeline 5.3.

                Dim FoundObjective As Boolean = False
                ' Pipe weight is the fallback when neither search below finds a type, which
                ' includes every fixed-diameter case.
                Dim TempObjective As optobjCostTypeEnum
                TempObjective = optobjCostTypeEnum.optobjCostTypePipeWeight
                ' For sizing levels, only the first objective entry is examined, and only these
                ' four engineering types count as a match.
                If OptimizationData.OptimizeLevel = optlevelEnum.optlevelSizeVelocities Or OptimizationData.OptimizeLevel = optlevelEnum.optlevelSizeDiameters Then
                    'Just get the first diameter / velocity objective found.
                    Select Case OptimizationData.ObjectiveCostType(1)
                        Case optobjCostTypeEnum.optobjCostTypeFlowVolume
                            TempObjective = optobjCostTypeEnum.optobjCostTypeFlowVolume
                            FoundObjective = True
                        Case optobjCostTypeEnum.optobjCostTypeInnerSurface
                            TempObjective = optobjCostTypeEnum.optobjCostTypeInnerSurface
                            FoundObjective = True
                        Case optobjCostTypeEnum.optobjCostTypePipeWeight
                            TempObjective = optobjCostTypeEnum.optobjCostTypePipeWeight
                            FoundObjective = True
                        Case optobjCostTypeEnum.optobjCostTypePipeFluidWeight
                            TempObjective = optobjCostTypeEnum.optobjCostTypePipeFluidWeight
                            FoundObjective = True
                    End Select
                End If

                'Need to run a test to see if ANY of the objective parameters have been defined existing review the ALL Durations dialog
                'and if they have, use the first parameter found there.  That is because when the batch file is written, the first parameter in a diameter or velocity
                'optimization will be on the Engineering ALL duration sheet.
                If Not FoundObjective And OptimizationData.OptimizeLevel <> optlevelEnum.optlevelSetSinglePipeFixedDiameter Then
                    ' The fallback search covers every level except fixed diameter, including
                    ' predict-performance. It checks in a fixed priority: pipe weight, pipe and
                    ' fluid weight, flow volume, then inner surface.
                    If OptimizationData.InfoOnlyCostTypes.Contains(optobjCostTypeEnum.optobjCostTypePipeWeight) Then
                        TempObjective = optobjCostTypeEnum.optobjCostTypePipeWeight
                        FoundObjective = True
                    ElseIf OptimizationData.InfoOnlyCostTypes.Contains(optobjCostTypeEnum.optobjCostTypePipeFluidWeight) Then
                        TempObjective = optobjCostTypeEnum.optobjCostTypePipeFluidWeight
                        FoundObjective = True
                    ElseIf OptimizationData.InfoOnlyCostTypes.Contains(optobjCostTypeEnum.optobjCostTypeFlowVolume) Then
                        TempObjective = optobjCostTypeEnum.optobjCostTypeFlowVolume
                        FoundObjective = True
                    ElseIf OptimizationData.InfoOnlyCostTypes.Contains(optobjCostTypeEnum.optobjCostTypeInnerSurface) Then
                        TempObjective = optobjCostTypeEnum.optobjCostTypeInnerSurface
                        FoundObjective = True
                    End If
                End If

                oldCostType = TempObjective
                newCostType = TempObjective

                Select Case TempObjective
                    Case optobjCostTypeEnum.optobjCostTypePipeWeight
                        OPT_Obj_PipeWeight.Checked = True
                    Case optobjCostTypeEnum.optobjCostTypePipeFluidWeight
                        OPT_Obj_PipeAndFluidWeight.Checked = True
                    Case optobjCostTypeEnum.optobjCostTypeFlowVolume
                        OPT_Obj_FlowVolume.Checked = True
                    Case optobjCostTypeEnum.optobjCostTypeInnerSurface
                        OPT_Obj_SurfaceArea.Checked = True
                End Select

                ' Cost settings do not apply to engineering objectives, so the whole group is
                ' disabled.
                FRM_CostSettings.Enabled = False

        End Select

        'Indicate minimize vs. maximize
        DirectCast(CMB_MinOrMax, ComboBox).SelectedIndex = OptimizationData.MinMaxFlag
        ' A MinMaxFlag other than 0 or 1 leaves the group title unchanged.
        Select Case OptimizationData.MinMaxFlag
            Case 0
                FRM_CostSettings.Text = "Options to Minimize Monetary Cost"
            Case 1
                FRM_CostSettings.Text = "Options to Maximize Monetary Cost"
        End Select

        ' The checkbox mirrors WarnForNoPipeSubCosts exactly.
        If CostSettings.WarnForNoPipeSubCosts Then CHK_AlwaysWarn.CheckState = CheckState.Checked Else CHK_AlwaysWarn.CheckState = CheckState.Unchecked


        ' The checked objective radio sets costString, the label text and the three sizing-level
        ' images, and then asks the panel to refresh for the level. If no objective radio is
        ' checked, none of this runs.
        If OPT_Obj_Monetary.Checked Then
            costString = "Cost"
            Label2.Text = "Calculate Cost, Do Not Size"
            OPT_Size.Image = My.Resources.Sizing_60x60_SizingOn
            OPT_CostReport.Image = My.Resources.Sizing_60x60_CostOnly
            OPT_NoSizing.Image = My.Resources.Sizing_60x60_NoSizing

            FORMSizingPanel.OptLevelChanged()

        ElseIf OPT_Obj_PipeWeight.Checked Then
            costString = "Pipe Weight"
            Label2.Text = "Calculate Weight, Do Not Size"
            OPT_Size.Image = My.Resources.Sizing_60x60_SizingOn_PipeWeight
            OPT_CostReport.Image = My.Resources.Sizing_60x60_CostOnly_PipeWeight
            OPT_NoSizing.Image = My.Resources.Sizing_60x60_NoSizing_PipeWeight
            FORMSizingPanel.OptLevelChanged()


        ElseIf OPT_Obj_PipeAndFluidWeight.Checked Then
            costString = "Pipe and Fluid Weight"
            Label2.Text = "Calculate Weight, Do Not Size"

            OPT_Size.Image = My.Resources.Sizing_60x60_SizingOn_PipeFluidWeight
            OPT_CostReport.Image = My.Resources.Sizing_60x60_CostOnly_PipeFluidWeight
            OPT_NoSizing.Image = My.Resources.Sizing_60x60_NoSizing_PipeWeight

            FORMSizingPanel.OptLevelChanged()

        ElseIf OPT_Obj_FlowVolume.Checked Then
            costString = "Flow Volume"
            Label2.Text = "Calculate Volume, Do Not Size"
            OPT_Size.Image = My.Resources.Sizing_60x60_SizingOn_Volume
            OPT_CostReport.Image = My.Resources.Sizing_60x60_CostOnly_Volume
            OPT_NoSizing.Image = My.Resources.Sizing_60x60_NoSizing_Volume
            FORMSizingPanel.OptLevelChanged()


        ElseIf OPT_Obj_SurfaceArea.Checked Then
            costString = "Pipe Inner Surface Area"
            Label2.Text = "Calculate Area, Do Not Size"
            OPT_Size.Image = My.Resources.Sizing_60x60_SizingOn_SArea
            OPT_CostReport.Image = My.Resources.Sizing_60x60_CostOnly_SArea
            OPT_NoSizing.Image = My.Resources.Sizing_60x60_NoSizing_SArea
            FORMSizingPanel.OptLevelChanged()

        End If

        ' A nonzero DependentDesignCase checks the box. The panel then shows or hides the DDC
        ' button, and the checkbox may be disabled after that.
        CHK_EnableDDC.Checked = OptimizationData.DependentDesignCase <> 0
        FORMSizingPanel.ShowOrHideDDCButton()
        CheckToDisableDDCCheckbox()

    End Sub

    ''' <summary>
    ''' Runs only for user edits. When CancelEntry comes back True, focus returns to the box instead
    ''' of storing the value. The highlight toggle runs in both cases.
    ''' </summary>
    Private Sub TXT_Life_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_Life.Leave
        Dim CancelEntry As Boolean = False
        If LoadFlag Then Exit Sub

        ' System life is checked against the GeneralMin magnitude, while the initial cost limit
        ' below uses UnsignedMin.
        CheckParameterMagnitude(TXT_Life, "System Life", 0, magnitudeValueTypeEnum.GeneralMin, 0, magnitudeValueTypeEnum.FlowThruPipeMin, CancelEntry, False)
        If Not CancelEntry Then
            UpdateSizingPeriodData()
        Else
            TXT_Life.Focus()
        End If
        If Not StatusUpdateQueued Then SetOptControlStatus()
        ToggleHighlightTwice()

    End Sub

    ''' <summary>
    ''' Same flow as the system-life handler, but an accepted value also refreshes the initial cost
    ''' limit.
    ''' </summary>
    Private Sub TXT_MaxInitialCost_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TXT_MaxInitialCost.Leave

        Dim CancelEntry As Boolean = False
        If LoadFlag Then Exit Sub

        CheckParameterMagnitude(TXT_MaxInitialCost, "Max Initial Cost", 0, magnitudeValueTypeEnum.UnsignedMin, 0, magnitudeValueTypeEnum.FlowThruPipeMin, CancelEntry, False)
        If Not CancelEntry Then
            UpdateSizingPeriodData()
            UpdateInitialCostLimit()
        Else
            TXT_MaxInitialCost.Focus()
        End If
        If Not StatusUpdateQueued Then SetOptControlStatus()
        ToggleHighlightTwice()

    End Sub

    ''' <summary>
    ''' CheckedChanged fires on the button being unchecked as well as checked. Acting only on the
    ''' checked button keeps a switch between the two sources from running this logic twice.
    ''' </summary>
    Private Sub OPT_EnergyCostSource_CostDatabases_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_EnergyCostSource_CostDatabases.CheckedChanged
        If LoadFlag Then Exit Sub
        If OPT_EnergyCostSource_CostDatabases.Checked = True Then
            ' The save flag is skipped while the lock status itself is changing.
            If LockStatusChangingFlag = False Then FORMSizingPanel.SetModelSaveFlag() 'make sure it is indicated that a model save is required.
            LBL_EnergyExplanation.Text = "Set costs in 'Energy Cost Databases' and enable them using the Database Manager."
            LBL_EnergyCost.Enabled = False
            TXT_EnergyCost.Enabled = False
            CMB_EnergyMonetaryUnit.Enabled = False
            LBL_EnergyPer.Enabled = False
            CMB_EnergyCostPerUnits.Enabled = False
            With TXT_EnergyCost
                If .Visible And .Enabled Then .Focus()
            End With
            UpdateEnergyCostData()
            If Not StatusUpdateQueued Then SetOptControlStatus()
            ToggleHighlightTwice()
        End If
    End Sub

    ''' <summary>
    ''' Enables the fixed-cost inputs. Because the text box is now enabled, focus moves to it when
    ''' it is visible.
    ''' </summary>
    Private Sub OPT_EnergyCostSource_ThisInformation_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OPT_EnergyCostSource_ThisInformation.CheckedChanged
        If LoadFlag Then Exit Sub
        If OPT_EnergyCostSource_ThisInformation.Checked = True Then
            If LockStatusChangingFlag = False Then FORMSizingPanel.SetModelSaveFlag() 'make sure it is indicated that a model save is required.
            LBL_EnergyExplanation.Text = "Only this fixed energy cost set here will be used. All Energy Cost settings in the Database Manager will be ignored."
            LBL_EnergyCost.Enabled = True
            TXT_EnergyCost.Enabled = True
            CMB_EnergyMonetaryUnit.Enabled = True
            LBL_EnergyPer.Enabled = True
            CMB_EnergyCostPerUnits.Enabled = True
            With TXT_EnergyCost
                If .Visible And .Enabled Then .Focus()
            End With
            UpdateEnergyCostData()
            If Not StatusUpdateQueued Then SetOptControlStatus()
            ToggleHighlightTwice()
        End If
    End Sub

    ''' <summary>
    ''' Only reads CostSettings and writes controls; the combo boxes must already hold their unit
    ''' lists.
    ''' </summary>
    Private Sub LoadSysLifeAndEnergyData(ByRef EnergyOnly As Boolean)

        Dim ListIndexFound As Boolean

        If EXE_Mode Then On Error Resume Next

        ' When the stored life units are not recognized, the life box is left blank and no unit is
        ' selected.
        If UnitsExist(CostSettings.SystemLifeUnits) Then
            TXT_Life.Text = ConvertToString(CostSettings.SystemLife)
            CMB_SystemLifeUnits.AFTListSetSelectedItem(CostSettings.SystemLifeUnits, True)
        Else
            TXT_Life.Text = ""
        End If

        TXT_InterestRate.Text = ToSTR(CostSettings.InterestRate)
        TXT_InflationRate.Text = ToSTR(CostSettings.InflationRate)

        ListIndexFound = Change_ComboBox_ListIndex(CMB_RatePerPeriod, CostSettings.RatePerPeriod, False, False, False)

        TXT_MaxInitialCost.Text = ""
        ' A positive limit turns on the limit checkbox and shows the value. Zero or a negative
        ' value leaves the box blank and disables the label, the unit box and the text box.
        If CostSettings.MaxInitialCost > 0 Then
            FRM_InitialCostLimit.RENVEVIAChecked = True
            TXT_MaxInitialCost.Text = ToSTR(CostSettings.MaxInitialCost)
        Else
            LBL_MaxInitialCost.Enabled = False
            CMB_MaxInitialCostUnits.Enabled = False
            TXT_MaxInitialCost.Enabled = False
        End If


        ' Runs before one energy-source button is set. If the stored source matches neither value,
        ' no source button is set here.
        ClearOptions(FRM_EnergyCost)

        Select Case CostSettings.EnergyCostSource
            Case EnergyCostSourceEnum.UseprogramDefaults
                OPT_EnergyCostSource_CostDatabases.Checked = True
                LBL_EnergyExplanation.Text = "Set costs in 'Energy Cost Databases' and enable them using the Database Manager."
            Case EnergyCostSourceEnum.DefinedbyUser
                OPT_EnergyCostSource_ThisInformation.Checked = True
                LBL_EnergyExplanation.Text = "Only this fixed energy cost set here will be used. All Energy Cost settings in the Database Manager will be ignored."
        End Select

        ' A value of zero or less shows as an empty box, not as 0.
        If CostSettings.EnergyCostValue > 0 Then
            TXT_EnergyCost.Text = ToSTR(CostSettings.EnergyCostValue)
        Else
            TXT_EnergyCost.Text = ""
        End If

        ListIndexFound = Change_ComboBox_ListIndex(CMB_EnergyMonetaryUnit, CostSettings.EnergyCostUnits, False, False, False)
        ListIndexFound = Change_ComboBox_ListIndex(CMB_EnergyCostPerUnits, CostSettings.EnergyCostPerUnits, False, False, False)

    End Sub

    ''' <summary>
    ''' Pipes are checked first and the loop stops at the first one flagged for optimizing.
    ''' Junctions are scanned only when no pipe matched. Both loops are 1-based and run up to their
    ''' Max index.
    ''' </summary>
    Private Sub CheckToDisableDDCCheckbox()
        'Disable DDC checkbox  if any jct is specified as DDC, or if any pipe is selected to be optimized.
        Dim i As Integer
        Dim Customjcttypefound As Boolean

        Customjcttypefound = False
        For i = 1 To MaxPipeIndex
            If PipeObj(i).OptimizeFlag = 1 Then
                Customjcttypefound = True
                Exit For
            End If
        Next i

        If Not Customjcttypefound Then
            For i = 1 To MaxJctIndex
                If JctObj(i).SpecificJunctionType.OptimizeFlag = optlevelEnum.optlevelDependentDesignCase Then
                    Customjcttypefound = True
                    Exit For
                End If
            Next i
        End If

        ' The checkbox is enabled only when neither scan found a match.
        CHK_EnableDDC.Enabled = Not Customjcttypefound
    End Sub
End Class
