Partial Class TankForm
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.BTN_Jump = New System.Windows.Forms.Button
		Me.BTN_OK = New System.Windows.Forms.Button
		Me.BTN_Cancel = New System.Windows.Forms.Button
		Me.BTN_Help = New System.Windows.Forms.Button
		Me.TXT_JctNumber = New System.Windows.Forms.TextBox
		Me.FRM_Elevation = New System.Windows.Forms.GroupBox
		Me.CMB_ElevationUnits = New AFTComboBox
		Me.TXT_Elevation = New System.Windows.Forms.TextBox
		Me.LBL_ZeroDepthMessage = New System.Windows.Forms.Label
		Me.LBL_ReadOnly = New System.Windows.Forms.Label
		Me.LBL_SameAs = New System.Windows.Forms.Label
		Me.LBL_JctNumber = New System.Windows.Forms.Label
		Me.LBL_Name = New System.Windows.Forms.Label
		Me.LBL_CustomList = New System.Windows.Forms.Label
		Me.LBL_NeededPipes = New System.Windows.Forms.Label
		Me.mEditGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.mPaste = New System.Windows.Forms.ToolStripMenuItem
		Me.mClear = New System.Windows.Forms.ToolStripMenuItem
		Me.mImport = New System.Windows.Forms.ToolStripMenuItem
		Me.mCopy = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
		Me.mAddTime = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
		Me.mChangeMaxDataPoints = New System.Windows.Forms.ToolStripMenuItem
		Me.CMB_SameAs = New AFTComboBox
		Me.CMB_Name = New AFTComboBox
		Me.CMB_CustomList = New AFTComboBox
		Me.TAB_Status = New RENVEVIATabPage
		Me._FRM_TabFolder_7 = New System.Windows.Forms.Panel
		Me.LST_Undefined = New AFTListBox
		Me.LBL_Undefined = New System.Windows.Forms.Label
		Me.TAB_Notes = New RENVEVIATabPage
		Me._FRM_TabFolder_6 = New System.Windows.Forms.Panel
		Me.TXT_Notes = New System.Windows.Forms.TextBox
		Me.BTN_ClearText = New System.Windows.Forms.Button
		Me.TAB_Sizing = New RENVEVIATabPage
		Me._FRM_TabFolder_5 = New System.Windows.Forms.Panel
		Me.FRM_Sizing = New System.Windows.Forms.GroupBox
		Me.OPT_IncludeCost_All = New System.Windows.Forms.RadioButton
		Me.OPT_IncludeCost_CostReportOnly = New System.Windows.Forms.RadioButton
		Me.OPT_IncludeCost_DoNotInclude = New System.Windows.Forms.RadioButton
		Me.BTN_SetJctCost = New System.Windows.Forms.Button
		Me.LST_CostsInfo = New AFTListBox
		Me.LBL_CostDBDesc = New System.Windows.Forms.Label
		Me.TAB_DesignAlerts = New RENVEVIATabPage
		Me._FRM_DesignAlerts = New System.Windows.Forms.Panel
		Me.Label3 = New System.Windows.Forms.Label
		Me.BTN_DAInvert = New System.Windows.Forms.Button
		Me.BTN_DAAll = New System.Windows.Forms.Button
		Me.BTN_DANone = New System.Windows.Forms.Button
		Me.BTN_DAManager = New System.Windows.Forms.Button
		Me.LST_DesignAlerts = New AFTCheckedListBox
		Me.TAB_Optional = New RENVEVIATabPage
		Me._FRM_TabFolder_4 = New System.Windows.Forms.Panel
		Me.FRM_Display = New System.Windows.Forms.GroupBox
		Me.CHK_DisplayName = New System.Windows.Forms.CheckBox
		Me.CHK_DisplayNumber = New System.Windows.Forms.CheckBox
		Me.FRM_Design = New System.Windows.Forms.GroupBox
		Me.TXT_DesignFactorJct = New System.Windows.Forms.TextBox
		Me.Label12 = New System.Windows.Forms.Label
		Me.FRM_Icon = New System.Windows.Forms.GroupBox
		Me.BTN_ChangeIcon = New System.Windows.Forms.Button
		Me.CMB_IconSize = New AFTComboBox
		Me.CHK_DefaultIconSize = New System.Windows.Forms.CheckBox
		Me.IMG_Icon = New System.Windows.Forms.PictureBox
		Me.LBL_IconSize = New System.Windows.Forms.Label
		Me.TAB_Transient = New RENVEVIATabPage
		Me._FRM_TabFolder_3 = New System.Windows.Forms.Panel
		Me.FRM_TransientData = New System.Windows.Forms.GroupBox
		Me.OPT_AbsoluteTransient_Relative = New System.Windows.Forms.RadioButton
		Me.OPT_AbsoluteTransient_Absolute = New System.Windows.Forms.RadioButton
		Me.TAB_TransientData = New RENVEVIATabControl
		Me.TAB_TransientData_FirstTransient = New RENVEVIATabPage
		Me.FRM_TransientTab_FirstTransient = New System.Windows.Forms.Panel
		Me.BTN_EditTransGrid_FirstTransient = New AFTButtonSplit
		Me.CHK_RepeatTransient_FirstTransient = New System.Windows.Forms.CheckBox
		Me.BTN_ShowGraph_FirstTransient = New System.Windows.Forms.Button
		Me.GRD_TransientData_FirstTransient = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
		Me.TAB_TransientData_SecondTransient = New RENVEVIATabPage
		Me.FRM_TransientTab_SecondTransient = New System.Windows.Forms.Panel
		Me.BTN_EditTransGrid_SecondTransient = New AFTButtonSplit
		Me.BTN_ShowGraph_SecondTransient = New System.Windows.Forms.Button
		Me.CHK_RepeatTransient_SecondTransient = New System.Windows.Forms.CheckBox
		Me.GRD_TransientData_SecondTransient = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
		Me.FRM_Event = New System.Windows.Forms.GroupBox
		Me.OPT_StartTransient_DualSequential = New System.Windows.Forms.RadioButton
		Me.OPT_StartTransient_Single = New System.Windows.Forms.RadioButton
		Me.OPT_StartTransient_Time = New System.Windows.Forms.RadioButton
		Me.OPT_StartTransient_DualCyclic = New System.Windows.Forms.RadioButton
		Me.TAB_Event = New RENVEVIATabControl
		Me.TAB_Event_FirstEvent = New RENVEVIATabPage
		Me.FRM_EventTab_FirstEvent = New System.Windows.Forms.Panel
		Me.CMB_EventOperator_FirstEvent = New AFTComboBox
		Me.CMB_EventSecondObject_FirstEvent = New AFTComboBox
		Me.CMB_EventSecondLocation_FirstEvent = New AFTComboBox
		Me.CMB_EventFirstObject_FirstEvent = New AFTComboBox
		Me.CMB_EventFirstLocation_FirstEvent = New AFTComboBox
		Me.TXT_EventValue_FirstEvent = New System.Windows.Forms.TextBox
		Me.CMB_EventValueUnits_FirstEvent = New AFTComboBox
		Me.CMB_EventParameter_FirstEvent = New AFTComboBox
		Me.LBL_Operator_FirstEvent = New System.Windows.Forms.Label
		Me.LBL_EventSecondObject_FirstEvent = New System.Windows.Forms.Label
		Me.LBL_EventFirstObject_FirstEvent = New System.Windows.Forms.Label
		Me.LBL_EventValue_FirstEvent = New System.Windows.Forms.Label
		Me.LBL_EventParameter_FirstEvent = New System.Windows.Forms.Label
		Me.TAB_Event_SecondEvent = New RENVEVIATabPage
		Me.FRM_EventTab_SecondEvent = New System.Windows.Forms.Panel
		Me.CMB_EventParameter_SecondEvent = New AFTComboBox
		Me.CMB_EventValueUnits_SecondEvent = New AFTComboBox
		Me.TXT_EventValue_SecondEvent = New System.Windows.Forms.TextBox
		Me.CMB_EventFirstLocation_SecondEvent = New AFTComboBox
		Me.CMB_EventFirstObject_SecondEvent = New AFTComboBox
		Me.CMB_EventSecondLocation_SecondEvent = New AFTComboBox
		Me.CMB_EventSecondObject_SecondEvent = New AFTComboBox
		Me.CMB_EventOperator_SecondEvent = New AFTComboBox
		Me.LBL_EventParameter_SecondEvent = New System.Windows.Forms.Label
		Me.LBL_EventValue_SecondEvent = New System.Windows.Forms.Label
		Me.LBL_EventFirstObject_SecondEvent = New System.Windows.Forms.Label
		Me.LBL_EventSecondObject_SecondEvent = New System.Windows.Forms.Label
		Me.LBL_Operator_SecondEvent = New System.Windows.Forms.Label
		Me.FRM_ApplyTransient = New System.Windows.Forms.GroupBox
		Me.OPT_ApplyTransient_Ignore = New System.Windows.Forms.RadioButton
		Me.OPT_ApplyTransient_None = New System.Windows.Forms.RadioButton
		Me.CMB_TransientModel = New AFTComboBox
		Me.LBL_TransientType = New System.Windows.Forms.Label
		Me.TAB_PipeDepthAndLossCoefficiencts = New RENVEVIATabPage
		Me._FRM_TabFolder_2 = New System.Windows.Forms.Panel
		Me.FRM_DepthType = New System.Windows.Forms.GroupBox
		Me.OPT_TableTab_DepthType_Depth = New System.Windows.Forms.RadioButton
		Me.OPT_TableTab_DepthType_Elevation = New System.Windows.Forms.RadioButton
		Me.BTN_DepthDefault = New System.Windows.Forms.Button
		Me.LBL_PipeDepthUnits = New System.Windows.Forms.Label
		Me.CMB_PipeDepthUnits = New AFTComboBox
		Me.FRM_VariableTankDiagram = New System.Windows.Forms.Panel
		Me.LBL_TankDiagramBottom = New System.Windows.Forms.Label
		Me.LBL_TankVolume = New System.Windows.Forms.Label
		Me.LBL_TankLevel = New System.Windows.Forms.Label
		Me.IMG_VariableTankAreaDiagram = New System.Windows.Forms.PictureBox
		Me.FRM_TankGeometry = New System.Windows.Forms.GroupBox
		Me.LBL_VariableTankArea_Units_Caption = New System.Windows.Forms.Label
		Me.BTN_EditAreaGrid = New AFTButtonSplit
		Me.LBL_TankVolumeUnits = New System.Windows.Forms.Label
		Me.CMB_TankVolumeUnits = New AFTComboBox
		Me.GRD_TankVolume = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
		Me.BTN_MakePipesSame = New System.Windows.Forms.Button
		Me.GRD_PipeData = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
		Me.TAB_ReservoirModel = New RENVEVIATabPage
		Me._FRM_TabFolder_0 = New System.Windows.Forms.Panel
		Me.CHK_SamePipeElev = New System.Windows.Forms.CheckBox
		Me.LBL_ReferenceElev = New System.Windows.Forms.Label
		Me.FRM_ReservoirData = New System.Windows.Forms.Panel
		Me.TXT_LiquidTemperature = New System.Windows.Forms.TextBox
		Me.CMB_LiquidTemperatureUnits = New AFTComboBox
		Me.TXT_LiquidDensity = New System.Windows.Forms.TextBox
		Me.CMB_LiquidDensityUnits = New AFTComboBox
		Me.LBL_LiquidTemperature = New System.Windows.Forms.Label
		Me.LBL_LiquidDensity = New System.Windows.Forms.Label
		Me.FRM_LiquidSurfaceBasis = New System.Windows.Forms.Panel
		Me.OPT_LiquidSurfaceType_HeightFromBottom = New System.Windows.Forms.RadioButton
		Me.OPT_LiquidSurfaceType_Absolute = New System.Windows.Forms.RadioButton
		Me.FRM_TankArea = New System.Windows.Forms.Panel
		Me.BTN_VariableTankArea = New System.Windows.Forms.Button
		Me.CMB_TankAreaUnits = New AFTComboBox
		Me.LBL_CrossSection = New System.Windows.Forms.Label
		Me.TXT_TankArea = New System.Windows.Forms.TextBox
		Me.OPT_TankArea_Constant = New System.Windows.Forms.RadioButton
		Me.OPT_TankArea_Variable = New System.Windows.Forms.RadioButton
		Me.CHK_UpdateDensity = New System.Windows.Forms.CheckBox
		Me.FRM_PipeLocationBasis = New System.Windows.Forms.Panel
		Me.OPT_DepthType_Depth = New System.Windows.Forms.RadioButton
		Me.OPT_DepthType_Elevation = New System.Windows.Forms.RadioButton
		Me.TXT_TankBottom = New System.Windows.Forms.TextBox
		Me.CMB_TankBottomUnits = New AFTComboBox
		Me.LBL_TankHeight = New System.Windows.Forms.Label
		Me.FRM_Polytropic = New System.Windows.Forms.GroupBox
		Me.TXT_SurfacePressure = New System.Windows.Forms.TextBox
		Me.CMB_MinPressureUnits = New AFTComboBox
		Me.CMB_SurfacePressureUnits = New AFTComboBox
		Me.TXT_MinPressure = New System.Windows.Forms.TextBox
		Me.CHK_MinPressure = New System.Windows.Forms.CheckBox
		Me.CMB_MaxPressureUnits = New AFTComboBox
		Me.TXT_MaxPressure = New System.Windows.Forms.TextBox
		Me.CHK_MaxPressure = New System.Windows.Forms.CheckBox
		Me.TXT_Polytropic = New System.Windows.Forms.TextBox
		Me.LBL_Polytropic = New System.Windows.Forms.Label
		Me.LBL_SurfacePressure = New System.Windows.Forms.Label
		Me.FRM_ReservoirModel = New System.Windows.Forms.GroupBox
		Me.OPT_ReservoirModel_FiniteClosed = New System.Windows.Forms.RadioButton
		Me.OPT_ReservoirModel_FiniteOpen = New System.Windows.Forms.RadioButton
		Me.OPT_ReservoirModel_InfiniteReservoir = New System.Windows.Forms.RadioButton
		Me.FRM_InitialState = New System.Windows.Forms.GroupBox
		Me.CHK_KnownInitial_SurfacePressure = New System.Windows.Forms.CheckBox
		Me.CHK_KnownInitial_LiquidSurfaceLevel = New System.Windows.Forms.CheckBox
		Me.LBL_TankBottom = New System.Windows.Forms.Label
		Me.CHK_BalanceReservoirEnergy = New System.Windows.Forms.CheckBox
		Me.LBL_LiquidElevation = New System.Windows.Forms.Label
		Me.FRM_PipeDepth = New System.Windows.Forms.Panel
		Me.BTN_PipeDetails = New System.Windows.Forms.Button
		Me.TXT_PipeDepth = New System.Windows.Forms.TextBox
		Me.CMB_DepthUnits = New AFTComboBox
		Me.FRM_LiquidElevation = New System.Windows.Forms.Panel
		Me.CMB_LiquidElevationUnits = New AFTComboBox
		Me.TXT_LiquidElevation = New System.Windows.Forms.TextBox
		Me.FRM_TankHeight = New System.Windows.Forms.Panel
		Me.TXT_TankHeight = New System.Windows.Forms.TextBox
		Me.CMB_TankHeightUnits = New AFTComboBox
		Me.IMG_ReservoirDiagram = New System.Windows.Forms.PictureBox
		Me.TAB_TankModel = New RENVEVIATabPage
		Me._FRM_TabFolder_1 = New System.Windows.Forms.Panel
		Me.PNL_xStreamTank = New System.Windows.Forms.Panel
		Me.FRM_xStream_InitialConditions = New System.Windows.Forms.GroupBox
		Me.OPT_HeatType_Enthalpy = New System.Windows.Forms.RadioButton
		Me.OPT_HeatType_Temperature = New System.Windows.Forms.RadioButton
		Me.FRM_xStream_FiniteTankParams = New System.Windows.Forms.GroupBox
		Me.FRM_xStream_Thermodynamics = New System.Windows.Forms.GroupBox
		Me.OPT_xStream_Isothermal = New System.Windows.Forms.RadioButton
		Me.OPT_xStream_Adiabatic = New System.Windows.Forms.RadioButton
		Me.PNL_Volume = New System.Windows.Forms.Panel
		Me.CMB_TankConstantVolumeUnits = New AFTComboBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.TXT_TankVolume = New System.Windows.Forms.TextBox
		Me.FRM_xStream_TankModel = New System.Windows.Forms.GroupBox
		Me.CHK_BalanceTankConcentration = New System.Windows.Forms.CheckBox
		Me.FRM_TankConditions = New System.Windows.Forms.GroupBox
		Me.CMB_TankPressureUnits = New AFTComboBox
		Me.TXT_TankPressure = New System.Windows.Forms.TextBox
		Me.TXT_TankTemperature = New System.Windows.Forms.TextBox
		Me.CMB_TankTemperatureUnits = New AFTComboBox
		Me.CMB_TankFluid = New AFTComboBox
		Me.LBL_TankPressure = New System.Windows.Forms.Label
		Me.LBL_TankTemperature = New System.Windows.Forms.Label
		Me.LBL_TankFluid = New System.Windows.Forms.Label
		Me.CHK_BalanceTankEnergy = New System.Windows.Forms.CheckBox
		Me.TAB_Specs = New RENVEVIATabControl
		Me.FRM_Elevation.SuspendLayout()
		Me.mEditGrid.SuspendLayout()
		Me.TAB_Status.SuspendLayout()
		Me._FRM_TabFolder_7.SuspendLayout()
		Me.TAB_Notes.SuspendLayout()
		Me._FRM_TabFolder_6.SuspendLayout()
		Me.TAB_Sizing.SuspendLayout()
		Me._FRM_TabFolder_5.SuspendLayout()
		Me.FRM_Sizing.SuspendLayout()
		Me.TAB_DesignAlerts.SuspendLayout()
		Me._FRM_DesignAlerts.SuspendLayout()
		Me.TAB_Optional.SuspendLayout()
		Me._FRM_TabFolder_4.SuspendLayout()
		Me.FRM_Display.SuspendLayout()
		Me.FRM_Design.SuspendLayout()
		Me.FRM_Icon.SuspendLayout()
		CType(Me.IMG_Icon, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TAB_Transient.SuspendLayout()
		Me._FRM_TabFolder_3.SuspendLayout()
		Me.FRM_TransientData.SuspendLayout()
		CType(Me.TAB_TransientData, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TAB_TransientData.SuspendLayout()
		Me.TAB_TransientData_FirstTransient.SuspendLayout()
		Me.FRM_TransientTab_FirstTransient.SuspendLayout()
		CType(Me.GRD_TransientData_FirstTransient, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TAB_TransientData_SecondTransient.SuspendLayout()
		Me.FRM_TransientTab_SecondTransient.SuspendLayout()
		CType(Me.GRD_TransientData_SecondTransient, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.FRM_Event.SuspendLayout()
		CType(Me.TAB_Event, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TAB_Event.SuspendLayout()
		Me.TAB_Event_FirstEvent.SuspendLayout()
		Me.FRM_EventTab_FirstEvent.SuspendLayout()
		Me.TAB_Event_SecondEvent.SuspendLayout()
		Me.FRM_EventTab_SecondEvent.SuspendLayout()
		Me.FRM_ApplyTransient.SuspendLayout()
		Me.TAB_PipeDepthAndLossCoefficiencts.SuspendLayout()
		Me._FRM_TabFolder_2.SuspendLayout()
		Me.FRM_DepthType.SuspendLayout()
		Me.FRM_VariableTankDiagram.SuspendLayout()
		CType(Me.IMG_VariableTankAreaDiagram, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.FRM_TankGeometry.SuspendLayout()
		CType(Me.GRD_TankVolume, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.GRD_PipeData, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TAB_ReservoirModel.SuspendLayout()
		Me._FRM_TabFolder_0.SuspendLayout()
		Me.FRM_ReservoirData.SuspendLayout()
		Me.FRM_LiquidSurfaceBasis.SuspendLayout()
		Me.FRM_TankArea.SuspendLayout()
		Me.FRM_PipeLocationBasis.SuspendLayout()
		Me.FRM_Polytropic.SuspendLayout()
		Me.FRM_ReservoirModel.SuspendLayout()
		Me.FRM_InitialState.SuspendLayout()
		Me.FRM_PipeDepth.SuspendLayout()
		Me.FRM_LiquidElevation.SuspendLayout()
		Me.FRM_TankHeight.SuspendLayout()
		CType(Me.IMG_ReservoirDiagram, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TAB_TankModel.SuspendLayout()
		Me._FRM_TabFolder_1.SuspendLayout()
		Me.PNL_xStreamTank.SuspendLayout()
		Me.FRM_xStream_InitialConditions.SuspendLayout()
		Me.FRM_xStream_FiniteTankParams.SuspendLayout()
		Me.FRM_xStream_Thermodynamics.SuspendLayout()
		Me.PNL_Volume.SuspendLayout()
		Me.FRM_TankConditions.SuspendLayout()
		CType(Me.TAB_Specs, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TAB_Specs.SuspendLayout()
		Me.SuspendLayout()
		'
		'BTN_Jump
		'
		Me.BTN_Jump.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_Jump.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_Jump.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_Jump.Image = My.Resources.Resources.aft16_object_rotate_right
		Me.BTN_Jump.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.BTN_Jump.Location = New System.Drawing.Point(649, 62)
		Me.BTN_Jump.Name = "BTN_Jump"
		Me.BTN_Jump.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_Jump.Size = New System.Drawing.Size(85, 27)
		Me.BTN_Jump.TabIndex = 2
		Me.BTN_Jump.Text = "     &Jump..."
		Me.BTN_Jump.UseVisualStyleBackColor = False
		'
		'BTN_OK
		'
		Me.BTN_OK.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_OK.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_OK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_OK.Image = My.Resources.Resources.aft16_check
		Me.BTN_OK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.BTN_OK.Location = New System.Drawing.Point(649, 6)
		Me.BTN_OK.Name = "BTN_OK"
		Me.BTN_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_OK.Size = New System.Drawing.Size(85, 27)
		Me.BTN_OK.TabIndex = 0
		Me.BTN_OK.Text = "&OK"
		Me.BTN_OK.UseVisualStyleBackColor = False
		'
		'BTN_Cancel
		'
		Me.BTN_Cancel.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_Cancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.BTN_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_Cancel.Image = My.Resources.Resources.aft16_db_cancel_2
		Me.BTN_Cancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.BTN_Cancel.Location = New System.Drawing.Point(649, 34)
		Me.BTN_Cancel.Name = "BTN_Cancel"
		Me.BTN_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_Cancel.Size = New System.Drawing.Size(85, 27)
		Me.BTN_Cancel.TabIndex = 1
		Me.BTN_Cancel.Text = "     Cancel"
		Me.BTN_Cancel.UseVisualStyleBackColor = False
		'
		'BTN_Help
		'
		Me.BTN_Help.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_Help.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_Help.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_Help.Image = My.Resources.Resources.aft16_Help
		Me.BTN_Help.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.BTN_Help.Location = New System.Drawing.Point(649, 90)
		Me.BTN_Help.Name = "BTN_Help"
		Me.BTN_Help.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_Help.Size = New System.Drawing.Size(85, 27)
		Me.BTN_Help.TabIndex = 3
		Me.BTN_Help.Text = "&Help"
		Me.BTN_Help.UseVisualStyleBackColor = False
		'
		'TXT_JctNumber
		'
		Me.TXT_JctNumber.AcceptsReturn = True
		Me.TXT_JctNumber.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_JctNumber.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_JctNumber.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_JctNumber.Location = New System.Drawing.Point(128, 12)
		Me.TXT_JctNumber.MaxLength = 0
		Me.TXT_JctNumber.Name = "TXT_JctNumber"
		Me.TXT_JctNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_JctNumber.Size = New System.Drawing.Size(65, 20)
		Me.TXT_JctNumber.TabIndex = 5
		'
		'FRM_Elevation
		'
		Me.FRM_Elevation.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Elevation.Controls.Add(Me.CMB_ElevationUnits)
		Me.FRM_Elevation.Controls.Add(Me.TXT_Elevation)
		Me.FRM_Elevation.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Elevation.Location = New System.Drawing.Point(355, 57)
		Me.FRM_Elevation.Name = "FRM_Elevation"
		Me.FRM_Elevation.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_Elevation.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_Elevation.Size = New System.Drawing.Size(187, 47)
		Me.FRM_Elevation.TabIndex = 15
		Me.FRM_Elevation.TabStop = False
		Me.FRM_Elevation.Text = "Ele&vation"
		'
		'CMB_ElevationUnits
		'
		Me.CMB_ElevationUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_ElevationUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_ElevationUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_ElevationUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_ElevationUnits.Location = New System.Drawing.Point(79, 19)
		Me.CMB_ElevationUnits.Name = "CMB_ElevationUnits"
		Me.CMB_ElevationUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_ElevationUnits.Size = New System.Drawing.Size(91, 21)
		Me.CMB_ElevationUnits.TabIndex = 1
		'
		'TXT_Elevation
		'
		Me.TXT_Elevation.AcceptsReturn = True
		Me.TXT_Elevation.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_Elevation.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_Elevation.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_Elevation.Location = New System.Drawing.Point(12, 19)
		Me.TXT_Elevation.MaxLength = 0
		Me.TXT_Elevation.Name = "TXT_Elevation"
		Me.TXT_Elevation.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_Elevation.Size = New System.Drawing.Size(63, 20)
		Me.TXT_Elevation.TabIndex = 0
		'
		'LBL_ZeroDepthMessage
		'
		Me.LBL_ZeroDepthMessage.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_ZeroDepthMessage.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_ZeroDepthMessage.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.LBL_ZeroDepthMessage.Location = New System.Drawing.Point(353, 28)
		Me.LBL_ZeroDepthMessage.Name = "LBL_ZeroDepthMessage"
		Me.LBL_ZeroDepthMessage.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_ZeroDepthMessage.Size = New System.Drawing.Size(205, 29)
		Me.LBL_ZeroDepthMessage.TabIndex = 14
		Me.LBL_ZeroDepthMessage.Text = "Note: All pipes are currently specified as zero depth"
		'
		'LBL_ReadOnly
		'
		Me.LBL_ReadOnly.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_ReadOnly.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_ReadOnly.ForeColor = System.Drawing.Color.Red
		Me.LBL_ReadOnly.Location = New System.Drawing.Point(252, 6)
		Me.LBL_ReadOnly.Name = "LBL_ReadOnly"
		Me.LBL_ReadOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_ReadOnly.Size = New System.Drawing.Size(86, 27)
		Me.LBL_ReadOnly.TabIndex = 6
		Me.LBL_ReadOnly.Text = "READ-ONLY INFORMATION"
		Me.LBL_ReadOnly.Visible = False
		'
		'LBL_SameAs
		'
		Me.LBL_SameAs.AutoSize = True
		Me.LBL_SameAs.BackColor = System.Drawing.Color.Transparent
		Me.LBL_SameAs.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_SameAs.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_SameAs.Location = New System.Drawing.Point(19, 85)
		Me.LBL_SameAs.Name = "LBL_SameAs"
		Me.LBL_SameAs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_SameAs.Size = New System.Drawing.Size(109, 13)
		Me.LBL_SameAs.TabIndex = 11
		Me.LBL_SameAs.Text = "Copy Data From J&ct..."
		'
		'LBL_JctNumber
		'
		Me.LBL_JctNumber.AutoSize = True
		Me.LBL_JctNumber.BackColor = System.Drawing.Color.Transparent
		Me.LBL_JctNumber.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_JctNumber.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_JctNumber.Location = New System.Drawing.Point(19, 16)
		Me.LBL_JctNumber.Name = "LBL_JctNumber"
		Me.LBL_JctNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_JctNumber.Size = New System.Drawing.Size(47, 13)
		Me.LBL_JctNumber.TabIndex = 4
		Me.LBL_JctNumber.Text = "Num&ber:"
		Me.LBL_JctNumber.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'LBL_Name
		'
		Me.LBL_Name.AutoSize = True
		Me.LBL_Name.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Name.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Name.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Name.Location = New System.Drawing.Point(19, 39)
		Me.LBL_Name.Name = "LBL_Name"
		Me.LBL_Name.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Name.Size = New System.Drawing.Size(38, 13)
		Me.LBL_Name.TabIndex = 7
		Me.LBL_Name.Text = "Na&me:"
		'
		'LBL_CustomList
		'
		Me.LBL_CustomList.AutoSize = True
		Me.LBL_CustomList.BackColor = System.Drawing.Color.Transparent
		Me.LBL_CustomList.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_CustomList.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_CustomList.Location = New System.Drawing.Point(19, 64)
		Me.LBL_CustomList.Name = "LBL_CustomList"
		Me.LBL_CustomList.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_CustomList.Size = New System.Drawing.Size(75, 13)
		Me.LBL_CustomList.TabIndex = 9
		Me.LBL_CustomList.Text = "D&atabase List:"
		'
		'LBL_NeededPipes
		'
		Me.LBL_NeededPipes.AutoSize = True
		Me.LBL_NeededPipes.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_NeededPipes.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LBL_NeededPipes.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_NeededPipes.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_NeededPipes.Location = New System.Drawing.Point(355, 9)
		Me.LBL_NeededPipes.Name = "LBL_NeededPipes"
		Me.LBL_NeededPipes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_NeededPipes.Size = New System.Drawing.Size(196, 15)
		Me.LBL_NeededPipes.TabIndex = 13
		Me.LBL_NeededPipes.Text = "At least one connecting pipe is needed."
		Me.LBL_NeededPipes.Visible = False
		'
		'mEditGrid
		'
		Me.mEditGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mPaste, Me.mClear, Me.mImport, Me.mCopy, Me.ToolStripSeparator1, Me.mAddTime, Me.ToolStripSeparator2, Me.mChangeMaxDataPoints})
		Me.mEditGrid.Name = "ContextMenuStrip1"
		Me.mEditGrid.Size = New System.Drawing.Size(292, 148)
		'
		'mPaste
		'
		Me.mPaste.Image = My.Resources.Resources.aft16_Paste
		Me.mPaste.Name = "mPaste"
		Me.mPaste.Size = New System.Drawing.Size(291, 22)
		Me.mPaste.Text = "&Paste"
		'
		'mClear
		'
		Me.mClear.Image = My.Resources.Resources.aft16_Eraser_2
		Me.mClear.Name = "mClear"
		Me.mClear.Size = New System.Drawing.Size(291, 22)
		Me.mClear.Text = "Clear All Data"
		'
		'mImport
		'
		Me.mImport.Name = "mImport"
		Me.mImport.Size = New System.Drawing.Size(291, 22)
		Me.mImport.Text = "Import From File..."
		'
		'mCopy
		'
		Me.mCopy.Image = My.Resources.Resources.aft16_Copy
		Me.mCopy.Name = "mCopy"
		Me.mCopy.Size = New System.Drawing.Size(291, 22)
		Me.mCopy.Text = "C&opy to Clipboard"
		'
		'ToolStripSeparator1
		'
		Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
		Me.ToolStripSeparator1.Size = New System.Drawing.Size(288, 6)
		'
		'mAddTime
		'
		Me.mAddTime.Name = "mAddTime"
		Me.mAddTime.Size = New System.Drawing.Size(291, 22)
		Me.mAddTime.Text = "Add Time Offset"
		'
		'ToolStripSeparator2
		'
		Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
		Me.ToolStripSeparator2.Size = New System.Drawing.Size(288, 6)
		'
		'mChangeMaxDataPoints
		'
		Me.mChangeMaxDataPoints.Name = "mChangeMaxDataPoints"
		Me.mChangeMaxDataPoints.Size = New System.Drawing.Size(291, 22)
		Me.mChangeMaxDataPoints.Text = "Change Maximum Allowed Data Points..."
		'
		'CMB_SameAs
		'
		Me.CMB_SameAs.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_SameAs.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_SameAs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_SameAs.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_SameAs.Location = New System.Drawing.Point(128, 82)
		Me.CMB_SameAs.Name = "CMB_SameAs"
		Me.CMB_SameAs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_SameAs.Size = New System.Drawing.Size(220, 21)
		Me.CMB_SameAs.TabIndex = 12
		'
		'CMB_Name
		'
		Me.CMB_Name.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_Name.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_Name.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_Name.Location = New System.Drawing.Point(128, 35)
		Me.CMB_Name.Name = "CMB_Name"
		Me.CMB_Name.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_Name.Size = New System.Drawing.Size(220, 21)
		Me.CMB_Name.Sorted = True
		Me.CMB_Name.TabIndex = 8
		'
		'CMB_CustomList
		'
		Me.CMB_CustomList.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_CustomList.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_CustomList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_CustomList.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_CustomList.Location = New System.Drawing.Point(128, 58)
		Me.CMB_CustomList.Name = "CMB_CustomList"
		Me.CMB_CustomList.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_CustomList.Size = New System.Drawing.Size(220, 21)
		Me.CMB_CustomList.Sorted = True
		Me.CMB_CustomList.TabIndex = 10
		'
		'TAB_Status
		'
		Me.TAB_Status.AllowDrop = True
		Me.TAB_Status.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
		Me.TAB_Status.Appearance.PageClient.Options.UseBackColor = True
		Me.TAB_Status.Controls.Add(Me._FRM_TabFolder_7)
		Me.TAB_Status.Name = "TAB_Status"
		Me.TAB_Status.Size = New System.Drawing.Size(724, 450)
		Me.TAB_Status.TabVisible = True
		Me.TAB_Status.Text = "S&tatus"
		'
		'_FRM_TabFolder_7
		'
		Me._FRM_TabFolder_7.BackColor = System.Drawing.SystemColors.Control
		Me._FRM_TabFolder_7.Controls.Add(Me.LST_Undefined)
		Me._FRM_TabFolder_7.Controls.Add(Me.LBL_Undefined)
		Me._FRM_TabFolder_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._FRM_TabFolder_7.Dock = System.Windows.Forms.DockStyle.Fill
		Me._FRM_TabFolder_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me._FRM_TabFolder_7.Location = New System.Drawing.Point(0, 0)
		Me._FRM_TabFolder_7.Name = "_FRM_TabFolder_7"
		Me._FRM_TabFolder_7.Padding = New System.Windows.Forms.Padding(20, 37, 20, 19)
		Me._FRM_TabFolder_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FRM_TabFolder_7.Size = New System.Drawing.Size(724, 450)
		Me._FRM_TabFolder_7.TabIndex = 0
		Me._FRM_TabFolder_7.Text = "Frame1"
		'
		'LST_Undefined
		'
		Me.LST_Undefined.BackColor = System.Drawing.SystemColors.Window
		Me.LST_Undefined.Cursor = System.Windows.Forms.Cursors.Default
		Me.LST_Undefined.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LST_Undefined.Location = New System.Drawing.Point(20, 36)
		Me.LST_Undefined.Name = "LST_Undefined"
		Me.LST_Undefined.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LST_Undefined.SelectedIndexLast = 0
		Me.LST_Undefined.Size = New System.Drawing.Size(682, 368)
		Me.LST_Undefined.TabIndex = 1
		'
		'LBL_Undefined
		'
		Me.LBL_Undefined.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_Undefined.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Undefined.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Undefined.Location = New System.Drawing.Point(17, 17)
		Me.LBL_Undefined.Name = "LBL_Undefined"
		Me.LBL_Undefined.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Undefined.Size = New System.Drawing.Size(208, 13)
		Me.LBL_Undefined.TabIndex = 0
		Me.LBL_Undefined.Text = "Undefined Items:"
		'
		'TAB_Notes
		'
		Me.TAB_Notes.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
		Me.TAB_Notes.Appearance.PageClient.Options.UseBackColor = True
		Me.TAB_Notes.Controls.Add(Me._FRM_TabFolder_6)
		Me.TAB_Notes.Name = "TAB_Notes"
		Me.TAB_Notes.Size = New System.Drawing.Size(724, 450)
		Me.TAB_Notes.TabVisible = True
		Me.TAB_Notes.Text = "&Notes"
		'
		'_FRM_TabFolder_6
		'
		Me._FRM_TabFolder_6.BackColor = System.Drawing.SystemColors.Control
		Me._FRM_TabFolder_6.Controls.Add(Me.TXT_Notes)
		Me._FRM_TabFolder_6.Controls.Add(Me.BTN_ClearText)
		Me._FRM_TabFolder_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._FRM_TabFolder_6.Dock = System.Windows.Forms.DockStyle.Fill
		Me._FRM_TabFolder_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me._FRM_TabFolder_6.Location = New System.Drawing.Point(0, 0)
		Me._FRM_TabFolder_6.Name = "_FRM_TabFolder_6"
		Me._FRM_TabFolder_6.Padding = New System.Windows.Forms.Padding(20, 19, 20, 56)
		Me._FRM_TabFolder_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FRM_TabFolder_6.Size = New System.Drawing.Size(724, 450)
		Me._FRM_TabFolder_6.TabIndex = 0
		Me._FRM_TabFolder_6.Text = "Frame1"
		'
		'TXT_Notes
		'
		Me.TXT_Notes.AcceptsReturn = True
		Me.TXT_Notes.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_Notes.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_Notes.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_Notes.Location = New System.Drawing.Point(20, 27)
		Me.TXT_Notes.MaxLength = 0
		Me.TXT_Notes.Multiline = True
		Me.TXT_Notes.Name = "TXT_Notes"
		Me.TXT_Notes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_Notes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.TXT_Notes.Size = New System.Drawing.Size(682, 382)
		Me.TXT_Notes.TabIndex = 0
		'
		'BTN_ClearText
		'
		Me.BTN_ClearText.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_ClearText.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_ClearText.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_ClearText.Location = New System.Drawing.Point(313, 415)
		Me.BTN_ClearText.Name = "BTN_ClearText"
		Me.BTN_ClearText.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_ClearText.Size = New System.Drawing.Size(105, 21)
		Me.BTN_ClearText.TabIndex = 1
		Me.BTN_ClearText.Text = "Clear Te&xt"
		Me.BTN_ClearText.UseVisualStyleBackColor = False
		'
		'TAB_Sizing
		'
		Me.TAB_Sizing.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
		Me.TAB_Sizing.Appearance.PageClient.Options.UseBackColor = True
		Me.TAB_Sizing.Controls.Add(Me._FRM_TabFolder_5)
		Me.TAB_Sizing.Name = "TAB_Sizing"
		Me.TAB_Sizing.Size = New System.Drawing.Size(724, 450)
		Me.TAB_Sizing.TabVisible = True
		Me.TAB_Sizing.Text = "Si&zing"
		'
		'_FRM_TabFolder_5
		'
		Me._FRM_TabFolder_5.BackColor = System.Drawing.SystemColors.Control
		Me._FRM_TabFolder_5.Controls.Add(Me.FRM_Sizing)
		Me._FRM_TabFolder_5.Controls.Add(Me.BTN_SetJctCost)
		Me._FRM_TabFolder_5.Controls.Add(Me.LST_CostsInfo)
		Me._FRM_TabFolder_5.Controls.Add(Me.LBL_CostDBDesc)
		Me._FRM_TabFolder_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._FRM_TabFolder_5.Dock = System.Windows.Forms.DockStyle.Fill
		Me._FRM_TabFolder_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me._FRM_TabFolder_5.Location = New System.Drawing.Point(0, 0)
		Me._FRM_TabFolder_5.Name = "_FRM_TabFolder_5"
		Me._FRM_TabFolder_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FRM_TabFolder_5.Size = New System.Drawing.Size(724, 450)
		Me._FRM_TabFolder_5.TabIndex = 0
		Me._FRM_TabFolder_5.Text = "Frame1"
		'
		'FRM_Sizing
		'
		Me.FRM_Sizing.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Sizing.Controls.Add(Me.OPT_IncludeCost_All)
		Me.FRM_Sizing.Controls.Add(Me.OPT_IncludeCost_CostReportOnly)
		Me.FRM_Sizing.Controls.Add(Me.OPT_IncludeCost_DoNotInclude)
		Me.FRM_Sizing.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Sizing.Location = New System.Drawing.Point(17, 12)
		Me.FRM_Sizing.Name = "FRM_Sizing"
		Me.FRM_Sizing.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_Sizing.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_Sizing.Size = New System.Drawing.Size(268, 87)
		Me.FRM_Sizing.TabIndex = 0
		Me.FRM_Sizing.TabStop = False
		Me.FRM_Sizing.Text = "Sizing and Cost"
		'
		'OPT_IncludeCost_All
		'
		Me.OPT_IncludeCost_All.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_IncludeCost_All.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_IncludeCost_All.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_IncludeCost_All.Location = New System.Drawing.Point(10, 60)
		Me.OPT_IncludeCost_All.Name = "OPT_IncludeCost_All"
		Me.OPT_IncludeCost_All.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_IncludeCost_All.Size = New System.Drawing.Size(249, 19)
		Me.OPT_IncludeCost_All.TabIndex = 2
		Me.OPT_IncludeCost_All.TabStop = True
		Me.OPT_IncludeCost_All.Tag = "2"
		Me.OPT_IncludeCost_All.Text = "&Include in Cost Report and Sizing Calculations"
		Me.OPT_IncludeCost_All.UseVisualStyleBackColor = False
		'
		'OPT_IncludeCost_CostReportOnly
		'
		Me.OPT_IncludeCost_CostReportOnly.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_IncludeCost_CostReportOnly.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_IncludeCost_CostReportOnly.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_IncludeCost_CostReportOnly.Location = New System.Drawing.Point(10, 40)
		Me.OPT_IncludeCost_CostReportOnly.Name = "OPT_IncludeCost_CostReportOnly"
		Me.OPT_IncludeCost_CostReportOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_IncludeCost_CostReportOnly.Size = New System.Drawing.Size(249, 19)
		Me.OPT_IncludeCost_CostReportOnly.TabIndex = 1
		Me.OPT_IncludeCost_CostReportOnly.TabStop = True
		Me.OPT_IncludeCost_CostReportOnly.Tag = "1"
		Me.OPT_IncludeCost_CostReportOnly.Text = "Include Cost in Cost &Report Only"
		Me.OPT_IncludeCost_CostReportOnly.UseVisualStyleBackColor = False
		'
		'OPT_IncludeCost_DoNotInclude
		'
		Me.OPT_IncludeCost_DoNotInclude.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_IncludeCost_DoNotInclude.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_IncludeCost_DoNotInclude.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_IncludeCost_DoNotInclude.Location = New System.Drawing.Point(10, 19)
		Me.OPT_IncludeCost_DoNotInclude.Name = "OPT_IncludeCost_DoNotInclude"
		Me.OPT_IncludeCost_DoNotInclude.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_IncludeCost_DoNotInclude.Size = New System.Drawing.Size(169, 19)
		Me.OPT_IncludeCost_DoNotInclude.TabIndex = 0
		Me.OPT_IncludeCost_DoNotInclude.TabStop = True
		Me.OPT_IncludeCost_DoNotInclude.Tag = "0"
		Me.OPT_IncludeCost_DoNotInclude.Text = "Do Not Inclu&de Cost"
		Me.OPT_IncludeCost_DoNotInclude.UseVisualStyleBackColor = False
		'
		'BTN_SetJctCost
		'
		Me.BTN_SetJctCost.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_SetJctCost.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_SetJctCost.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_SetJctCost.Location = New System.Drawing.Point(304, 233)
		Me.BTN_SetJctCost.Name = "BTN_SetJctCost"
		Me.BTN_SetJctCost.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_SetJctCost.Size = New System.Drawing.Size(155, 21)
		Me.BTN_SetJctCost.TabIndex = 3
		Me.BTN_SetJctCost.Text = "Cost Application..."
		Me.BTN_SetJctCost.UseVisualStyleBackColor = False
		'
		'LST_CostsInfo
		'
		Me.LST_CostsInfo.BackColor = System.Drawing.SystemColors.Window
		Me.LST_CostsInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.LST_CostsInfo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LST_CostsInfo.Location = New System.Drawing.Point(304, 28)
		Me.LST_CostsInfo.Name = "LST_CostsInfo"
		Me.LST_CostsInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LST_CostsInfo.SelectedIndexLast = 0
		Me.LST_CostsInfo.Size = New System.Drawing.Size(297, 199)
		Me.LST_CostsInfo.TabIndex = 2
		'
		'LBL_CostDBDesc
		'
		Me.LBL_CostDBDesc.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_CostDBDesc.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_CostDBDesc.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_CostDBDesc.Location = New System.Drawing.Point(304, 12)
		Me.LBL_CostDBDesc.Name = "LBL_CostDBDesc"
		Me.LBL_CostDBDesc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_CostDBDesc.Size = New System.Drawing.Size(275, 14)
		Me.LBL_CostDBDesc.TabIndex = 1
		Me.LBL_CostDBDesc.Text = "Cost Information:"
		'
		'TAB_DesignAlerts
		'
		Me.TAB_DesignAlerts.Controls.Add(Me._FRM_DesignAlerts)
		Me.TAB_DesignAlerts.Name = "TAB_DesignAlerts"
		Me.TAB_DesignAlerts.Size = New System.Drawing.Size(724, 450)
		Me.TAB_DesignAlerts.TabVisible = True
		Me.TAB_DesignAlerts.Text = "&Design Alerts"
		'
		'_FRM_DesignAlerts
		'
		Me._FRM_DesignAlerts.BackColor = System.Drawing.SystemColors.Control
		Me._FRM_DesignAlerts.Controls.Add(Me.Label3)
		Me._FRM_DesignAlerts.Controls.Add(Me.BTN_DAInvert)
		Me._FRM_DesignAlerts.Controls.Add(Me.BTN_DAAll)
		Me._FRM_DesignAlerts.Controls.Add(Me.BTN_DANone)
		Me._FRM_DesignAlerts.Controls.Add(Me.BTN_DAManager)
		Me._FRM_DesignAlerts.Controls.Add(Me.LST_DesignAlerts)
		Me._FRM_DesignAlerts.Cursor = System.Windows.Forms.Cursors.Default
		Me._FRM_DesignAlerts.Dock = System.Windows.Forms.DockStyle.Fill
		Me._FRM_DesignAlerts.ForeColor = System.Drawing.SystemColors.ControlText
		Me._FRM_DesignAlerts.Location = New System.Drawing.Point(0, 0)
		Me._FRM_DesignAlerts.Name = "_FRM_DesignAlerts"
		Me._FRM_DesignAlerts.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FRM_DesignAlerts.Size = New System.Drawing.Size(724, 450)
		Me._FRM_DesignAlerts.TabIndex = 0
		Me._FRM_DesignAlerts.Text = "Frame1"
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.SystemColors.Control
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(26, 16)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(185, 14)
		Me.Label3.TabIndex = 0
		Me.Label3.Text = "D&efined Design Alerts:"
		'
		'BTN_DAInvert
		'
		Me.BTN_DAInvert.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_DAInvert.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_DAInvert.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_DAInvert.Location = New System.Drawing.Point(110, 151)
		Me.BTN_DAInvert.Name = "BTN_DAInvert"
		Me.BTN_DAInvert.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_DAInvert.Size = New System.Drawing.Size(48, 21)
		Me.BTN_DAInvert.TabIndex = 4
		Me.BTN_DAInvert.Text = "Invert"
		Me.BTN_DAInvert.UseVisualStyleBackColor = False
		'
		'BTN_DAAll
		'
		Me.BTN_DAAll.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_DAAll.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_DAAll.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_DAAll.Location = New System.Drawing.Point(28, 151)
		Me.BTN_DAAll.Name = "BTN_DAAll"
		Me.BTN_DAAll.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_DAAll.Size = New System.Drawing.Size(41, 21)
		Me.BTN_DAAll.TabIndex = 2
		Me.BTN_DAAll.Text = "All"
		Me.BTN_DAAll.UseVisualStyleBackColor = False
		'
		'BTN_DANone
		'
		Me.BTN_DANone.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_DANone.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_DANone.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_DANone.Location = New System.Drawing.Point(69, 151)
		Me.BTN_DANone.Name = "BTN_DANone"
		Me.BTN_DANone.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_DANone.Size = New System.Drawing.Size(41, 21)
		Me.BTN_DANone.TabIndex = 3
		Me.BTN_DANone.Text = "None"
		Me.BTN_DANone.UseVisualStyleBackColor = False
		'
		'BTN_DAManager
		'
		Me.BTN_DAManager.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_DAManager.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_DAManager.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_DAManager.Image = My.Resources.Resources.DesignAlertBlack_16
		Me.BTN_DAManager.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.BTN_DAManager.Location = New System.Drawing.Point(326, 151)
		Me.BTN_DAManager.Name = "BTN_DAManager"
		Me.BTN_DAManager.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_DAManager.Size = New System.Drawing.Size(150, 27)
		Me.BTN_DAManager.TabIndex = 5
		Me.BTN_DAManager.Text = "     Design Alert &Manager..."
		Me.BTN_DAManager.UseVisualStyleBackColor = False
		'
		'LST_DesignAlerts
		'
		Me.LST_DesignAlerts.BackColor = System.Drawing.SystemColors.Window
		Me.LST_DesignAlerts.CheckOnClick = True
		Me.LST_DesignAlerts.Cursor = System.Windows.Forms.Cursors.Default
		Me.LST_DesignAlerts.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LST_DesignAlerts.HorizontalScrollbar = True
		Me.LST_DesignAlerts.Location = New System.Drawing.Point(28, 33)
		Me.LST_DesignAlerts.Name = "LST_DesignAlerts"
		Me.LST_DesignAlerts.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LST_DesignAlerts.SelectedIndexLast = 0
		Me.LST_DesignAlerts.Size = New System.Drawing.Size(448, 100)
		Me.LST_DesignAlerts.TabIndex = 1
		'
		'TAB_Optional
		'
		Me.TAB_Optional.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
		Me.TAB_Optional.Appearance.PageClient.Options.UseBackColor = True
		Me.TAB_Optional.Controls.Add(Me._FRM_TabFolder_4)
		Me.TAB_Optional.Name = "TAB_Optional"
		Me.TAB_Optional.Size = New System.Drawing.Size(724, 450)
		Me.TAB_Optional.TabVisible = True
		Me.TAB_Optional.Text = "O&ptional"
		'
		'_FRM_TabFolder_4
		'
		Me._FRM_TabFolder_4.BackColor = System.Drawing.SystemColors.Control
		Me._FRM_TabFolder_4.Controls.Add(Me.FRM_Display)
		Me._FRM_TabFolder_4.Controls.Add(Me.FRM_Design)
		Me._FRM_TabFolder_4.Controls.Add(Me.FRM_Icon)
		Me._FRM_TabFolder_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._FRM_TabFolder_4.Dock = System.Windows.Forms.DockStyle.Fill
		Me._FRM_TabFolder_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._FRM_TabFolder_4.Location = New System.Drawing.Point(0, 0)
		Me._FRM_TabFolder_4.Name = "_FRM_TabFolder_4"
		Me._FRM_TabFolder_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FRM_TabFolder_4.Size = New System.Drawing.Size(724, 450)
		Me._FRM_TabFolder_4.TabIndex = 0
		Me._FRM_TabFolder_4.Text = "Frame1"
		'
		'FRM_Display
		'
		Me.FRM_Display.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Display.Controls.Add(Me.CHK_DisplayName)
		Me.FRM_Display.Controls.Add(Me.CHK_DisplayNumber)
		Me.FRM_Display.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Display.Location = New System.Drawing.Point(17, 11)
		Me.FRM_Display.Name = "FRM_Display"
		InitializeComponentPart2()
		InitializeComponentPart3()
		InitializeComponentPart4()
	End Sub
#End Region
End Class
