Partial Friend Class OutputPreferenceForm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OutputPreferenceForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.BTN_MakeSameUnits = New System.Windows.Forms.Button
        Me.BTN_ClearAllOutputParams = New System.Windows.Forms.Button
        Me.BTN_UsePreferred = New System.Windows.Forms.Button
        Me.BTN_RemoveOutputParam = New System.Windows.Forms.Button
        Me.BTN_AddOutputParam = New System.Windows.Forms.Button
        Me.BTN_SelectSpecialPipes = New System.Windows.Forms.Button
        Me.BTN_SelectPipes_Workspace = New System.Windows.Forms.Button
        Me.OPT_DisplayPipes_All = New System.Windows.Forms.RadioButton
        Me.OPT_DisplayPipes_Selected = New System.Windows.Forms.RadioButton
        Me.BTN_SelectSpecialJcts = New System.Windows.Forms.Button
        Me.BTN_SelectJcts_Workspace = New System.Windows.Forms.Button
        Me.OPT_DisplayJcts_All = New System.Windows.Forms.RadioButton
        Me.OPT_DisplayJcts_Selected = New System.Windows.Forms.RadioButton
        Me.BTN_MoveScenario_Down = New System.Windows.Forms.Button
        Me.BTN_MoveScenario_Up = New System.Windows.Forms.Button
        Me.BTN_SetGridHeaderColor = New System.Windows.Forms.Button
        Me.BTN_DesignAlertSetColor = New System.Windows.Forms.Button
        Me.TAB_Output = New CodeBase.RENVEVIATabControl
        Me.TAB_DisplayParameters = New CodeBase.RENVEVIATabPage
        Me._FRM_TabFolder_0 = New System.Windows.Forms.Panel
        Me.FRM_Parameters = New System.Windows.Forms.Panel
        Me.txtFilter = New System.Windows.Forms.TextBox
        Me.CHK_IncMomentum = New System.Windows.Forms.CheckBox
        Me.CHK_IncFriction = New System.Windows.Forms.CheckBox
        Me.CHK_ShowDescriptions = New System.Windows.Forms.CheckBox
        Me.LBL_Reorder_DisplayParameters = New System.Windows.Forms.Label
        Me.LBL_OutputTypeParamsShown = New System.Windows.Forms.Label
        Me.LBL_AllOutputTypeParameters = New System.Windows.Forms.Label
        Me.VSC_ReorderShowParams = New System.Windows.Forms.VScrollBar
        Me.CHK_OutputFilter_Inlet = New System.Windows.Forms.CheckBox
        Me.CHK_OutputFilter_Outlet = New System.Windows.Forms.CheckBox
        Me.CHK_OutputFilter_Average = New System.Windows.Forms.CheckBox
        Me.CHK_OutputFilter_Other = New System.Windows.Forms.CheckBox
        Me.TAB_OutputTypeParameters = New CodeBase.RENVEVIATabControl
        Me.TAB_OutputTypeParameters_Alphabetical = New CodeBase.RENVEVIATabPage
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.LST_OutputTypeParameters = New CodeBase.AFTListBox
        Me.PNL_NumFiltered = New CodeBase.AFTPanel
        Me.LBL_NumFiltered = New System.Windows.Forms.Label
        Me.TAB_OutputTypeParameters_Categorized = New CodeBase.RENVEVIATabPage
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.TVW_OutputTypeParameters = New System.Windows.Forms.TreeView
        Me.PNL_TreeNumFiltered = New CodeBase.AFTPanel
        Me.LBL_TreeNumFiltered = New System.Windows.Forms.Label
        Me.GRD_OutputTypeParamsShown = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.PNL_OutputType = New System.Windows.Forms.Panel
        Me.TBS_OutputType = New System.Windows.Forms.TabControl
        Me.oc2 = New System.Windows.Forms.TabPage
        Me.PNL_Description = New System.Windows.Forms.Panel
        Me.LVW_OutParamDescription = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.TAB_General = New CodeBase.RENVEVIATabPage
        Me._FRM_TabFolder_1 = New System.Windows.Forms.Panel
        Me.CHK_ShowSizingParams = New System.Windows.Forms.CheckBox
        Me.CHK_ShowSolutionBal = New System.Windows.Forms.CheckBox
        Me.TXT_Title = New System.Windows.Forms.TextBox
        Me.TXT_ReferenceInfo = New System.Windows.Forms.TextBox
        Me.LBL_Title = New System.Windows.Forms.Label
        Me.LBL_Documentation = New System.Windows.Forms.Label
        Me.LBL_GeneralOutput = New System.Windows.Forms.Label
        Me.TAB_FormatAndAction = New CodeBase.RENVEVIATabPage
        Me._FRM_TabFolder_2 = New System.Windows.Forms.Panel
        Me.FRM_ShowResultsDiagram = New System.Windows.Forms.GroupBox
        Me.CHK_ShowResultsDiagram = New System.Windows.Forms.CheckBox
        Me.FRM_GridHeaderColor = New System.Windows.Forms.GroupBox
        Me.TXT_GridHeaderColor = New System.Windows.Forms.TextBox
        Me.OPT_GridHeaderColor = New System.Windows.Forms.RadioButton
        Me.OPT_GridHeaderBW = New System.Windows.Forms.RadioButton
        Me.FRM_DesignAlerts = New System.Windows.Forms.GroupBox
        Me.TXT_DesignAlertBackColor = New System.Windows.Forms.TextBox
        Me.OPT_DesignAlertBackColor = New System.Windows.Forms.RadioButton
        Me.OPT_DesignAlertInverse = New System.Windows.Forms.RadioButton
        Me.FRM_MaxMessage = New System.Windows.Forms.GroupBox
        Me.CHK_LimitMessages = New System.Windows.Forms.CheckBox
        Me.CMB_MaxMessages = New CodeBase.AFTComboBox
        Me.LBL_MaxMessage = New System.Windows.Forms.Label
        Me.FRM_MaxMinTable = New System.Windows.Forms.GroupBox
        Me.OPT_MaxMin_Summary = New System.Windows.Forms.RadioButton
        Me.OPT_MaxMin_Detailed = New System.Windows.Forms.RadioButton
        Me.FRM_CostReportFormat = New System.Windows.Forms.GroupBox
        Me.CMB_UnitStyle = New CodeBase.AFTComboBox
        Me.FRM_NumDecimal = New System.Windows.Forms.GroupBox
        Me.CMB_NumDecPlaces_Items = New CodeBase.AFTComboBox
        Me.CMB_NumDecPlaces_Subtotals = New CodeBase.AFTComboBox
        Me.LBL_NumDecItem = New System.Windows.Forms.Label
        Me.LBL_NumDecSubtotal = New System.Windows.Forms.Label
        Me.CHK_ShowSubtotals = New System.Windows.Forms.CheckBox
        Me.CHK_ShowOptOnly = New System.Windows.Forms.CheckBox
        Me.CHK_HighlightOpt = New System.Windows.Forms.CheckBox
        Me.CHK_DontShowOptZero = New System.Windows.Forms.CheckBox
        Me.CHK_GroupPipeCosts = New System.Windows.Forms.CheckBox
        Me.LBL_UnitStyle = New System.Windows.Forms.Label
        Me.FRM_Actions = New System.Windows.Forms.GroupBox
        Me.CHK_XferVlvState = New System.Windows.Forms.CheckBox
        Me.CHK_SaveModel = New System.Windows.Forms.CheckBox
        Me.CHK_TransferToInitial = New System.Windows.Forms.CheckBox
        Me.CHK_OutputToPrinter = New System.Windows.Forms.CheckBox
        Me.CHK_OutputToFile = New System.Windows.Forms.CheckBox
        Me.FRM_Formatting = New System.Windows.Forms.GroupBox
        Me.CHK_WrapHeaders = New System.Windows.Forms.CheckBox
        Me.CMB_Digits = New CodeBase.AFTComboBox
        Me.CMB_Limit = New CodeBase.AFTComboBox
        Me.CHK_UseExponent = New System.Windows.Forms.CheckBox
        Me.CMB_AlignmentOptions = New CodeBase.AFTComboBox
        Me.LBL_Digits = New System.Windows.Forms.Label
        Me.LBL_Limit = New System.Windows.Forms.Label
        Me.FRM_TimeFormat = New System.Windows.Forms.GroupBox
        Me.CMB_TimeFormat = New CodeBase.AFTComboBox
        Me.TAB_ShowPipeJcts = New CodeBase.RENVEVIATabPage
        Me._FRM_TabFolder_3 = New System.Windows.Forms.Panel
        Me.FRA_ShowPipes = New System.Windows.Forms.GroupBox
        Me.BTN_SelectPipes_All = New System.Windows.Forms.Button
        Me.BTN_SelectPipes_None = New System.Windows.Forms.Button
        Me.BTN_SelectPipes_Invert = New System.Windows.Forms.Button
        Me.LST_ShowPipes = New CodeBase.AFTCheckedListBox
        Me.LBL_PipeCount = New System.Windows.Forms.Label
        Me.FRA_ShowJcts = New System.Windows.Forms.GroupBox
        Me.BTN_SelectJcts_All = New System.Windows.Forms.Button
        Me.BTN_SelectJcts_None = New System.Windows.Forms.Button
        Me.BTN_SelectJcts_Invert = New System.Windows.Forms.Button
        Me.LST_ShowJcts = New CodeBase.AFTCheckedListBox
        Me.LBL_JctCount = New System.Windows.Forms.Label
        Me.TAB_JctDeltas = New CodeBase.RENVEVIATabPage
        Me._FRM_TabFolder_4 = New System.Windows.Forms.Panel
        Me.BTN_ClearAllDeltas = New System.Windows.Forms.Button
        Me.LST_Deltas = New CodeBase.AFTListBox
        Me.VSC_DeltaList = New System.Windows.Forms.VScrollBar
        Me.CMB_Units = New CodeBase.AFTComboBox
        Me.CMB_Parameters = New CodeBase.AFTComboBox
        Me.FRM_SelectJct_Upstream = New System.Windows.Forms.GroupBox
        Me.OPT_Inlet_Upstream = New System.Windows.Forms.RadioButton
        Me.OPT_Outlet_Upstream = New System.Windows.Forms.RadioButton
        Me.LST_JctList_Upstream = New CodeBase.AFTListBox
        Me.FRM_SelectJct_Downstream = New System.Windows.Forms.GroupBox
        Me.LST_JctList_Downstream = New CodeBase.AFTListBox
        Me.OPT_Outlet_Downstream = New System.Windows.Forms.RadioButton
        Me.OPT_Inlet_Downstream = New System.Windows.Forms.RadioButton
        Me.BTN_AddDelta = New System.Windows.Forms.Button
        Me.BTN_RemoveDelta = New System.Windows.Forms.Button
        Me.LBL_Reorder_JctDeltas = New System.Windows.Forms.Label
        Me.LBL_Units = New System.Windows.Forms.Label
        Me.LBL_Parameter = New System.Windows.Forms.Label
        Me.TAB_MultiScenario = New CodeBase.RENVEVIATabPage
        Me._FRM_TabFolder_5 = New System.Windows.Forms.Panel
        Me.BTN_ClearColors = New System.Windows.Forms.Button
        Me.BTN_ChangeColor = New System.Windows.Forms.Button
        Me.FRM_DisplayType = New System.Windows.Forms.GroupBox
        Me.OPT_DisplayType_SelectedScenarios = New System.Windows.Forms.RadioButton
        Me.OPT_DisplayType_CurrentScenario = New System.Windows.Forms.RadioButton
        Me.BTN_SelectScenarios = New System.Windows.Forms.Button
        Me.BTN_ResetColor = New System.Windows.Forms.Button
        Me.FRM_NameFormat = New System.Windows.Forms.GroupBox
        Me.OPT_ScenarioNameFormat_ScenarioName = New System.Windows.Forms.RadioButton
        Me.OPT_ScenarioNameFormat_AncestralName = New System.Windows.Forms.RadioButton
        Me.FRM_DisplayCurrentScenario = New System.Windows.Forms.GroupBox
        Me.OPT_DisplayCurrentScenario_FirstInList = New System.Windows.Forms.RadioButton
        Me.OPT_DisplayCurrentScenario_OrderListed = New System.Windows.Forms.RadioButton
        Me.OPT_DisplayCurrentScenario_Both = New System.Windows.Forms.RadioButton
        Me.GRD_ScenarioColors = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.LBL_ScenarioColor = New System.Windows.Forms.Label
        Me.LBL_InOutDescription = New System.Windows.Forms.Label
        Me.CHK_DB = New System.Windows.Forms.CheckBox
        Me.BTN_SaveControlFormat = New System.Windows.Forms.Button
        Me.BTN_LoadControlFormat = New System.Windows.Forms.Button
        Me.BTN_OK = New System.Windows.Forms.Button
        Me.BTN_Cancel = New System.Windows.Forms.Button
        Me.BTN_Help = New System.Windows.Forms.Button
        Me.BTN_AppDefaults = New System.Windows.Forms.Button
        Me.BTN_SaveAsDefaults = New System.Windows.Forms.Button
        Me.BTN_UserDefault = New System.Windows.Forms.Button
        Me.cmParam = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.m1PipeParameters = New System.Windows.Forms.ToolStripMenuItem
        Me.m2JunctionParameters = New System.Windows.Forms.ToolStripMenuItem
        Me.m3PipeTransientParameters = New System.Windows.Forms.ToolStripMenuItem
        Me.m4JctTransientParameters = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.m5PumpSummaryParameter = New System.Windows.Forms.ToolStripMenuItem
        Me.m6ValveSummaryParameters = New System.Windows.Forms.ToolStripMenuItem
        Me.m7HeatExchangeSummaryParameters = New System.Windows.Forms.ToolStripMenuItem
        Me.m8ReservoirSummaryParameters = New System.Windows.Forms.ToolStripMenuItem
        Me.m9PipeOPtimizationParameters = New System.Windows.Forms.ToolStripMenuItem
        Me.m10CostReportParameters = New System.Windows.Forms.ToolStripMenuItem
        Me.m14SlurryParameters = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.m11GeneralParameters = New System.Windows.Forms.ToolStripMenuItem
        Me.m12FormatAndAction = New System.Windows.Forms.ToolStripMenuItem
        Me.m13JunctionDeltas = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.m0AllParameters = New System.Windows.Forms.ToolStripMenuItem
        Me.PNL_ControlButtons = New System.Windows.Forms.Panel
        Me.BTN_SameAsParent = New CodeBase.AFTButtonSplit
        Me.LBL_ReadOnly = New System.Windows.Forms.Label
        Me.LBL_FilterCount = New System.Windows.Forms.Label
        CType(Me.TAB_Output, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Output.SuspendLayout()
        Me.TAB_DisplayParameters.SuspendLayout()
        Me._FRM_TabFolder_0.SuspendLayout()
        Me.FRM_Parameters.SuspendLayout()
        CType(Me.TAB_OutputTypeParameters, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_OutputTypeParameters.SuspendLayout()
        Me.TAB_OutputTypeParameters_Alphabetical.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.PNL_NumFiltered.SuspendLayout()
        Me.TAB_OutputTypeParameters_Categorized.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.PNL_TreeNumFiltered.SuspendLayout()
        CType(Me.GRD_OutputTypeParamsShown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PNL_OutputType.SuspendLayout()
        Me.TBS_OutputType.SuspendLayout()
        Me.PNL_Description.SuspendLayout()
        Me.TAB_General.SuspendLayout()
        Me._FRM_TabFolder_1.SuspendLayout()
        Me.TAB_FormatAndAction.SuspendLayout()
        Me._FRM_TabFolder_2.SuspendLayout()
        Me.FRM_ShowResultsDiagram.SuspendLayout()
        Me.FRM_GridHeaderColor.SuspendLayout()
        Me.FRM_DesignAlerts.SuspendLayout()
        Me.FRM_MaxMessage.SuspendLayout()
        Me.FRM_MaxMinTable.SuspendLayout()
        Me.FRM_CostReportFormat.SuspendLayout()
        Me.FRM_NumDecimal.SuspendLayout()
        Me.FRM_Actions.SuspendLayout()
        Me.FRM_Formatting.SuspendLayout()
        Me.FRM_TimeFormat.SuspendLayout()
        Me.TAB_ShowPipeJcts.SuspendLayout()
        Me._FRM_TabFolder_3.SuspendLayout()
        Me.FRA_ShowPipes.SuspendLayout()
        Me.FRA_ShowJcts.SuspendLayout()
        Me.TAB_JctDeltas.SuspendLayout()
        Me._FRM_TabFolder_4.SuspendLayout()
        Me.FRM_SelectJct_Upstream.SuspendLayout()
        Me.FRM_SelectJct_Downstream.SuspendLayout()
        Me.TAB_MultiScenario.SuspendLayout()
        Me._FRM_TabFolder_5.SuspendLayout()
        Me.FRM_DisplayType.SuspendLayout()
        Me.FRM_NameFormat.SuspendLayout()
        Me.FRM_DisplayCurrentScenario.SuspendLayout()
        CType(Me.GRD_ScenarioColors, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmParam.SuspendLayout()
        Me.PNL_ControlButtons.SuspendLayout()
        Me.SuspendLayout()
        '
        'BTN_MakeSameUnits
        '
        Me.BTN_MakeSameUnits.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_MakeSameUnits.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_MakeSameUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_MakeSameUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_MakeSameUnits.Location = New System.Drawing.Point(526, 307)
        Me.BTN_MakeSameUnits.Name = "BTN_MakeSameUnits"
        Me.BTN_MakeSameUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_MakeSameUnits.Size = New System.Drawing.Size(78, 21)
        Me.BTN_MakeSameUnits.TabIndex = 12
        Me.BTN_MakeSameUnits.Text = "Same Units..."
        Me.ToolTip1.SetToolTip(Me.BTN_MakeSameUnits, "Set all units of this type to use current selection")
        Me.BTN_MakeSameUnits.UseVisualStyleBackColor = False
        '
        'BTN_ClearAllOutputParams
        '
        Me.BTN_ClearAllOutputParams.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_ClearAllOutputParams.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ClearAllOutputParams.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ClearAllOutputParams.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ClearAllOutputParams.Location = New System.Drawing.Point(454, 307)
        Me.BTN_ClearAllOutputParams.Name = "BTN_ClearAllOutputParams"
        Me.BTN_ClearAllOutputParams.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ClearAllOutputParams.Size = New System.Drawing.Size(66, 21)
        Me.BTN_ClearAllOutputParams.TabIndex = 11
        Me.BTN_ClearAllOutputParams.Text = "Clear All"
        Me.ToolTip1.SetToolTip(Me.BTN_ClearAllOutputParams, "Clear all parameters from list")
        Me.BTN_ClearAllOutputParams.UseVisualStyleBackColor = False
        '
        'BTN_UsePreferred
        '
        Me.BTN_UsePreferred.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_UsePreferred.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_UsePreferred.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_UsePreferred.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_UsePreferred.Location = New System.Drawing.Point(610, 307)
        Me.BTN_UsePreferred.Name = "BTN_UsePreferred"
        Me.BTN_UsePreferred.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_UsePreferred.Size = New System.Drawing.Size(129, 21)
        Me.BTN_UsePreferred.TabIndex = 13
        Me.BTN_UsePreferred.Text = "Us&e Preferred Units..."
        Me.ToolTip1.SetToolTip(Me.BTN_UsePreferred, "Change selected units for all parameter types to preferred units")
        Me.BTN_UsePreferred.UseVisualStyleBackColor = False
        '
        'BTN_RemoveOutputParam
        '
        Me.BTN_RemoveOutputParam.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_RemoveOutputParam.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_RemoveOutputParam.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_RemoveOutputParam.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_RemoveOutputParam.Location = New System.Drawing.Point(378, 307)
        Me.BTN_RemoveOutputParam.Name = "BTN_RemoveOutputParam"
        Me.BTN_RemoveOutputParam.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_RemoveOutputParam.Size = New System.Drawing.Size(70, 21)
        Me.BTN_RemoveOutputParam.TabIndex = 10
        Me.BTN_RemoveOutputParam.Text = "Re&move"
        Me.ToolTip1.SetToolTip(Me.BTN_RemoveOutputParam, "Remove selected parameter from list")
        Me.BTN_RemoveOutputParam.UseVisualStyleBackColor = False
        '
        'BTN_AddOutputParam
        '
        Me.BTN_AddOutputParam.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_AddOutputParam.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_AddOutputParam.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_AddOutputParam.Image = CType(resources.GetObject("BTN_AddOutputParam.Image"), System.Drawing.Image)
        Me.BTN_AddOutputParam.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTN_AddOutputParam.Location = New System.Drawing.Point(291, 127)
        Me.BTN_AddOutputParam.Name = "BTN_AddOutputParam"
        Me.BTN_AddOutputParam.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_AddOutputParam.Size = New System.Drawing.Size(72, 54)
        Me.BTN_AddOutputParam.TabIndex = 6
        Me.BTN_AddOutputParam.Text = "&Add"
        Me.BTN_AddOutputParam.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BTN_AddOutputParam, "Add selected parameter at left to list on right")
        Me.BTN_AddOutputParam.UseVisualStyleBackColor = False
        '
        'BTN_SelectSpecialPipes
        '
        Me.BTN_SelectSpecialPipes.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BTN_SelectSpecialPipes.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectSpecialPipes.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectSpecialPipes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectSpecialPipes.Location = New System.Drawing.Point(218, 397)
        Me.BTN_SelectSpecialPipes.Name = "BTN_SelectSpecialPipes"
        Me.BTN_SelectSpecialPipes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectSpecialPipes.Size = New System.Drawing.Size(62, 22)
        Me.BTN_SelectSpecialPipes.TabIndex = 5
        Me.BTN_SelectSpecialPipes.Text = "Special..."
        Me.ToolTip1.SetToolTip(Me.BTN_SelectSpecialPipes, "Opens Select Special Window")
        Me.BTN_SelectSpecialPipes.UseVisualStyleBackColor = False
        '
        'BTN_SelectPipes_Workspace
        '
        Me.BTN_SelectPipes_Workspace.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BTN_SelectPipes_Workspace.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectPipes_Workspace.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectPipes_Workspace.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectPipes_Workspace.Location = New System.Drawing.Point(148, 397)
        Me.BTN_SelectPipes_Workspace.Name = "BTN_SelectPipes_Workspace"
        Me.BTN_SelectPipes_Workspace.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectPipes_Workspace.Size = New System.Drawing.Size(70, 22)
        Me.BTN_SelectPipes_Workspace.TabIndex = 4
        Me.BTN_SelectPipes_Workspace.Text = "Workspace"
        Me.ToolTip1.SetToolTip(Me.BTN_SelectPipes_Workspace, "Selects In List Only What Is Selected On the Workspace")
        Me.BTN_SelectPipes_Workspace.UseVisualStyleBackColor = False
        '
        'OPT_DisplayPipes_All
        '
        Me.OPT_DisplayPipes_All.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.OPT_DisplayPipes_All.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_DisplayPipes_All.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_DisplayPipes_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_DisplayPipes_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_DisplayPipes_All.Image = CType(resources.GetObject("OPT_DisplayPipes_All.Image"), System.Drawing.Image)
        Me.OPT_DisplayPipes_All.Location = New System.Drawing.Point(285, 398)
        Me.OPT_DisplayPipes_All.Name = "OPT_DisplayPipes_All"
        Me.OPT_DisplayPipes_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_DisplayPipes_All.Size = New System.Drawing.Size(22, 22)
        Me.OPT_DisplayPipes_All.TabIndex = 6
        Me.OPT_DisplayPipes_All.Tag = "0"
        Me.OPT_DisplayPipes_All.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.OPT_DisplayPipes_All, "Show All Pipes")
        Me.OPT_DisplayPipes_All.UseVisualStyleBackColor = False
        '
        'OPT_DisplayPipes_Selected
        '
        Me.OPT_DisplayPipes_Selected.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.OPT_DisplayPipes_Selected.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_DisplayPipes_Selected.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_DisplayPipes_Selected.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_DisplayPipes_Selected.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_DisplayPipes_Selected.Image = CType(resources.GetObject("OPT_DisplayPipes_Selected.Image"), System.Drawing.Image)
        Me.OPT_DisplayPipes_Selected.Location = New System.Drawing.Point(307, 398)
        Me.OPT_DisplayPipes_Selected.Name = "OPT_DisplayPipes_Selected"
        Me.OPT_DisplayPipes_Selected.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_DisplayPipes_Selected.Size = New System.Drawing.Size(22, 22)
        Me.OPT_DisplayPipes_Selected.TabIndex = 7
        Me.OPT_DisplayPipes_Selected.Tag = "1"
        Me.OPT_DisplayPipes_Selected.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.OPT_DisplayPipes_Selected, "Only Show Pipes Currently Selected")
        Me.OPT_DisplayPipes_Selected.UseVisualStyleBackColor = False
        '
        'BTN_SelectSpecialJcts
        '
        Me.BTN_SelectSpecialJcts.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BTN_SelectSpecialJcts.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectSpecialJcts.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectSpecialJcts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectSpecialJcts.Location = New System.Drawing.Point(218, 397)
        Me.BTN_SelectSpecialJcts.Name = "BTN_SelectSpecialJcts"
        Me.BTN_SelectSpecialJcts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectSpecialJcts.Size = New System.Drawing.Size(62, 22)
        Me.BTN_SelectSpecialJcts.TabIndex = 5
        Me.BTN_SelectSpecialJcts.Text = "Spec&ial..."
        Me.ToolTip1.SetToolTip(Me.BTN_SelectSpecialJcts, "Opens Select Special Window")
        Me.BTN_SelectSpecialJcts.UseVisualStyleBackColor = False
        '
        'BTN_SelectJcts_Workspace
        '
        Me.BTN_SelectJcts_Workspace.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BTN_SelectJcts_Workspace.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectJcts_Workspace.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectJcts_Workspace.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectJcts_Workspace.Location = New System.Drawing.Point(148, 397)
        Me.BTN_SelectJcts_Workspace.Name = "BTN_SelectJcts_Workspace"
        Me.BTN_SelectJcts_Workspace.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectJcts_Workspace.Size = New System.Drawing.Size(70, 22)
        Me.BTN_SelectJcts_Workspace.TabIndex = 4
        Me.BTN_SelectJcts_Workspace.Text = "Workspace"
        Me.ToolTip1.SetToolTip(Me.BTN_SelectJcts_Workspace, "Selects In List Only What Is Selected On the Workspace")
        Me.BTN_SelectJcts_Workspace.UseVisualStyleBackColor = False
        '
        'OPT_DisplayJcts_All
        '
        Me.OPT_DisplayJcts_All.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.OPT_DisplayJcts_All.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_DisplayJcts_All.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_DisplayJcts_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_DisplayJcts_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_DisplayJcts_All.Image = CType(resources.GetObject("OPT_DisplayJcts_All.Image"), System.Drawing.Image)
        Me.OPT_DisplayJcts_All.Location = New System.Drawing.Point(285, 398)
        Me.OPT_DisplayJcts_All.Name = "OPT_DisplayJcts_All"
        Me.OPT_DisplayJcts_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_DisplayJcts_All.Size = New System.Drawing.Size(22, 22)
        Me.OPT_DisplayJcts_All.TabIndex = 6
        Me.OPT_DisplayJcts_All.Tag = "0"
        Me.OPT_DisplayJcts_All.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.OPT_DisplayJcts_All, "Show All Junctions")
        Me.OPT_DisplayJcts_All.UseVisualStyleBackColor = False
        '
        'OPT_DisplayJcts_Selected
        '
        Me.OPT_DisplayJcts_Selected.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.OPT_DisplayJcts_Selected.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_DisplayJcts_Selected.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_DisplayJcts_Selected.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_DisplayJcts_Selected.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_DisplayJcts_Selected.Image = CType(resources.GetObject("OPT_DisplayJcts_Selected.Image"), System.Drawing.Image)
        Me.OPT_DisplayJcts_Selected.Location = New System.Drawing.Point(307, 398)
        Me.OPT_DisplayJcts_Selected.Name = "OPT_DisplayJcts_Selected"
        Me.OPT_DisplayJcts_Selected.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_DisplayJcts_Selected.Size = New System.Drawing.Size(22, 22)
        Me.OPT_DisplayJcts_Selected.TabIndex = 7
        Me.OPT_DisplayJcts_Selected.Tag = "1"
        Me.OPT_DisplayJcts_Selected.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.OPT_DisplayJcts_Selected, "Only Show Junctions Currently Selected")
        Me.OPT_DisplayJcts_Selected.UseVisualStyleBackColor = False
        '
        'BTN_MoveScenario_Down
        '
        Me.BTN_MoveScenario_Down.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_MoveScenario_Down.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_MoveScenario_Down.Enabled = False
        Me.BTN_MoveScenario_Down.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_MoveScenario_Down.Image = CType(resources.GetObject("BTN_MoveScenario_Down.Image"), System.Drawing.Image)
        Me.BTN_MoveScenario_Down.Location = New System.Drawing.Point(51, 394)
        Me.BTN_MoveScenario_Down.Name = "BTN_MoveScenario_Down"
        Me.BTN_MoveScenario_Down.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_MoveScenario_Down.Size = New System.Drawing.Size(24, 22)
        Me.BTN_MoveScenario_Down.TabIndex = 5
        Me.BTN_MoveScenario_Down.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BTN_MoveScenario_Down, "Move Scenario Down the Tree")
        Me.BTN_MoveScenario_Down.UseVisualStyleBackColor = False
        '
        'BTN_MoveScenario_Up
        '
        Me.BTN_MoveScenario_Up.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_MoveScenario_Up.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_MoveScenario_Up.Enabled = False
        Me.BTN_MoveScenario_Up.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_MoveScenario_Up.Image = CType(resources.GetObject("BTN_MoveScenario_Up.Image"), System.Drawing.Image)
        Me.BTN_MoveScenario_Up.Location = New System.Drawing.Point(28, 394)
        Me.BTN_MoveScenario_Up.Name = "BTN_MoveScenario_Up"
        Me.BTN_MoveScenario_Up.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_MoveScenario_Up.Size = New System.Drawing.Size(24, 22)
        Me.BTN_MoveScenario_Up.TabIndex = 4
        Me.BTN_MoveScenario_Up.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BTN_MoveScenario_Up, "Move Scenario Up the Tree")
        Me.BTN_MoveScenario_Up.UseVisualStyleBackColor = False
        '
        'BTN_SetGridHeaderColor
        '
        Me.BTN_SetGridHeaderColor.Image = My.Resources.Resources.aft16_Color_Mode_Spot_Color
        Me.BTN_SetGridHeaderColor.Location = New System.Drawing.Point(212, 18)
        Me.BTN_SetGridHeaderColor.Name = "BTN_SetGridHeaderColor"
        Me.BTN_SetGridHeaderColor.Size = New System.Drawing.Size(21, 21)
        Me.BTN_SetGridHeaderColor.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.BTN_SetGridHeaderColor, "Select Color")
        Me.BTN_SetGridHeaderColor.UseVisualStyleBackColor = True
        '
        'BTN_DesignAlertSetColor
        '
        Me.BTN_DesignAlertSetColor.Image = My.Resources.Resources.aft16_Color_Mode_Spot_Color
        Me.BTN_DesignAlertSetColor.Location = New System.Drawing.Point(212, 18)
        Me.BTN_DesignAlertSetColor.Name = "BTN_DesignAlertSetColor"
        Me.BTN_DesignAlertSetColor.Size = New System.Drawing.Size(21, 21)
        Me.BTN_DesignAlertSetColor.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.BTN_DesignAlertSetColor, "Select Color")
        Me.BTN_DesignAlertSetColor.UseVisualStyleBackColor = True
        '
        'TAB_Output
        '
        Me.TAB_Output.Alignment = System.Windows.Forms.TabAlignment.Top
        Me.TAB_Output.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.TAB_Output.Controls.Add(Me.TAB_DisplayParameters)
        Me.TAB_Output.Controls.Add(Me.TAB_General)
        Me.TAB_Output.Controls.Add(Me.TAB_FormatAndAction)
        Me.TAB_Output.Controls.Add(Me.TAB_ShowPipeJcts)
        Me.TAB_Output.Controls.Add(Me.TAB_JctDeltas)
        Me.TAB_Output.Controls.Add(Me.TAB_MultiScenario)
        Me.TAB_Output.ImageList = Nothing
        Me.TAB_Output.Location = New System.Drawing.Point(5, 5)
        Me.TAB_Output.Name = "TAB_Output"
        Me.TAB_Output.SelectedIndex = 0
        Me.TAB_Output.SelectedTab = Me.TAB_DisplayParameters
        Me.TAB_Output.SelectedTabPage = Me.TAB_DisplayParameters
        Me.TAB_Output.ShowTabHeader = DevExpress.Utils.DefaultBoolean.True
        Me.TAB_Output.ShowTabs = True
        Me.TAB_Output.Size = New System.Drawing.Size(784, 497)
        Me.TAB_Output.TabIndex = 0
        Me.TAB_Output.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.TAB_DisplayParameters, Me.TAB_General, Me.TAB_FormatAndAction, Me.TAB_ShowPipeJcts, Me.TAB_JctDeltas, Me.TAB_MultiScenario})
        Me.TAB_Output.TabsSpacing = 0
        '
        'TAB_DisplayParameters
        '
        Me.TAB_DisplayParameters.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_DisplayParameters.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_DisplayParameters.Controls.Add(Me._FRM_TabFolder_0)
        Me.TAB_DisplayParameters.Name = "TAB_DisplayParameters"
        Me.TAB_DisplayParameters.Size = New System.Drawing.Size(782, 472)
        Me.TAB_DisplayParameters.TabVisible = True
        Me.TAB_DisplayParameters.Text = "Display &Parameters"
        '
        '_FRM_TabFolder_0
        '
        Me._FRM_TabFolder_0.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_Parameters)
        Me._FRM_TabFolder_0.Controls.Add(Me.PNL_OutputType)
        Me._FRM_TabFolder_0.Controls.Add(Me.PNL_Description)
        Me._FRM_TabFolder_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_0.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_0.Name = "_FRM_TabFolder_0"
        Me._FRM_TabFolder_0.Padding = New System.Windows.Forms.Padding(5)
        Me._FRM_TabFolder_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_0.Size = New System.Drawing.Size(782, 472)
        Me._FRM_TabFolder_0.TabIndex = 0
        '
        'FRM_Parameters
        '
        Me.FRM_Parameters.AutoSize = True
        Me.FRM_Parameters.Controls.Add(Me.txtFilter)
        Me.FRM_Parameters.Controls.Add(Me.CHK_IncMomentum)
        Me.FRM_Parameters.Controls.Add(Me.CHK_IncFriction)
        Me.FRM_Parameters.Controls.Add(Me.CHK_ShowDescriptions)
        Me.FRM_Parameters.Controls.Add(Me.BTN_MakeSameUnits)
        Me.FRM_Parameters.Controls.Add(Me.BTN_ClearAllOutputParams)
        Me.FRM_Parameters.Controls.Add(Me.LBL_Reorder_DisplayParameters)
        Me.FRM_Parameters.Controls.Add(Me.BTN_UsePreferred)
        Me.FRM_Parameters.Controls.Add(Me.LBL_OutputTypeParamsShown)
        Me.FRM_Parameters.Controls.Add(Me.LBL_AllOutputTypeParameters)
        Me.FRM_Parameters.Controls.Add(Me.VSC_ReorderShowParams)
        Me.FRM_Parameters.Controls.Add(Me.BTN_RemoveOutputParam)
        Me.FRM_Parameters.Controls.Add(Me.BTN_AddOutputParam)
        Me.FRM_Parameters.Controls.Add(Me.CHK_OutputFilter_Inlet)
        Me.FRM_Parameters.Controls.Add(Me.CHK_OutputFilter_Outlet)
        Me.FRM_Parameters.Controls.Add(Me.CHK_OutputFilter_Average)
        Me.FRM_Parameters.Controls.Add(Me.CHK_OutputFilter_Other)
        Me.FRM_Parameters.Controls.Add(Me.TAB_OutputTypeParameters)
        Me.FRM_Parameters.Controls.Add(Me.GRD_OutputTypeParamsShown)
        Me.FRM_Parameters.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FRM_Parameters.Location = New System.Drawing.Point(5, 65)
        Me.FRM_Parameters.Name = "FRM_Parameters"
        Me.FRM_Parameters.Padding = New System.Windows.Forms.Padding(5)
        Me.FRM_Parameters.Size = New System.Drawing.Size(772, 331)
        Me.FRM_Parameters.TabIndex = 1
        '
        'txtFilter
        '
        Me.txtFilter.ForeColor = System.Drawing.Color.Gray
        Me.txtFilter.Location = New System.Drawing.Point(14, 8)
        Me.txtFilter.Name = "txtFilter"
        Me.txtFilter.Size = New System.Drawing.Size(263, 21)
        Me.txtFilter.TabIndex = 26
        Me.txtFilter.Text = "<Filter>"
        '
        'CHK_IncMomentum
        '
        Me.CHK_IncMomentum.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_IncMomentum.Checked = True
        Me.CHK_IncMomentum.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CHK_IncMomentum.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_IncMomentum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_IncMomentum.Location = New System.Drawing.Point(291, 198)
        Me.CHK_IncMomentum.Name = "CHK_IncMomentum"
        Me.CHK_IncMomentum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_IncMomentum.Size = New System.Drawing.Size(79, 30)
        Me.CHK_IncMomentum.TabIndex = 7
        Me.CHK_IncMomentum.Text = "Include Momentum"
        Me.CHK_IncMomentum.UseVisualStyleBackColor = False
        Me.CHK_IncMomentum.Visible = False
        '
        'CHK_IncFriction
        '
        Me.CHK_IncFriction.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_IncFriction.Checked = True
        Me.CHK_IncFriction.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CHK_IncFriction.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_IncFriction.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_IncFriction.Location = New System.Drawing.Point(291, 234)
        Me.CHK_IncFriction.Name = "CHK_IncFriction"
        Me.CHK_IncFriction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_IncFriction.Size = New System.Drawing.Size(79, 30)
        Me.CHK_IncFriction.TabIndex = 8
        Me.CHK_IncFriction.Text = "Include Friction"
        Me.CHK_IncFriction.UseVisualStyleBackColor = False
        Me.CHK_IncFriction.Visible = False
        '
        'CHK_ShowDescriptions
        '
        Me.CHK_ShowDescriptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CHK_ShowDescriptions.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_ShowDescriptions.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_ShowDescriptions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_ShowDescriptions.Location = New System.Drawing.Point(293, 298)
        Me.CHK_ShowDescriptions.Name = "CHK_ShowDescriptions"
        Me.CHK_ShowDescriptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_ShowDescriptions.Size = New System.Drawing.Size(80, 32)
        Me.CHK_ShowDescriptions.TabIndex = 9
        Me.CHK_ShowDescriptions.Text = "Show Descriptions"
        Me.CHK_ShowDescriptions.UseVisualStyleBackColor = False
        '
        'LBL_Reorder_DisplayParameters
        '
        Me.LBL_Reorder_DisplayParameters.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Reorder_DisplayParameters.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Reorder_DisplayParameters.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Reorder_DisplayParameters.Location = New System.Drawing.Point(719, 8)
        Me.LBL_Reorder_DisplayParameters.Name = "LBL_Reorder_DisplayParameters"
        Me.LBL_Reorder_DisplayParameters.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Reorder_DisplayParameters.Size = New System.Drawing.Size(46, 13)
        Me.LBL_Reorder_DisplayParameters.TabIndex = 24
        Me.LBL_Reorder_DisplayParameters.Text = "Reorder"
        '
        'LBL_OutputTypeParamsShown
        '
        Me.LBL_OutputTypeParamsShown.AutoSize = True
        Me.LBL_OutputTypeParamsShown.BackColor = System.Drawing.Color.Transparent
        Me.LBL_OutputTypeParamsShown.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_OutputTypeParamsShown.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_OutputTypeParamsShown.Location = New System.Drawing.Point(375, 8)
        Me.LBL_OutputTypeParamsShown.Name = "LBL_OutputTypeParamsShown"
        Me.LBL_OutputTypeParamsShown.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_OutputTypeParamsShown.Size = New System.Drawing.Size(134, 13)
        Me.LBL_OutputTypeParamsShown.TabIndex = 14
        Me.LBL_OutputTypeParamsShown.Text = "Show Output in &This Order"
        '
        'LBL_AllOutputTypeParameters
        '
        Me.LBL_AllOutputTypeParameters.AutoSize = True
        Me.LBL_AllOutputTypeParameters.BackColor = System.Drawing.Color.Transparent
        Me.LBL_AllOutputTypeParameters.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_AllOutputTypeParameters.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_AllOutputTypeParameters.Location = New System.Drawing.Point(12, 32)
        Me.LBL_AllOutputTypeParameters.Name = "LBL_AllOutputTypeParameters"
        Me.LBL_AllOutputTypeParameters.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_AllOutputTypeParameters.Size = New System.Drawing.Size(145, 13)
        Me.LBL_AllOutputTypeParameters.TabIndex = 0
        Me.LBL_AllOutputTypeParameters.Text = "Available Output Parameters"
        '
        'VSC_ReorderShowParams
        '
        Me.VSC_ReorderShowParams.Cursor = System.Windows.Forms.Cursors.Default
        Me.VSC_ReorderShowParams.LargeChange = 1
        Me.VSC_ReorderShowParams.Location = New System.Drawing.Point(738, 29)
        Me.VSC_ReorderShowParams.Maximum = 18
        Me.VSC_ReorderShowParams.Name = "VSC_ReorderShowParams"
        Me.VSC_ReorderShowParams.Size = New System.Drawing.Size(17, 30)
        Me.VSC_ReorderShowParams.TabIndex = 25
        Me.VSC_ReorderShowParams.TabStop = True
        '
        'CHK_OutputFilter_Inlet
        '
        Me.CHK_OutputFilter_Inlet.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_OutputFilter_Inlet.Checked = True
        Me.CHK_OutputFilter_Inlet.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CHK_OutputFilter_Inlet.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_OutputFilter_Inlet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_OutputFilter_Inlet.Location = New System.Drawing.Point(285, 25)
        Me.CHK_OutputFilter_Inlet.Name = "CHK_OutputFilter_Inlet"
        Me.CHK_OutputFilter_Inlet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_OutputFilter_Inlet.Size = New System.Drawing.Size(79, 17)
        Me.CHK_OutputFilter_Inlet.TabIndex = 2
        Me.CHK_OutputFilter_Inlet.Text = "Inlet"
        Me.CHK_OutputFilter_Inlet.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CHK_OutputFilter_Inlet.UseVisualStyleBackColor = False
        Me.CHK_OutputFilter_Inlet.Visible = False
        '
        'CHK_OutputFilter_Outlet
        '
        Me.CHK_OutputFilter_Outlet.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_OutputFilter_Outlet.Checked = True
        Me.CHK_OutputFilter_Outlet.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CHK_OutputFilter_Outlet.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_OutputFilter_Outlet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_OutputFilter_Outlet.Location = New System.Drawing.Point(285, 46)
        Me.CHK_OutputFilter_Outlet.Name = "CHK_OutputFilter_Outlet"
        Me.CHK_OutputFilter_Outlet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_OutputFilter_Outlet.Size = New System.Drawing.Size(79, 17)
        Me.CHK_OutputFilter_Outlet.TabIndex = 3
        Me.CHK_OutputFilter_Outlet.Text = "Outlet"
        Me.CHK_OutputFilter_Outlet.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CHK_OutputFilter_Outlet.UseVisualStyleBackColor = False
        Me.CHK_OutputFilter_Outlet.Visible = False
        '
        'CHK_OutputFilter_Average
        '
        Me.CHK_OutputFilter_Average.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_OutputFilter_Average.Checked = True
        Me.CHK_OutputFilter_Average.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CHK_OutputFilter_Average.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_OutputFilter_Average.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_OutputFilter_Average.Location = New System.Drawing.Point(285, 65)
        Me.CHK_OutputFilter_Average.Name = "CHK_OutputFilter_Average"
        Me.CHK_OutputFilter_Average.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_OutputFilter_Average.Size = New System.Drawing.Size(79, 17)
        Me.CHK_OutputFilter_Average.TabIndex = 4
        Me.CHK_OutputFilter_Average.Text = "Average"
        Me.CHK_OutputFilter_Average.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CHK_OutputFilter_Average.UseVisualStyleBackColor = False
        Me.CHK_OutputFilter_Average.Visible = False
        '
        'CHK_OutputFilter_Other
        '
        Me.CHK_OutputFilter_Other.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_OutputFilter_Other.Checked = True
        Me.CHK_OutputFilter_Other.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CHK_OutputFilter_Other.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_OutputFilter_Other.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_OutputFilter_Other.Location = New System.Drawing.Point(285, 86)
        Me.CHK_OutputFilter_Other.Name = "CHK_OutputFilter_Other"
        Me.CHK_OutputFilter_Other.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_OutputFilter_Other.Size = New System.Drawing.Size(79, 17)
        Me.CHK_OutputFilter_Other.TabIndex = 5
        Me.CHK_OutputFilter_Other.Text = "Other"
        Me.CHK_OutputFilter_Other.UseVisualStyleBackColor = False
        Me.CHK_OutputFilter_Other.Visible = False
        '
        'TAB_OutputTypeParameters
        '
        Me.TAB_OutputTypeParameters.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TAB_OutputTypeParameters.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.TAB_OutputTypeParameters.Controls.Add(Me.TAB_OutputTypeParameters_Alphabetical)
        Me.TAB_OutputTypeParameters.Controls.Add(Me.TAB_OutputTypeParameters_Categorized)
        Me.TAB_OutputTypeParameters.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Bottom
        Me.TAB_OutputTypeParameters.ImageList = Nothing
        Me.TAB_OutputTypeParameters.Location = New System.Drawing.Point(16, 46)
        Me.TAB_OutputTypeParameters.Margin = New System.Windows.Forms.Padding(0)
        Me.TAB_OutputTypeParameters.Name = "TAB_OutputTypeParameters"
        Me.TAB_OutputTypeParameters.SelectedIndex = 0
        Me.TAB_OutputTypeParameters.SelectedTab = Me.TAB_OutputTypeParameters_Alphabetical
        Me.TAB_OutputTypeParameters.SelectedTabPage = Me.TAB_OutputTypeParameters_Alphabetical
        Me.TAB_OutputTypeParameters.ShowTabHeader = DevExpress.Utils.DefaultBoolean.True
        Me.TAB_OutputTypeParameters.ShowTabs = True
        Me.TAB_OutputTypeParameters.Size = New System.Drawing.Size(268, 282)
        Me.TAB_OutputTypeParameters.TabIndex = 1
        Me.TAB_OutputTypeParameters.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.TAB_OutputTypeParameters_Alphabetical, Me.TAB_OutputTypeParameters_Categorized})
        Me.TAB_OutputTypeParameters.TabsSpacing = 0
        '
        'TAB_OutputTypeParameters_Alphabetical
        '
        Me.TAB_OutputTypeParameters_Alphabetical.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_OutputTypeParameters_Alphabetical.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_OutputTypeParameters_Alphabetical.Controls.Add(Me.Panel1)
        Me.TAB_OutputTypeParameters_Alphabetical.Name = "TAB_OutputTypeParameters_Alphabetical"
        Me.TAB_OutputTypeParameters_Alphabetical.Size = New System.Drawing.Size(266, 257)
        Me.TAB_OutputTypeParameters_Alphabetical.TabVisible = True
        Me.TAB_OutputTypeParameters_Alphabetical.Text = "Alphabeti&cal"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.LST_OutputTypeParameters)
        Me.Panel1.Controls.Add(Me.PNL_NumFiltered)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(4)
        Me.Panel1.Size = New System.Drawing.Size(266, 257)
        Me.Panel1.TabIndex = 1
        '
        'LST_OutputTypeParameters
        '
        Me.LST_OutputTypeParameters.BackColor = System.Drawing.SystemColors.Window
        Me.LST_OutputTypeParameters.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_OutputTypeParameters.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LST_OutputTypeParameters.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_OutputTypeParameters.HorizontalExtent = 300
        Me.LST_OutputTypeParameters.HorizontalScrollbar = True
        Me.LST_OutputTypeParameters.IntegralHeight = False
        Me.LST_OutputTypeParameters.Location = New System.Drawing.Point(4, 4)
        Me.LST_OutputTypeParameters.Margin = New System.Windows.Forms.Padding(0)
        Me.LST_OutputTypeParameters.Name = "LST_OutputTypeParameters"
        Me.LST_OutputTypeParameters.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_OutputTypeParameters.SelectedIndexLast = 0
        Me.LST_OutputTypeParameters.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.LST_OutputTypeParameters.Size = New System.Drawing.Size(258, 225)
        Me.LST_OutputTypeParameters.Sorted = True
        Me.LST_OutputTypeParameters.TabIndex = 0
        '
        'PNL_NumFiltered
        '
        Me.PNL_NumFiltered.BorderColorDark = System.Drawing.Color.Empty
        Me.PNL_NumFiltered.BorderColorLight = System.Drawing.SystemColors.Window
        Me.PNL_NumFiltered.BorderShowBottom = False
        Me.PNL_NumFiltered.BorderShowLeft = False
        Me.PNL_NumFiltered.BorderShowRight = False
        Me.PNL_NumFiltered.BorderShowTop = False
        Me.PNL_NumFiltered.Caption = ""
        Me.PNL_NumFiltered.Controls.Add(Me.LBL_NumFiltered)
        Me.PNL_NumFiltered.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PNL_NumFiltered.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.PNL_NumFiltered.GradientAngle = 90
        Me.PNL_NumFiltered.GradientButtonHoverDark = System.Drawing.SystemColors.Control
        Me.PNL_NumFiltered.GradientButtonHoverLight = System.Drawing.SystemColors.Control
        Me.PNL_NumFiltered.GradientButtonNormalDark = System.Drawing.SystemColors.Control
        Me.PNL_NumFiltered.GradientButtonNormalLight = System.Drawing.SystemColors.Control
        Me.PNL_NumFiltered.Location = New System.Drawing.Point(4, 229)
        Me.PNL_NumFiltered.Name = "PNL_NumFiltered"
        Me.PNL_NumFiltered.Size = New System.Drawing.Size(258, 24)
        Me.PNL_NumFiltered.TabIndex = 1
        Me.PNL_NumFiltered.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LBL_NumFiltered
        '
        Me.LBL_NumFiltered.AutoSize = True
        Me.LBL_NumFiltered.Location = New System.Drawing.Point(3, 4)
        Me.LBL_NumFiltered.Name = "LBL_NumFiltered"
        Me.LBL_NumFiltered.Size = New System.Drawing.Size(38, 13)
        Me.LBL_NumFiltered.TabIndex = 0
        Me.LBL_NumFiltered.Text = "Label1"
        '
        'TAB_OutputTypeParameters_Categorized
        '
        Me.TAB_OutputTypeParameters_Categorized.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_OutputTypeParameters_Categorized.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_OutputTypeParameters_Categorized.Controls.Add(Me.Panel2)
        Me.TAB_OutputTypeParameters_Categorized.Name = "TAB_OutputTypeParameters_Categorized"
        Me.TAB_OutputTypeParameters_Categorized.Size = New System.Drawing.Size(266, 257)
        Me.TAB_OutputTypeParameters_Categorized.TabVisible = True
        Me.TAB_OutputTypeParameters_Categorized.Text = "Categori&zed"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.Panel2.Controls.Add(Me.TVW_OutputTypeParameters)
        Me.Panel2.Controls.Add(Me.PNL_TreeNumFiltered)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(4)
        Me.Panel2.Size = New System.Drawing.Size(266, 257)
        Me.Panel2.TabIndex = 1
        '
        'TVW_OutputTypeParameters
        '
        Me.TVW_OutputTypeParameters.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TVW_OutputTypeParameters.HideSelection = False
        Me.TVW_OutputTypeParameters.Location = New System.Drawing.Point(4, 4)
        Me.TVW_OutputTypeParameters.Margin = New System.Windows.Forms.Padding(0)
        Me.TVW_OutputTypeParameters.Name = "TVW_OutputTypeParameters"
        Me.TVW_OutputTypeParameters.Size = New System.Drawing.Size(258, 225)
        Me.TVW_OutputTypeParameters.TabIndex = 0
        '
        'PNL_TreeNumFiltered
        '
        Me.PNL_TreeNumFiltered.BorderColorDark = System.Drawing.Color.Empty
        Me.PNL_TreeNumFiltered.BorderColorLight = System.Drawing.SystemColors.Window
        Me.PNL_TreeNumFiltered.BorderShowBottom = False
        Me.PNL_TreeNumFiltered.BorderShowLeft = False
        Me.PNL_TreeNumFiltered.BorderShowRight = False
        Me.PNL_TreeNumFiltered.BorderShowTop = False
        Me.PNL_TreeNumFiltered.Caption = ""
        Me.PNL_TreeNumFiltered.Controls.Add(Me.LBL_TreeNumFiltered)
        Me.PNL_TreeNumFiltered.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PNL_TreeNumFiltered.GradientAngle = 90
        Me.PNL_TreeNumFiltered.GradientButtonHoverDark = System.Drawing.SystemColors.Control
        Me.PNL_TreeNumFiltered.GradientButtonHoverLight = System.Drawing.SystemColors.Control
        Me.PNL_TreeNumFiltered.GradientButtonNormalDark = System.Drawing.SystemColors.Control
        Me.PNL_TreeNumFiltered.GradientButtonNormalLight = System.Drawing.SystemColors.Control
        Me.PNL_TreeNumFiltered.Location = New System.Drawing.Point(4, 229)
        Me.PNL_TreeNumFiltered.Name = "PNL_TreeNumFiltered"
        Me.PNL_TreeNumFiltered.Size = New System.Drawing.Size(258, 24)
        Me.PNL_TreeNumFiltered.TabIndex = 1
        Me.PNL_TreeNumFiltered.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LBL_TreeNumFiltered
        '
        Me.LBL_TreeNumFiltered.AutoSize = True
        Me.LBL_TreeNumFiltered.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LBL_TreeNumFiltered.Location = New System.Drawing.Point(3, 4)
        Me.LBL_TreeNumFiltered.Name = "LBL_TreeNumFiltered"
        Me.LBL_TreeNumFiltered.Size = New System.Drawing.Size(38, 13)
        Me.LBL_TreeNumFiltered.TabIndex = 1
        Me.LBL_TreeNumFiltered.Text = "Label2"
        '
        'GRD_OutputTypeParamsShown
        '
        Me.GRD_OutputTypeParamsShown.AllowUserResizing = C1.Win.C1FlexGrid.Classic.AllowUserResizeSettings.flexResizeNone
        Me.GRD_OutputTypeParamsShown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.GRD_OutputTypeParamsShown.CellButtonPicture = CType(resources.GetObject("GRD_OutputTypeParamsShown.CellButtonPicture"), System.Drawing.Image)
        Me.GRD_OutputTypeParamsShown.Cols = 3
        Me.GRD_OutputTypeParamsShown.ColumnInfo = "3,1,0,0,0,95,Columns:1{AllowSorting:False;AllowResizing:False;AllowEditing:Fals" & _
            "e;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.GRD_OutputTypeParamsShown.DragMode = C1.Win.C1FlexGrid.DragModeEnum.Automatic
        Me.GRD_OutputTypeParamsShown.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_OutputTypeParamsShown.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.GRD_OutputTypeParamsShown.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GRD_OutputTypeParamsShown.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_OutputTypeParamsShown.Location = New System.Drawing.Point(377, 27)
        Me.GRD_OutputTypeParamsShown.Name = "GRD_OutputTypeParamsShown"
        Me.GRD_OutputTypeParamsShown.NodeClosedPicture = Nothing
        Me.GRD_OutputTypeParamsShown.NodeOpenPicture = Nothing
        Me.GRD_OutputTypeParamsShown.OutlineBar = C1.Win.C1FlexGrid.Classic.OutlineBarSettings.flexOutlineBarNone
        Me.GRD_OutputTypeParamsShown.OutlineCol = -1
        Me.GRD_OutputTypeParamsShown.SelectionMode = C1.Win.C1FlexGrid.Classic.SelModeSettings.flexSelectionListBox
        Me.GRD_OutputTypeParamsShown.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Never
        Me.GRD_OutputTypeParamsShown.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.GRD_OutputTypeParamsShown.Size = New System.Drawing.Size(361, 274)
        Me.GRD_OutputTypeParamsShown.StyleInfo = resources.GetString("GRD_OutputTypeParamsShown.StyleInfo")
        Me.GRD_OutputTypeParamsShown.TabIndex = 15
        Me.GRD_OutputTypeParamsShown.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.None
        Me.GRD_OutputTypeParamsShown.TreeColor = System.Drawing.Color.DarkGray
        '
        'PNL_OutputType
        '
        Me.PNL_OutputType.Controls.Add(Me.TBS_OutputType)
        Me.PNL_OutputType.Dock = System.Windows.Forms.DockStyle.Top
        Me.PNL_OutputType.Location = New System.Drawing.Point(5, 5)
        Me.PNL_OutputType.Name = "PNL_OutputType"
        Me.PNL_OutputType.Padding = New System.Windows.Forms.Padding(5)
        Me.PNL_OutputType.Size = New System.Drawing.Size(772, 60)
        Me.PNL_OutputType.TabIndex = 0
        '
        'TBS_OutputType
        '
        Me.TBS_OutputType.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.TBS_OutputType.Controls.Add(Me.oc2)
        Me.TBS_OutputType.Location = New System.Drawing.Point(5, 5)
        Me.TBS_OutputType.Multiline = True
        Me.TBS_OutputType.Name = "TBS_OutputType"
        Me.TBS_OutputType.SelectedIndex = 0
        Me.TBS_OutputType.Size = New System.Drawing.Size(746, 50)
        Me.TBS_OutputType.TabIndex = 0
        '
        'oc2
        '
        Me.oc2.Location = New System.Drawing.Point(4, 25)
        Me.oc2.Name = "oc2"
        Me.oc2.Size = New System.Drawing.Size(738, 21)
        Me.oc2.TabIndex = 0
        Me.oc2.Text = "TabPage1"
        Me.oc2.UseVisualStyleBackColor = True
        '
        'PNL_Description
        '
        Me.PNL_Description.Controls.Add(Me.LVW_OutParamDescription)
        Me.PNL_Description.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PNL_Description.Location = New System.Drawing.Point(5, 396)
        Me.PNL_Description.Name = "PNL_Description"
        Me.PNL_Description.Padding = New System.Windows.Forms.Padding(5)
        Me.PNL_Description.Size = New System.Drawing.Size(772, 71)
        Me.PNL_Description.TabIndex = 2
        '
        'LVW_OutParamDescription
        '
        Me.LVW_OutParamDescription.BackColor = System.Drawing.SystemColors.Control
        Me.LVW_OutParamDescription.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.LVW_OutParamDescription.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LVW_OutParamDescription.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.LVW_OutParamDescription.HideSelection = False
        Me.LVW_OutParamDescription.Location = New System.Drawing.Point(5, 5)
        Me.LVW_OutParamDescription.MultiSelect = False
        Me.LVW_OutParamDescription.Name = "LVW_OutParamDescription"
        Me.LVW_OutParamDescription.ShowItemToolTips = True
        Me.LVW_OutParamDescription.Size = New System.Drawing.Size(762, 61)
        Me.LVW_OutParamDescription.TabIndex = 0
        Me.LVW_OutParamDescription.UseCompatibleStateImageBehavior = False
        Me.LVW_OutParamDescription.View = System.Windows.Forms.View.Details
        '
        'TAB_General
        '
        Me.TAB_General.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_General.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_General.Controls.Add(Me._FRM_TabFolder_1)
        Me.TAB_General.Name = "TAB_General"
        Me.TAB_General.Size = New System.Drawing.Size(782, 472)
        Me.TAB_General.TabVisible = True
        Me.TAB_General.Text = "&General"
        '
        '_FRM_TabFolder_1
        '
        Me._FRM_TabFolder_1.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_1.Controls.Add(Me.CHK_ShowSizingParams)
        Me._FRM_TabFolder_1.Controls.Add(Me.CHK_ShowSolutionBal)
        Me._FRM_TabFolder_1.Controls.Add(Me.TXT_Title)
        Me._FRM_TabFolder_1.Controls.Add(Me.TXT_ReferenceInfo)
        Me._FRM_TabFolder_1.Controls.Add(Me.LBL_Title)
        Me._FRM_TabFolder_1.Controls.Add(Me.LBL_Documentation)
        Me._FRM_TabFolder_1.Controls.Add(Me.LBL_GeneralOutput)
        Me._FRM_TabFolder_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_1.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_1.Name = "_FRM_TabFolder_1"
        Me._FRM_TabFolder_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_1.Size = New System.Drawing.Size(782, 472)
        Me._FRM_TabFolder_1.TabIndex = 0
        '
        'CHK_ShowSizingParams
        '
        Me.CHK_ShowSizingParams.AutoSize = True
        Me.CHK_ShowSizingParams.Location = New System.Drawing.Point(17, 264)
        Me.CHK_ShowSizingParams.Name = "CHK_ShowSizingParams"
        Me.CHK_ShowSizingParams.Size = New System.Drawing.Size(182, 17)
        Me.CHK_ShowSizingParams.TabIndex = 6
        Me.CHK_ShowSizingParams.Text = "Show Detailed Sizing Parameters"
        Me.CHK_ShowSizingParams.UseVisualStyleBackColor = True
        Me.CHK_ShowSizingParams.Visible = False
        '
        'CHK_ShowSolutionBal
        '
        Me.CHK_ShowSolutionBal.AutoSize = True
        Me.CHK_ShowSolutionBal.Location = New System.Drawing.Point(17, 241)
        Me.CHK_ShowSolutionBal.Name = "CHK_ShowSolutionBal"
        Me.CHK_ShowSolutionBal.Size = New System.Drawing.Size(180, 17)
        Me.CHK_ShowSolutionBal.TabIndex = 5
        Me.CHK_ShowSolutionBal.Text = "Show Solution Balance Summary"
        Me.CHK_ShowSolutionBal.UseVisualStyleBackColor = True
        '
        'TXT_Title
        '
        Me.TXT_Title.AcceptsReturn = True
        Me.TXT_Title.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Title.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Title.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Title.Location = New System.Drawing.Point(17, 35)
        Me.TXT_Title.MaxLength = 0
        Me.TXT_Title.Multiline = True
        Me.TXT_Title.Name = "TXT_Title"
        Me.TXT_Title.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Title.Size = New System.Drawing.Size(725, 46)
        Me.TXT_Title.TabIndex = 1
        '
        'TXT_ReferenceInfo
        '
        Me.TXT_ReferenceInfo.AcceptsReturn = True
        Me.TXT_ReferenceInfo.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_ReferenceInfo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_ReferenceInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_ReferenceInfo.Location = New System.Drawing.Point(17, 109)
        Me.TXT_ReferenceInfo.MaxLength = 0
        Me.TXT_ReferenceInfo.Multiline = True
        Me.TXT_ReferenceInfo.Name = "TXT_ReferenceInfo"
        Me.TXT_ReferenceInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_ReferenceInfo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TXT_ReferenceInfo.Size = New System.Drawing.Size(725, 99)
        Me.TXT_ReferenceInfo.TabIndex = 3
        '
        'LBL_Title
        '
        Me.LBL_Title.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Title.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Title.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Title.Location = New System.Drawing.Point(19, 19)
        Me.LBL_Title.Name = "LBL_Title"
        Me.LBL_Title.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Title.Size = New System.Drawing.Size(99, 14)
        Me.LBL_Title.TabIndex = 0
        Me.LBL_Title.Text = "Analysis &Title:"
        '
        'LBL_Documentation
        '
        Me.LBL_Documentation.AutoSize = True
        Me.LBL_Documentation.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Documentation.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Documentation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Documentation.Location = New System.Drawing.Point(17, 93)
        Me.LBL_Documentation.Name = "LBL_Documentation"
        Me.LBL_Documentation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Documentation.Size = New System.Drawing.Size(120, 13)
        Me.LBL_Documentation.TabIndex = 2
        Me.LBL_Documentation.Text = "Referen&ce Information:"
        '
        'LBL_GeneralOutput
        '
        Me.LBL_GeneralOutput.AutoSize = True
        Me.LBL_GeneralOutput.BackColor = System.Drawing.Color.Transparent
        Me.LBL_GeneralOutput.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_GeneralOutput.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_GeneralOutput.Location = New System.Drawing.Point(15, 220)
        Me.LBL_GeneralOutput.Name = "LBL_GeneralOutput"
        Me.LBL_GeneralOutput.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_GeneralOutput.Size = New System.Drawing.Size(125, 13)
        Me.LBL_GeneralOutput.TabIndex = 4
        Me.LBL_GeneralOutput.Text = "General Output Options:"
        '
        'TAB_FormatAndAction
        '
        Me.TAB_FormatAndAction.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_FormatAndAction.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_FormatAndAction.Controls.Add(Me._FRM_TabFolder_2)
        Me.TAB_FormatAndAction.Name = "TAB_FormatAndAction"
        Me.TAB_FormatAndAction.Size = New System.Drawing.Size(782, 472)
        Me.TAB_FormatAndAction.TabVisible = True
        Me.TAB_FormatAndAction.Text = "&Format && Action"
        '
        '_FRM_TabFolder_2
        '
        Me._FRM_TabFolder_2.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_ShowResultsDiagram)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_GridHeaderColor)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_DesignAlerts)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_MaxMessage)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_MaxMinTable)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_CostReportFormat)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_Actions)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_Formatting)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_TimeFormat)
        Me._FRM_TabFolder_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_2.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_2.Name = "_FRM_TabFolder_2"
        Me._FRM_TabFolder_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_2.Size = New System.Drawing.Size(782, 472)
        Me._FRM_TabFolder_2.TabIndex = 0
        '
        'FRM_ShowResultsDiagram
        '
        Me.FRM_ShowResultsDiagram.Controls.Add(Me.CHK_ShowResultsDiagram)
        Me.FRM_ShowResultsDiagram.Location = New System.Drawing.Point(20, 391)
        Me.FRM_ShowResultsDiagram.Name = "FRM_ShowResultsDiagram"
        Me.FRM_ShowResultsDiagram.Size = New System.Drawing.Size(280, 54)
        Me.FRM_ShowResultsDiagram.TabIndex = 7
        Me.FRM_ShowResultsDiagram.TabStop = False
        Me.FRM_ShowResultsDiagram.Text = "Results Diagram"
        '
        'CHK_ShowResultsDiagram
        '
        Me.CHK_ShowResultsDiagram.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_ShowResultsDiagram.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_ShowResultsDiagram.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_ShowResultsDiagram.Location = New System.Drawing.Point(13, 22)
        Me.CHK_ShowResultsDiagram.Name = "CHK_ShowResultsDiagram"
        Me.CHK_ShowResultsDiagram.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_ShowResultsDiagram.Size = New System.Drawing.Size(242, 17)
        Me.CHK_ShowResultsDiagram.TabIndex = 0
        Me.CHK_ShowResultsDiagram.Text = "Show Results Diagram Columns"
        Me.CHK_ShowResultsDiagram.UseVisualStyleBackColor = False
        '
        'FRM_GridHeaderColor
        '
        Me.FRM_GridHeaderColor.Controls.Add(Me.BTN_SetGridHeaderColor)
        Me.FRM_GridHeaderColor.Controls.Add(Me.TXT_GridHeaderColor)
        Me.FRM_GridHeaderColor.Controls.Add(Me.OPT_GridHeaderColor)
        Me.FRM_GridHeaderColor.Controls.Add(Me.OPT_GridHeaderBW)
        Me.FRM_GridHeaderColor.Location = New System.Drawing.Point(20, 314)
        Me.FRM_GridHeaderColor.Name = "FRM_GridHeaderColor"
        Me.FRM_GridHeaderColor.Size = New System.Drawing.Size(280, 71)
        Me.FRM_GridHeaderColor.TabIndex = 5
        Me.FRM_GridHeaderColor.TabStop = False
        Me.FRM_GridHeaderColor.Text = "Grid Headers"
        '
        'TXT_GridHeaderColor
        '
        Me.TXT_GridHeaderColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TXT_GridHeaderColor.Location = New System.Drawing.Point(130, 19)
        Me.TXT_GridHeaderColor.Name = "TXT_GridHeaderColor"
        Me.TXT_GridHeaderColor.ReadOnly = True
        Me.TXT_GridHeaderColor.Size = New System.Drawing.Size(76, 21)
        Me.TXT_GridHeaderColor.TabIndex = 1
        '
        'OPT_GridHeaderColor
        '
        Me.OPT_GridHeaderColor.AutoSize = True
        Me.OPT_GridHeaderColor.Location = New System.Drawing.Point(17, 20)
        Me.OPT_GridHeaderColor.Name = "OPT_GridHeaderColor"
        Me.OPT_GridHeaderColor.Size = New System.Drawing.Size(113, 17)
        Me.OPT_GridHeaderColor.TabIndex = 0
        Me.OPT_GridHeaderColor.TabStop = True
        Me.OPT_GridHeaderColor.Text = "Background Color:"
        Me.OPT_GridHeaderColor.UseVisualStyleBackColor = True
        '
        'OPT_GridHeaderBW
        '
        Me.OPT_GridHeaderBW.AutoSize = True
        Me.OPT_GridHeaderBW.Location = New System.Drawing.Point(17, 42)
        Me.OPT_GridHeaderBW.Name = "OPT_GridHeaderBW"
        Me.OPT_GridHeaderBW.Size = New System.Drawing.Size(90, 17)
        Me.OPT_GridHeaderBW.TabIndex = 3
        Me.OPT_GridHeaderBW.TabStop = True
        Me.OPT_GridHeaderBW.Text = "Black && White"
        Me.OPT_GridHeaderBW.UseVisualStyleBackColor = True
        '
        'FRM_DesignAlerts
        '
        Me.FRM_DesignAlerts.Controls.Add(Me.BTN_DesignAlertSetColor)
        Me.FRM_DesignAlerts.Controls.Add(Me.TXT_DesignAlertBackColor)
        Me.FRM_DesignAlerts.Controls.Add(Me.OPT_DesignAlertBackColor)
        Me.FRM_DesignAlerts.Controls.Add(Me.OPT_DesignAlertInverse)
        Me.FRM_DesignAlerts.Location = New System.Drawing.Point(306, 314)
        Me.FRM_DesignAlerts.Name = "FRM_DesignAlerts"
        Me.FRM_DesignAlerts.Size = New System.Drawing.Size(295, 71)
        Me.FRM_DesignAlerts.TabIndex = 6
        Me.FRM_DesignAlerts.TabStop = False
        Me.FRM_DesignAlerts.Text = "Design Alert Colors"
        '
        'TXT_DesignAlertBackColor
        '
        Me.TXT_DesignAlertBackColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TXT_DesignAlertBackColor.Location = New System.Drawing.Point(130, 19)
        Me.TXT_DesignAlertBackColor.Name = "TXT_DesignAlertBackColor"
        Me.TXT_DesignAlertBackColor.ReadOnly = True
        Me.TXT_DesignAlertBackColor.Size = New System.Drawing.Size(76, 21)
        Me.TXT_DesignAlertBackColor.TabIndex = 1
        '
        'OPT_DesignAlertBackColor
        '
        Me.OPT_DesignAlertBackColor.AutoSize = True
        Me.OPT_DesignAlertBackColor.Location = New System.Drawing.Point(17, 20)
        Me.OPT_DesignAlertBackColor.Name = "OPT_DesignAlertBackColor"
        Me.OPT_DesignAlertBackColor.Size = New System.Drawing.Size(113, 17)
        Me.OPT_DesignAlertBackColor.TabIndex = 0
        Me.OPT_DesignAlertBackColor.TabStop = True
        Me.OPT_DesignAlertBackColor.Text = "Background Color:"
        Me.OPT_DesignAlertBackColor.UseVisualStyleBackColor = True
        '
        'OPT_DesignAlertInverse
        '
        Me.OPT_DesignAlertInverse.AutoSize = True
        Me.OPT_DesignAlertInverse.Location = New System.Drawing.Point(17, 42)
        Me.OPT_DesignAlertInverse.Name = "OPT_DesignAlertInverse"
        Me.OPT_DesignAlertInverse.Size = New System.Drawing.Size(217, 17)
        Me.OPT_DesignAlertInverse.TabIndex = 3
        Me.OPT_DesignAlertInverse.TabStop = True
        Me.OPT_DesignAlertInverse.Text = "Reverse Foreground/Background Colors"
        Me.OPT_DesignAlertInverse.UseVisualStyleBackColor = True
        '
        'FRM_MaxMessage
        '
        Me.FRM_MaxMessage.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_MaxMessage.Controls.Add(Me.CHK_LimitMessages)
        Me.FRM_MaxMessage.Controls.Add(Me.CMB_MaxMessages)
        Me.FRM_MaxMessage.Controls.Add(Me.LBL_MaxMessage)
        Me.FRM_MaxMessage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_MaxMessage.Location = New System.Drawing.Point(621, 206)
        Me.FRM_MaxMessage.Name = "FRM_MaxMessage"
        Me.FRM_MaxMessage.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_MaxMessage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_MaxMessage.Size = New System.Drawing.Size(281, 47)
        Me.FRM_MaxMessage.TabIndex = 3
        Me.FRM_MaxMessage.TabStop = False
        '
        'CHK_LimitMessages
        '
        Me.CHK_LimitMessages.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_LimitMessages.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_LimitMessages.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_LimitMessages.Location = New System.Drawing.Point(9, 0)
        Me.CHK_LimitMessages.Name = "CHK_LimitMessages"
        Me.CHK_LimitMessages.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_LimitMessages.Size = New System.Drawing.Size(130, 17)
        Me.CHK_LimitMessages.TabIndex = 0
        Me.CHK_LimitMessages.Text = "Limit Event Messages"
        Me.CHK_LimitMessages.UseVisualStyleBackColor = False
        '
        'CMB_MaxMessages
        '
        Me.CMB_MaxMessages.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_MaxMessages.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_MaxMessages.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_MaxMessages.Location = New System.Drawing.Point(184, 17)
        Me.CMB_MaxMessages.Name = "CMB_MaxMessages"
        Me.CMB_MaxMessages.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_MaxMessages.Size = New System.Drawing.Size(67, 21)
        Me.CMB_MaxMessages.TabIndex = 131
        Me.CMB_MaxMessages.Text = "Combo1"
        '
        'LBL_MaxMessage
        '
        Me.LBL_MaxMessage.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_MaxMessage.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_MaxMessage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_MaxMessage.Location = New System.Drawing.Point(14, 21)
        Me.LBL_MaxMessage.Name = "LBL_MaxMessage"
        Me.LBL_MaxMessage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_MaxMessage.Size = New System.Drawing.Size(168, 14)
        Me.LBL_MaxMessage.TabIndex = 1
        Me.LBL_MaxMessage.Text = "Maximum Messages per Junction:"
        '
        'FRM_MaxMinTable
        '
        Me.FRM_MaxMinTable.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_MaxMinTable.Controls.Add(Me.OPT_MaxMin_Summary)
        Me.FRM_MaxMinTable.Controls.Add(Me.OPT_MaxMin_Detailed)
        Me.FRM_MaxMinTable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_MaxMinTable.Location = New System.Drawing.Point(621, 260)
        Me.FRM_MaxMinTable.Name = "FRM_MaxMinTable"
        Me.FRM_MaxMinTable.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_MaxMinTable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_MaxMinTable.Size = New System.Drawing.Size(281, 49)
        Me.FRM_MaxMinTable.TabIndex = 4
        Me.FRM_MaxMinTable.TabStop = False
        Me.FRM_MaxMinTable.Text = "Max/Min Transient Table Contents"
        '
        'OPT_MaxMin_Summary
        '
        Me.OPT_MaxMin_Summary.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_MaxMin_Summary.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_MaxMin_Summary.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_MaxMin_Summary.Location = New System.Drawing.Point(109, 20)
        Me.OPT_MaxMin_Summary.Name = "OPT_MaxMin_Summary"
        Me.OPT_MaxMin_Summary.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_MaxMin_Summary.Size = New System.Drawing.Size(73, 17)
        Me.OPT_MaxMin_Summary.TabIndex = 1
        Me.OPT_MaxMin_Summary.TabStop = True
        Me.OPT_MaxMin_Summary.Tag = "1"
        Me.OPT_MaxMin_Summary.Text = "Summar&y"
        Me.OPT_MaxMin_Summary.UseVisualStyleBackColor = False
        '
        'OPT_MaxMin_Detailed
        '
        Me.OPT_MaxMin_Detailed.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_MaxMin_Detailed.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_MaxMin_Detailed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_MaxMin_Detailed.Location = New System.Drawing.Point(19, 20)
        Me.OPT_MaxMin_Detailed.Name = "OPT_MaxMin_Detailed"
        Me.OPT_MaxMin_Detailed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_MaxMin_Detailed.Size = New System.Drawing.Size(67, 17)
        Me.OPT_MaxMin_Detailed.TabIndex = 0
        Me.OPT_MaxMin_Detailed.TabStop = True
        Me.OPT_MaxMin_Detailed.Tag = "0"
        Me.OPT_MaxMin_Detailed.Text = "Det&ailed"
        Me.OPT_MaxMin_Detailed.UseVisualStyleBackColor = False
        '
        'FRM_CostReportFormat
        '
        Me.FRM_CostReportFormat.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_CostReportFormat.Controls.Add(Me.CMB_UnitStyle)
        Me.FRM_CostReportFormat.Controls.Add(Me.FRM_NumDecimal)
        Me.FRM_CostReportFormat.Controls.Add(Me.CHK_ShowSubtotals)
        Me.FRM_CostReportFormat.Controls.Add(Me.CHK_ShowOptOnly)
        Me.FRM_CostReportFormat.Controls.Add(Me.CHK_HighlightOpt)
        Me.FRM_CostReportFormat.Controls.Add(Me.CHK_DontShowOptZero)
        Me.FRM_CostReportFormat.Controls.Add(Me.CHK_GroupPipeCosts)
        Me.FRM_CostReportFormat.Controls.Add(Me.LBL_UnitStyle)
        Me.FRM_CostReportFormat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_CostReportFormat.Location = New System.Drawing.Point(20, 170)
        Me.FRM_CostReportFormat.Name = "FRM_CostReportFormat"
        Me.FRM_CostReportFormat.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_CostReportFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_CostReportFormat.Size = New System.Drawing.Size(581, 138)
        Me.FRM_CostReportFormat.TabIndex = 2
        Me.FRM_CostReportFormat.TabStop = False
        Me.FRM_CostReportFormat.Text = "Cost Report Formatting"
        '
        'CMB_UnitStyle
        '
        Me.CMB_UnitStyle.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_UnitStyle.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_UnitStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_UnitStyle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_UnitStyle.Location = New System.Drawing.Point(344, 20)
        Me.CMB_UnitStyle.Name = "CMB_UnitStyle"
        Me.CMB_UnitStyle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_UnitStyle.Size = New System.Drawing.Size(151, 21)
        Me.CMB_UnitStyle.TabIndex = 6
        '
        'FRM_NumDecimal
        '
        Me.FRM_NumDecimal.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_NumDecimal.Controls.Add(Me.CMB_NumDecPlaces_Items)
        Me.FRM_NumDecimal.Controls.Add(Me.CMB_NumDecPlaces_Subtotals)
        Me.FRM_NumDecimal.Controls.Add(Me.LBL_NumDecItem)
        Me.FRM_NumDecimal.Controls.Add(Me.LBL_NumDecSubtotal)
        Me.FRM_NumDecimal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_NumDecimal.Location = New System.Drawing.Point(290, 48)
        Me.FRM_NumDecimal.Name = "FRM_NumDecimal"
        Me.FRM_NumDecimal.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_NumDecimal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_NumDecimal.Size = New System.Drawing.Size(207, 75)
        Me.FRM_NumDecimal.TabIndex = 7
        Me.FRM_NumDecimal.TabStop = False
        Me.FRM_NumDecimal.Text = "Number of Decimal Places"
        '
        'CMB_NumDecPlaces_Items
        '
        Me.CMB_NumDecPlaces_Items.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_NumDecPlaces_Items.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_NumDecPlaces_Items.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_NumDecPlaces_Items.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_NumDecPlaces_Items.Location = New System.Drawing.Point(68, 48)
        Me.CMB_NumDecPlaces_Items.Name = "CMB_NumDecPlaces_Items"
        Me.CMB_NumDecPlaces_Items.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_NumDecPlaces_Items.Size = New System.Drawing.Size(59, 21)
        Me.CMB_NumDecPlaces_Items.TabIndex = 3
        '
        'CMB_NumDecPlaces_Subtotals
        '
        Me.CMB_NumDecPlaces_Subtotals.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_NumDecPlaces_Subtotals.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_NumDecPlaces_Subtotals.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_NumDecPlaces_Subtotals.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_NumDecPlaces_Subtotals.Location = New System.Drawing.Point(68, 22)
        Me.CMB_NumDecPlaces_Subtotals.Name = "CMB_NumDecPlaces_Subtotals"
        Me.CMB_NumDecPlaces_Subtotals.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_NumDecPlaces_Subtotals.Size = New System.Drawing.Size(59, 21)
        Me.CMB_NumDecPlaces_Subtotals.TabIndex = 1
        '
        'LBL_NumDecItem
        '
        Me.LBL_NumDecItem.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_NumDecItem.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_NumDecItem.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_NumDecItem.Location = New System.Drawing.Point(15, 50)
        Me.LBL_NumDecItem.Name = "LBL_NumDecItem"
        Me.LBL_NumDecItem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_NumDecItem.Size = New System.Drawing.Size(75, 13)
        Me.LBL_NumDecItem.TabIndex = 2
        Me.LBL_NumDecItem.Text = "Items:"
        '
        'LBL_NumDecSubtotal
        '
        Me.LBL_NumDecSubtotal.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_NumDecSubtotal.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_NumDecSubtotal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_NumDecSubtotal.Location = New System.Drawing.Point(15, 26)
        Me.LBL_NumDecSubtotal.Name = "LBL_NumDecSubtotal"
        Me.LBL_NumDecSubtotal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_NumDecSubtotal.Size = New System.Drawing.Size(75, 13)
        Me.LBL_NumDecSubtotal.TabIndex = 0
        Me.LBL_NumDecSubtotal.Text = "Subtotals:"
        '
        'CHK_ShowSubtotals
        '
        Me.CHK_ShowSubtotals.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_ShowSubtotals.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_ShowSubtotals.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_ShowSubtotals.Location = New System.Drawing.Point(13, 103)
        Me.CHK_ShowSubtotals.Name = "CHK_ShowSubtotals"
        Me.CHK_ShowSubtotals.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_ShowSubtotals.Size = New System.Drawing.Size(275, 17)
        Me.CHK_ShowSubtotals.TabIndex = 4
        Me.CHK_ShowSubtotals.Text = "Show Subtotals Only"
        Me.CHK_ShowSubtotals.UseVisualStyleBackColor = False
        '
        'CHK_ShowOptOnly
        '
        Me.CHK_ShowOptOnly.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_ShowOptOnly.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_ShowOptOnly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_ShowOptOnly.Location = New System.Drawing.Point(13, 22)
        Me.CHK_ShowOptOnly.Name = "CHK_ShowOptOnly"
        Me.CHK_ShowOptOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_ShowOptOnly.Size = New System.Drawing.Size(275, 17)
        Me.CHK_ShowOptOnly.TabIndex = 0
        Me.CHK_ShowOptOnly.Text = "Show Only &Costs for Sized Items"
        Me.CHK_ShowOptOnly.UseVisualStyleBackColor = False
        '
        'CHK_HighlightOpt
        '
        Me.CHK_HighlightOpt.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_HighlightOpt.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_HighlightOpt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_HighlightOpt.Location = New System.Drawing.Point(13, 43)
        Me.CHK_HighlightOpt.Name = "CHK_HighlightOpt"
        Me.CHK_HighlightOpt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_HighlightOpt.Size = New System.Drawing.Size(275, 17)
        Me.CHK_HighlightOpt.TabIndex = 1
        Me.CHK_HighlightOpt.Text = "Highlight Costs for Si&zed Items"
        Me.CHK_HighlightOpt.UseVisualStyleBackColor = False
        '
        'CHK_DontShowOptZero
        '
        Me.CHK_DontShowOptZero.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_DontShowOptZero.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_DontShowOptZero.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_DontShowOptZero.Location = New System.Drawing.Point(13, 63)
        Me.CHK_DontShowOptZero.Name = "CHK_DontShowOptZero"
        Me.CHK_DontShowOptZero.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_DontShowOptZero.Size = New System.Drawing.Size(275, 17)
        Me.CHK_DontShowOptZero.TabIndex = 2
        Me.CHK_DontShowOptZero.Text = "Don't Show Items with &Zero Total Costs"
        Me.CHK_DontShowOptZero.UseVisualStyleBackColor = False
        '
        'CHK_GroupPipeCosts
        '
        Me.CHK_GroupPipeCosts.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_GroupPipeCosts.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_GroupPipeCosts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_GroupPipeCosts.Location = New System.Drawing.Point(13, 83)
        Me.CHK_GroupPipeCosts.Name = "CHK_GroupPipeCosts"
        Me.CHK_GroupPipeCosts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_GroupPipeCosts.Size = New System.Drawing.Size(275, 17)
        Me.CHK_GroupPipeCosts.TabIndex = 3
        Me.CHK_GroupPipeCosts.Text = "Group P&ipe Costs"
        Me.CHK_GroupPipeCosts.UseVisualStyleBackColor = False
        '
        'LBL_UnitStyle
        '
        Me.LBL_UnitStyle.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_UnitStyle.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_UnitStyle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_UnitStyle.Location = New System.Drawing.Point(290, 24)
        Me.LBL_UnitStyle.Name = "LBL_UnitStyle"
        Me.LBL_UnitStyle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_UnitStyle.Size = New System.Drawing.Size(59, 14)
        Me.LBL_UnitStyle.TabIndex = 5
        Me.LBL_UnitStyle.Text = "Unit Style:"
        '
        'FRM_Actions
        '
        Me.FRM_Actions.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Actions.Controls.Add(Me.CHK_XferVlvState)
        Me.FRM_Actions.Controls.Add(Me.CHK_SaveModel)
        Me.FRM_Actions.Controls.Add(Me.CHK_TransferToInitial)
        Me.FRM_Actions.Controls.Add(Me.CHK_OutputToPrinter)
        Me.FRM_Actions.Controls.Add(Me.CHK_OutputToFile)
        Me.FRM_Actions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Actions.Location = New System.Drawing.Point(20, 19)
        Me.FRM_Actions.Name = "FRM_Actions"
        Me.FRM_Actions.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Actions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Actions.Size = New System.Drawing.Size(280, 145)
        Me.FRM_Actions.TabIndex = 0
        Me.FRM_Actions.TabStop = False
        Me.FRM_Actions.Text = "Actions"
        '
        'CHK_XferVlvState
        '
        Me.CHK_XferVlvState.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_XferVlvState.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_XferVlvState.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_XferVlvState.Location = New System.Drawing.Point(13, 83)
        Me.CHK_XferVlvState.Name = "CHK_XferVlvState"
        Me.CHK_XferVlvState.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_XferVlvState.Size = New System.Drawing.Size(242, 17)
        Me.CHK_XferVlvState.TabIndex = 3
        Me.CHK_XferVlvState.Text = "Tr&ansfer Valve State With Results"
        Me.CHK_XferVlvState.UseVisualStyleBackColor = False
        '
        'CHK_SaveModel
        '
        Me.CHK_SaveModel.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_SaveModel.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_SaveModel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_SaveModel.Location = New System.Drawing.Point(13, 103)
        Me.CHK_SaveModel.Name = "CHK_SaveModel"
        Me.CHK_SaveModel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_SaveModel.Size = New System.Drawing.Size(242, 17)
        Me.CHK_SaveModel.TabIndex = 4
        Me.CHK_SaveModel.Text = "Save Model When Results are &Transferred"
        Me.CHK_SaveModel.UseVisualStyleBackColor = False
        '
        'CHK_TransferToInitial
        '
        Me.CHK_TransferToInitial.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_TransferToInitial.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_TransferToInitial.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_TransferToInitial.Location = New System.Drawing.Point(13, 63)
        Me.CHK_TransferToInitial.Name = "CHK_TransferToInitial"
        Me.CHK_TransferToInitial.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_TransferToInitial.Size = New System.Drawing.Size(242, 17)
        Me.CHK_TransferToInitial.TabIndex = 2
        Me.CHK_TransferToInitial.Text = "Transfer Results to &Initial When Done"
        Me.CHK_TransferToInitial.UseVisualStyleBackColor = False
        '
        'CHK_OutputToPrinter
        '
        Me.CHK_OutputToPrinter.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_OutputToPrinter.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_OutputToPrinter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_OutputToPrinter.Location = New System.Drawing.Point(13, 22)
        Me.CHK_OutputToPrinter.Name = "CHK_OutputToPrinter"
        Me.CHK_OutputToPrinter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_OutputToPrinter.Size = New System.Drawing.Size(242, 17)
        Me.CHK_OutputToPrinter.TabIndex = 0
        Me.CHK_OutputToPrinter.Text = "S&end Output to Printer When Done"
        Me.CHK_OutputToPrinter.UseVisualStyleBackColor = False
        '
        'CHK_OutputToFile
        '
        Me.CHK_OutputToFile.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_OutputToFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_OutputToFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_OutputToFile.Location = New System.Drawing.Point(13, 43)
        Me.CHK_OutputToFile.Name = "CHK_OutputToFile"
        Me.CHK_OutputToFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_OutputToFile.Size = New System.Drawing.Size(242, 17)
        Me.CHK_OutputToFile.TabIndex = 1
        Me.CHK_OutputToFile.Text = "Se&nd Output to File When Done"
        Me.CHK_OutputToFile.UseVisualStyleBackColor = False
        '
        'FRM_Formatting
        '
        Me.FRM_Formatting.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Formatting.Controls.Add(Me.CHK_WrapHeaders)
        Me.FRM_Formatting.Controls.Add(Me.CMB_Digits)
        Me.FRM_Formatting.Controls.Add(Me.CMB_Limit)
        Me.FRM_Formatting.Controls.Add(Me.CHK_UseExponent)
        Me.FRM_Formatting.Controls.Add(Me.CMB_AlignmentOptions)
        Me.FRM_Formatting.Controls.Add(Me.LBL_Digits)
        Me.FRM_Formatting.Controls.Add(Me.LBL_Limit)
        Me.FRM_Formatting.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Formatting.Location = New System.Drawing.Point(306, 19)
        Me.FRM_Formatting.Name = "FRM_Formatting"
        Me.FRM_Formatting.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Formatting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Formatting.Size = New System.Drawing.Size(295, 145)
        Me.FRM_Formatting.TabIndex = 1
        Me.FRM_Formatting.TabStop = False
        Me.FRM_Formatting.Text = "Table Formatting"
        '
        'CHK_WrapHeaders
        '
        Me.CHK_WrapHeaders.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_WrapHeaders.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_WrapHeaders.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_WrapHeaders.Location = New System.Drawing.Point(13, 22)
        Me.CHK_WrapHeaders.Name = "CHK_WrapHeaders"
        Me.CHK_WrapHeaders.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_WrapHeaders.Size = New System.Drawing.Size(210, 17)
        Me.CHK_WrapHeaders.TabIndex = 0
        Me.CHK_WrapHeaders.Text = "Wrap Table &Column Headers"
        Me.CHK_WrapHeaders.UseVisualStyleBackColor = False
        '
        'CMB_Digits
        '
        Me.CMB_Digits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_Digits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_Digits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_Digits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_Digits.Location = New System.Drawing.Point(151, 41)
        Me.CMB_Digits.Name = "CMB_Digits"
        Me.CMB_Digits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_Digits.Size = New System.Drawing.Size(59, 21)
        Me.CMB_Digits.TabIndex = 2
        '
        'CMB_Limit
        '
        Me.CMB_Limit.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_Limit.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_Limit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_Limit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_Limit.Location = New System.Drawing.Point(214, 115)
        Me.CMB_Limit.Name = "CMB_Limit"
        Me.CMB_Limit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_Limit.Size = New System.Drawing.Size(69, 21)
        Me.CMB_Limit.TabIndex = 6
        '
        'CHK_UseExponent
        '
        Me.CHK_UseExponent.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_UseExponent.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_UseExponent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_UseExponent.Location = New System.Drawing.Point(13, 67)
        Me.CHK_UseExponent.Name = "CHK_UseExponent"
        Me.CHK_UseExponent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_UseExponent.Size = New System.Drawing.Size(227, 17)
        Me.CHK_UseExponent.TabIndex = 3
        Me.CHK_UseExponent.Text = "Always Use E&xponential Notation"
        Me.CHK_UseExponent.UseVisualStyleBackColor = False
        '
        'CMB_AlignmentOptions
        '
        Me.CMB_AlignmentOptions.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_AlignmentOptions.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_AlignmentOptions.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_AlignmentOptions.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_AlignmentOptions.Location = New System.Drawing.Point(13, 88)
        Me.CMB_AlignmentOptions.Name = "CMB_AlignmentOptions"
        Me.CMB_AlignmentOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_AlignmentOptions.Size = New System.Drawing.Size(270, 21)
        Me.CMB_AlignmentOptions.TabIndex = 4
        '
        'LBL_Digits
        '
        Me.LBL_Digits.AutoSize = True
        Me.LBL_Digits.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Digits.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Digits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Digits.Location = New System.Drawing.Point(13, 45)
        Me.LBL_Digits.Name = "LBL_Digits"
        Me.LBL_Digits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Digits.Size = New System.Drawing.Size(133, 13)
        Me.LBL_Digits.TabIndex = 1
        Me.LBL_Digits.Text = "&Minimum Number of Digits:"
        '
        'LBL_Limit
        '
        Me.LBL_Limit.AutoSize = True
        Me.LBL_Limit.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Limit.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Limit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Limit.Location = New System.Drawing.Point(83, 119)
        Me.LBL_Limit.Name = "LBL_Limit"
        Me.LBL_Limit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Limit.Size = New System.Drawing.Size(129, 13)
        Me.LBL_Limit.TabIndex = 5
        Me.LBL_Limit.Text = "Order of &Magnitude Limit:"
        '
        'FRM_TimeFormat
        '
        Me.FRM_TimeFormat.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_TimeFormat.Controls.Add(Me.CMB_TimeFormat)
        Me.FRM_TimeFormat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_TimeFormat.Location = New System.Drawing.Point(306, 391)
        Me.FRM_TimeFormat.Name = "FRM_TimeFormat"
        Me.FRM_TimeFormat.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_TimeFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_TimeFormat.Size = New System.Drawing.Size(295, 54)
        Me.FRM_TimeFormat.TabIndex = 8
        Me.FRM_TimeFormat.TabStop = False
        Me.FRM_TimeFormat.Text = "Time Simulation Formatting"
        '
        'CMB_TimeFormat
        '
        Me.CMB_TimeFormat.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_TimeFormat.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_TimeFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_TimeFormat.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_TimeFormat.Location = New System.Drawing.Point(16, 22)
        Me.CMB_TimeFormat.Name = "CMB_TimeFormat"
        Me.CMB_TimeFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_TimeFormat.Size = New System.Drawing.Size(197, 21)
        Me.CMB_TimeFormat.TabIndex = 0
        '
        'TAB_ShowPipeJcts
        '
        Me.TAB_ShowPipeJcts.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_ShowPipeJcts.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_ShowPipeJcts.Controls.Add(Me._FRM_TabFolder_3)
        Me.TAB_ShowPipeJcts.Name = "TAB_ShowPipeJcts"
        Me.TAB_ShowPipeJcts.Size = New System.Drawing.Size(782, 472)
        Me.TAB_ShowPipeJcts.TabVisible = True
        Me.TAB_ShowPipeJcts.Text = "&Show Pipes/Jcts"
        '
        '_FRM_TabFolder_3
        '
        Me._FRM_TabFolder_3.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_3.Controls.Add(Me.FRA_ShowPipes)
        Me._FRM_TabFolder_3.Controls.Add(Me.FRA_ShowJcts)
        Me._FRM_TabFolder_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_3.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_3.Name = "_FRM_TabFolder_3"
        Me._FRM_TabFolder_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_3.Size = New System.Drawing.Size(782, 472)
        Me._FRM_TabFolder_3.TabIndex = 0
        '
        'FRA_ShowPipes
        '
        Me.FRA_ShowPipes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.FRA_ShowPipes.BackColor = System.Drawing.SystemColors.Control
        Me.FRA_ShowPipes.Controls.Add(Me.BTN_SelectSpecialPipes)
        Me.FRA_ShowPipes.Controls.Add(Me.BTN_SelectPipes_All)
        Me.FRA_ShowPipes.Controls.Add(Me.BTN_SelectPipes_None)
        Me.FRA_ShowPipes.Controls.Add(Me.BTN_SelectPipes_Invert)
        Me.FRA_ShowPipes.Controls.Add(Me.BTN_SelectPipes_Workspace)
        Me.FRA_ShowPipes.Controls.Add(Me.LST_ShowPipes)
        Me.FRA_ShowPipes.Controls.Add(Me.OPT_DisplayPipes_All)
        Me.FRA_ShowPipes.Controls.Add(Me.OPT_DisplayPipes_Selected)
        Me.FRA_ShowPipes.Controls.Add(Me.LBL_PipeCount)
        Me.FRA_ShowPipes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRA_ShowPipes.Location = New System.Drawing.Point(35, 8)
        Me.FRA_ShowPipes.Name = "FRA_ShowPipes"
        Me.FRA_ShowPipes.Padding = New System.Windows.Forms.Padding(0)
        Me.FRA_ShowPipes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRA_ShowPipes.Size = New System.Drawing.Size(349, 444)
        Me.FRA_ShowPipes.TabIndex = 0
        Me.FRA_ShowPipes.TabStop = False
        Me.FRA_ShowPipes.Text = "Pipe Selectio&ns"
        '
        'BTN_SelectPipes_All
        '
        Me.BTN_SelectPipes_All.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BTN_SelectPipes_All.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectPipes_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectPipes_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectPipes_All.Location = New System.Drawing.Point(22, 397)
        Me.BTN_SelectPipes_All.Name = "BTN_SelectPipes_All"
        Me.BTN_SelectPipes_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectPipes_All.Size = New System.Drawing.Size(42, 22)
        Me.BTN_SelectPipes_All.TabIndex = 1
        Me.BTN_SelectPipes_All.Text = "&All"
        Me.BTN_SelectPipes_All.UseVisualStyleBackColor = False
        '
        'BTN_SelectPipes_None
        '
        Me.BTN_SelectPipes_None.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BTN_SelectPipes_None.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectPipes_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectPipes_None.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectPipes_None.Location = New System.Drawing.Point(64, 397)
        Me.BTN_SelectPipes_None.Name = "BTN_SelectPipes_None"
        Me.BTN_SelectPipes_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectPipes_None.Size = New System.Drawing.Size(42, 22)
        Me.BTN_SelectPipes_None.TabIndex = 2
        Me.BTN_SelectPipes_None.Text = "&None"
        Me.BTN_SelectPipes_None.UseVisualStyleBackColor = False
        '
        'BTN_SelectPipes_Invert
        '
        Me.BTN_SelectPipes_Invert.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BTN_SelectPipes_Invert.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectPipes_Invert.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectPipes_Invert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectPipes_Invert.Location = New System.Drawing.Point(106, 397)
        Me.BTN_SelectPipes_Invert.Name = "BTN_SelectPipes_Invert"
        Me.BTN_SelectPipes_Invert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectPipes_Invert.Size = New System.Drawing.Size(42, 22)
        Me.BTN_SelectPipes_Invert.TabIndex = 3
        Me.BTN_SelectPipes_Invert.Text = "Invert"
        Me.BTN_SelectPipes_Invert.UseVisualStyleBackColor = False
        '
        'LST_ShowPipes
        '
        Me.LST_ShowPipes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.LST_ShowPipes.BackColor = System.Drawing.SystemColors.Window
        Me.LST_ShowPipes.CheckOnClick = True
        Me.LST_ShowPipes.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_ShowPipes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_ShowPipes.Location = New System.Drawing.Point(22, 18)
        Me.LST_ShowPipes.Name = "LST_ShowPipes"
        Me.LST_ShowPipes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_ShowPipes.SelectedIndexLast = 0
        Me.LST_ShowPipes.Size = New System.Drawing.Size(306, 340)
        Me.LST_ShowPipes.TabIndex = 0
        '
        'LBL_PipeCount
        '
        Me.LBL_PipeCount.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.LBL_PipeCount.BackColor = System.Drawing.Color.Transparent
        Me.LBL_PipeCount.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_PipeCount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LBL_PipeCount.Location = New System.Drawing.Point(22, 422)
        Me.LBL_PipeCount.Name = "LBL_PipeCount"
        Me.LBL_PipeCount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_PipeCount.Size = New System.Drawing.Size(308, 15)
        Me.LBL_PipeCount.TabIndex = 8
        Me.LBL_PipeCount.Text = "Selected:"
        '
        'FRA_ShowJcts
        '
        Me.FRA_ShowJcts.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.FRA_ShowJcts.BackColor = System.Drawing.SystemColors.Control
        Me.FRA_ShowJcts.Controls.Add(Me.BTN_SelectJcts_All)
        Me.FRA_ShowJcts.Controls.Add(Me.BTN_SelectJcts_None)
        Me.FRA_ShowJcts.Controls.Add(Me.BTN_SelectSpecialJcts)
        Me.FRA_ShowJcts.Controls.Add(Me.BTN_SelectJcts_Invert)
        Me.FRA_ShowJcts.Controls.Add(Me.BTN_SelectJcts_Workspace)
        Me.FRA_ShowJcts.Controls.Add(Me.LST_ShowJcts)
        Me.FRA_ShowJcts.Controls.Add(Me.OPT_DisplayJcts_All)
        Me.FRA_ShowJcts.Controls.Add(Me.OPT_DisplayJcts_Selected)
        Me.FRA_ShowJcts.Controls.Add(Me.LBL_JctCount)
        Me.FRA_ShowJcts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRA_ShowJcts.Location = New System.Drawing.Point(397, 8)
        Me.FRA_ShowJcts.Name = "FRA_ShowJcts"
        Me.FRA_ShowJcts.Padding = New System.Windows.Forms.Padding(0)
        Me.FRA_ShowJcts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRA_ShowJcts.Size = New System.Drawing.Size(349, 444)
        Me.FRA_ShowJcts.TabIndex = 1
        Me.FRA_ShowJcts.TabStop = False
        Me.FRA_ShowJcts.Text = "Junction Selectio&ns"
        '
        'BTN_SelectJcts_All
        '
        Me.BTN_SelectJcts_All.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BTN_SelectJcts_All.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectJcts_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectJcts_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectJcts_All.Location = New System.Drawing.Point(22, 397)
        Me.BTN_SelectJcts_All.Name = "BTN_SelectJcts_All"
        Me.BTN_SelectJcts_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectJcts_All.Size = New System.Drawing.Size(42, 22)
        Me.BTN_SelectJcts_All.TabIndex = 1
        Me.BTN_SelectJcts_All.Text = "All"
        Me.BTN_SelectJcts_All.UseVisualStyleBackColor = False
        '
        'BTN_SelectJcts_None
        '
        Me.BTN_SelectJcts_None.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BTN_SelectJcts_None.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectJcts_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectJcts_None.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectJcts_None.Location = New System.Drawing.Point(64, 397)
        Me.BTN_SelectJcts_None.Name = "BTN_SelectJcts_None"
        Me.BTN_SelectJcts_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectJcts_None.Size = New System.Drawing.Size(42, 22)
        Me.BTN_SelectJcts_None.TabIndex = 2
        Me.BTN_SelectJcts_None.Text = "Non&e"
        Me.BTN_SelectJcts_None.UseVisualStyleBackColor = False
        '
        'BTN_SelectJcts_Invert
        '
        Me.BTN_SelectJcts_Invert.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BTN_SelectJcts_Invert.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectJcts_Invert.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectJcts_Invert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectJcts_Invert.Location = New System.Drawing.Point(106, 397)
        Me.BTN_SelectJcts_Invert.Name = "BTN_SelectJcts_Invert"
        Me.BTN_SelectJcts_Invert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectJcts_Invert.Size = New System.Drawing.Size(42, 22)
        Me.BTN_SelectJcts_Invert.TabIndex = 3
        Me.BTN_SelectJcts_Invert.Text = "Invert"
        Me.BTN_SelectJcts_Invert.UseVisualStyleBackColor = False
        '
        'LST_ShowJcts
        '
        Me.LST_ShowJcts.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.LST_ShowJcts.BackColor = System.Drawing.SystemColors.Window
        Me.LST_ShowJcts.CheckOnClick = True
        Me.LST_ShowJcts.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_ShowJcts.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_ShowJcts.Location = New System.Drawing.Point(22, 18)
        Me.LST_ShowJcts.Name = "LST_ShowJcts"
        Me.LST_ShowJcts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_ShowJcts.SelectedIndexLast = 0
        Me.LST_ShowJcts.Size = New System.Drawing.Size(306, 340)
        Me.LST_ShowJcts.TabIndex = 0
        '
        'LBL_JctCount
        '
        Me.LBL_JctCount.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.LBL_JctCount.BackColor = System.Drawing.Color.Transparent
        Me.LBL_JctCount.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_JctCount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LBL_JctCount.Location = New System.Drawing.Point(22, 422)
        Me.LBL_JctCount.Name = "LBL_JctCount"
        Me.LBL_JctCount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_JctCount.Size = New System.Drawing.Size(308, 15)
        Me.LBL_JctCount.TabIndex = 8
        Me.LBL_JctCount.Text = "Selected:"
        '
        'TAB_JctDeltas
        '
        Me.TAB_JctDeltas.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_JctDeltas.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_JctDeltas.Controls.Add(Me._FRM_TabFolder_4)
        Me.TAB_JctDeltas.Name = "TAB_JctDeltas"
        Me.TAB_JctDeltas.Size = New System.Drawing.Size(782, 472)
        Me.TAB_JctDeltas.TabVisible = True
        Me.TAB_JctDeltas.Text = "Jct &Deltas"
        '
        '_FRM_TabFolder_4
        '
        Me._FRM_TabFolder_4.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_4.Controls.Add(Me.BTN_ClearAllDeltas)
        Me._FRM_TabFolder_4.Controls.Add(Me.LST_Deltas)
        Me._FRM_TabFolder_4.Controls.Add(Me.VSC_DeltaList)
        Me._FRM_TabFolder_4.Controls.Add(Me.CMB_Units)
        Me._FRM_TabFolder_4.Controls.Add(Me.CMB_Parameters)
        Me._FRM_TabFolder_4.Controls.Add(Me.FRM_SelectJct_Upstream)
        Me._FRM_TabFolder_4.Controls.Add(Me.FRM_SelectJct_Downstream)
        Me._FRM_TabFolder_4.Controls.Add(Me.BTN_AddDelta)
        Me._FRM_TabFolder_4.Controls.Add(Me.BTN_RemoveDelta)
        Me._FRM_TabFolder_4.Controls.Add(Me.LBL_Reorder_JctDeltas)
        Me._FRM_TabFolder_4.Controls.Add(Me.LBL_Units)
        Me._FRM_TabFolder_4.Controls.Add(Me.LBL_Parameter)
        Me._FRM_TabFolder_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_4.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_4.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_4.Name = "_FRM_TabFolder_4"
        Me._FRM_TabFolder_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_4.Size = New System.Drawing.Size(782, 472)
        Me._FRM_TabFolder_4.TabIndex = 0
        '
        'BTN_ClearAllDeltas
        '
        Me.BTN_ClearAllDeltas.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ClearAllDeltas.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ClearAllDeltas.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ClearAllDeltas.Location = New System.Drawing.Point(315, 244)
        Me.BTN_ClearAllDeltas.Name = "BTN_ClearAllDeltas"
        Me.BTN_ClearAllDeltas.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ClearAllDeltas.Size = New System.Drawing.Size(106, 23)
        Me.BTN_ClearAllDeltas.TabIndex = 8
        Me.BTN_ClearAllDeltas.Text = "&Clear All"
        Me.BTN_ClearAllDeltas.UseVisualStyleBackColor = False
        '
        'LST_Deltas
        '
        Me.LST_Deltas.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.LST_Deltas.BackColor = System.Drawing.SystemColors.Window
        Me.LST_Deltas.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_Deltas.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_Deltas.Location = New System.Drawing.Point(463, 25)
        Me.LST_Deltas.Name = "LST_Deltas"
        Me.LST_Deltas.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_Deltas.SelectedIndexLast = 0
        Me.LST_Deltas.Size = New System.Drawing.Size(284, 355)
        Me.LST_Deltas.TabIndex = 9
        '
        'VSC_DeltaList
        '
        Me.VSC_DeltaList.Cursor = System.Windows.Forms.Cursors.Default
        Me.VSC_DeltaList.LargeChange = 1
        Me.VSC_DeltaList.Location = New System.Drawing.Point(747, 25)
        Me.VSC_DeltaList.Maximum = 18
        Me.VSC_DeltaList.Name = "VSC_DeltaList"
        Me.VSC_DeltaList.Size = New System.Drawing.Size(17, 30)
        Me.VSC_DeltaList.TabIndex = 11
        Me.VSC_DeltaList.TabStop = True
        '
        'CMB_Units
        '
        Me.CMB_Units.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_Units.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_Units.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_Units.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_Units.Location = New System.Drawing.Point(313, 125)
        Me.CMB_Units.Name = "CMB_Units"
        Me.CMB_Units.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_Units.Size = New System.Drawing.Size(114, 21)
        Me.CMB_Units.TabIndex = 5
        Me.CMB_Units.Tag = "JunctionUnits"
        '
        'CMB_Parameters
        '
        Me.CMB_Parameters.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_Parameters.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_Parameters.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_Parameters.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_Parameters.Location = New System.Drawing.Point(313, 76)
        Me.CMB_Parameters.Name = "CMB_Parameters"
        Me.CMB_Parameters.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_Parameters.Size = New System.Drawing.Size(114, 21)
        Me.CMB_Parameters.TabIndex = 3
        Me.CMB_Parameters.Tag = "JunctionUnits"
        '
        'FRM_SelectJct_Upstream
        '
        Me.FRM_SelectJct_Upstream.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_SelectJct_Upstream.Controls.Add(Me.OPT_Inlet_Upstream)
        Me.FRM_SelectJct_Upstream.Controls.Add(Me.OPT_Outlet_Upstream)
        Me.FRM_SelectJct_Upstream.Controls.Add(Me.LST_JctList_Upstream)
        Me.FRM_SelectJct_Upstream.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_SelectJct_Upstream.Location = New System.Drawing.Point(32, 10)
        Me.FRM_SelectJct_Upstream.Name = "FRM_SelectJct_Upstream"
        Me.FRM_SelectJct_Upstream.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_SelectJct_Upstream.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_SelectJct_Upstream.Size = New System.Drawing.Size(246, 191)
        Me.FRM_SelectJct_Upstream.TabIndex = 0
        Me.FRM_SelectJct_Upstream.TabStop = False
        Me.FRM_SelectJct_Upstream.Text = "Upstream Junction"
        '
        'OPT_Inlet_Upstream
        '
        Me.OPT_Inlet_Upstream.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Inlet_Upstream.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Inlet_Upstream.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Inlet_Upstream.Location = New System.Drawing.Point(19, 18)
        Me.OPT_Inlet_Upstream.Name = "OPT_Inlet_Upstream"
        Me.OPT_Inlet_Upstream.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Inlet_Upstream.Size = New System.Drawing.Size(87, 17)
        Me.OPT_Inlet_Upstream.TabIndex = 0
        Me.OPT_Inlet_Upstream.Tag = "0"
        Me.OPT_Inlet_Upstream.Text = "I&nlet Value"
        Me.OPT_Inlet_Upstream.UseVisualStyleBackColor = False
        '
        'OPT_Outlet_Upstream
        '
        Me.OPT_Outlet_Upstream.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Outlet_Upstream.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Outlet_Upstream.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Outlet_Upstream.Location = New System.Drawing.Point(118, 18)
        Me.OPT_Outlet_Upstream.Name = "OPT_Outlet_Upstream"
        Me.OPT_Outlet_Upstream.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Outlet_Upstream.Size = New System.Drawing.Size(95, 17)
        Me.OPT_Outlet_Upstream.TabIndex = 1
        Me.OPT_Outlet_Upstream.Tag = "1"
        Me.OPT_Outlet_Upstream.Text = "Outle&t Value"
        Me.OPT_Outlet_Upstream.UseVisualStyleBackColor = False
        '
        'LST_JctList_Upstream
        '
        Me.LST_JctList_Upstream.BackColor = System.Drawing.SystemColors.Window
        Me.LST_JctList_Upstream.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_JctList_Upstream.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_JctList_Upstream.Location = New System.Drawing.Point(13, 44)
        Me.LST_JctList_Upstream.Name = "LST_JctList_Upstream"
        Me.LST_JctList_Upstream.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_JctList_Upstream.SelectedIndexLast = 0
        Me.LST_JctList_Upstream.Size = New System.Drawing.Size(215, 134)
        Me.LST_JctList_Upstream.TabIndex = 2
        '
        'FRM_SelectJct_Downstream
        '
        Me.FRM_SelectJct_Downstream.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_SelectJct_Downstream.Controls.Add(Me.LST_JctList_Downstream)
        Me.FRM_SelectJct_Downstream.Controls.Add(Me.OPT_Outlet_Downstream)
        Me.FRM_SelectJct_Downstream.Controls.Add(Me.OPT_Inlet_Downstream)
        Me.FRM_SelectJct_Downstream.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_SelectJct_Downstream.Location = New System.Drawing.Point(32, 208)
        Me.FRM_SelectJct_Downstream.Name = "FRM_SelectJct_Downstream"
        Me.FRM_SelectJct_Downstream.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_SelectJct_Downstream.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_SelectJct_Downstream.Size = New System.Drawing.Size(246, 191)
        Me.FRM_SelectJct_Downstream.TabIndex = 1
        Me.FRM_SelectJct_Downstream.TabStop = False
        Me.FRM_SelectJct_Downstream.Text = "Downstream Junction"
        '
        'LST_JctList_Downstream
        '
        Me.LST_JctList_Downstream.BackColor = System.Drawing.SystemColors.Window
        Me.LST_JctList_Downstream.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_JctList_Downstream.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_JctList_Downstream.Location = New System.Drawing.Point(13, 42)
        Me.LST_JctList_Downstream.Name = "LST_JctList_Downstream"
        Me.LST_JctList_Downstream.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_JctList_Downstream.SelectedIndexLast = 0
        Me.LST_JctList_Downstream.Size = New System.Drawing.Size(215, 134)
        Me.LST_JctList_Downstream.TabIndex = 2
        '
        'OPT_Outlet_Downstream
        '
        Me.OPT_Outlet_Downstream.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Outlet_Downstream.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Outlet_Downstream.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Outlet_Downstream.Location = New System.Drawing.Point(118, 18)
        Me.OPT_Outlet_Downstream.Name = "OPT_Outlet_Downstream"
        Me.OPT_Outlet_Downstream.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Outlet_Downstream.Size = New System.Drawing.Size(95, 17)
        Me.OPT_Outlet_Downstream.TabIndex = 1
        Me.OPT_Outlet_Downstream.Tag = "1"
        Me.OPT_Outlet_Downstream.Text = "Outle&t Value"
        Me.OPT_Outlet_Downstream.UseVisualStyleBackColor = False
        '
        'OPT_Inlet_Downstream
        '
        Me.OPT_Inlet_Downstream.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Inlet_Downstream.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Inlet_Downstream.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Inlet_Downstream.Location = New System.Drawing.Point(19, 18)
        Me.OPT_Inlet_Downstream.Name = "OPT_Inlet_Downstream"
        Me.OPT_Inlet_Downstream.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Inlet_Downstream.Size = New System.Drawing.Size(87, 17)
        Me.OPT_Inlet_Downstream.TabIndex = 0
        Me.OPT_Inlet_Downstream.Tag = "0"
        Me.OPT_Inlet_Downstream.Text = "I&nlet Value"
        Me.OPT_Inlet_Downstream.UseVisualStyleBackColor = False
        '
        'BTN_AddDelta
        '
        Me.BTN_AddDelta.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_AddDelta.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_AddDelta.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_AddDelta.Location = New System.Drawing.Point(315, 178)
        Me.BTN_AddDelta.Name = "BTN_AddDelta"
        Me.BTN_AddDelta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_AddDelta.Size = New System.Drawing.Size(106, 23)
        Me.BTN_AddDelta.TabIndex = 6
        Me.BTN_AddDelta.Text = "&Add >>"
        Me.BTN_AddDelta.UseVisualStyleBackColor = False
        '
        'BTN_RemoveDelta
        '
        Me.BTN_RemoveDelta.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_RemoveDelta.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_RemoveDelta.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_RemoveDelta.Location = New System.Drawing.Point(315, 206)
        Me.BTN_RemoveDelta.Name = "BTN_RemoveDelta"
        Me.BTN_RemoveDelta.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_RemoveDelta.Size = New System.Drawing.Size(106, 23)
        Me.BTN_RemoveDelta.TabIndex = 7
        Me.BTN_RemoveDelta.Text = "Re&move"
        Me.BTN_RemoveDelta.UseVisualStyleBackColor = False
        '
        'LBL_Reorder_JctDeltas
        '
        Me.LBL_Reorder_JctDeltas.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Reorder_JctDeltas.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Reorder_JctDeltas.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Reorder_JctDeltas.Location = New System.Drawing.Point(734, 9)
        Me.LBL_Reorder_JctDeltas.Name = "LBL_Reorder_JctDeltas"
        Me.LBL_Reorder_JctDeltas.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Reorder_JctDeltas.Size = New System.Drawing.Size(47, 13)
        Me.LBL_Reorder_JctDeltas.TabIndex = 10
        Me.LBL_Reorder_JctDeltas.Text = "Reorder"
        '
        'LBL_Units
        '
        Me.LBL_Units.AutoSize = True
        Me.LBL_Units.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Units.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Units.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Units.Location = New System.Drawing.Point(313, 110)
        Me.LBL_Units.Name = "LBL_Units"
        Me.LBL_Units.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Units.Size = New System.Drawing.Size(35, 13)
        Me.LBL_Units.TabIndex = 4
        Me.LBL_Units.Text = "Un&its:"
        '
        'LBL_Parameter
        '
        Me.LBL_Parameter.AutoSize = True
        Me.LBL_Parameter.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Parameter.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Parameter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Parameter.Location = New System.Drawing.Point(314, 60)
        Me.LBL_Parameter.Name = "LBL_Parameter"
        Me.LBL_Parameter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Parameter.Size = New System.Drawing.Size(61, 13)
        Me.LBL_Parameter.TabIndex = 2
        Me.LBL_Parameter.Text = "Param&eter:"
        '
        'TAB_MultiScenario
        '
        Me.TAB_MultiScenario.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_MultiScenario.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_MultiScenario.Controls.Add(Me._FRM_TabFolder_5)
        Me.TAB_MultiScenario.Name = "TAB_MultiScenario"
        Me.TAB_MultiScenario.Size = New System.Drawing.Size(782, 472)
        Me.TAB_MultiScenario.TabVisible = True
        Me.TAB_MultiScenario.Text = "&Multi-Scenario"
        '
        '_FRM_TabFolder_5
        '
        Me._FRM_TabFolder_5.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_5.Controls.Add(Me.BTN_ClearColors)
        Me._FRM_TabFolder_5.Controls.Add(Me.BTN_ChangeColor)
        Me._FRM_TabFolder_5.Controls.Add(Me.FRM_DisplayType)
        Me._FRM_TabFolder_5.Controls.Add(Me.BTN_ResetColor)
        Me._FRM_TabFolder_5.Controls.Add(Me.BTN_MoveScenario_Down)
        Me._FRM_TabFolder_5.Controls.Add(Me.BTN_MoveScenario_Up)
        Me._FRM_TabFolder_5.Controls.Add(Me.FRM_NameFormat)
        Me._FRM_TabFolder_5.Controls.Add(Me.FRM_DisplayCurrentScenario)
        Me._FRM_TabFolder_5.Controls.Add(Me.GRD_ScenarioColors)
        Me._FRM_TabFolder_5.Controls.Add(Me.LBL_ScenarioColor)
        Me._FRM_TabFolder_5.Controls.Add(Me.LBL_InOutDescription)
        Me._FRM_TabFolder_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_5.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_5.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_5.Name = "_FRM_TabFolder_5"
        Me._FRM_TabFolder_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_5.Size = New System.Drawing.Size(782, 472)
        Me._FRM_TabFolder_5.TabIndex = 0
        '
        'BTN_ClearColors
        '
        Me.BTN_ClearColors.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ClearColors.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ClearColors.Enabled = False
        Me.BTN_ClearColors.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ClearColors.Location = New System.Drawing.Point(288, 394)
        Me.BTN_ClearColors.Name = "BTN_ClearColors"
        Me.BTN_ClearColors.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ClearColors.Size = New System.Drawing.Size(95, 21)
        Me.BTN_ClearColors.TabIndex = 8
        Me.BTN_ClearColors.Text = "Clear All Colors"
        Me.BTN_ClearColors.UseVisualStyleBackColor = False
        '
        'BTN_ChangeColor
        '
        Me.BTN_ChangeColor.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ChangeColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ChangeColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ChangeColor.Location = New System.Drawing.Point(88, 394)
        Me.BTN_ChangeColor.Name = "BTN_ChangeColor"
        Me.BTN_ChangeColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ChangeColor.Size = New System.Drawing.Size(93, 21)
        Me.BTN_ChangeColor.TabIndex = 6
        Me.BTN_ChangeColor.Text = "Change Color..."
        Me.BTN_ChangeColor.UseVisualStyleBackColor = False
        '
        'FRM_DisplayType
        '
        Me.FRM_DisplayType.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_DisplayType.Controls.Add(Me.OPT_DisplayType_SelectedScenarios)
        Me.FRM_DisplayType.Controls.Add(Me.OPT_DisplayType_CurrentScenario)
        Me.FRM_DisplayType.Controls.Add(Me.BTN_SelectScenarios)
        Me.FRM_DisplayType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_DisplayType.Location = New System.Drawing.Point(28, 19)
        Me.FRM_DisplayType.Name = "FRM_DisplayType"
        Me.FRM_DisplayType.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_DisplayType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_DisplayType.Size = New System.Drawing.Size(175, 88)
        Me.FRM_DisplayType.TabIndex = 0
        Me.FRM_DisplayType.TabStop = False
        Me.FRM_DisplayType.Text = "Display Type"
        '
        'OPT_DisplayType_SelectedScenarios
        '
        Me.OPT_DisplayType_SelectedScenarios.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_DisplayType_SelectedScenarios.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_DisplayType_SelectedScenarios.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_DisplayType_SelectedScenarios.Location = New System.Drawing.Point(12, 41)
        Me.OPT_DisplayType_SelectedScenarios.Name = "OPT_DisplayType_SelectedScenarios"
        Me.OPT_DisplayType_SelectedScenarios.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_DisplayType_SelectedScenarios.Size = New System.Drawing.Size(154, 17)
        Me.OPT_DisplayType_SelectedScenarios.TabIndex = 1
        Me.OPT_DisplayType_SelectedScenarios.TabStop = True
        Me.OPT_DisplayType_SelectedScenarios.Tag = "1"
        Me.OPT_DisplayType_SelectedScenarios.Text = "Selected Scenarios"
        Me.OPT_DisplayType_SelectedScenarios.UseVisualStyleBackColor = False
        '
        'OPT_DisplayType_CurrentScenario
        '
        Me.OPT_DisplayType_CurrentScenario.AutoSize = True
        Me.OPT_DisplayType_CurrentScenario.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_DisplayType_CurrentScenario.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_DisplayType_CurrentScenario.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_DisplayType_CurrentScenario.Location = New System.Drawing.Point(12, 20)
        Me.OPT_DisplayType_CurrentScenario.Name = "OPT_DisplayType_CurrentScenario"
        Me.OPT_DisplayType_CurrentScenario.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_DisplayType_CurrentScenario.Size = New System.Drawing.Size(131, 17)
        Me.OPT_DisplayType_CurrentScenario.TabIndex = 0
        Me.OPT_DisplayType_CurrentScenario.TabStop = True
        Me.OPT_DisplayType_CurrentScenario.Tag = "0"
        Me.OPT_DisplayType_CurrentScenario.Text = "Current Scenario Only"
        Me.OPT_DisplayType_CurrentScenario.UseVisualStyleBackColor = False
        '
        'BTN_SelectScenarios
        '
        Me.BTN_SelectScenarios.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectScenarios.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectScenarios.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectScenarios.Location = New System.Drawing.Point(30, 60)
        Me.BTN_SelectScenarios.Name = "BTN_SelectScenarios"
        Me.BTN_SelectScenarios.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectScenarios.Size = New System.Drawing.Size(124, 21)
        Me.BTN_SelectScenarios.TabIndex = 2
        Me.BTN_SelectScenarios.Text = "Select Scenarios..."
        Me.BTN_SelectScenarios.UseVisualStyleBackColor = False
        '
        'BTN_ResetColor
        '
        Me.BTN_ResetColor.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ResetColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ResetColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ResetColor.Location = New System.Drawing.Point(187, 394)
        Me.BTN_ResetColor.Name = "BTN_ResetColor"
        Me.BTN_ResetColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ResetColor.Size = New System.Drawing.Size(95, 21)
        Me.BTN_ResetColor.TabIndex = 7
        Me.BTN_ResetColor.Text = "Reset All Colors"
        Me.BTN_ResetColor.UseVisualStyleBackColor = False
        '
        'FRM_NameFormat
        '
        Me.FRM_NameFormat.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_NameFormat.Controls.Add(Me.OPT_ScenarioNameFormat_ScenarioName)
        Me.FRM_NameFormat.Controls.Add(Me.OPT_ScenarioNameFormat_AncestralName)
        Me.FRM_NameFormat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_NameFormat.Location = New System.Drawing.Point(214, 19)
        Me.FRM_NameFormat.Name = "FRM_NameFormat"
        Me.FRM_NameFormat.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_NameFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_NameFormat.Size = New System.Drawing.Size(209, 88)
        Me.FRM_NameFormat.TabIndex = 1
        Me.FRM_NameFormat.TabStop = False
        Me.FRM_NameFormat.Text = "Scenario Name Format"
        '
        'OPT_ScenarioNameFormat_ScenarioName
        '
        Me.OPT_ScenarioNameFormat_ScenarioName.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ScenarioNameFormat_ScenarioName.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ScenarioNameFormat_ScenarioName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ScenarioNameFormat_ScenarioName.Location = New System.Drawing.Point(12, 20)
        Me.OPT_ScenarioNameFormat_ScenarioName.Name = "OPT_ScenarioNameFormat_ScenarioName"
        Me.OPT_ScenarioNameFormat_ScenarioName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ScenarioNameFormat_ScenarioName.Size = New System.Drawing.Size(181, 17)
        Me.OPT_ScenarioNameFormat_ScenarioName.TabIndex = 0
        Me.OPT_ScenarioNameFormat_ScenarioName.TabStop = True
        Me.OPT_ScenarioNameFormat_ScenarioName.Tag = "0"
        Me.OPT_ScenarioNameFormat_ScenarioName.Text = "Show Only the Scenario Name"
        Me.OPT_ScenarioNameFormat_ScenarioName.UseVisualStyleBackColor = False
        '
        'OPT_ScenarioNameFormat_AncestralName
        '
        Me.OPT_ScenarioNameFormat_AncestralName.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ScenarioNameFormat_AncestralName.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ScenarioNameFormat_AncestralName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ScenarioNameFormat_AncestralName.Location = New System.Drawing.Point(12, 41)
        Me.OPT_ScenarioNameFormat_AncestralName.Name = "OPT_ScenarioNameFormat_AncestralName"
        Me.OPT_ScenarioNameFormat_AncestralName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ScenarioNameFormat_AncestralName.Size = New System.Drawing.Size(181, 17)
        Me.OPT_ScenarioNameFormat_AncestralName.TabIndex = 1
        Me.OPT_ScenarioNameFormat_AncestralName.TabStop = True
        Me.OPT_ScenarioNameFormat_AncestralName.Tag = "1"
        Me.OPT_ScenarioNameFormat_AncestralName.Text = "Show Scenario Ancestral Name"
        Me.OPT_ScenarioNameFormat_AncestralName.UseVisualStyleBackColor = False
        '
        'FRM_DisplayCurrentScenario
        '
        Me.FRM_DisplayCurrentScenario.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_DisplayCurrentScenario.Controls.Add(Me.OPT_DisplayCurrentScenario_FirstInList)
        Me.FRM_DisplayCurrentScenario.Controls.Add(Me.OPT_DisplayCurrentScenario_OrderListed)
        Me.FRM_DisplayCurrentScenario.Controls.Add(Me.OPT_DisplayCurrentScenario_Both)
        Me.FRM_DisplayCurrentScenario.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_DisplayCurrentScenario.Location = New System.Drawing.Point(432, 19)
        Me.FRM_DisplayCurrentScenario.Name = "FRM_DisplayCurrentScenario"
        Me.FRM_DisplayCurrentScenario.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_DisplayCurrentScenario.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_DisplayCurrentScenario.Size = New System.Drawing.Size(221, 88)
        Me.FRM_DisplayCurrentScenario.TabIndex = 2
        Me.FRM_DisplayCurrentScenario.TabStop = False
        Me.FRM_DisplayCurrentScenario.Text = "Display Current Scenario"
        '
        'OPT_DisplayCurrentScenario_FirstInList
        '
        Me.OPT_DisplayCurrentScenario_FirstInList.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_DisplayCurrentScenario_FirstInList.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_DisplayCurrentScenario_FirstInList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_DisplayCurrentScenario_FirstInList.Location = New System.Drawing.Point(12, 20)
        Me.OPT_DisplayCurrentScenario_FirstInList.Name = "OPT_DisplayCurrentScenario_FirstInList"
        Me.OPT_DisplayCurrentScenario_FirstInList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_DisplayCurrentScenario_FirstInList.Size = New System.Drawing.Size(205, 17)
        Me.OPT_DisplayCurrentScenario_FirstInList.TabIndex = 0
        Me.OPT_DisplayCurrentScenario_FirstInList.TabStop = True
        Me.OPT_DisplayCurrentScenario_FirstInList.Tag = "0"
        Me.OPT_DisplayCurrentScenario_FirstInList.Text = "First In the List"
        Me.OPT_DisplayCurrentScenario_FirstInList.UseVisualStyleBackColor = False
        '
        'OPT_DisplayCurrentScenario_OrderListed
        '
        Me.OPT_DisplayCurrentScenario_OrderListed.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_DisplayCurrentScenario_OrderListed.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_DisplayCurrentScenario_OrderListed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_DisplayCurrentScenario_OrderListed.Location = New System.Drawing.Point(12, 41)
        Me.OPT_DisplayCurrentScenario_OrderListed.Name = "OPT_DisplayCurrentScenario_OrderListed"
        Me.OPT_DisplayCurrentScenario_OrderListed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_DisplayCurrentScenario_OrderListed.Size = New System.Drawing.Size(205, 17)
        Me.OPT_DisplayCurrentScenario_OrderListed.TabIndex = 1
        Me.OPT_DisplayCurrentScenario_OrderListed.Tag = "1"
        Me.OPT_DisplayCurrentScenario_OrderListed.Text = "In the Order Listed"
        Me.OPT_DisplayCurrentScenario_OrderListed.UseVisualStyleBackColor = False
        '
        'OPT_DisplayCurrentScenario_Both
        '
        Me.OPT_DisplayCurrentScenario_Both.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_DisplayCurrentScenario_Both.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_DisplayCurrentScenario_Both.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_DisplayCurrentScenario_Both.Location = New System.Drawing.Point(12, 62)
        Me.OPT_DisplayCurrentScenario_Both.Name = "OPT_DisplayCurrentScenario_Both"
        Me.OPT_DisplayCurrentScenario_Both.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_DisplayCurrentScenario_Both.Size = New System.Drawing.Size(205, 17)
        Me.OPT_DisplayCurrentScenario_Both.TabIndex = 2
        Me.OPT_DisplayCurrentScenario_Both.TabStop = True
        Me.OPT_DisplayCurrentScenario_Both.Tag = "2"
        Me.OPT_DisplayCurrentScenario_Both.Text = "Both First and In the Order Listed"
        Me.OPT_DisplayCurrentScenario_Both.UseVisualStyleBackColor = False
        '
        'GRD_ScenarioColors
        '
        Me.GRD_ScenarioColors.Cols = 2
        Me.GRD_ScenarioColors.ColumnInfo = "2,0,0,0,0,95,Columns:0{AllowSorting:False;AllowDragging:False;AllowResizing:Fa" & _
            "lse;AllowEditing:False;}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{AllowSorting:False;AllowDragging:False;AllowResizing:False;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.GRD_ScenarioColors.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_ScenarioColors.FixedCols = 0
        Me.GRD_ScenarioColors.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.GRD_ScenarioColors.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GRD_ScenarioColors.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_ScenarioColors.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.GRD_ScenarioColors.Location = New System.Drawing.Point(28, 130)
        Me.GRD_ScenarioColors.Name = "GRD_ScenarioColors"
        Me.GRD_ScenarioColors.NodeClosedPicture = Nothing
        Me.GRD_ScenarioColors.NodeOpenPicture = Nothing
        Me.GRD_ScenarioColors.OutlineCol = -1
        Me.GRD_ScenarioColors.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Never
        Me.GRD_ScenarioColors.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.GRD_ScenarioColors.Size = New System.Drawing.Size(714, 258)
        Me.GRD_ScenarioColors.TabIndex = 10
        Me.GRD_ScenarioColors.TreeColor = System.Drawing.Color.DarkGray
        '
        'LBL_ScenarioColor
        '
        Me.LBL_ScenarioColor.AutoSize = True
        Me.LBL_ScenarioColor.BackColor = System.Drawing.Color.Transparent
        Me.LBL_ScenarioColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ScenarioColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ScenarioColor.Location = New System.Drawing.Point(28, 116)
        Me.LBL_ScenarioColor.Name = "LBL_ScenarioColor"
        Me.LBL_ScenarioColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ScenarioColor.Size = New System.Drawing.Size(137, 13)
        Me.LBL_ScenarioColor.TabIndex = 3
        Me.LBL_ScenarioColor.Text = "Scenario Order and Colors:"
        '
        'LBL_InOutDescription
        '
        Me.LBL_InOutDescription.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_InOutDescription.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_InOutDescription.ForeColor = System.Drawing.Color.Blue
        Me.LBL_InOutDescription.Location = New System.Drawing.Point(26, 421)
        Me.LBL_InOutDescription.Name = "LBL_InOutDescription"
        Me.LBL_InOutDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_InOutDescription.Size = New System.Drawing.Size(568, 16)
        Me.LBL_InOutDescription.TabIndex = 9
        Me.LBL_InOutDescription.Text = "The features on this tab folder are common to all scenarios."
        '
        'CHK_DB
        '
        Me.CHK_DB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CHK_DB.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_DB.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_DB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_DB.Location = New System.Drawing.Point(8, 5)
        Me.CHK_DB.Name = "CHK_DB"
        Me.CHK_DB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_DB.Size = New System.Drawing.Size(650, 17)
        Me.CHK_DB.TabIndex = 0
        Me.CHK_DB.Text = "Data&base"
        Me.CHK_DB.UseVisualStyleBackColor = False
        '
        'BTN_SaveControlFormat
        '
        Me.BTN_SaveControlFormat.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BTN_SaveControlFormat.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SaveControlFormat.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SaveControlFormat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SaveControlFormat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_SaveControlFormat.Location = New System.Drawing.Point(250, 49)
        Me.BTN_SaveControlFormat.Name = "BTN_SaveControlFormat"
        Me.BTN_SaveControlFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SaveControlFormat.Size = New System.Drawing.Size(148, 27)
        Me.BTN_SaveControlFormat.TabIndex = 3
        Me.BTN_SaveControlFormat.Text = "Sa&ve Control Format..."
        Me.BTN_SaveControlFormat.UseVisualStyleBackColor = False
        '
        'BTN_LoadControlFormat
        '
        Me.BTN_LoadControlFormat.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BTN_LoadControlFormat.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_LoadControlFormat.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_LoadControlFormat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_LoadControlFormat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_LoadControlFormat.Location = New System.Drawing.Point(250, 21)
        Me.BTN_LoadControlFormat.Name = "BTN_LoadControlFormat"
        Me.BTN_LoadControlFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_LoadControlFormat.Size = New System.Drawing.Size(148, 27)
        Me.BTN_LoadControlFormat.TabIndex = 2
        Me.BTN_LoadControlFormat.Text = "Load Cont&rol Format..."
        Me.BTN_LoadControlFormat.UseVisualStyleBackColor = False
        '
        'BTN_OK
        '
        Me.BTN_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BTN_OK.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_OK.Image = My.Resources.Resources.aft16_check
        Me.BTN_OK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_OK.Location = New System.Drawing.Point(662, 21)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_OK.Size = New System.Drawing.Size(110, 27)
        Me.BTN_OK.TabIndex = 8
        Me.BTN_OK.Text = "&OK"
        Me.BTN_OK.UseVisualStyleBackColor = False
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BTN_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Cancel.Image = My.Resources.Resources.aft16_db_cancel_2
        Me.BTN_Cancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Cancel.Location = New System.Drawing.Point(662, 49)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Cancel.Size = New System.Drawing.Size(110, 27)
        Me.BTN_Cancel.TabIndex = 9
        Me.BTN_Cancel.Text = "      Cancel"
        Me.BTN_Cancel.UseVisualStyleBackColor = False
        '
        'BTN_Help
        '
        Me.BTN_Help.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BTN_Help.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Help.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Help.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Help.Image = My.Resources.Resources.aft16_Help
        Me.BTN_Help.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Help.Location = New System.Drawing.Point(534, 49)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Help.Size = New System.Drawing.Size(110, 27)
        Me.BTN_Help.TabIndex = 7
        Me.BTN_Help.Text = " &Help"
        Me.BTN_Help.UseVisualStyleBackColor = False
        '
        'BTN_AppDefaults
        '
        Me.BTN_AppDefaults.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BTN_AppDefaults.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_AppDefaults.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_AppDefaults.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_AppDefaults.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_AppDefaults.Location = New System.Drawing.Point(534, 21)
        Me.BTN_AppDefaults.Name = "BTN_AppDefaults"
        Me.BTN_AppDefaults.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_AppDefaults.Size = New System.Drawing.Size(110, 27)
        Me.BTN_AppDefaults.TabIndex = 6
        Me.BTN_AppDefaults.Text = "Fathom &Default"
        Me.BTN_AppDefaults.UseVisualStyleBackColor = False
        '
        'BTN_SaveAsDefaults
        '
        Me.BTN_SaveAsDefaults.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BTN_SaveAsDefaults.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SaveAsDefaults.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SaveAsDefaults.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SaveAsDefaults.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_SaveAsDefaults.Location = New System.Drawing.Point(416, 49)
        Me.BTN_SaveAsDefaults.Name = "BTN_SaveAsDefaults"
        Me.BTN_SaveAsDefaults.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SaveAsDefaults.Size = New System.Drawing.Size(110, 27)
        Me.BTN_SaveAsDefaults.TabIndex = 5
        Me.BTN_SaveAsDefaults.Text = "&Set as Default"
        Me.BTN_SaveAsDefaults.UseVisualStyleBackColor = False
        '
        'BTN_UserDefault
        '
        Me.BTN_UserDefault.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BTN_UserDefault.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_UserDefault.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_UserDefault.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_UserDefault.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_UserDefault.Location = New System.Drawing.Point(416, 21)
        Me.BTN_UserDefault.Name = "BTN_UserDefault"
        Me.BTN_UserDefault.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_UserDefault.Size = New System.Drawing.Size(110, 27)
        Me.BTN_UserDefault.TabIndex = 4
        Me.BTN_UserDefault.Text = "&User Default"
        Me.BTN_UserDefault.UseVisualStyleBackColor = False
        '
        'cmParam
        '
        Me.cmParam.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.m1PipeParameters, Me.m2JunctionParameters, Me.m3PipeTransientParameters, Me.m4JctTransientParameters, Me.ToolStripSeparator1, Me.m5PumpSummaryParameter, Me.m6ValveSummaryParameters, Me.m7HeatExchangeSummaryParameters, Me.m8ReservoirSummaryParameters, Me.m9PipeOPtimizationParameters, Me.m10CostReportParameters, Me.m14SlurryParameters, Me.ToolStripSeparator2, Me.m11GeneralParameters, Me.m12FormatAndAction, Me.m13JunctionDeltas, Me.ToolStripSeparator3, Me.m0AllParameters})
        Me.cmParam.Name = "cmParam"
        Me.cmParam.Size = New System.Drawing.Size(274, 352)
        '
        'm1PipeParameters
        '
        Me.m1PipeParameters.Name = "m1PipeParameters"
        Me.m1PipeParameters.Size = New System.Drawing.Size(273, 22)
        Me.m1PipeParameters.Text = "Pipe Parameters"
        '
        'm2JunctionParameters
        '
        Me.m2JunctionParameters.Name = "m2JunctionParameters"
        Me.m2JunctionParameters.Size = New System.Drawing.Size(273, 22)
        Me.m2JunctionParameters.Text = "Junction  Parameters"
        '
        'm3PipeTransientParameters
        '
        Me.m3PipeTransientParameters.Name = "m3PipeTransientParameters"
        Me.m3PipeTransientParameters.Size = New System.Drawing.Size(273, 22)
        Me.m3PipeTransientParameters.Text = "Pipe Transient Parameters"
        '
        'm4JctTransientParameters
        '
        Me.m4JctTransientParameters.Name = "m4JctTransientParameters"
        Me.m4JctTransientParameters.Size = New System.Drawing.Size(273, 22)
        Me.m4JctTransientParameters.Text = "Jct Transient Parameters"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(270, 6)
        '
        'm5PumpSummaryParameter
        '
        Me.m5PumpSummaryParameter.Name = "m5PumpSummaryParameter"
        Me.m5PumpSummaryParameter.Size = New System.Drawing.Size(273, 22)
        Me.m5PumpSummaryParameter.Text = "Pump Summary Parameters"
        '
        'm6ValveSummaryParameters
        '
        Me.m6ValveSummaryParameters.Name = "m6ValveSummaryParameters"
        Me.m6ValveSummaryParameters.Size = New System.Drawing.Size(273, 22)
        Me.m6ValveSummaryParameters.Text = "Valve Summary Parameters"
        '
        'm7HeatExchangeSummaryParameters
        '
        Me.m7HeatExchangeSummaryParameters.Name = "m7HeatExchangeSummaryParameters"
        Me.m7HeatExchangeSummaryParameters.Size = New System.Drawing.Size(273, 22)
        Me.m7HeatExchangeSummaryParameters.Text = "Heat Exchanger Summary Parameters"
        '
        'm8ReservoirSummaryParameters
        '
        Me.m8ReservoirSummaryParameters.Name = "m8ReservoirSummaryParameters"
        Me.m8ReservoirSummaryParameters.Size = New System.Drawing.Size(273, 22)
        Me.m8ReservoirSummaryParameters.Text = "Reservoir Summary Parameters"
        '
        'm9PipeOPtimizationParameters
        '
        Me.m9PipeOPtimizationParameters.Name = "m9PipeOPtimizationParameters"
        Me.m9PipeOPtimizationParameters.Size = New System.Drawing.Size(273, 22)
        Me.m9PipeOPtimizationParameters.Text = "Pipe Sizing Parameters"
        '
        'm10CostReportParameters
        '
        Me.m10CostReportParameters.Name = "m10CostReportParameters"
        Me.m10CostReportParameters.Size = New System.Drawing.Size(273, 22)
        Me.m10CostReportParameters.Text = "Cost Report Parameters"
        '
        'm14SlurryParameters
        '
        Me.m14SlurryParameters.Name = "m14SlurryParameters"
        Me.m14SlurryParameters.Size = New System.Drawing.Size(273, 22)
        Me.m14SlurryParameters.Text = "Slurry Parameters"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(270, 6)
        '
        'm11GeneralParameters
        '
        Me.m11GeneralParameters.Name = "m11GeneralParameters"
        Me.m11GeneralParameters.Size = New System.Drawing.Size(273, 22)
        Me.m11GeneralParameters.Text = "General Parameters"
        '
        'm12FormatAndAction
        '
        Me.m12FormatAndAction.Name = "m12FormatAndAction"
        Me.m12FormatAndAction.Size = New System.Drawing.Size(273, 22)
        Me.m12FormatAndAction.Text = "Format and Action"
        '
        'm13JunctionDeltas
        '
        Me.m13JunctionDeltas.Name = "m13JunctionDeltas"
        Me.m13JunctionDeltas.Size = New System.Drawing.Size(273, 22)
        Me.m13JunctionDeltas.Text = "Junction Deltas"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(270, 6)
        '
        'm0AllParameters
        '
        Me.m0AllParameters.Name = "m0AllParameters"
        Me.m0AllParameters.Size = New System.Drawing.Size(273, 22)
        Me.m0AllParameters.Text = "All Parameters"
        '
        'PNL_ControlButtons
        '
        Me.PNL_ControlButtons.BackColor = System.Drawing.Color.Transparent
        Me.PNL_ControlButtons.Controls.Add(Me.BTN_SameAsParent)
        Me.PNL_ControlButtons.Controls.Add(Me.CHK_DB)
        Me.PNL_ControlButtons.Controls.Add(Me.BTN_SaveControlFormat)
        Me.PNL_ControlButtons.Controls.Add(Me.BTN_LoadControlFormat)
        Me.PNL_ControlButtons.Controls.Add(Me.BTN_OK)
        Me.PNL_ControlButtons.Controls.Add(Me.BTN_Help)
        Me.PNL_ControlButtons.Controls.Add(Me.BTN_Cancel)
        Me.PNL_ControlButtons.Controls.Add(Me.BTN_AppDefaults)
        Me.PNL_ControlButtons.Controls.Add(Me.BTN_SaveAsDefaults)
        Me.PNL_ControlButtons.Controls.Add(Me.BTN_UserDefault)
        Me.PNL_ControlButtons.Controls.Add(Me.LBL_ReadOnly)
        Me.PNL_ControlButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PNL_ControlButtons.Location = New System.Drawing.Point(5, 511)
        Me.PNL_ControlButtons.Name = "PNL_ControlButtons"
        Me.PNL_ControlButtons.Size = New System.Drawing.Size(784, 79)
        Me.PNL_ControlButtons.TabIndex = 1
        '
        'BTN_SameAsParent
        '
        Me.BTN_SameAsParent.ContextMenuStrip = Me.cmParam
        Me.BTN_SameAsParent.Image = My.Resources.Resources.aft16_Table_Draw
        Me.BTN_SameAsParent.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_SameAsParent.Location = New System.Drawing.Point(9, 47)
        Me.BTN_SameAsParent.Name = "BTN_SameAsParent"
        Me.BTN_SameAsParent.Size = New System.Drawing.Size(138, 23)
        Me.BTN_SameAsParent.SplitMenu = Nothing
        Me.BTN_SameAsParent.SplitMenuStrip = Me.cmParam
        Me.BTN_SameAsParent.TabIndex = 131
        Me.BTN_SameAsParent.Text = "         Same As Parent"
        Me.BTN_SameAsParent.UseVisualStyleBackColor = True
        '
        'LBL_ReadOnly
        '
        Me.LBL_ReadOnly.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ReadOnly.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ReadOnly.ForeColor = System.Drawing.Color.Red
        Me.LBL_ReadOnly.Location = New System.Drawing.Point(675, 21)
        Me.LBL_ReadOnly.Name = "LBL_ReadOnly"
        Me.LBL_ReadOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ReadOnly.Size = New System.Drawing.Size(86, 27)
        Me.LBL_ReadOnly.TabIndex = 130
        Me.LBL_ReadOnly.Text = "READ-ONLY INFORMATION"
        Me.LBL_ReadOnly.Visible = False
        '
        'LBL_FilterCount
        '
        Me.LBL_FilterCount.AutoSize = True
        Me.LBL_FilterCount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LBL_FilterCount.Location = New System.Drawing.Point(168, 260)
        Me.LBL_FilterCount.Name = "LBL_FilterCount"
        Me.LBL_FilterCount.Size = New System.Drawing.Size(38, 13)
        Me.LBL_FilterCount.TabIndex = 2
        Me.LBL_FilterCount.Text = "Label1"
        '
        'OutputPreferenceForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(794, 595)
        Me.ControlBox = False
        Me.Controls.Add(Me.PNL_ControlButtons)
        Me.Controls.Add(Me.TAB_Output)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(57, 148)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(810, 2500)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(810, 576)
        Me.Name = "OutputPreferenceForm"
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Output Control"
        CType(Me.TAB_Output, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_Output.ResumeLayout(False)
        Me.TAB_DisplayParameters.ResumeLayout(False)
        Me._FRM_TabFolder_0.ResumeLayout(False)
        Me._FRM_TabFolder_0.PerformLayout()
        Me.FRM_Parameters.ResumeLayout(False)
        Me.FRM_Parameters.PerformLayout()
        CType(Me.TAB_OutputTypeParameters, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_OutputTypeParameters.ResumeLayout(False)
        Me.TAB_OutputTypeParameters_Alphabetical.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.PNL_NumFiltered.ResumeLayout(False)
        Me.PNL_NumFiltered.PerformLayout()
        Me.TAB_OutputTypeParameters_Categorized.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.PNL_TreeNumFiltered.ResumeLayout(False)
        Me.PNL_TreeNumFiltered.PerformLayout()
        CType(Me.GRD_OutputTypeParamsShown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PNL_OutputType.ResumeLayout(False)
        Me.TBS_OutputType.ResumeLayout(False)
        Me.PNL_Description.ResumeLayout(False)
        Me.TAB_General.ResumeLayout(False)
        Me._FRM_TabFolder_1.ResumeLayout(False)
        Me._FRM_TabFolder_1.PerformLayout()
        Me.TAB_FormatAndAction.ResumeLayout(False)
        Me._FRM_TabFolder_2.ResumeLayout(False)
        Me.FRM_ShowResultsDiagram.ResumeLayout(False)
        Me.FRM_GridHeaderColor.ResumeLayout(False)
        Me.FRM_GridHeaderColor.PerformLayout()
        Me.FRM_DesignAlerts.ResumeLayout(False)
        Me.FRM_DesignAlerts.PerformLayout()
        Me.FRM_MaxMessage.ResumeLayout(False)
        Me.FRM_MaxMinTable.ResumeLayout(False)
        Me.FRM_CostReportFormat.ResumeLayout(False)
        Me.FRM_NumDecimal.ResumeLayout(False)
        Me.FRM_Actions.ResumeLayout(False)
        Me.FRM_Formatting.ResumeLayout(False)
        Me.FRM_Formatting.PerformLayout()
        Me.FRM_TimeFormat.ResumeLayout(False)
        Me.TAB_ShowPipeJcts.ResumeLayout(False)
        Me._FRM_TabFolder_3.ResumeLayout(False)
        Me.FRA_ShowPipes.ResumeLayout(False)
        Me.FRA_ShowJcts.ResumeLayout(False)
        Me.TAB_JctDeltas.ResumeLayout(False)
        Me._FRM_TabFolder_4.ResumeLayout(False)
        Me._FRM_TabFolder_4.PerformLayout()
        Me.FRM_SelectJct_Upstream.ResumeLayout(False)
        Me.FRM_SelectJct_Downstream.ResumeLayout(False)
        Me.TAB_MultiScenario.ResumeLayout(False)
        Me._FRM_TabFolder_5.ResumeLayout(False)
        Me._FRM_TabFolder_5.PerformLayout()
        Me.FRM_DisplayType.ResumeLayout(False)
        Me.FRM_DisplayType.PerformLayout()
        Me.FRM_NameFormat.ResumeLayout(False)
        Me.FRM_DisplayCurrentScenario.ResumeLayout(False)
        CType(Me.GRD_ScenarioColors, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmParam.ResumeLayout(False)
        Me.PNL_ControlButtons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
