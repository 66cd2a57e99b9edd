Partial Class PipeForm
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.TXT_TAmb = New System.Windows.Forms.TextBox
		Me.LBL_AmbientTemperature = New System.Windows.Forms.Label
		Me.LBL_FluidVelocity_PipeDepth = New System.Windows.Forms.Label
		Me.TXT_FluidVelocity_PipeDepth = New System.Windows.Forms.TextBox
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.BTN_SameAsPrev = New System.Windows.Forms.Button
		Me.BTN_SetColors = New System.Windows.Forms.Button
		Me.TAB_Specs = New CodeBase.RENVEVIATabControl
		Me.TAB_PipeModel = New CodeBase.RENVEVIATabPage
		Me._FRM_TabFolder_0 = New System.Windows.Forms.Panel
		Me.FRM_Wavespeed = New System.Windows.Forms.GroupBox
		Me.TXT_RockSoilModRigidity = New System.Windows.Forms.TextBox
		Me.CMB_RockSoilModRigidityUnits = New CodeBase.AFTComboBox
		Me.LBL_RockSoilModRigidity = New System.Windows.Forms.Label
		Me.CMB_RestraintType = New CodeBase.AFTComboBox
		Me.TXT_C1 = New System.Windows.Forms.TextBox
		Me.OPT_Wavespeed_User = New System.Windows.Forms.RadioButton
		Me.OPT_Wavespeed_Calculated = New System.Windows.Forms.RadioButton
		Me.TXT_Wavespeed = New System.Windows.Forms.TextBox
		Me.CMB_WavespeedUnits = New CodeBase.AFTComboBox
		Me.LBL_RestraintType = New System.Windows.Forms.Label
		Me.LBL_C1 = New System.Windows.Forms.Label
		Me.LBL_Wavespeed = New System.Windows.Forms.Label
		Me.FRM_Size = New System.Windows.Forms.GroupBox
		Me.TXT_ModulusElasticity = New System.Windows.Forms.TextBox
		Me.CMB_ModulusElasticityUnits = New CodeBase.AFTComboBox
		Me.TXT_WallThickness = New System.Windows.Forms.TextBox
		Me.CMB_WallThicknessUnits = New CodeBase.AFTComboBox
		Me.TXT_PoissonRatio = New System.Windows.Forms.TextBox
		Me.CHK_Scaling = New System.Windows.Forms.CheckBox
		Me.TXT_ScalingFactor = New System.Windows.Forms.TextBox
		Me.CMB_Material = New CodeBase.AFTComboBox
		Me.CMB_NonCylinder1Units = New CodeBase.AFTComboBox
		Me.TXT_NonCylinder1 = New System.Windows.Forms.TextBox
		Me.CMB_NonCylinder2Units = New CodeBase.AFTComboBox
		Me.TXT_NonCylinder2 = New System.Windows.Forms.TextBox
		Me.CMB_Size = New CodeBase.AFTComboBox
		Me.CMB_Type = New CodeBase.AFTComboBox
		Me.CMB_Geometry = New CodeBase.AFTComboBox
		Me.TXT_InnerDiameter = New System.Windows.Forms.TextBox
		Me.CMB_InnerDiameterUnits = New CodeBase.AFTComboBox
		Me.LBL_WallThickness = New System.Windows.Forms.Label
		Me.LBL_ModulusElasticity = New System.Windows.Forms.Label
		Me.LBL_PoissonRatio = New System.Windows.Forms.Label
		Me.LBL_Scaling2 = New System.Windows.Forms.Label
		Me.LBL_Material = New System.Windows.Forms.Label
		Me.LBL_NonCylinder2 = New System.Windows.Forms.Label
		Me.LBL_NonCylinder1 = New System.Windows.Forms.Label
		Me.LBL_Size = New System.Windows.Forms.Label
		Me.LBL_Type = New System.Windows.Forms.Label
		Me.LBL_Geometry = New System.Windows.Forms.Label
		Me.LBL_InnerDiameter = New System.Windows.Forms.Label
		Me.FRM_Friction = New System.Windows.Forms.GroupBox
		Me.FRM_FrictionDatabase = New System.Windows.Forms.GroupBox
		Me.CMB_FrictionDatabase = New CodeBase.AFTComboBox
		Me.OPT_FrictionDatabase_Unspecified = New System.Windows.Forms.RadioButton
		Me.OPT_FrictionDatabase_Database = New System.Windows.Forms.RadioButton
		Me.BTN_LoadDefaultFrictionDataSet = New System.Windows.Forms.Button
		Me.CMB_FrictionUnits = New CodeBase.AFTComboBox
		Me.TXT_Friction = New System.Windows.Forms.TextBox
		Me.CMB_FrictionType = New CodeBase.AFTComboBox
		Me.FRM_Length = New System.Windows.Forms.GroupBox
		Me.TXT_Length = New System.Windows.Forms.TextBox
		Me.CMB_Length = New CodeBase.AFTComboBox
		Me.TAB_FittingsAndLosses = New CodeBase.RENVEVIATabPage
		Me._FRM_TabFolder_1 = New System.Windows.Forms.Panel
		Me.LBL_TotalKTitle = New System.Windows.Forms.Label
		Me.BTN_ClearAllEquivLength = New System.Windows.Forms.Button
		Me.LBL_TotalEquivLength_Units = New System.Windows.Forms.Label
		Me.LBL_AdditionalEquivLength_Units = New System.Windows.Forms.Label
		Me.BTN_Losses = New System.Windows.Forms.Button
		Me.TXT_EquivLength_Total = New System.Windows.Forms.TextBox
		Me.LBL_EquivLength_Total = New System.Windows.Forms.Label
		Me.TXT_EquivLength_User = New System.Windows.Forms.TextBox
		Me.LBL_EquivLength_User = New System.Windows.Forms.Label
		Me.GRD_Equivalent_Lengths = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
		Me.LBL_PlusDynamicLosses = New System.Windows.Forms.Label
		Me.TXT_TotalLosses = New System.Windows.Forms.TextBox
		Me.LST_Summary = New CodeBase.AFTListBox
		Me.LBL_TotalHeader = New System.Windows.Forms.Label
		Me.LBL_QuantityTitle = New System.Windows.Forms.Label
		Me.LBL_KTitle = New System.Windows.Forms.Label
		Me.LBL_ComponentTitle = New System.Windows.Forms.Label
		Me.FRM_Abbreviations = New System.Windows.Forms.Panel
		Me.LBL_Abbreviations_D_Po = New System.Windows.Forms.Label
		Me.LBL_Abbreviations_Crane_Idelchik_Miller = New System.Windows.Forms.Label
		Me.LBL_Abbreviations_C_I_M = New System.Windows.Forms.Label
		Me.LBL_Abbreviations_AreaRatio_Deg = New System.Windows.Forms.Label
		Me.LBL_Abbreviations_AR_Deg = New System.Windows.Forms.Label
		Me.LBL_Abbreviations_Dia_PctOpen = New System.Windows.Forms.Label
		Me.LBL_Abbreviations = New System.Windows.Forms.Label
		Me.LBL_EquivLength_Units = New System.Windows.Forms.Label
		Me.TAB_HeatTransfer = New CodeBase.RENVEVIATabPage
		Me._FRM_TabFolder_2 = New System.Windows.Forms.Panel
		Me.TXT_HTAreaRatio = New System.Windows.Forms.TextBox
		Me.LBL_HTAreaRatio = New System.Windows.Forms.Label
		Me.FRM_HeatTransfer = New System.Windows.Forms.Panel
		Me.FRM_Tracing = New System.Windows.Forms.GroupBox
		Me.CMB_TracingPower = New CodeBase.AFTComboBox
		Me.LBL_TracingTurnsPer = New System.Windows.Forms.Label
		Me.CMB_TracingFluxTurns = New CodeBase.AFTComboBox
		Me.TXT_TracingPower = New System.Windows.Forms.TextBox
		Me.TXT_TracingFluxTurns = New System.Windows.Forms.TextBox
		Me.LBL_TracingPower = New System.Windows.Forms.Label
		Me.LBL_TracingFluxTurns = New System.Windows.Forms.Label
		Me.OPT_TracingPowerTurns = New System.Windows.Forms.RadioButton
		Me.OPT_TracingFlux = New System.Windows.Forms.RadioButton
		Me.FRM_Insulation = New System.Windows.Forms.Panel
		Me.CMB_InsulationType = New CodeBase.AFTComboBox
		Me.CMB_InsulationDataName = New CodeBase.AFTComboBox
		Me.CMB_InsulationDataSource = New CodeBase.AFTComboBox
		Me.CMB_InsulationThicknessUnits = New CodeBase.AFTComboBox
		Me.TXT_InsulationThickness = New System.Windows.Forms.TextBox
		Me.LBL_InsulationThickness = New System.Windows.Forms.Label
		Me.LBL_InsulationDataName = New System.Windows.Forms.Label
		Me.LBL_InsulationDataSource = New System.Windows.Forms.Label
		Me.LBL_InsulationType = New System.Windows.Forms.Label
		Me.GRD_HeatTransfer = New CodeBase.RENVEVIAGrid
		Me.FRM_AmbientConditions = New System.Windows.Forms.GroupBox
		Me.BTN_AmbientHelp = New System.Windows.Forms.Button
		Me.FRM_AmbientFluid = New System.Windows.Forms.GroupBox
		Me.OPT_Water = New System.Windows.Forms.RadioButton
		Me.OPT_Air = New System.Windows.Forms.RadioButton
		Me.CMB_TAmbUnits = New CodeBase.AFTComboBox
		Me.CMB_FluidVelocity_PipeDepthUnits = New CodeBase.AFTComboBox
		Me.TXT_HeatFlux = New System.Windows.Forms.TextBox
		Me.CMB_HeatFluxUnits = New CodeBase.AFTComboBox
		Me.LBL_HeatFlux = New System.Windows.Forms.Label
		Me.CMB_HeatTransferModel = New CodeBase.AFTComboBox
		Me.CMB_ResistanceGeometry = New CodeBase.AFTComboBox
		Me.CMB_NumInsulations = New CodeBase.AFTComboBox
		Me.BTN_LoadDefaultheatTransferData = New System.Windows.Forms.Button
		Me.LBL_InternalInsulation = New System.Windows.Forms.Label
		Me.LBL_HeatTransferModel = New System.Windows.Forms.Label
		Me.LBL_Resistance = New System.Windows.Forms.Label
		Me.LBL_NumInsulations = New System.Windows.Forms.Label
		Me.TAB_FluidProperties = New CodeBase.RENVEVIATabPage
		Me._FRM_TabFolder_3 = New System.Windows.Forms.Panel
		Me.BTN_InfoVolBalance = New System.Windows.Forms.Button
		Me.LBL_FluidPropInfo = New System.Windows.Forms.Label
		Me.TXT_ViscosityData = New System.Windows.Forms.TextBox
		Me.BTN_FluidProperties = New System.Windows.Forms.Button
		Me.GRD_Fluid = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
		Me.TAB_DesignAlerts = New CodeBase.RENVEVIATabPage
		Me._FRM_TabFolder_4 = New System.Windows.Forms.Panel
		Me.Label3 = New System.Windows.Forms.Label
		Me.BTN_DAInvert = New System.Windows.Forms.Button
		Me.BTN_DAAll = New System.Windows.Forms.Button
		Me.BTN_DANone = New System.Windows.Forms.Button
		Me.BTN_DAManager = New System.Windows.Forms.Button
		Me.LST_DesignAlerts = New CodeBase.AFTCheckedListBox
		Me.TAB_Optional = New CodeBase.RENVEVIATabPage
		Me._FRM_TabFolder_5 = New System.Windows.Forms.Panel
		Me.FRM_RefPressure = New System.Windows.Forms.GroupBox
		Me.CMB_RefPressureUpDown = New CodeBase.AFTComboBox
		Me.OPT_RefPressure_Pressure = New System.Windows.Forms.RadioButton
		Me.OPT_RefPressure_Head = New System.Windows.Forms.RadioButton
		Me.CMB_RefPressureUnits = New CodeBase.AFTComboBox
		Me.TXT_RefPressure = New System.Windows.Forms.TextBox
		Me.CHK_PartiallyFull = New System.Windows.Forms.CheckBox
		Me.FRM_PartiallyFull = New System.Windows.Forms.GroupBox
		Me.TXT_PartiallyFull = New System.Windows.Forms.TextBox
		Me.LBL_PartiallyFullExplanation = New System.Windows.Forms.Label
		Me.LBL_PartiallyFull = New System.Windows.Forms.Label
		Me.CHK_UsePipeElev = New System.Windows.Forms.CheckBox
		Me.FRM_PipeElev = New System.Windows.Forms.GroupBox
		Me.BTN_EditElevGrid = New CodeBase.AFTButtonSplit
		Me.mEditGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.mPaste = New System.Windows.Forms.ToolStripMenuItem
		Me.mClear = New System.Windows.Forms.ToolStripMenuItem
		Me.mImport = New System.Windows.Forms.ToolStripMenuItem
		Me.mCopy = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
		Me.mChangeMaxDataPoints = New System.Windows.Forms.ToolStripMenuItem
		Me.OPT_LengthAlongPipe = New System.Windows.Forms.RadioButton
		Me.OPT_PointToPoint = New System.Windows.Forms.RadioButton
		Me.BTN_ShowElevGraph = New System.Windows.Forms.Button
		Me.CMB_ElevationUnits = New CodeBase.AFTComboBox
		Me.CMB_NumIntermediateElevations = New CodeBase.AFTComboBox
		Me.GRD_PipeElev = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
		Me.LBL_ElevationUnits = New System.Windows.Forms.Label
		Me.LBL_NumIntermediateElevations = New System.Windows.Forms.Label
		Me.FRM_ParallelPipes = New System.Windows.Forms.GroupBox
		Me.TXT_ParallelPipes = New System.Windows.Forms.TextBox
		Me.LBL_ParallelPipes = New System.Windows.Forms.Label
		Me.FRM_SizeColor = New System.Windows.Forms.GroupBox
		Me.FRM_PipeLineSize = New System.Windows.Forms.GroupBox
		Me.Lin_Sample = New System.Windows.Forms.Label
		Me.CMB_PipeThickness = New CodeBase.AFTComboBox
		Me.LBL_Sample = New System.Windows.Forms.Label
		Me.LBL_PipeThickness = New System.Windows.Forms.Label
		Me.OPT_SizeDefaults_Customize = New System.Windows.Forms.RadioButton
		Me.OPT_SizeDefaults_Workspace = New System.Windows.Forms.RadioButton
		Me.FRM_Color = New System.Windows.Forms.Panel
		Me.FRM_PipeLineColor = New System.Windows.Forms.GroupBox
		Me.LBL_PipeLineColor = New System.Windows.Forms.Label
		Me.LBL_PipeColor = New System.Windows.Forms.Label
		Me.OPT_ColorDefaults_Workspace = New System.Windows.Forms.RadioButton
		Me.OPT_ColorDefaults_Customize = New System.Windows.Forms.RadioButton
		Me.FRM_InitialFlow = New System.Windows.Forms.GroupBox
		Me.CMB_InitialFlowUnits = New CodeBase.AFTComboBox
		Me.TXT_InitialFlow = New System.Windows.Forms.TextBox
		Me.CMB_FlowParameterType = New CodeBase.AFTComboBox
		Me.FRM_SpecialCondition = New System.Windows.Forms.GroupBox
		Me.OPT_SpecialCondition_Closed = New System.Windows.Forms.RadioButton
		Me.OPT_SpecialCondition_None = New System.Windows.Forms.RadioButton
		Me.FRM_Design = New System.Windows.Forms.GroupBox
		Me.TXT_DesignFactorHeatTransfer = New System.Windows.Forms.TextBox
		Me.TXT_DesignFactorPipeLosses = New System.Windows.Forms.TextBox
		Me.TXT_DesignFactorPipe = New System.Windows.Forms.TextBox
		Me.LBL_DesignFactorHeatTransfer = New System.Windows.Forms.Label
		Me.LBL_DesignFactorPipeLosses = New System.Windows.Forms.Label
		Me.LBL_DesignFactorPipe = New System.Windows.Forms.Label
		Me.FRM_Display = New System.Windows.Forms.GroupBox
		Me.CHK_DisplaySize = New System.Windows.Forms.CheckBox
		Me.CHK_DisplaySchedule = New System.Windows.Forms.CheckBox
		Me.CHK_DisplayNumber = New System.Windows.Forms.CheckBox
		Me.CHK_DisplayName = New System.Windows.Forms.CheckBox
		Me.FRM_SpecialLoss = New System.Windows.Forms.GroupBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.TXT_AngleUpstream = New System.Windows.Forms.TextBox
		Me.CHK_UseStaticDownstream = New System.Windows.Forms.CheckBox
		Me.TXT_AngleDownstream = New System.Windows.Forms.TextBox
		Me.OPT_UpstreamSpecialLoss_None = New System.Windows.Forms.RadioButton
		Me.OPT_UpstreamSpecialLoss_UseStaticPress = New System.Windows.Forms.RadioButton
		Me.OPT_UpstreamSpecialLoss_UseMomentumMix = New System.Windows.Forms.RadioButton
		Me.LBL_AngleUpstream = New System.Windows.Forms.Label
		Me.LBL_AngleDownstream = New System.Windows.Forms.Label
		Me.TAB_Sizing = New CodeBase.RENVEVIATabPage
		Me._FRM_TabFolder_6 = New System.Windows.Forms.Panel
		Me.BTN_SelectConstraint_Invert = New System.Windows.Forms.Button
		Me.BTN_SelectConstraint_All = New System.Windows.Forms.Button
		Me.BTN_SelectConstraint_None = New System.Windows.Forms.Button
		Me.LST_CostsInfo = New CodeBase.AFTListBox
		Me.BTN_SetPipeCost = New System.Windows.Forms.Button
		Me.FRM_Linking = New System.Windows.Forms.GroupBox
		Me.CMB_LinkDependentToPipe = New CodeBase.AFTComboBox
		Me.OPT_Linking_DependentDesignCase = New System.Windows.Forms.RadioButton
		Me.OPT_Linking_LinkToPipe = New System.Windows.Forms.RadioButton
		Me.OPT_Linking_LinkBasis = New System.Windows.Forms.RadioButton
		Me.OPT_Linking_NoLink = New System.Windows.Forms.RadioButton
		Me.CMB_LinkToPipe = New CodeBase.AFTComboBox
		Me.BTN_SizingSummary = New System.Windows.Forms.Button
		Me.BTN_Constraints = New System.Windows.Forms.Button
		Me.FRM_Sizing = New System.Windows.Forms.GroupBox
		Me.CHK_ZeroInitialCost = New System.Windows.Forms.CheckBox
		Me.BTN_ZeroCostInfo = New System.Windows.Forms.Button
		Me.FRM_Cost = New System.Windows.Forms.Panel
		Me.PNL_SizeLineGraphic = New CodeBase.AFTPanel
		Me.OPT_IncludeCost_All = New System.Windows.Forms.RadioButton
		Me.OPT_IncludeCost_ReportOnly = New System.Windows.Forms.RadioButton
		Me.OPT_IncludeCost_DoNotInclude = New System.Windows.Forms.RadioButton
		Me.OPT_Optimize_Optimize = New System.Windows.Forms.RadioButton
		Me.OPT_Optimize_DoNotOptimize = New System.Windows.Forms.RadioButton
		Me.LST_Constraints = New CodeBase.AFTCheckedListBox
		Me.LST_SizeRanges = New CodeBase.AFTListBox
		Me.LBL_Constraints = New System.Windows.Forms.Label
		Me.LBL_CostDBDesc = New System.Windows.Forms.Label
		Me.LBL_SizeRange = New System.Windows.Forms.Label
		Me.TAB_Notes = New CodeBase.RENVEVIATabPage
		Me._FRM_TabFolder_7 = New System.Windows.Forms.Panel
		Me.BTN_ClearText = New System.Windows.Forms.Button
		Me.TXT_Notes = New System.Windows.Forms.TextBox
		Me.TAB_Status = New CodeBase.RENVEVIATabPage
		Me._FRM_TabFolder_8 = New System.Windows.Forms.Panel
		Me.LST_Undefined = New CodeBase.AFTListBox
		Me.LBL_Undefined = New System.Windows.Forms.Label
		Me.BTN_Jump = New System.Windows.Forms.Button
		Me.FRM_Junctions = New System.Windows.Forms.GroupBox
		Me.LBL_ConnectedJct_Upstream = New System.Windows.Forms.Label
		Me.LBL_ConnectedJct_Downstream = New System.Windows.Forms.Label
		Me.LBL_Downstream = New System.Windows.Forms.Label
		Me.LBL_Upstream = New System.Windows.Forms.Label
		Me.BTN_Help = New System.Windows.Forms.Button
		Me.TXT_PipeNumber = New System.Windows.Forms.TextBox
		Me.BTN_Cancel = New System.Windows.Forms.Button
		Me.BTN_OK = New System.Windows.Forms.Button
		Me.LBL_ReadOnly = New System.Windows.Forms.Label
		Me.LBL_SameAs = New System.Windows.Forms.Label
		Me.LBL_Name = New System.Windows.Forms.Label
		Me.LBL_PipeNumber = New System.Windows.Forms.Label
		Me.CMB_SameAs = New CodeBase.AFTComboBox
		Me.CMB_Name = New CodeBase.AFTComboBox
		CType(Me.TAB_Specs, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TAB_Specs.SuspendLayout()
		Me.TAB_PipeModel.SuspendLayout()
		Me._FRM_TabFolder_0.SuspendLayout()
		Me.FRM_Wavespeed.SuspendLayout()
		Me.FRM_Size.SuspendLayout()
		Me.FRM_Friction.SuspendLayout()
		Me.FRM_FrictionDatabase.SuspendLayout()
		Me.FRM_Length.SuspendLayout()
		Me.TAB_FittingsAndLosses.SuspendLayout()
		Me._FRM_TabFolder_1.SuspendLayout()
		CType(Me.GRD_Equivalent_Lengths, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.FRM_Abbreviations.SuspendLayout()
		Me.TAB_HeatTransfer.SuspendLayout()
		Me._FRM_TabFolder_2.SuspendLayout()
		Me.FRM_HeatTransfer.SuspendLayout()
		Me.FRM_Tracing.SuspendLayout()
		Me.FRM_Insulation.SuspendLayout()
		CType(Me.GRD_HeatTransfer, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.FRM_AmbientConditions.SuspendLayout()
		Me.FRM_AmbientFluid.SuspendLayout()
		Me.TAB_FluidProperties.SuspendLayout()
		Me._FRM_TabFolder_3.SuspendLayout()
		CType(Me.GRD_Fluid, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TAB_DesignAlerts.SuspendLayout()
		Me._FRM_TabFolder_4.SuspendLayout()
		Me.TAB_Optional.SuspendLayout()
		Me._FRM_TabFolder_5.SuspendLayout()
		Me.FRM_RefPressure.SuspendLayout()
		Me.FRM_PartiallyFull.SuspendLayout()
		Me.FRM_PipeElev.SuspendLayout()
		Me.mEditGrid.SuspendLayout()
		CType(Me.GRD_PipeElev, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.FRM_ParallelPipes.SuspendLayout()
		Me.FRM_SizeColor.SuspendLayout()
		Me.FRM_PipeLineSize.SuspendLayout()
		Me.FRM_Color.SuspendLayout()
		Me.FRM_PipeLineColor.SuspendLayout()
		Me.FRM_InitialFlow.SuspendLayout()
		Me.FRM_SpecialCondition.SuspendLayout()
		Me.FRM_Design.SuspendLayout()
		Me.FRM_Display.SuspendLayout()
		Me.FRM_SpecialLoss.SuspendLayout()
		Me.TAB_Sizing.SuspendLayout()
		Me._FRM_TabFolder_6.SuspendLayout()
		Me.FRM_Linking.SuspendLayout()
		Me.FRM_Sizing.SuspendLayout()
		Me.FRM_Cost.SuspendLayout()
		Me.TAB_Notes.SuspendLayout()
		Me._FRM_TabFolder_7.SuspendLayout()
		Me.TAB_Status.SuspendLayout()
		Me._FRM_TabFolder_8.SuspendLayout()
		Me.FRM_Junctions.SuspendLayout()
		Me.SuspendLayout()
		'
		'TXT_TAmb
		'
		Me.TXT_TAmb.AcceptsReturn = True
		Me.TXT_TAmb.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_TAmb.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_TAmb.Enabled = False
		Me.TXT_TAmb.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_TAmb.Location = New System.Drawing.Point(140, 19)
		Me.TXT_TAmb.MaxLength = 0
		Me.TXT_TAmb.Name = "TXT_TAmb"
		Me.TXT_TAmb.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_TAmb.Size = New System.Drawing.Size(77, 21)
		Me.TXT_TAmb.TabIndex = 1
		'
		'LBL_AmbientTemperature
		'
		Me.LBL_AmbientTemperature.BackColor = System.Drawing.Color.Transparent
		Me.LBL_AmbientTemperature.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_AmbientTemperature.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_AmbientTemperature.Location = New System.Drawing.Point(7, 22)
		Me.LBL_AmbientTemperature.Name = "LBL_AmbientTemperature"
		Me.LBL_AmbientTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_AmbientTemperature.Size = New System.Drawing.Size(130, 14)
		Me.LBL_AmbientTemperature.TabIndex = 0
		Me.LBL_AmbientTemperature.Text = "Temperature:"
		'
		'LBL_FluidVelocity_PipeDepth
		'
		Me.LBL_FluidVelocity_PipeDepth.BackColor = System.Drawing.Color.Transparent
		Me.LBL_FluidVelocity_PipeDepth.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_FluidVelocity_PipeDepth.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_FluidVelocity_PipeDepth.Location = New System.Drawing.Point(7, 47)
		Me.LBL_FluidVelocity_PipeDepth.Name = "LBL_FluidVelocity_PipeDepth"
		Me.LBL_FluidVelocity_PipeDepth.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_FluidVelocity_PipeDepth.Size = New System.Drawing.Size(98, 14)
		Me.LBL_FluidVelocity_PipeDepth.TabIndex = 3
		Me.LBL_FluidVelocity_PipeDepth.Text = "Fluid Velocity:"
		'
		'TXT_FluidVelocity_PipeDepth
		'
		Me.TXT_FluidVelocity_PipeDepth.AcceptsReturn = True
		Me.TXT_FluidVelocity_PipeDepth.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_FluidVelocity_PipeDepth.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_FluidVelocity_PipeDepth.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_FluidVelocity_PipeDepth.Location = New System.Drawing.Point(140, 44)
		Me.TXT_FluidVelocity_PipeDepth.MaxLength = 0
		Me.TXT_FluidVelocity_PipeDepth.Name = "TXT_FluidVelocity_PipeDepth"
		Me.TXT_FluidVelocity_PipeDepth.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_FluidVelocity_PipeDepth.Size = New System.Drawing.Size(77, 21)
		Me.TXT_FluidVelocity_PipeDepth.TabIndex = 4
		'
		'BTN_SameAsPrev
		'
		Me.BTN_SameAsPrev.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_SameAsPrev.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_SameAsPrev.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_SameAsPrev.Location = New System.Drawing.Point(388, 59)
		Me.BTN_SameAsPrev.Name = "BTN_SameAsPrev"
		Me.BTN_SameAsPrev.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_SameAsPrev.Size = New System.Drawing.Size(92, 21)
		Me.BTN_SameAsPrev.TabIndex = 12
		Me.BTN_SameAsPrev.Text = "Copy Previous..."
		Me.ToolTip1.SetToolTip(Me.BTN_SameAsPrev, "Copy Data From Previous Pipe")
		Me.BTN_SameAsPrev.UseVisualStyleBackColor = False
		'
		'BTN_SetColors
		'
		Me.BTN_SetColors.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_SetColors.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_SetColors.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_SetColors.Image = My.Resources.Resources.aft16_Color_Mode_Spot_Color
		Me.BTN_SetColors.Location = New System.Drawing.Point(161, 15)
		Me.BTN_SetColors.Name = "BTN_SetColors"
		Me.BTN_SetColors.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_SetColors.Size = New System.Drawing.Size(20, 20)
		Me.BTN_SetColors.TabIndex = 2
		Me.ToolTip1.SetToolTip(Me.BTN_SetColors, "Select Color")
		Me.BTN_SetColors.UseVisualStyleBackColor = False
		'
		'TAB_Specs
		'
		Me.TAB_Specs.Alignment = System.Windows.Forms.TabAlignment.Top
		Me.TAB_Specs.Controls.Add(Me.TAB_PipeModel)
		Me.TAB_Specs.Controls.Add(Me.TAB_FittingsAndLosses)
		Me.TAB_Specs.Controls.Add(Me.TAB_HeatTransfer)
		Me.TAB_Specs.Controls.Add(Me.TAB_FluidProperties)
		Me.TAB_Specs.Controls.Add(Me.TAB_DesignAlerts)
		Me.TAB_Specs.Controls.Add(Me.TAB_Optional)
		Me.TAB_Specs.Controls.Add(Me.TAB_Sizing)
		Me.TAB_Specs.Controls.Add(Me.TAB_Notes)
		Me.TAB_Specs.Controls.Add(Me.TAB_Status)
		Me.TAB_Specs.ImageList = Nothing
		Me.TAB_Specs.Location = New System.Drawing.Point(10, 120)
		Me.TAB_Specs.Name = "TAB_Specs"
		Me.TAB_Specs.SelectedIndex = 5
		Me.TAB_Specs.SelectedTab = Me.TAB_Optional
		Me.TAB_Specs.SelectedTabPage = Me.TAB_PipeModel
		Me.TAB_Specs.ShowTabHeader = DevExpress.Utils.DefaultBoolean.[True]
		Me.TAB_Specs.ShowTabs = True
		Me.TAB_Specs.Size = New System.Drawing.Size(850, 422)
		Me.TAB_Specs.TabIndex = 13
		Me.TAB_Specs.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.TAB_PipeModel, Me.TAB_FittingsAndLosses, Me.TAB_HeatTransfer, Me.TAB_FluidProperties, Me.TAB_DesignAlerts, Me.TAB_Optional, Me.TAB_Sizing, Me.TAB_Notes, Me.TAB_Status})
		Me.TAB_Specs.TabsSpacing = 0
		'
		'TAB_PipeModel
		'
		Me.TAB_PipeModel.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
		Me.TAB_PipeModel.Appearance.PageClient.Options.UseBackColor = True
		Me.TAB_PipeModel.Controls.Add(Me._FRM_TabFolder_0)
		Me.TAB_PipeModel.Name = "TAB_PipeModel"
		Me.TAB_PipeModel.Size = New System.Drawing.Size(848, 397)
		Me.TAB_PipeModel.TabVisible = True
		Me.TAB_PipeModel.Text = "  Pipe Mode&l  "
		'
		'_FRM_TabFolder_0
		'
		Me._FRM_TabFolder_0.BackColor = System.Drawing.SystemColors.Control
		Me._FRM_TabFolder_0.Controls.Add(Me.FRM_Wavespeed)
		Me._FRM_TabFolder_0.Controls.Add(Me.FRM_Size)
		Me._FRM_TabFolder_0.Controls.Add(Me.FRM_Friction)
		Me._FRM_TabFolder_0.Controls.Add(Me.FRM_Length)
		Me._FRM_TabFolder_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._FRM_TabFolder_0.Dock = System.Windows.Forms.DockStyle.Fill
		Me._FRM_TabFolder_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._FRM_TabFolder_0.Location = New System.Drawing.Point(0, 0)
		Me._FRM_TabFolder_0.Name = "_FRM_TabFolder_0"
		Me._FRM_TabFolder_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FRM_TabFolder_0.Size = New System.Drawing.Size(848, 397)
		Me._FRM_TabFolder_0.TabIndex = 0
		Me._FRM_TabFolder_0.Text = "Frame1"
		'
		'FRM_Wavespeed
		'
		Me.FRM_Wavespeed.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Wavespeed.Controls.Add(Me.TXT_RockSoilModRigidity)
		Me.FRM_Wavespeed.Controls.Add(Me.CMB_RockSoilModRigidityUnits)
		Me.FRM_Wavespeed.Controls.Add(Me.LBL_RockSoilModRigidity)
		Me.FRM_Wavespeed.Controls.Add(Me.CMB_RestraintType)
		Me.FRM_Wavespeed.Controls.Add(Me.TXT_C1)
		Me.FRM_Wavespeed.Controls.Add(Me.OPT_Wavespeed_User)
		Me.FRM_Wavespeed.Controls.Add(Me.OPT_Wavespeed_Calculated)
		Me.FRM_Wavespeed.Controls.Add(Me.TXT_Wavespeed)
		Me.FRM_Wavespeed.Controls.Add(Me.CMB_WavespeedUnits)
		Me.FRM_Wavespeed.Controls.Add(Me.LBL_RestraintType)
		Me.FRM_Wavespeed.Controls.Add(Me.LBL_C1)
		Me.FRM_Wavespeed.Controls.Add(Me.LBL_Wavespeed)
		Me.FRM_Wavespeed.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Wavespeed.Location = New System.Drawing.Point(357, 64)
		Me.FRM_Wavespeed.Name = "FRM_Wavespeed"
		Me.FRM_Wavespeed.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_Wavespeed.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_Wavespeed.Size = New System.Drawing.Size(339, 177)
		Me.FRM_Wavespeed.TabIndex = 2
		Me.FRM_Wavespeed.TabStop = False
		Me.FRM_Wavespeed.Text = "Wavespeed"
		'
		'TXT_RockSoilModRigidity
		'
		Me.TXT_RockSoilModRigidity.AcceptsReturn = True
		Me.TXT_RockSoilModRigidity.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_RockSoilModRigidity.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_RockSoilModRigidity.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_RockSoilModRigidity.Location = New System.Drawing.Point(89, 89)
		Me.TXT_RockSoilModRigidity.MaxLength = 0
		Me.TXT_RockSoilModRigidity.Name = "TXT_RockSoilModRigidity"
		Me.TXT_RockSoilModRigidity.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_RockSoilModRigidity.Size = New System.Drawing.Size(78, 21)
		Me.TXT_RockSoilModRigidity.TabIndex = 27
		'
		'CMB_RockSoilModRigidityUnits
		'
		Me.CMB_RockSoilModRigidityUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_RockSoilModRigidityUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_RockSoilModRigidityUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_RockSoilModRigidityUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_RockSoilModRigidityUnits.Location = New System.Drawing.Point(171, 89)
		Me.CMB_RockSoilModRigidityUnits.Name = "CMB_RockSoilModRigidityUnits"
		Me.CMB_RockSoilModRigidityUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_RockSoilModRigidityUnits.Size = New System.Drawing.Size(106, 21)
		Me.CMB_RockSoilModRigidityUnits.TabIndex = 28
		'
		'LBL_RockSoilModRigidity
		'
		Me.LBL_RockSoilModRigidity.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_RockSoilModRigidity.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_RockSoilModRigidity.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_RockSoilModRigidity.Location = New System.Drawing.Point(10, 87)
		Me.LBL_RockSoilModRigidity.Name = "LBL_RockSoilModRigidity"
		Me.LBL_RockSoilModRigidity.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_RockSoilModRigidity.Size = New System.Drawing.Size(76, 27)
		Me.LBL_RockSoilModRigidity.TabIndex = 26
		Me.LBL_RockSoilModRigidity.Text = "Rock Modulus of Rigidity:"
		Me.LBL_RockSoilModRigidity.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'CMB_RestraintType
		'
		Me.CMB_RestraintType.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_RestraintType.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_RestraintType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_RestraintType.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_RestraintType.Location = New System.Drawing.Point(89, 60)
		Me.CMB_RestraintType.Name = "CMB_RestraintType"
		Me.CMB_RestraintType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_RestraintType.Size = New System.Drawing.Size(231, 21)
		Me.CMB_RestraintType.TabIndex = 3
		'
		'TXT_C1
		'
		Me.TXT_C1.AcceptsReturn = True
		Me.TXT_C1.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_C1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_C1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_C1.Location = New System.Drawing.Point(89, 117)
		Me.TXT_C1.MaxLength = 0
		Me.TXT_C1.Name = "TXT_C1"
		Me.TXT_C1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_C1.Size = New System.Drawing.Size(78, 21)
		Me.TXT_C1.TabIndex = 5
		'
		'OPT_Wavespeed_User
		'
		Me.OPT_Wavespeed_User.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_Wavespeed_User.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_Wavespeed_User.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_Wavespeed_User.Location = New System.Drawing.Point(12, 19)
		Me.OPT_Wavespeed_User.Name = "OPT_Wavespeed_User"
		Me.OPT_Wavespeed_User.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_Wavespeed_User.Size = New System.Drawing.Size(227, 17)
		Me.OPT_Wavespeed_User.TabIndex = 0
		Me.OPT_Wavespeed_User.TabStop = True
		Me.OPT_Wavespeed_User.Tag = "0"
		Me.OPT_Wavespeed_User.Text = "User Spe&cified Wavespeed"
		Me.OPT_Wavespeed_User.UseVisualStyleBackColor = False
		'
		'OPT_Wavespeed_Calculated
		'
		Me.OPT_Wavespeed_Calculated.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_Wavespeed_Calculated.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_Wavespeed_Calculated.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_Wavespeed_Calculated.Location = New System.Drawing.Point(12, 37)
		Me.OPT_Wavespeed_Calculated.Name = "OPT_Wavespeed_Calculated"
		Me.OPT_Wavespeed_Calculated.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_Wavespeed_Calculated.Size = New System.Drawing.Size(150, 17)
		Me.OPT_Wavespeed_Calculated.TabIndex = 1
		Me.OPT_Wavespeed_Calculated.TabStop = True
		Me.OPT_Wavespeed_Calculated.Tag = "1"
		Me.OPT_Wavespeed_Calculated.Text = "&Calculated Wavespeed"
		Me.OPT_Wavespeed_Calculated.UseVisualStyleBackColor = False
		'
		'TXT_Wavespeed
		'
		Me.TXT_Wavespeed.AcceptsReturn = True
		Me.TXT_Wavespeed.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_Wavespeed.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_Wavespeed.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_Wavespeed.Location = New System.Drawing.Point(89, 145)
		Me.TXT_Wavespeed.MaxLength = 0
		Me.TXT_Wavespeed.Name = "TXT_Wavespeed"
		Me.TXT_Wavespeed.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_Wavespeed.Size = New System.Drawing.Size(78, 21)
		Me.TXT_Wavespeed.TabIndex = 7
		'
		'CMB_WavespeedUnits
		'
		Me.CMB_WavespeedUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_WavespeedUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_WavespeedUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_WavespeedUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_WavespeedUnits.Location = New System.Drawing.Point(171, 145)
		Me.CMB_WavespeedUnits.Name = "CMB_WavespeedUnits"
		Me.CMB_WavespeedUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_WavespeedUnits.Size = New System.Drawing.Size(106, 21)
		Me.CMB_WavespeedUnits.TabIndex = 8
		'
		'LBL_RestraintType
		'
		Me.LBL_RestraintType.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_RestraintType.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_RestraintType.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_RestraintType.Location = New System.Drawing.Point(10, 62)
		Me.LBL_RestraintType.Name = "LBL_RestraintType"
		Me.LBL_RestraintType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_RestraintType.Size = New System.Drawing.Size(72, 14)
		Me.LBL_RestraintType.TabIndex = 2
		Me.LBL_RestraintType.Text = "Pipe Support:"
		'
		'LBL_C1
		'
		Me.LBL_C1.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_C1.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_C1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_C1.Location = New System.Drawing.Point(45, 121)
		Me.LBL_C1.Name = "LBL_C1"
		Me.LBL_C1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_C1.Size = New System.Drawing.Size(39, 14)
		Me.LBL_C1.TabIndex = 4
		Me.LBL_C1.Text = "c1:"
		Me.LBL_C1.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'LBL_Wavespeed
		'
		Me.LBL_Wavespeed.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_Wavespeed.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Wavespeed.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Wavespeed.Location = New System.Drawing.Point(11, 148)
		Me.LBL_Wavespeed.Name = "LBL_Wavespeed"
		Me.LBL_Wavespeed.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Wavespeed.Size = New System.Drawing.Size(73, 14)
		Me.LBL_Wavespeed.TabIndex = 6
		Me.LBL_Wavespeed.Text = "&Wavespeed:"
		Me.LBL_Wavespeed.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'FRM_Size
		'
		Me.FRM_Size.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Size.Controls.Add(Me.TXT_ModulusElasticity)
		Me.FRM_Size.Controls.Add(Me.CMB_ModulusElasticityUnits)
		Me.FRM_Size.Controls.Add(Me.TXT_WallThickness)
		Me.FRM_Size.Controls.Add(Me.CMB_WallThicknessUnits)
		Me.FRM_Size.Controls.Add(Me.TXT_PoissonRatio)
		Me.FRM_Size.Controls.Add(Me.CHK_Scaling)
		Me.FRM_Size.Controls.Add(Me.TXT_ScalingFactor)
		Me.FRM_Size.Controls.Add(Me.CMB_Material)
		Me.FRM_Size.Controls.Add(Me.CMB_NonCylinder1Units)
		Me.FRM_Size.Controls.Add(Me.TXT_NonCylinder1)
		Me.FRM_Size.Controls.Add(Me.CMB_NonCylinder2Units)
		Me.FRM_Size.Controls.Add(Me.TXT_NonCylinder2)
		Me.FRM_Size.Controls.Add(Me.CMB_Size)
		Me.FRM_Size.Controls.Add(Me.CMB_Type)
		Me.FRM_Size.Controls.Add(Me.CMB_Geometry)
		Me.FRM_Size.Controls.Add(Me.TXT_InnerDiameter)
		Me.FRM_Size.Controls.Add(Me.CMB_InnerDiameterUnits)
		Me.FRM_Size.Controls.Add(Me.LBL_WallThickness)
		Me.FRM_Size.Controls.Add(Me.LBL_ModulusElasticity)
		Me.FRM_Size.Controls.Add(Me.LBL_PoissonRatio)
		Me.FRM_Size.Controls.Add(Me.LBL_Scaling2)
		Me.FRM_Size.Controls.Add(Me.LBL_Material)
		Me.FRM_Size.Controls.Add(Me.LBL_NonCylinder2)
		Me.FRM_Size.Controls.Add(Me.LBL_NonCylinder1)
		Me.FRM_Size.Controls.Add(Me.LBL_Size)
		Me.FRM_Size.Controls.Add(Me.LBL_Type)
		Me.FRM_Size.Controls.Add(Me.LBL_Geometry)
		Me.FRM_Size.Controls.Add(Me.LBL_InnerDiameter)
		Me.FRM_Size.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Size.Location = New System.Drawing.Point(17, 12)
		Me.FRM_Size.Name = "FRM_Size"
		Me.FRM_Size.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_Size.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_Size.Size = New System.Drawing.Size(326, 282)
		Me.FRM_Size.TabIndex = 0
		Me.FRM_Size.TabStop = False
		Me.FRM_Size.Text = "Size"
		'
		'TXT_ModulusElasticity
		'
		Me.TXT_ModulusElasticity.AcceptsReturn = True
		Me.TXT_ModulusElasticity.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_ModulusElasticity.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_ModulusElasticity.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_ModulusElasticity.Location = New System.Drawing.Point(134, 234)
		Me.TXT_ModulusElasticity.MaxLength = 0
		Me.TXT_ModulusElasticity.Name = "TXT_ModulusElasticity"
		Me.TXT_ModulusElasticity.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_ModulusElasticity.Size = New System.Drawing.Size(78, 21)
		Me.TXT_ModulusElasticity.TabIndex = 24
		'
		'CMB_ModulusElasticityUnits
		'
		Me.CMB_ModulusElasticityUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_ModulusElasticityUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_ModulusElasticityUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_ModulusElasticityUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_ModulusElasticityUnits.Location = New System.Drawing.Point(216, 234)
		Me.CMB_ModulusElasticityUnits.Name = "CMB_ModulusElasticityUnits"
		Me.CMB_ModulusElasticityUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_ModulusElasticityUnits.Size = New System.Drawing.Size(95, 21)
		Me.CMB_ModulusElasticityUnits.TabIndex = 25
		'
		'TXT_WallThickness
		'
		Me.TXT_WallThickness.AcceptsReturn = True
		Me.TXT_WallThickness.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_WallThickness.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_WallThickness.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_WallThickness.Location = New System.Drawing.Point(134, 210)
		Me.TXT_WallThickness.MaxLength = 0
		Me.TXT_WallThickness.Name = "TXT_WallThickness"
		Me.TXT_WallThickness.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_WallThickness.Size = New System.Drawing.Size(78, 21)
		Me.TXT_WallThickness.TabIndex = 21
		'
		'CMB_WallThicknessUnits
		'
		Me.CMB_WallThicknessUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_WallThicknessUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_WallThicknessUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_WallThicknessUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_WallThicknessUnits.Location = New System.Drawing.Point(216, 210)
		Me.CMB_WallThicknessUnits.Name = "CMB_WallThicknessUnits"
		Me.CMB_WallThicknessUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_WallThicknessUnits.Size = New System.Drawing.Size(95, 21)
		Me.CMB_WallThicknessUnits.TabIndex = 22
		'
		'TXT_PoissonRatio
		'
		Me.TXT_PoissonRatio.AcceptsReturn = True
		Me.TXT_PoissonRatio.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_PoissonRatio.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_PoissonRatio.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_PoissonRatio.Location = New System.Drawing.Point(134, 257)
		Me.TXT_PoissonRatio.MaxLength = 0
		Me.TXT_PoissonRatio.Name = "TXT_PoissonRatio"
		Me.TXT_PoissonRatio.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_PoissonRatio.Size = New System.Drawing.Size(78, 21)
		Me.TXT_PoissonRatio.TabIndex = 27
		'
		'CHK_Scaling
		'
		Me.CHK_Scaling.BackColor = System.Drawing.SystemColors.Control
		Me.CHK_Scaling.Checked = True
		Me.CHK_Scaling.CheckState = System.Windows.Forms.CheckState.Checked
		Me.CHK_Scaling.Cursor = System.Windows.Forms.Cursors.Default
		Me.CHK_Scaling.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CHK_Scaling.Location = New System.Drawing.Point(16, 186)
		Me.CHK_Scaling.Name = "CHK_Scaling"
		Me.CHK_Scaling.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CHK_Scaling.Size = New System.Drawing.Size(140, 17)
		Me.CHK_Scaling.TabIndex = 17
		Me.CHK_Scaling.Text = "ID Reduction (Scaling):"
		Me.CHK_Scaling.UseVisualStyleBackColor = False
		'
		'TXT_ScalingFactor
		'
		Me.TXT_ScalingFactor.AcceptsReturn = True
		Me.TXT_ScalingFactor.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_ScalingFactor.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_ScalingFactor.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_ScalingFactor.Location = New System.Drawing.Point(162, 184)
		Me.TXT_ScalingFactor.MaxLength = 0
		Me.TXT_ScalingFactor.Name = "TXT_ScalingFactor"
		Me.TXT_ScalingFactor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_ScalingFactor.Size = New System.Drawing.Size(50, 21)
		Me.TXT_ScalingFactor.TabIndex = 18
		'
		'CMB_Material
		'
		Me.CMB_Material.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_Material.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_Material.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_Material.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_Material.Location = New System.Drawing.Point(98, 17)
		Me.CMB_Material.Name = "CMB_Material"
		Me.CMB_Material.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_Material.Size = New System.Drawing.Size(213, 21)
		Me.CMB_Material.Sorted = True
		Me.CMB_Material.TabIndex = 1
		'
		'CMB_NonCylinder1Units
		'
		Me.CMB_NonCylinder1Units.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_NonCylinder1Units.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_NonCylinder1Units.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_NonCylinder1Units.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_NonCylinder1Units.Location = New System.Drawing.Point(216, 137)
		Me.CMB_NonCylinder1Units.Name = "CMB_NonCylinder1Units"
		Me.CMB_NonCylinder1Units.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_NonCylinder1Units.Size = New System.Drawing.Size(95, 21)
		Me.CMB_NonCylinder1Units.TabIndex = 13
		'
		'TXT_NonCylinder1
		'
		Me.TXT_NonCylinder1.AcceptsReturn = True
		Me.TXT_NonCylinder1.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_NonCylinder1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_NonCylinder1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_NonCylinder1.Location = New System.Drawing.Point(134, 137)
		Me.TXT_NonCylinder1.MaxLength = 0
		Me.TXT_NonCylinder1.Name = "TXT_NonCylinder1"
		Me.TXT_NonCylinder1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_NonCylinder1.Size = New System.Drawing.Size(78, 21)
		Me.TXT_NonCylinder1.TabIndex = 12
		'
		'CMB_NonCylinder2Units
		'
		Me.CMB_NonCylinder2Units.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_NonCylinder2Units.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_NonCylinder2Units.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_NonCylinder2Units.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_NonCylinder2Units.Location = New System.Drawing.Point(216, 161)
		Me.CMB_NonCylinder2Units.Name = "CMB_NonCylinder2Units"
		Me.CMB_NonCylinder2Units.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_NonCylinder2Units.Size = New System.Drawing.Size(95, 21)
		Me.CMB_NonCylinder2Units.TabIndex = 16
		'
		'TXT_NonCylinder2
		'
		Me.TXT_NonCylinder2.AcceptsReturn = True
		Me.TXT_NonCylinder2.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_NonCylinder2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_NonCylinder2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_NonCylinder2.Location = New System.Drawing.Point(134, 160)
		Me.TXT_NonCylinder2.MaxLength = 0
		Me.TXT_NonCylinder2.Name = "TXT_NonCylinder2"
		Me.TXT_NonCylinder2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_NonCylinder2.Size = New System.Drawing.Size(78, 21)
		Me.TXT_NonCylinder2.TabIndex = 15
		'
		'CMB_Size
		'
		Me.CMB_Size.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_Size.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_Size.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_Size.Enabled = False
		Me.CMB_Size.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_Size.Location = New System.Drawing.Point(134, 65)
		Me.CMB_Size.Name = "CMB_Size"
		Me.CMB_Size.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_Size.Size = New System.Drawing.Size(177, 21)
		Me.CMB_Size.TabIndex = 5
		'
		'CMB_Type
		'
		Me.CMB_Type.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_Type.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_Type.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_Type.Enabled = False
		Me.CMB_Type.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_Type.Location = New System.Drawing.Point(134, 89)
		Me.CMB_Type.Name = "CMB_Type"
		Me.CMB_Type.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_Type.Size = New System.Drawing.Size(177, 21)
		Me.CMB_Type.TabIndex = 7
		'
		'CMB_Geometry
		'
		Me.CMB_Geometry.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_Geometry.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_Geometry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_Geometry.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_Geometry.Location = New System.Drawing.Point(134, 41)
		Me.CMB_Geometry.Name = "CMB_Geometry"
		Me.CMB_Geometry.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_Geometry.Size = New System.Drawing.Size(177, 21)
		Me.CMB_Geometry.Sorted = True
		Me.CMB_Geometry.TabIndex = 3
		Me.CMB_Geometry.Tag = "-1"
		'
		'TXT_InnerDiameter
		'
		Me.TXT_InnerDiameter.AcceptsReturn = True
		Me.TXT_InnerDiameter.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_InnerDiameter.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_InnerDiameter.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_InnerDiameter.Location = New System.Drawing.Point(134, 113)
		Me.TXT_InnerDiameter.MaxLength = 0
		Me.TXT_InnerDiameter.Name = "TXT_InnerDiameter"
		Me.TXT_InnerDiameter.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_InnerDiameter.Size = New System.Drawing.Size(78, 21)
		Me.TXT_InnerDiameter.TabIndex = 9
		'
		'CMB_InnerDiameterUnits
		'
		Me.CMB_InnerDiameterUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_InnerDiameterUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_InnerDiameterUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_InnerDiameterUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_InnerDiameterUnits.Location = New System.Drawing.Point(216, 113)
		Me.CMB_InnerDiameterUnits.Name = "CMB_InnerDiameterUnits"
		Me.CMB_InnerDiameterUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_InnerDiameterUnits.Size = New System.Drawing.Size(95, 21)
		Me.CMB_InnerDiameterUnits.TabIndex = 10
		'
		'LBL_WallThickness
		'
		Me.LBL_WallThickness.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_WallThickness.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_WallThickness.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_WallThickness.Location = New System.Drawing.Point(16, 214)
		Me.LBL_WallThickness.Name = "LBL_WallThickness"
		Me.LBL_WallThickness.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_WallThickness.Size = New System.Drawing.Size(107, 14)
		Me.LBL_WallThickness.TabIndex = 20
		Me.LBL_WallThickness.Text = "Wall Thic&kness:"
		'
		'LBL_ModulusElasticity
		'
		Me.LBL_ModulusElasticity.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_ModulusElasticity.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_ModulusElasticity.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_ModulusElasticity.Location = New System.Drawing.Point(16, 238)
		Me.LBL_ModulusElasticity.Name = "LBL_ModulusElasticity"
		Me.LBL_ModulusElasticity.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_ModulusElasticity.Size = New System.Drawing.Size(107, 14)
		Me.LBL_ModulusElasticity.TabIndex = 23
		Me.LBL_ModulusElasticity.Text = "Modulu&s of Elasticity:"
		InitializeComponentPart2()
		InitializeComponentPart3()
		InitializeComponentPart4()
		InitializeComponentPart5()
	End Sub
#End Region
End Class
