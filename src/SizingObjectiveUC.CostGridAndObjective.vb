' Builds the grid of cost-type options and reacts when the user picks a sizing objective or
' switches between minimizing and maximizing. SetupCostGrid lays out a 7 by 4 grid: row 0 holds
' the headers, rows 1 and 4 are merged section titles, and rows 2, 3, 5 and 6 (Material,
' Installation, Energy, Maintenance) each carry one radio cell in columns 1 to 3.
' VerifyGridSelection then makes sure each of those four rows has a checked cell. Each objective
' handler runs only for the option being checked and not while LoadFlag is set. It sets
' StatusUpdateQueued around its chain of updates and ends by calling ToggleHighlightTwice, which
' sends F2 to the KeyDown handler twice so that HighlightOn returns to its prior value while the
' text box colors are recomputed.
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic

Partial Friend Class SizingObjectiveUC
    Inherits UserControl

    ''' <summary>
    ''' Rebuilds the grid from scratch with Clear. Columns 1, 2 and 3 mean include in the sizing
    ''' objective, cost report only, and ignore. All radio cells start unchecked, so
    ''' VerifyGridSelection has to run afterwards to pick defaults.
    ''' </summary>
    Private Sub SetupCostGrid()
        Dim VisControl As Boolean
        Dim RowIDX, ColIDX As Int32
        Dim rng As C1.Win.C1FlexGrid.CellRange

        With GRD_CostTypes
            ' Keeps the current visibility so the grid stays hidden while it is rebuilt and gets
            ' its original state back at the end.
            VisControl = .Visible
            .Visible = False
            .Clear()
            .AllowDragging = False
            .MergeCells = MergeSettings.flexMergeFree
            .HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
            .GridLinesFixed = GridStyleSettings.flexGridNone
            .Rows = 7
            .FixedRows = 0
            .Cols = 4
            .FixedCols = 0

            'Set up sizes of the rows and columns
            .InitRENVEVIAGrid(Name, True)
            .RowHeight(0) = 51 'height of first row is big: this is where we have the label for what we select at each row
            ' Rows 1 and 4 are the section title rows, so they get 21 pixels. Rows 2, 3, 5 and 6
            ' hold radio cells and get 40 pixels.
            For RowIDX = 1 To 6
                If RowIDX = 1 Or RowIDX = 4 Then
                    .RowHeight(RowIDX) = 21 'these rows are the cost, energy type rows, so they are thinner than the actual cost option rows
                Else
                    .RowHeight(RowIDX) = 21 + 19
                End If

            Next
            .ColWidth(0) = 99
            .ColWidth(1) = 60
            .ColWidth(2) = 55
            .ColWidth(3) = 50

            'add text to the grid
            .Cell(CellPropertySettings.flexcpText, 0, 0) = "Cost Type"
            .Cell(CellPropertySettings.flexcpText, 0, 1) = "Include in Sizing Objective"
            .Cell(CellPropertySettings.flexcpText, 0, 2) = "Cost Report Only"
            .Cell(CellPropertySettings.flexcpText, 0, 3) = "Ignore Cost"

            ' Writing the same text into every cell of the row range gives equal neighbouring
            ' values, which lets the free merge join the row into one title spanning all four
            ' columns.
            .MergeRow(1) = True
            rng = .GetCellRange(1, 0, 1, .Cols - 1)
            rng.Data = "Initial Costs"
            SetGridCellBold(GRD_CostTypes, True, 1, 0)

            .Cell(CellPropertySettings.flexcpText, 2, 0) = "Material"
            .Cell(CellPropertySettings.flexcpText, 3, 0) = "Installation"

            .MergeRow(4) = True
            rng = .GetCellRange(4, 0, 4, .Cols - 1)
            rng.Data = "Recurring Costs"
            SetGridCellBold(GRD_CostTypes, True, 4, 0)

            .Cell(CellPropertySettings.flexcpText, 5, 0) = "Energy"
            .Cell(CellPropertySettings.flexcpText, 6, 0) = "Maintenance"

            'set up check box controls
            For RowIDX = 2 To .Rows - 1
                If RowIDX <> 4 Then
                    SetGridCellAlignment(GRD_CostTypes, TextAlignEnum.LeftCenter, RowIDX, 0)
                    For ColIDX = 1 To .Cols - 1
                        SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexUnchecked, RowIDX, ColIDX)
                    Next
                End If
            Next

            For ColIDX = 0 To .Cols - 1
                SetGridCellAlignment(GRD_CostTypes, TextAlignEnum.CenterCenter, 0, ColIDX)
            Next

            SetGridCellAlignment(GRD_CostTypes, TextAlignEnum.LeftCenter, 1, 0)
            SetGridCellAlignment(GRD_CostTypes, TextAlignEnum.LeftCenter, 4, 0)

            'color the first row of instructions
            SetGridCellColor(GRD_CostTypes, Color.LightGray, 0, 0)

            'These will look like sized colors, but they are APPEARANCE colors, not STATE colors
            ' For example, a USER might select "Not Sized" for a specific item, but it will be shown as "Sized since the results are only available for things that ARE SIZED"
            SetGridFixedBackColor(GRD_CostTypes, Windows.Forms.ControlPaint.Light(COMPDATA.SizingPrefs.SizingColors(GlobalMod.sizingColorsEnum.sizingColorSized)), 0, 1)
            SetGridFixedBackColor(GRD_CostTypes, Windows.Forms.ControlPaint.Light(COMPDATA.SizingPrefs.SizingColors(GlobalMod.sizingColorsEnum.sizingColorCostOnly)), 0, 2)
            SetGridFixedBackColor(GRD_CostTypes, Windows.Forms.ControlPaint.Light(COMPDATA.SizingPrefs.SizingColors(GlobalMod.sizingColorsEnum.sizingColorNotSized)), 0, 3)
            'make the appearance colors for each of rows
            For RowIDX = 0 To .Rows - 1
                SetGridCellColor(GRD_CostTypes, Windows.Forms.ControlPaint.LightLight(COMPDATA.SizingPrefs.SizingColors(GlobalMod.sizingColorsEnum.sizingColorSized)), RowIDX, 1)
                SetGridCellColor(GRD_CostTypes, Windows.Forms.ControlPaint.LightLight(COMPDATA.SizingPrefs.SizingColors(GlobalMod.sizingColorsEnum.sizingColorCostOnly)), RowIDX, 2)
                SetGridCellColor(GRD_CostTypes, Windows.Forms.ControlPaint.LightLight(COMPDATA.SizingPrefs.SizingColors(GlobalMod.sizingColorsEnum.sizingColorNotSized)), RowIDX, 3)
            Next

            'color certain cells
            SetGridCellColor(GRD_CostTypes, Color.LightGray, 2, 0, 6, 0) 'cost types, energy type
            SetGridCellColor(GRD_CostTypes, Color.LightGray, 1, 0, 1, .Cols - 1) 'initial costs "cost"
            SetGridCellColor(GRD_CostTypes, Color.LightGray, 4, 0, 4, .Cols - 1) 'recurring costs "cost"

            'put on the underline marks
            For RowIDX = 0 To .Rows - 1
                If RowIDX <> 1 And RowIDX <> 4 Then
                    .DrawRightBorder(RowIDX, 0, 1)
                End If
            Next
            ' The last row gets no bottom border. Row 3 is skipped here, and the line between the
            ' two sections is drawn instead as the top border of row 4 further down.
            For RowIDX = 0 To .Rows - 2
                If RowIDX <> 3 Then
                    .DrawBottomBorder(RowIDX, 0, 1)
                End If
            Next
            For ColIDX = 0 To .Cols - 2
                .DrawRightBorder(0, ColIDX, 1)
            Next
            .DrawTopBorder(4, 0, 1)
            ' Draws one line under the whole header row.
            .DrawBottomBorder(0, 0, 0, .Cols - 1, 1)
            .Visible = VisControl
        End With
    End Sub
    ''' <summary>
    ''' Toggling twice leaves HighlightOn unchanged. The second pass still recolors the text boxes:
    ''' it applies the highlight rules to the current data when the flag ends up on, and resets the
    ''' boxes to the window color when it ends up off. Nothing happens while the control is loading.
    ''' </summary>
    Private Sub ToggleHighlightTwice()

        'TOGGLE HACK
        '-------------
        If Me.LoadFlag = False Then
            'toggle twice to fool the XferOptCostInfo function into setting the flags to ON
            SizingObjectiveUC_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.F2))
            SizingObjectiveUC_KeyDown(Me, New System.Windows.Forms.KeyEventArgs(Keys.F2))
        End If

    End Sub

    ''' <summary>
    ''' Called directly by ToggleHighlightTwice as well as by real key presses. Only key code 113
    ''' (F2) changes any state.
    ''' </summary>
    Private Sub SizingObjectiveUC_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim KeyCode As Integer
        Dim shift As Boolean
        Dim highlightColor, controlColor As System.Drawing.Color

        KeyCode = e.KeyCode
        shift = e.Control
        If shift And (KeyCode = AFTtoAsc("K") Or KeyCode = AFTtoAsc("k")) Then
        ElseIf KeyCode = 113 Then
            'F2 was pressed
            '-------------------
            'toggle highlight flag
            '----------------------
            HighlightOn = Not HighlightOn
            ' The menu routine is called only when the flipped flag no longer matches the stored
            ' highlight parameter.
            If HighlightOn <> COMPDATA.ParameterData.Highlight Then
                FORMMDI.MNU_OptionsHighlight(True)
            End If
            If HighlightOn = True Then
                'user wants to see the highlight flag
                highlightColor = JUNCTION.GetHighlightColor()
                controlColor = highlightColor

                'highlight the life text if it is needed for operations or maintenance costs
                '-------------------
                If OptimizationData.OptimizeLevel > 0 Then
                    ' The box is reset to the window color first, then set to the highlight color
                    ' if any qualifying cost type is found. For example, objective types Material
                    ' and Maintenance highlight the life box; Material alone leaves it plain.
                    TXT_Life.BackColor = System.Drawing.SystemColors.Window
                    ' ObjectiveCostType is read from index 1 to NumObjectiveCostTypes. A count of
                    ' 0 skips the loop, leaving only the info-only check.
                    For idx = 1 To OptimizationData.NumObjectiveCostTypes
                        If OptimizationData.ObjectiveCostType(idx) = optobjCostTypeEnum.optobjCostTypeOperation Or OptimizationData.ObjectiveCostType(idx) = optobjCostTypeEnum.optobjCostTypeMaintenance Then
                            TXT_Life.BackColor = highlightColor
                        End If
                    Next idx
                    If OptimizationData.InfoOnlyCostTypes.Contains(optobjCostTypeEnum.optobjCostTypeOperation) Or OptimizationData.InfoOnlyCostTypes.Contains(optobjCostTypeEnum.optobjCostTypeMaintenance) Then
                        TXT_Life.BackColor = highlightColor
                    End If

                    'highlight the energy cost text if it is needed for operations costs
                    '-------------------
                    TXT_EnergyCost.BackColor = System.Drawing.SystemColors.Window
                    For idx = 1 To OptimizationData.NumObjectiveCostTypes
                        ' Energy cost is highlighted only when operation cost is in use and
                        ' EnergyCostSource is 1. With any other source the box stays plain.
                        If OptimizationData.ObjectiveCostType(idx) = optobjCostTypeEnum.optobjCostTypeOperation AndAlso CostSettings.EnergyCostSource = 1 Then
                            TXT_EnergyCost.BackColor = highlightColor
                        End If
                    Next idx
                    If OptimizationData.InfoOnlyCostTypes.Contains(optobjCostTypeEnum.optobjCostTypeOperation) AndAlso CostSettings.EnergyCostSource = 1 Then
                        TXT_EnergyCost.BackColor = highlightColor
                    End If

                    'highlight the Max Initial Cost text
                    TXT_MaxInitialCost.BackColor = System.Drawing.SystemColors.Window
                    ' Highlighted only when the initial cost limit frame is both checked and
                    ' enabled.
                    If FRM_InitialCostLimit.RENVEVIAChecked And FRM_InitialCostLimit.Enabled Then
                        TXT_MaxInitialCost.BackColor = highlightColor
                    Else
                        TXT_MaxInitialCost.BackColor = System.Drawing.SystemColors.Window
                    End If
                End If
            Else
                'user wants to get rid of the highlight flag
                highlightColor = System.Drawing.SystemColors.Window
                controlColor = System.Drawing.SystemColors.Control
                TXT_Life.BackColor = highlightColor
                TXT_EnergyCost.BackColor = highlightColor
                TXT_MaxInitialCost.BackColor = highlightColor
            End If
        ElseIf KeyCode = 112 Then
            KeyCode = 0
        End If

    End Sub
    ''' <summary>
    ''' For each cost row, counts a checked cell only within the columns allowed for the current
    ''' mode. That is columns 1 to 3 when OPT_Size is checked, otherwise columns 2 to 3. It also
    ''' calls GridSelectionChanged once at the end.
    ''' </summary>
    Private Sub VerifyGridSelection()
        Dim rowIdx As Integer
        Dim row2selected, row3Selected, row5Selected, row6Selected As Boolean
        'this function will ensure that one selection for all of the materials
        'and recurring costs is made

        With GRD_CostTypes

            '----- Verify the Material selection
            row2selected = False
            ' Example: with OPT_Size not checked and Material checked only in column 1, the scan
            ' of columns 2 and 3 finds nothing, so column 2 (cost report only) gets checked below.
            For rowIdx = IIf(OPT_Size.Checked, 1, 2) To 3
                If GetGridRadioButtonState(GRD_CostTypes, 2, rowIdx) = CellCheckedSettings.flexChecked Then
                    row2selected = True
                End If
            Next rowIdx
            If Not row2selected Then
                'no selection has been made for materials, and the radio is set as "size" so make the first thing size
                If OPT_Size.Checked Then
                    SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 2, 1)
                Else
                    SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 2, 2)
                End If
            End If

            '----- Verify the Installation selection
            row3Selected = False
            For rowIdx = IIf(OPT_Size.Checked, 1, 2) To 3
                If GetGridRadioButtonState(GRD_CostTypes, 3, rowIdx) = CellCheckedSettings.flexChecked Then
                    row3Selected = True
                End If
            Next rowIdx
            If Not row3Selected Then
                'no selection has been made for installation, and the radio is set as "size" so make the first thing size
                If OPT_Size.Checked Then
                    SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 3, 1)
                Else
                    SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 3, 2)
                End If
            End If

            '----- Verify the Energy selection
            row5Selected = False
            For rowIdx = IIf(OPT_Size.Checked, 1, 2) To 3
                If GetGridRadioButtonState(GRD_CostTypes, 5, rowIdx) = CellCheckedSettings.flexChecked Then
                    row5Selected = True
                End If
            Next rowIdx
            If Not row5Selected Then
                'no selection has been made for energy, and the radio is set as "size" so make the first thing size
                If OPT_Size.Checked Then
                    SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 5, 1)
                Else
                    SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 5, 2)
                End If
            End If

            '----- Verify the Maintenance selection
            row6Selected = False
            For rowIdx = IIf(OPT_Size.Checked, 1, 2) To 3
                If GetGridRadioButtonState(GRD_CostTypes, 6, rowIdx) = CellCheckedSettings.flexChecked Then
                    row6Selected = True
                End If
            Next rowIdx
            If Not row6Selected Then
                'no selection has been made for maintenance, and the radio is set as "size" so make the first thing size
                If OPT_Size.Checked Then
                    SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 6, 1)
                Else
                    SetGridRadioButtonState(GRD_CostTypes, CellCheckedSettings.flexChecked, 6, 2)
                End If
            End If

            ' Redraws once after all four rows have been checked and corrected.
            .Refresh()

        End With

        ' Reports the selection change only after every row has a valid choice.
        GridSelectionChanged(True)

    End Sub

    ''' <summary>
    ''' CheckedChanged also fires on the option that is being unchecked, so the early exit makes the
    ''' update chain run only once per switch.
    ''' </summary>
    Private Sub OPT_Obj_Monetary_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_Obj_Monetary.CheckedChanged
        If OPT_Obj_Monetary.Checked = False Then Exit Sub
        If Me.LoadFlag = True Then Exit Sub
        ' While this is True, the min/max combo handler skips its own SetOptControlStatus call, so
        ' the status is set once at the end of this chain.
        Me.StatusUpdateQueued = True

        Me.costString = "Cost"
        Me.Label2.Text = "Calculate Cost, Do Not Size"

        Me.OPT_Size.Image = My.Resources.Sizing_60x60_SizingOn
        Me.OPT_CostReport.Image = My.Resources.Sizing_60x60_CostOnly
        Me.OPT_NoSizing.Image = My.Resources.Sizing_60x60_NoSizing

        FORMSizingPanel.SetModelSaveFlag()

        ' Only the monetary objective shows the cost settings frame; the other objective handlers
        ' hide it.
        Me.FRM_CostSettings.Visible = True
        Me.FRM_CostSettings.Enabled = True

        If OPT_Size.Checked Then
            'If the size options become enabled from a not size option being selected, 
            'then make sure that no cost profile is selected. Otherwise, an extra object
            'will be pulled into the sizing objective
            LSB_CostProfiles.SelectedIndex = 0
        End If

        'this function is also called in the form load event.  when that is distinguished, then do not cause the cost to be marked as needing calculations
        LoadSysLifeAndEnergyData(False)

        ' Among the objective handlers, only this one assigns ObjectiveCategory directly. The
        ' engineering handlers pass their category only to ObjectiveTypeChanged.
        OptimizationData.ObjectiveCategory = optobjCategoryEnum.optobjCatMonetary
        Call UpdateObjectiveCostTypes()

        XferOptCostInfo()
        VerifyUnitConsistency()
        ' Only the monetary path calls VerifyGridSelection, because the cost grid sits in the
        ' frame that the other objectives hide.
        VerifyGridSelection()
        FORMSizingPanel.OptLevelChanged()
        UpdateMaxMinCostText()
        FORMSizingPanel.ObjectiveTypeChanged(optobjCategoryEnum.optobjCatMonetary)
        FORMSizingPanel.FillDescriptionText(SizingConfigPanelForm.sizingpanelButtonsEnum.sizingpanelObjective, "")
        SetOptControlStatus()

        Me.StatusUpdateQueued = False

        ' Here the highlight toggle runs after StatusUpdateQueued is cleared, whereas the
        ' engineering handlers call it before their final panel updates.
        ToggleHighlightTwice()
    End Sub
    ''' <summary>
    ''' Same pattern as the other engineering objectives. It clears CHK_AlwaysWarn, hides the cost
    ''' settings, and swaps the label text, images and costString for flow volume.
    ''' </summary>
    Private Sub OPT_Obj_FlowVolume_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_Obj_FlowVolume.CheckedChanged
        If OPT_Obj_FlowVolume.Checked = False Then Exit Sub
        If Me.LoadFlag = True Then Exit Sub
        Me.StatusUpdateQueued = True

        Me.CHK_AlwaysWarn.Checked = False
        Me.FRM_CostSettings.Visible = False

        Me.costString = "Flow Volume"
        Me.Label2.Text = "Calculate Volume, Do Not Size"

        Me.OPT_Size.Image = My.Resources.Sizing_60x60_SizingOn_Volume
        Me.OPT_CostReport.Image = My.Resources.Sizing_60x60_CostOnly_Volume
        Me.OPT_NoSizing.Image = My.Resources.Sizing_60x60_NoSizing_Volume

        FORMSizingPanel.SetModelSaveFlag()

        Call UpdateObjectiveCostTypes()
        XferOptCostInfo()
        VerifyUnitConsistency()
        FORMSizingPanel.OptLevelChanged()
        UpdateMaxMinCostText()
        ToggleHighlightTwice()

        ' Flow volume is reported to the sizing panel as an engineering objective, not a monetary
        ' one.
        FORMSizingPanel.ObjectiveTypeChanged(optobjCategoryEnum.optobjCatEngineering)
        FORMSizingPanel.FillDescriptionText(SizingConfigPanelForm.sizingpanelButtonsEnum.sizingpanelObjective, "")
        SetOptControlStatus()

        Me.StatusUpdateQueued = False
    End Sub
    ''' <summary>
    ''' Same sequence as the flow volume handler, with text and images for pipe inner surface area.
    ''' </summary>
    Private Sub OPT_Obj_SurfaceArea_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_Obj_SurfaceArea.CheckedChanged
        If OPT_Obj_SurfaceArea.Checked = False Then Exit Sub
        If Me.LoadFlag = True Then Exit Sub
        Me.StatusUpdateQueued = True

        Me.CHK_AlwaysWarn.Checked = False
        Me.FRM_CostSettings.Visible = False

        Me.costString = "Pipe Inner Surface Area"
        Me.Label2.Text = "Calculate Area, Do Not Size"

        Me.OPT_Size.Image = My.Resources.Sizing_60x60_SizingOn_SArea
        Me.OPT_CostReport.Image = My.Resources.Sizing_60x60_CostOnly_SArea
        Me.OPT_NoSizing.Image = My.Resources.Sizing_60x60_NoSizing_SArea

        FORMSizingPanel.SetModelSaveFlag()

        Call UpdateObjectiveCostTypes()
        XferOptCostInfo()
        VerifyUnitConsistency()
        FORMSizingPanel.OptLevelChanged()
        UpdateMaxMinCostText()
        ToggleHighlightTwice()

        FORMSizingPanel.ObjectiveTypeChanged(optobjCategoryEnum.optobjCatEngineering)
        FORMSizingPanel.FillDescriptionText(SizingConfigPanelForm.sizingpanelButtonsEnum.sizingpanelObjective, "")
        SetOptControlStatus()

        Me.StatusUpdateQueued = False
    End Sub
    ''' <summary>
    ''' Same sequence as the flow volume handler, with text and images for pipe weight.
    ''' </summary>
    Private Sub OPT_Obj_PipeWeight_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_Obj_PipeWeight.CheckedChanged
        If OPT_Obj_PipeWeight.Checked = False Then Exit Sub
        If Me.LoadFlag = True Then Exit Sub
        Me.StatusUpdateQueued = True

        Me.CHK_AlwaysWarn.Checked = False
        Me.FRM_CostSettings.Visible = False

        Me.costString = "Pipe Weight"
        Me.Label2.Text = "Calculate Weight, Do Not Size"

        Me.OPT_Size.Image = My.Resources.Sizing_60x60_SizingOn_PipeWeight
        Me.OPT_CostReport.Image = My.Resources.Sizing_60x60_CostOnly_PipeWeight
        Me.OPT_NoSizing.Image = My.Resources.Sizing_60x60_NoSizing_PipeWeight

        FORMSizingPanel.SetModelSaveFlag()

        Call UpdateObjectiveCostTypes()
        XferOptCostInfo()
        VerifyUnitConsistency()
        FORMSizingPanel.OptLevelChanged()
        UpdateMaxMinCostText()
        ToggleHighlightTwice()

        FORMSizingPanel.ObjectiveTypeChanged(optobjCategoryEnum.optobjCatEngineering)
        FORMSizingPanel.FillDescriptionText(SizingConfigPanelForm.sizingpanelButtonsEnum.sizingpanelObjective, "")
        SetOptControlStatus()

        Me.StatusUpdateQueued = False
    End Sub
    ''' <summary>
    ''' Same as the pipe weight handler except for the text and images, and except that
    ''' VerifyUnitConsistency runs here before XferOptCostInfo rather than after it.
    ''' </summary>
    Private Sub OPT_Obj_PipeAndFluidWeight_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OPT_Obj_PipeAndFluidWeight.CheckedChanged
        If OPT_Obj_PipeAndFluidWeight.Checked = False Then Exit Sub
        If Me.LoadFlag = True Then Exit Sub
        Me.StatusUpdateQueued = True

        Me.CHK_AlwaysWarn.Checked = False
        Me.FRM_CostSettings.Visible = False

        Me.costString = "Pipe and Fluid Weight"
        Me.Label2.Text = "Calculate Weight, Do Not Size"

        Me.OPT_Size.Image = My.Resources.Sizing_60x60_SizingOn_PipeFluidWeight
        Me.OPT_CostReport.Image = My.Resources.Sizing_60x60_CostOnly_PipeFluidWeight
        Me.OPT_NoSizing.Image = My.Resources.Sizing_60x60_NoSizing_PipeFluidWeight

        FORMSizingPanel.SetModelSaveFlag()

        Call UpdateObjectiveCostTypes()
        VerifyUnitConsistency()
        XferOptCostInfo()
        FORMSizingPanel.OptLevelChanged()
        UpdateMaxMinCostText()
        ToggleHighlightTwice()

        FORMSizingPanel.ObjectiveTypeChanged(optobjCategoryEnum.optobjCatEngineering)
        FORMSizingPanel.FillDescriptionText(SizingConfigPanelForm.sizingpanelButtonsEnum.sizingpanelObjective, "")
        SetOptControlStatus()

        Me.StatusUpdateQueued = False
    End Sub

    ''' <summary>
    ''' The combo index is stored as MinMaxFlag: 0 means minimize and 1 means maximize, as read by
    ''' UpdateMaxMinCostText.
    ''' </summary>
    Private Sub CMB_MinOrMax_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CMB_MinOrMax.SelectedIndexChanged
        If Me.LoadFlag Then Exit Sub

        FORMSizingPanel.SetModelSaveFlag()
        OptimizationData.MinMaxFlag = CMB_MinOrMax.SelectedIndex
        UpdateMaxMinCostText()
        ' When an objective handler has queued a status update, it calls SetOptControlStatus
        ' itself at the end of its chain, so it is skipped here.
        If Not Me.StatusUpdateQueued Then SetOptControlStatus()
        ToggleHighlightTwice()
    End Sub
    ''' <summary>
    ''' For maximizing, the objective frame grows from 160 to 200 and the cost frame moves down from
    ''' 302 to 342. Both change by 40 so the warning label fits. Any other MinMaxFlag value leaves
    ''' the text and layout unchanged.
    ''' </summary>
    Private Sub UpdateMaxMinCostText()
        'update container group text for monetary cost restrict options
        '----------------------------
        Select Case OptimizationData.MinMaxFlag
            Case 0
                FRM_CostSettings.Text = "Options to Minimize Monetary Cost"
                Me.LBL_MaxWarning.Visible = False
                Me.FRM_Objective.Height = 160
                Me.FRM_CostSettings.Top = 302
            Case 1
                FRM_CostSettings.Text = "Options to Maximize Monetary Cost"
                ' The warning names the current objective through GetSizingCostString, in lower
                ' case.
                Me.LBL_MaxWarning.Text = "Note: Please ensure that maximization of " & GetSizingCostString(False).ToLower & " is the used objective of the sizing problem."
                Me.LBL_MaxWarning.Visible = True
                Me.FRM_Objective.Height = 200
                Me.FRM_CostSettings.Top = 342

        End Select
    End Sub

End Class
