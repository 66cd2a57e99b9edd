Partial Class PumpForm
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.BTN_EstimateInertia = New System.Windows.Forms.Button
		Me.BTN_Help_PumpBehavior = New System.Windows.Forms.Button
		Me.BTN_StartStopAnim = New System.Windows.Forms.Button
		Me.BTN_HydroModel_4Q = New System.Windows.Forms.Button
		Me.TIM_ButtonFlash = New System.Windows.Forms.Timer(components)
		Me.FRM_Elevation = New System.Windows.Forms.GroupBox
		Me.TXT_NPSHRefElevation = New System.Windows.Forms.TextBox
		Me.TXT_Elevation = New System.Windows.Forms.TextBox
		Me.CMB_ElevationUnits = New AFTComboBox
		Me.TXT_ElevationOut = New System.Windows.Forms.TextBox
		Me.CHK_ElevationSame = New System.Windows.Forms.CheckBox
		Me.LBL_NPSHElevation = New System.Windows.Forms.Label
		Me.LBL_ElevationIn = New System.Windows.Forms.Label
		Me.LBL_ElevationOut = New System.Windows.Forms.Label
		Me.FRM_Pipes = New System.Windows.Forms.GroupBox
		Me.LBL_ConnectedPipe_Downstream = New System.Windows.Forms.Label
		Me.LBL_ConnectedPipe_Upstream = New System.Windows.Forms.Label
		Me.LBL_DownstreamPipe = New System.Windows.Forms.Label
		Me.LBL_UpstreamPipe = New System.Windows.Forms.Label
		Me.TAB_Specs = New RENVEVIATabControl
		Me.TAB_PumpModel = New RENVEVIATabPage
		Me._FRM_TabFolder_0 = New System.Windows.Forms.Panel
		Me.LBL_PAT = New System.Windows.Forms.Label
		Me.OPT_Category_PAT = New System.Windows.Forms.RadioButton
		Me.FRM_PumpSizing = New System.Windows.Forms.GroupBox
		Me.FRM_PDAccHead = New RENVEVIACheckedGroupBox
		Me.LBL_PDSpeedUnits = New System.Windows.Forms.Label
		Me.TXT_AccHead_C = New System.Windows.Forms.TextBox
		Me.TXT_AccHead_K = New System.Windows.Forms.TextBox
		Me.BTN_PDAccHead_Help = New System.Windows.Forms.Button
		Me.CMB_AccHead_FluidType = New AFTComboBox
		Me.TXT_AccHead_SpeedRPM = New System.Windows.Forms.TextBox
		Me.LBL_AccHead_PDSpeed = New System.Windows.Forms.Label
		Me.CMB_AccHead_PumpType = New AFTComboBox
		Me.LBL_AccHead_C = New System.Windows.Forms.Label
		Me.LBL_AccHead_K = New System.Windows.Forms.Label
		Me.FRM_FixedCondition = New System.Windows.Forms.GroupBox
		Me.OPT_Type_VolumetricFlowFixed = New System.Windows.Forms.RadioButton
		Me.OPT_Type_PressureRiseFixed = New System.Windows.Forms.RadioButton
		Me.OPT_Type_HeadRiseFixed = New System.Windows.Forms.RadioButton
		Me.OPT_Type_FixedCompressionRatio = New System.Windows.Forms.RadioButton
		Me.OPT_Type_MassFlowFixed = New System.Windows.Forms.RadioButton
		Me.FRM_AssignedFlowPressure = New System.Windows.Forms.GroupBox
		Me.OPT_FixedCond_Periodic_Detailed = New System.Windows.Forms.RadioButton
		Me.OPT_FixedCond_Periodic_Simple = New System.Windows.Forms.RadioButton
		Me.OPT_FixedCond_Fixed = New System.Windows.Forms.RadioButton
		Me.CMB_FlowTypeSlurry = New AFTComboBox
		Me.TXT_NominalNPSH = New System.Windows.Forms.TextBox
		Me.CMB_NominalNPSHUnits = New AFTComboBox
		Me.TXT_NominalEfficiency = New System.Windows.Forms.TextBox
		Me.CMB_NominalEfficiencyUnits = New AFTComboBox
		Me.CMB_FlowPressureUnits = New AFTComboBox
		Me.TXT_AssignedFlowPressure = New System.Windows.Forms.TextBox
		Me.LBL_NominalNPSHOption = New System.Windows.Forms.Label
		Me.LBL_NominalEfficiencyOption = New System.Windows.Forms.Label
		Me.LBL_NominalNPSH = New System.Windows.Forms.Label
		Me.LBL_NominalEfficiency = New System.Windows.Forms.Label
		Me.LBL_AssignedFlowPressure = New System.Windows.Forms.Label
		Me.LBL_Fan = New System.Windows.Forms.Label
		Me.FRM_InterstageBleedFlow = New RENVEVIACheckedGroupBox
		Me.BTN_Help_TakeoffFlow = New System.Windows.Forms.Button
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.OPT_DownstreamJct = New System.Windows.Forms.RadioButton
		Me.OPT_UpstreamJct = New System.Windows.Forms.RadioButton
		Me.BTN_JumpToDischarge = New System.Windows.Forms.Button
		Me.CMB_SelectUpstreamJct = New AFTComboBox
		Me.BTN_JumpToSuction = New System.Windows.Forms.Button
		Me.CMB_SelectDownstreamJct = New AFTComboBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.PIC_MultiStagePump = New System.Windows.Forms.PictureBox
		Me.OPT_Category_Fan = New System.Windows.Forms.RadioButton
		Me.FRM_SubmergedPump = New RENVEVIACheckedGroupBox
		Me.LBL_SubmergedNotAvailable = New System.Windows.Forms.Label
		Me.TXT_SubmergedTemperature = New System.Windows.Forms.TextBox
		Me.CMB_SubmergedTemperatureUnits = New AFTComboBox
		Me.LBL_SubmergedTemperature = New System.Windows.Forms.Label
		Me.TXT_SubmergedPressure = New System.Windows.Forms.TextBox
		Me.CMB_SubmergedPressureUnits = New AFTComboBox
		Me.OPT_SubmergedPressureType_Head = New System.Windows.Forms.RadioButton
		Me.OPT_SubmergedPressureType_Pressure = New System.Windows.Forms.RadioButton
		Me.LBL_SubmergedPressure = New System.Windows.Forms.Label
		Me.FRM_Stagnation = New System.Windows.Forms.GroupBox
		Me.OPT_Stagnation_Stagnation = New System.Windows.Forms.RadioButton
		Me.OPT_Stagnation_Static = New System.Windows.Forms.RadioButton
		Me.CHK_PreventBackRotation = New System.Windows.Forms.CheckBox
		Me.FRM_CompressionThermodynamics = New System.Windows.Forms.GroupBox
		Me.TXT_PolytropicConstant = New System.Windows.Forms.TextBox
		Me.OPT_Thermal_Polytropic = New System.Windows.Forms.RadioButton
		Me.OPT_Thermal_Adiabatic = New System.Windows.Forms.RadioButton
		Me.OPT_Thermal_FromEfficiencyData = New System.Windows.Forms.RadioButton
		Me.LBL_PolytropicConstant = New System.Windows.Forms.Label
		Me.LBL_ThermalComment = New System.Windows.Forms.Label
		Me.FRM_PipingGroup = New System.Windows.Forms.GroupBox
		Me.CMB_PipingGroup = New AFTComboBox
		Me.FRM_ImpellerRatio = New RENVEVIACheckedGroupBox
		Me.LBL_ImpellerNotAvailable = New System.Windows.Forms.Label
		Me.TXT_ImpellerTrim = New System.Windows.Forms.TextBox
		Me.OPT_ImpellerRatio_RatioAsPercent = New System.Windows.Forms.RadioButton
		Me.TXT_ImpellerRatio = New System.Windows.Forms.TextBox
		Me.OPT_ImpellerRatio_ActualImpeller = New System.Windows.Forms.RadioButton
		Me.LBL_ImpellerTrimUnits = New System.Windows.Forms.Label
		Me.LBL_PD = New System.Windows.Forms.Label
		Me.LBL_Centrifugal = New System.Windows.Forms.Label
		Me.OPT_Category_PD = New System.Windows.Forms.RadioButton
		Me.OPT_Category_Centrifugal = New System.Windows.Forms.RadioButton
		Me.FRM_Type = New System.Windows.Forms.GroupBox
		Me.OPT_Type_Sizing = New System.Windows.Forms.RadioButton
		Me.OPT_Type_PumpCurve = New System.Windows.Forms.RadioButton
		Me.FRM_CloseVelocity = New RENVEVIACheckedGroupBox
		Me.LBL_CheckValveNotAvaiable = New System.Windows.Forms.Label
		Me.OPT_DeltaPressureType_Head = New System.Windows.Forms.RadioButton
		Me.OPT_DeltaPressureType_Pressure = New System.Windows.Forms.RadioButton
		Me.CMB_CloseVelocityUnits = New AFTComboBox
		Me.TXT_CloseVelocity = New System.Windows.Forms.TextBox
		Me.TXT_DeltaPressure = New System.Windows.Forms.TextBox
		Me.CMB_DeltaPressureUnits = New AFTComboBox
		Me.LBL_CloseVelocity = New System.Windows.Forms.Label
		Me.LBL_DeltaPressure = New System.Windows.Forms.Label
		Me.FRM_PumpCurve = New System.Windows.Forms.GroupBox
		Me.LBL_InterstagePumpCurve = New System.Windows.Forms.Label
		Me.BTN_PumpConfig = New System.Windows.Forms.Button
		Me.TAB_Curve = New RENVEVIATabControl
		Me.TAB_Curve_PumpGraph = New RENVEVIATabPage
		Me.pnl_Tab_Curve_PumpGraph = New System.Windows.Forms.Panel
		Me.TRK_4QOP = New AFTTrackBar
		Me.LBL_MaxAxis_Pump = New System.Windows.Forms.Label
		Me.BTN_UpdateGraph_Pump = New System.Windows.Forms.Button
		Me.GRA_Curve = New RENVEVIAGraph
		Me.TXT_MaxAxisValue_Pump = New System.Windows.Forms.TextBox
		Me.TAB_Curve_NPSHRGraph = New RENVEVIATabPage
		Me.pnl_TAB_Curve_NPSHRGraph = New System.Windows.Forms.Panel
		Me.LBL_MaxAxis_NPSHR = New System.Windows.Forms.Label
		Me.TXT_MaxAxisValue_NPSHR = New System.Windows.Forms.TextBox
		Me.GRA_NPSHR = New RENVEVIAGraph
		Me.BTN_UpdateGraph_NPSHR = New System.Windows.Forms.Button
		Me.TAB_Curve_EfficiencyGraph = New RENVEVIATabPage
		Me.pnl_TAB_Curve_EfficiencyGraph = New System.Windows.Forms.Panel
		Me.LBL_MaxAxis_Efficiency = New System.Windows.Forms.Label
		Me.BTN_UpdateGraph_Efficiency = New System.Windows.Forms.Button
		Me.GRA_Efficiency = New RENVEVIAGraph
		Me.TXT_MaxAxisValue_Efficiency = New System.Windows.Forms.TextBox
		Me.TAB_Curve_ParametersAndConstants = New RENVEVIATabPage
		Me.pnl_TAB_Curve_ParametersAndConstants = New System.Windows.Forms.Panel
		Me.IMG_Equation = New System.Windows.Forms.PictureBox
		Me.LBL_AffinityExponent = New System.Windows.Forms.Label
		Me.GRD_Constants = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
		Me.LBL_EndofCurve = New System.Windows.Forms.Label
		Me.CMB_PumpConfig_RPM = New AFTComboBox
		Me.LBL_RPM = New System.Windows.Forms.Label
		Me.CMB_PumpConfig_Impeller = New AFTComboBox
		Me.LBL_ImpellerDia = New System.Windows.Forms.Label
		Me.LBL_ConfigName = New System.Windows.Forms.Label
		Me.LBL_ConfigNameHeader = New System.Windows.Forms.Label
		Me.TAB_VariableSpeed = New RENVEVIATabPage
		Me._FRM_TabFolder_1 = New System.Windows.Forms.Panel
		Me.FRM_Speed = New System.Windows.Forms.GroupBox
		Me.LBL_FixedSpeedDisableInfo = New System.Windows.Forms.Label
		Me.LBL_MinSpeed = New System.Windows.Forms.Label
		Me.TXT_MinSpeed = New System.Windows.Forms.TextBox
		Me.OPT_Speed_Variable = New System.Windows.Forms.RadioButton
		Me.OPT_Speed_Fixed = New System.Windows.Forms.RadioButton
		Me.FRM_Control = New System.Windows.Forms.GroupBox
		Me.CMB_ControlFlowTypeSlurry = New AFTComboBox
		Me.FRM_ControlExceed = New System.Windows.Forms.GroupBox
		Me.OPT_ControlExceed_BelowSetting = New System.Windows.Forms.RadioButton
		Me.OPT_ControlExceed_ExceedsSetting = New System.Windows.Forms.RadioButton
		Me.OPT_ControlExceed_Always = New System.Windows.Forms.RadioButton
		Me.OPT_ControlType_SuctionHead = New System.Windows.Forms.RadioButton
		Me.OPT_ControlType_SuctionPressure = New System.Windows.Forms.RadioButton
		Me.OPT_ControlType_DischargePressure = New System.Windows.Forms.RadioButton
		Me.FRM_StagnationControl = New System.Windows.Forms.GroupBox
		Me.OPT_StagnationControl_Static = New System.Windows.Forms.RadioButton
		Me.OPT_StagnationControl_Stagnation = New System.Windows.Forms.RadioButton
		Me.CMB_ControlSetpointUnits = New AFTComboBox
		Me.TXT_ControlSetpoint = New System.Windows.Forms.TextBox
		Me.OPT_ControlType_DischargeHead = New System.Windows.Forms.RadioButton
		Me.OPT_ControlType_MassFlow = New System.Windows.Forms.RadioButton
		Me.OPT_ControlType_VolumetricFlow = New System.Windows.Forms.RadioButton
		Me.LBL_ControlFlowTypeSlurry = New System.Windows.Forms.Label
		Me.LBL_ControlledSetting = New System.Windows.Forms.Label
		Me.TXT_Speed = New System.Windows.Forms.TextBox
		Me.LBL_Speed = New System.Windows.Forms.Label
		Me.TAB_Thermal = New RENVEVIATabPage
		Me._FRM_TabFolder_2 = New System.Windows.Forms.Panel
		Me.FRM_Thermal = New System.Windows.Forms.GroupBox
		Me.TXT_ThermalPercentage = New System.Windows.Forms.TextBox
		Me.OPT_HeatAddedType_PercentOfInefficiency = New System.Windows.Forms.RadioButton
		Me.OPT_HeatAddedType_PercentOfIdeal = New System.Windows.Forms.RadioButton
		Me.OPT_HeatAddedType_UserSpecified = New System.Windows.Forms.RadioButton
		Me.CMB_ThermalPercentageUnits = New AFTComboBox
		Me.TAB_DeRating = New RENVEVIATabPage
		Me._FRM_TabFolder_3 = New System.Windows.Forms.Panel
		Me.FRM_UserDeratingFactors = New System.Windows.Forms.GroupBox
		Me.TXT_UserHeadDerating = New System.Windows.Forms.TextBox
		Me.TXT_UserFlowDerating = New System.Windows.Forms.TextBox
		Me.TXT_UserEffDerating = New System.Windows.Forms.TextBox
		Me.LBL_UserFlowDerating = New System.Windows.Forms.Label
		Me.LBL_UserEffDerating = New System.Windows.Forms.Label
		Me.LBL_UserHeadDerating = New System.Windows.Forms.Label
		Me.FRM_EffDerating = New System.Windows.Forms.GroupBox
		Me.OPT_EffDerating_EffSameAsHead = New System.Windows.Forms.RadioButton
		Me.TXT_EffDerating = New System.Windows.Forms.TextBox
		Me.OPT_EffDerating_UserSpecified = New System.Windows.Forms.RadioButton
		Me.FRM_DeratingMethod = New System.Windows.Forms.GroupBox
		Me.OPT_DeratingMethod_User = New System.Windows.Forms.RadioButton
		Me.OPT_DeratingMethod_HIStandard = New System.Windows.Forms.RadioButton
		Me.OPT_DeratingMethod_Warman = New System.Windows.Forms.RadioButton
		Me.OPT_DeratingMethod_None = New System.Windows.Forms.RadioButton
		Me.FRM_DeratingData = New System.Windows.Forms.GroupBox
		Me.CMB_DerateImpellerSizeUnits = New AFTComboBox
		Me.TXT_DerateImpellerSize = New System.Windows.Forms.TextBox
		Me.TXT_DeratePercentFines = New System.Windows.Forms.TextBox
		Me.OPT_DeratingImpellerLink_LinkToPumpCurve = New System.Windows.Forms.RadioButton
		Me.OPT_DeratingImpellerLink_Specify = New System.Windows.Forms.RadioButton
		Me.LBL_DerateImpellerSize = New System.Windows.Forms.Label
		Me.LBL_DeratePercentFinesUnits = New System.Windows.Forms.Label
		Me.LBL_DeratePercentFines = New System.Windows.Forms.Label
		Me.TAB_Transient = New RENVEVIATabPage
		Me._FRM_TabFolder_4 = New System.Windows.Forms.Panel
		Me.LBL_wInertDisableInfo = New System.Windows.Forms.Label
		Me.LBL_trans_WithInert = New System.Windows.Forms.Label
		Me.LBL_trans_WithoutInert = New System.Windows.Forms.Label
		Me.LBL_trans_vTime = New System.Windows.Forms.Label
		Me.LBL_trans_Startup = New System.Windows.Forms.Label
		Me.LBL_trans_Trip = New System.Windows.Forms.Label
		Me.LBL_trans_None = New System.Windows.Forms.Label
		Me.OPT_Trans_vTime = New System.Windows.Forms.RadioButton
		Me.OPT_Trans_Startup = New System.Windows.Forms.RadioButton
		Me.OPT_Trans_Trip = New System.Windows.Forms.RadioButton
		Me.FRM_TransientData = New System.Windows.Forms.GroupBox
		Me.BTN_Help_TransData = New System.Windows.Forms.Button
		Me.CMB_TorqueUnits = New AFTComboBox
		Me.OPT_AbsoluteTransient_Relative = New System.Windows.Forms.RadioButton
		Me.OPT_AbsoluteTransient_Absolute = New System.Windows.Forms.RadioButton
		Me.TAB_TransientData = New RENVEVIATabControl
		Me.TAB_TransientData_FirstTransient = New RENVEVIATabPage
		Me.FRM_TransientTab_FirstTransient = New System.Windows.Forms.Panel
		Me.BTN_EditTransGrid_FirstTransient = New AFTButtonSplit
		Me.mEditGrid = New System.Windows.Forms.ContextMenuStrip(components)
		Me.mPaste = New System.Windows.Forms.ToolStripMenuItem
		Me.mClear = New System.Windows.Forms.ToolStripMenuItem
		Me.mImport = New System.Windows.Forms.ToolStripMenuItem
		Me.mCopy = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
		Me.mAddTime = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
		Me.mChangeMaxDataPoints = New System.Windows.Forms.ToolStripMenuItem
		Me.CHK_RepeatTransient_FirstTransient = New System.Windows.Forms.CheckBox
		Me.GRD_TransientData_FirstTransient = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
		Me.BTN_ShowGraph_FirstTransient = New System.Windows.Forms.Button
		Me.TAB_TransientData_SecondTransient = New RENVEVIATabPage
		Me.FRM_TransientTab_SecondTransient = New System.Windows.Forms.Panel
		Me.BTN_EditTransGrid_SecondTransient = New AFTButtonSplit
		Me.BTN_ShowGraph_SecondTransient = New System.Windows.Forms.Button
		Me.CHK_RepeatTransient_SecondTransient = New System.Windows.Forms.CheckBox
		Me.GRD_TransientData_SecondTransient = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
		Me.LBL_TorqueUnits = New System.Windows.Forms.Label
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
		Me.TAB_Event_InertialData = New RENVEVIATabPage
		Me.FRM_EventTab_InertialData = New System.Windows.Forms.Panel
		Me.FRM_RatedConditions = New System.Windows.Forms.GroupBox
		Me.OPT_RatedConditions_FourQuadInSteady = New System.Windows.Forms.RadioButton
		Me.OPT_RatedConditions_SteadyState = New System.Windows.Forms.RadioButton
		Me.OPT_RatedConditions_BEP = New System.Windows.Forms.RadioButton
		Me.TXT_RatedSpeed = New System.Windows.Forms.TextBox
		Me.TXT_Inertia = New System.Windows.Forms.TextBox
		Me.CMB_InertiaUnits = New AFTComboBox
		Me.TXT_NumAngleIncr = New System.Windows.Forms.TextBox
		Me.CMB_FourQuadDataSource = New AFTComboBox
		Me.OPT_AngleType_A = New System.Windows.Forms.RadioButton
		Me.OPT_AngleType_B = New System.Windows.Forms.RadioButton
		Me.IMG_AngleTypeDisabled_TypeB = New System.Windows.Forms.PictureBox
		Me.IMG_AngleTypeDisabled_TypeA = New System.Windows.Forms.PictureBox
		Me.LBL_RatedSpeed = New System.Windows.Forms.Label
		Me.LBL_RatedSpeedUnits = New System.Windows.Forms.Label
		Me.LBL_Inertia = New System.Windows.Forms.Label
		Me.LBL_NumAngleIncr = New System.Windows.Forms.Label
		Me.LBL_FourQuadDataSource = New System.Windows.Forms.Label
		Me.IMG_AngleTypeEnabled_TypeA = New System.Windows.Forms.PictureBox
		Me.IMG_AngleTypeEnabled_TypeB = New System.Windows.Forms.PictureBox
		Me.LBL_trans_wInertSep = New System.Windows.Forms.Label
		Me.FRM_ApplyTransient = New System.Windows.Forms.GroupBox
		Me.OPT_ApplyTransient_Ignore = New System.Windows.Forms.RadioButton
		Me.OPT_ApplyTransient_None = New System.Windows.Forms.RadioButton
		Me.LBL_trans_woutInertSep = New System.Windows.Forms.Label
		Me.CMB_TransientModel = New AFTComboBox
		Me.OPT_Trans_None = New System.Windows.Forms.RadioButton
		Me.LBL_TransientModel = New System.Windows.Forms.Label
		Me.TAB_Optional = New RENVEVIATabPage
		Me._FRM_TabFolder_5 = New System.Windows.Forms.Panel
		Me.CHK_ViscosityCorrection = New System.Windows.Forms.CheckBox
		Me.FRM_NumParallelPumps = New System.Windows.Forms.GroupBox
		Me.CMB_NumPumps = New AFTComboBox
		Me.OPT_MultiplePumps_OnePump = New System.Windows.Forms.RadioButton
		Me.OPT_MultiplePumps_Parallel = New System.Windows.Forms.RadioButton
		Me.OPT_MultiplePumps_Series = New System.Windows.Forms.RadioButton
		Me.LBL_NumPumps = New System.Windows.Forms.Label
		Me.FRM_Design = New System.Windows.Forms.GroupBox
		Me.TXT_DesignFactorJct = New System.Windows.Forms.TextBox
		Me.LBL_DesignFactor = New System.Windows.Forms.Label
		Me.FRM_InitialPressure = New System.Windows.Forms.GroupBox
		Me.TXT_InitialTemperature = New System.Windows.Forms.TextBox
		Me.CMB_InitialTemperatureUnits = New AFTComboBox
		Me.OPT_InitialPressure_Head = New System.Windows.Forms.RadioButton
		Me.OPT_InitialPressure_Pressure = New System.Windows.Forms.RadioButton
		Me.CMB_InitialPressureUnits = New AFTComboBox
		Me.TXT_InitialPressure = New System.Windows.Forms.TextBox
		Me.LBL_InitialTemperature = New System.Windows.Forms.Label
		Me.LBL_InitialPressure = New System.Windows.Forms.Label
		Me.FRM_Display = New System.Windows.Forms.GroupBox
		Me.CHK_DisplayNumber = New System.Windows.Forms.CheckBox
		Me.CHK_DisplayName = New System.Windows.Forms.CheckBox
		Me.FRM_Icon = New System.Windows.Forms.GroupBox
		Me.CHK_DefaultIconSize = New System.Windows.Forms.CheckBox
		Me.CMB_IconSize = New AFTComboBox
		Me.BTN_ChangeIcon = New System.Windows.Forms.Button
		Me.LBL_IconSize = New System.Windows.Forms.Label
		Me.IMG_Icon = New System.Windows.Forms.PictureBox
		Me.FRM_Viscosity = New System.Windows.Forms.GroupBox
		Me.LBL_Visc_RatedRPM = New System.Windows.Forms.Label
		Me.FRM_BEPFlow = New System.Windows.Forms.GroupBox
		Me.OPT_BEPFlow_UserSpecified = New System.Windows.Forms.RadioButton
		Me.OPT_BEPFlow_Calculated = New System.Windows.Forms.RadioButton
		Me.TXT_MaxEffFlowRate = New System.Windows.Forms.TextBox
		Me.CMB_MaxEffFlowRateUnits = New AFTComboBox
		Me.OPT_HeadCorrection_AssumeFlowAtBEP = New System.Windows.Forms.RadioButton
		Me.OPT_HeadCorrection_BaseCorrectionOnBEP = New System.Windows.Forms.RadioButton
		Me.OPT_HeadCorrection_WarmanDerating = New System.Windows.Forms.RadioButton
		Me.TXT_RatedPumpSpeedRPM = New System.Windows.Forms.TextBox
		Me.LBL_HeadCorrection = New System.Windows.Forms.Label
		Me.LBL_RatedPumpSpeedRPM = New System.Windows.Forms.Label
		Me.FRM_AddEfficiencyData = New System.Windows.Forms.GroupBox
		Me.CMB_EffPowerUnits = New AFTComboBox
		Me.GRD_EfficiencyData = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
		Me.LBL_EffPowerUnits = New System.Windows.Forms.Label
		Me.LBL_OptionalColor = New System.Windows.Forms.Label
		Me.BTN_EditLossGrid = New AFTButtonSplit
		Me.FRM_SpecialCondition = New System.Windows.Forms.GroupBox
		Me.OPT_SpecialCondition_OffWithFlow = New System.Windows.Forms.RadioButton
		Me.OPT_SpecialCondition_None = New System.Windows.Forms.RadioButton
		Me.OPT_SpecialCondition_OffNoFlow = New System.Windows.Forms.RadioButton
		Me.FRM_ImpellerDia = New System.Windows.Forms.GroupBox
		Me.TXT_MinImpellerDia = New System.Windows.Forms.TextBox
		Me.TXT_MaxImpellerDia = New System.Windows.Forms.TextBox
		Me.CMB_ImpellerDiaUnits = New AFTComboBox
		Me.LBL_MinImpellerDia = New System.Windows.Forms.Label
		Me.LBL_MaxImpellerDia = New System.Windows.Forms.Label
		Me.FRM_ShaftSize = New System.Windows.Forms.GroupBox
		Me.CMB_ShaftSizeUnits = New AFTComboBox
		Me.TXT_ShaftSize = New System.Windows.Forms.TextBox
		Me.TAB_DesignAlerts = New RENVEVIATabPage
		Me._FRM_DesignAlerts = New System.Windows.Forms.Panel
		Me.Label3 = New System.Windows.Forms.Label
		Me.BTN_DAInvert = New System.Windows.Forms.Button
		Me.BTN_DAAll = New System.Windows.Forms.Button
		Me.BTN_DANone = New System.Windows.Forms.Button
		Me.BTN_DAManager = New System.Windows.Forms.Button
		Me.LST_DesignAlerts = New AFTCheckedListBox
		Me.TAB_Sizing = New RENVEVIATabPage
		Me._FRM_TabFolder_6 = New System.Windows.Forms.Panel
		Me.FRM_Linking = New System.Windows.Forms.GroupBox
		Me.OPT_Linking_LinkTo = New System.Windows.Forms.RadioButton
		Me.OPT_Linking_LinkBasis = New System.Windows.Forms.RadioButton
		Me.OPT_Linking_NoLink = New System.Windows.Forms.RadioButton
		Me.CMB_LinkToPump = New AFTComboBox
		Me.LST_Constraints = New AFTCheckedListBox
		Me.FRM_Sizing = New System.Windows.Forms.GroupBox
		Me.OPT_Optimize_Optimize = New System.Windows.Forms.RadioButton
		Me.OPT_Optimize_DoNotOptimize = New System.Windows.Forms.RadioButton
		Me.OPT_IncludeCost_All = New System.Windows.Forms.RadioButton
		Me.OPT_IncludeCost_CostReportOnly = New System.Windows.Forms.RadioButton
		Me.OPT_IncludeCost_DoNotInclude = New System.Windows.Forms.RadioButton
		Me.LST_PumpList = New AFTListBox
		Me.BTN_SetJctCost = New System.Windows.Forms.Button
		Me.LST_CostsInfo = New AFTListBox
		Me.BTN_SelectConstraint_Invert = New System.Windows.Forms.Button
		Me.BTN_SelectConstraint_All = New System.Windows.Forms.Button
		Me.BTN_SelectConstraint_None = New System.Windows.Forms.Button
		Me.BTN_SizingSummary = New System.Windows.Forms.Button
		Me.BTN_Constraints = New System.Windows.Forms.Button
		Me.LBL_Constraints = New System.Windows.Forms.Label
		Me.LBL_PumpList = New System.Windows.Forms.Label
		Me.LBL_CostDBDesc = New System.Windows.Forms.Label
		Me.TAB_Notes = New RENVEVIATabPage
		Me._FRM_TabFolder_7 = New System.Windows.Forms.Panel
		Me.BTN_ClearText = New System.Windows.Forms.Button
		Me.TXT_Notes = New System.Windows.Forms.TextBox
		Me.TAB_Status = New RENVEVIATabPage
		Me._FRM_TabFolder_8 = New System.Windows.Forms.Panel
		Me.PNL_PumpDataSpace = New System.Windows.Forms.Panel
		Me.TXT_PumpData = New System.Windows.Forms.RichTextBox
		Me.LBL_Status_ConsolData = New System.Windows.Forms.Label
		Me.LST_Undefined = New AFTListBox
		Me.LBL_Undefined = New System.Windows.Forms.Label
		Me.mForQuadCompare = New System.Windows.Forms.ContextMenuStrip(components)
		Me.mHeadVsFlow = New System.Windows.Forms.ToolStripMenuItem
		Me.mEfficiencyVsFlow = New System.Windows.Forms.ToolStripMenuItem
		Me.mPowerVsFlow = New System.Windows.Forms.ToolStripMenuItem
		Me.TXT_RodLength = New System.Windows.Forms.TextBox
		Me.LBL_RodLength = New System.Windows.Forms.Label
		Me.TXT_Stroke = New System.Windows.Forms.TextBox
		Me.LBL_Stroke = New System.Windows.Forms.Label
		Me.TXT_Bore = New System.Windows.Forms.TextBox
		Me.LBL_Bore = New System.Windows.Forms.Label
		Me.BTN_Jump = New System.Windows.Forms.Button
		Me.BTN_OK = New System.Windows.Forms.Button
		Me.BTN_Cancel = New System.Windows.Forms.Button
		Me.BTN_Help = New System.Windows.Forms.Button
		Me.TXT_JctNumber = New System.Windows.Forms.TextBox
		Me.LBL_ReadOnly = New System.Windows.Forms.Label
		Me.LBL_JctNumber = New System.Windows.Forms.Label
		Me.LBL_SameAs = New System.Windows.Forms.Label
		Me.LBL_Name = New System.Windows.Forms.Label
		Me.LBL_CustomList = New System.Windows.Forms.Label
		Me.FRM_Trans_InertialChar = New System.Windows.Forms.GroupBox
		Me.LBL_EstDisableInfo = New System.Windows.Forms.Label
		Me.BTN_Help_Inertia = New System.Windows.Forms.Button
		Me.CMB_InertRotUnits = New AFTComboBox
		Me.OPT_InertRot_Estimated = New System.Windows.Forms.RadioButton
		Me.OPT_InertRot_Custom = New System.Windows.Forms.RadioButton
		Me.TXT_InertRot = New System.Windows.Forms.TextBox
		Me.TXT_Inert_PumpSpeed = New System.Windows.Forms.TextBox
		Me.LBL_Inert_RPM = New System.Windows.Forms.Label
		Me.LBL_Inert_PumpSpeed = New System.Windows.Forms.Label
		Me.PNL_PumpDiagram = New System.Windows.Forms.Panel
		Me.FRM_PumpDiagram = New System.Windows.Forms.GroupBox
		Me.IMG_DiagramReference = New System.Windows.Forms.PictureBox
		Me.FRM_DiagGraph = New System.Windows.Forms.GroupBox
		Me.IMG_4Q = New System.Windows.Forms.PictureBox
		Me.IMG_Diagram = New System.Windows.Forms.PictureBox
		Me.FRM_TurbineCurve = New System.Windows.Forms.GroupBox
		Me.LBL_PAT_TurbineSpeedRPM = New System.Windows.Forms.Label
		Me.LBL_PAT_TurbineSpeed = New System.Windows.Forms.Label
		Me.TXT_PAT_RatedTurbineSpeed = New System.Windows.Forms.TextBox
		Me.FRM_HydroModel = New System.Windows.Forms.GroupBox
		Me.LBL_4QDisableInfo = New System.Windows.Forms.Label
		Me.OPT_HydroModel_4Q = New System.Windows.Forms.RadioButton
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.OPT_HydroModel_4Q_UserSelected = New System.Windows.Forms.RadioButton
		Me.OPT_HydroModel_4Q_Automatic = New System.Windows.Forms.RadioButton
		Me.LBL_4QDataSet = New System.Windows.Forms.Label
		Me.LBL_MCDisableInfo = New System.Windows.Forms.Label
		Me.BTN_Help_4Q = New System.Windows.Forms.Button
		Me.OPT_HydroModel_MC = New System.Windows.Forms.RadioButton
		Me.windowSize = New System.Windows.Forms.Label
		Me.TIM_AnimDiag = New System.Windows.Forms.Timer(components)
		Me.LBL_FixedCond_NomFlow = New System.Windows.Forms.Label
		Me.LBL_FixedCond_NumHeads = New System.Windows.Forms.Label
		Me.LBL_FixedCond_PeriodicRPM = New System.Windows.Forms.Label
		Me.TXT_FixedCond_NomFlow = New System.Windows.Forms.TextBox
		Me.TXT_FixedCond_NumHeads = New System.Windows.Forms.TextBox
		Me.TXT_FixedCond_PeriodicRPM = New System.Windows.Forms.TextBox
		Me.PNL_FixedCond_PeriodicControls = New System.Windows.Forms.Panel
		Me.CMB_RodLengthUnits = New AFTComboBox
		Me.CMB_StrokeUnits = New AFTComboBox
		Me.CMB_BoreUnits = New AFTComboBox
		Me.LBL_FixedCond_PeriodicRPMUnits = New System.Windows.Forms.Label
		Me.CMB_NumHeads = New System.Windows.Forms.ComboBox
		Me.FRM_PeriodicGraph = New System.Windows.Forms.GroupBox
		Me.BTN_CopySet = New System.Windows.Forms.Button
		Me.BTN_CopyImage = New System.Windows.Forms.Button
		Me.GRA_Periodic = New RENVEVIAGraph
		Me.TXT_4QOP_OP = New System.Windows.Forms.TextBox
		Me.LBL_4QOP_Sample = New System.Windows.Forms.Label
		Me.CMB_FixedCond_NomFlowSlurry = New AFTComboBox
		Me.CMB_FixedCond_NomFlowUnits = New AFTComboBox
		Me.FRM_Trans_StartupGridOptions = New System.Windows.Forms.GroupBox
		Me.LBL_Trans_Startup_RatedSpeed = New System.Windows.Forms.Label
		Me.LBL_Trans_StartupSpeedRPM = New System.Windows.Forms.Label
		Me.TXT_Trans_StartupSpeedSyncRPM = New System.Windows.Forms.TextBox
		Me.LBL_Trans_StartupSpeedSync = New System.Windows.Forms.Label
		Me.OPT_Trans_StartupSpeedSyncMotor = New System.Windows.Forms.RadioButton
		Me.OPT_Trans_StartupSpeedRatedPump = New System.Windows.Forms.RadioButton
		Me.OPT_Trans_StartupSpeedShaft = New System.Windows.Forms.RadioButton
		Me.BTN_Category_PAT_Temp = New System.Windows.Forms.Button
		Me.CMB_SameAs = New AFTComboBox
		Me.CMB_Name = New AFTComboBox
		Me.CMB_CustomList = New AFTComboBox
		Me.TT_PmpfrmImages = New AFTToolTip
		Me.FLY_InfoPopup = New DevExpress.Utils.FlyoutPanel
		Me.FlyoutPanelControl4 = New DevExpress.Utils.FlyoutPanelControl
		Me.LBL_InfoPopup = New System.Windows.Forms.Label
		Me.PNL_4QOP = New System.Windows.Forms.Panel
		Me.FRM_Elevation.SuspendLayout()
		Me.FRM_Pipes.SuspendLayout()
		CType(Me.TAB_Specs, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TAB_Specs.SuspendLayout()
		Me.TAB_PumpModel.SuspendLayout()
		Me._FRM_TabFolder_0.SuspendLayout()
		Me.FRM_PumpSizing.SuspendLayout()
		Me.FRM_PDAccHead.SuspendLayout()
		Me.FRM_FixedCondition.SuspendLayout()
		Me.FRM_AssignedFlowPressure.SuspendLayout()
		Me.FRM_InterstageBleedFlow.SuspendLayout()
		CType(Me.PIC_MultiStagePump, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.FRM_SubmergedPump.SuspendLayout()
		Me.FRM_Stagnation.SuspendLayout()
		Me.FRM_CompressionThermodynamics.SuspendLayout()
		Me.FRM_PipingGroup.SuspendLayout()
		Me.FRM_ImpellerRatio.SuspendLayout()
		Me.FRM_Type.SuspendLayout()
		Me.FRM_CloseVelocity.SuspendLayout()
		Me.FRM_PumpCurve.SuspendLayout()
		CType(Me.TAB_Curve, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TAB_Curve.SuspendLayout()
		Me.TAB_Curve_PumpGraph.SuspendLayout()
		Me.pnl_Tab_Curve_PumpGraph.SuspendLayout()
		CType(Me.GRA_Curve, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TAB_Curve_NPSHRGraph.SuspendLayout()
		Me.pnl_TAB_Curve_NPSHRGraph.SuspendLayout()
		CType(Me.GRA_NPSHR, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TAB_Curve_EfficiencyGraph.SuspendLayout()
		Me.pnl_TAB_Curve_EfficiencyGraph.SuspendLayout()
		CType(Me.GRA_Efficiency, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TAB_Curve_ParametersAndConstants.SuspendLayout()
		Me.pnl_TAB_Curve_ParametersAndConstants.SuspendLayout()
		CType(Me.IMG_Equation, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.GRD_Constants, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TAB_VariableSpeed.SuspendLayout()
		Me._FRM_TabFolder_1.SuspendLayout()
		Me.FRM_Speed.SuspendLayout()
		Me.FRM_Control.SuspendLayout()
		Me.FRM_ControlExceed.SuspendLayout()
		Me.FRM_StagnationControl.SuspendLayout()
		Me.TAB_Thermal.SuspendLayout()
		Me._FRM_TabFolder_2.SuspendLayout()
		Me.FRM_Thermal.SuspendLayout()
		Me.TAB_DeRating.SuspendLayout()
		Me._FRM_TabFolder_3.SuspendLayout()
		Me.FRM_UserDeratingFactors.SuspendLayout()
		Me.FRM_EffDerating.SuspendLayout()
		Me.FRM_DeratingMethod.SuspendLayout()
		Me.FRM_DeratingData.SuspendLayout()
		Me.TAB_Transient.SuspendLayout()
		Me._FRM_TabFolder_4.SuspendLayout()
		Me.FRM_TransientData.SuspendLayout()
		CType(Me.TAB_TransientData, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TAB_TransientData.SuspendLayout()
		Me.TAB_TransientData_FirstTransient.SuspendLayout()
		Me.FRM_TransientTab_FirstTransient.SuspendLayout()
		Me.mEditGrid.SuspendLayout()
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
		Me.TAB_Event_InertialData.SuspendLayout()
		Me.FRM_EventTab_InertialData.SuspendLayout()
		Me.FRM_RatedConditions.SuspendLayout()
		CType(Me.IMG_AngleTypeDisabled_TypeB, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.IMG_AngleTypeDisabled_TypeA, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.IMG_AngleTypeEnabled_TypeA, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.IMG_AngleTypeEnabled_TypeB, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.FRM_ApplyTransient.SuspendLayout()
		Me.TAB_Optional.SuspendLayout()
		Me._FRM_TabFolder_5.SuspendLayout()
		Me.FRM_NumParallelPumps.SuspendLayout()
		Me.FRM_Design.SuspendLayout()
		Me.FRM_InitialPressure.SuspendLayout()
		Me.FRM_Display.SuspendLayout()
		Me.FRM_Icon.SuspendLayout()
		CType(Me.IMG_Icon, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.FRM_Viscosity.SuspendLayout()
		Me.FRM_BEPFlow.SuspendLayout()
		Me.FRM_AddEfficiencyData.SuspendLayout()
		CType(Me.GRD_EfficiencyData, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.FRM_SpecialCondition.SuspendLayout()
		Me.FRM_ImpellerDia.SuspendLayout()
		Me.FRM_ShaftSize.SuspendLayout()
		Me.TAB_DesignAlerts.SuspendLayout()
		Me._FRM_DesignAlerts.SuspendLayout()
		Me.TAB_Sizing.SuspendLayout()
		Me._FRM_TabFolder_6.SuspendLayout()
		Me.FRM_Linking.SuspendLayout()
		Me.FRM_Sizing.SuspendLayout()
		Me.TAB_Notes.SuspendLayout()
		Me._FRM_TabFolder_7.SuspendLayout()
		Me.TAB_Status.SuspendLayout()
		Me._FRM_TabFolder_8.SuspendLayout()
		Me.PNL_PumpDataSpace.SuspendLayout()
		Me.mForQuadCompare.SuspendLayout()
		Me.FRM_Trans_InertialChar.SuspendLayout()
		Me.PNL_PumpDiagram.SuspendLayout()
		Me.FRM_PumpDiagram.SuspendLayout()
		CType(Me.IMG_DiagramReference, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.FRM_DiagGraph.SuspendLayout()
		CType(Me.IMG_4Q, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.IMG_Diagram, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.FRM_TurbineCurve.SuspendLayout()
		Me.FRM_HydroModel.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		Me.PNL_FixedCond_PeriodicControls.SuspendLayout()
		Me.FRM_PeriodicGraph.SuspendLayout()
		CType(Me.GRA_Periodic, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.FRM_Trans_StartupGridOptions.SuspendLayout()
		CType(Me.FLY_InfoPopup, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.FLY_InfoPopup.SuspendLayout()
		CType(Me.FlyoutPanelControl4, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.FlyoutPanelControl4.SuspendLayout()
		Me.PNL_4QOP.SuspendLayout()
		Me.SuspendLayout()
		'
		'BTN_EstimateInertia
		'
		Me.BTN_EstimateInertia.Location = New System.Drawing.Point(215, 164)
		Me.BTN_EstimateInertia.Name = "BTN_EstimateInertia"
		Me.BTN_EstimateInertia.Size = New System.Drawing.Size(109, 40)
		Me.BTN_EstimateInertia.TabIndex = 13
		Me.BTN_EstimateInertia.Text = "Estimate Inertia and Specific Speed..."
		Me.ToolTip1.SetToolTip(Me.BTN_EstimateInertia, "Estimate Rotating Inertia and Calculate Specific Speed")
		Me.BTN_EstimateInertia.UseVisualStyleBackColor = True
		'
		'BTN_Help_PumpBehavior
		'
		Me.BTN_Help_PumpBehavior.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_Help_PumpBehavior.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.BTN_Help_PumpBehavior.Location = New System.Drawing.Point(455, 8)
		Me.BTN_Help_PumpBehavior.Name = "BTN_Help_PumpBehavior"
		Me.BTN_Help_PumpBehavior.Size = New System.Drawing.Size(20, 20)
		Me.BTN_Help_PumpBehavior.TabIndex = 41
		Me.BTN_Help_PumpBehavior.Text = "?"
		Me.ToolTip1.SetToolTip(Me.BTN_Help_PumpBehavior, "Show Consolidated Pump Data")
		Me.BTN_Help_PumpBehavior.UseVisualStyleBackColor = False
		'
		'BTN_StartStopAnim
		'
		Me.BTN_StartStopAnim.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_StartStopAnim.FlatAppearance.BorderSize = 0
		Me.BTN_StartStopAnim.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.BTN_StartStopAnim.Location = New System.Drawing.Point(6, 109)
		Me.BTN_StartStopAnim.Name = "BTN_StartStopAnim"
		Me.BTN_StartStopAnim.Size = New System.Drawing.Size(32, 32)
		Me.BTN_StartStopAnim.TabIndex = 11
		Me.ToolTip1.SetToolTip(Me.BTN_StartStopAnim, "Start Animation")
		Me.BTN_StartStopAnim.UseVisualStyleBackColor = False
		'
		'BTN_HydroModel_4Q
		'
		Me.BTN_HydroModel_4Q.Location = New System.Drawing.Point(119, 41)
		Me.BTN_HydroModel_4Q.Name = "BTN_HydroModel_4Q"
		Me.BTN_HydroModel_4Q.Size = New System.Drawing.Size(101, 23)
		Me.BTN_HydroModel_4Q.TabIndex = 2
		Me.BTN_HydroModel_4Q.Text = "Specify Model..."
		Me.ToolTip1.SetToolTip(Me.BTN_HydroModel_4Q, "Select a Four Quadrant Data Set " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "and Dimensionalize the Curve " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "via Standard Pump Curve Reference Point")
		Me.BTN_HydroModel_4Q.UseVisualStyleBackColor = False
		'
		'TIM_ButtonFlash
		'
		Me.TIM_ButtonFlash.Interval = 250
		'
		'FRM_Elevation
		'
		Me.FRM_Elevation.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Elevation.Controls.Add(Me.TXT_NPSHRefElevation)
		Me.FRM_Elevation.Controls.Add(Me.TXT_Elevation)
		Me.FRM_Elevation.Controls.Add(Me.CMB_ElevationUnits)
		Me.FRM_Elevation.Controls.Add(Me.TXT_ElevationOut)
		Me.FRM_Elevation.Controls.Add(Me.CHK_ElevationSame)
		Me.FRM_Elevation.Controls.Add(Me.LBL_NPSHElevation)
		Me.FRM_Elevation.Controls.Add(Me.LBL_ElevationIn)
		Me.FRM_Elevation.Controls.Add(Me.LBL_ElevationOut)
		Me.FRM_Elevation.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Elevation.Location = New System.Drawing.Point(377, 52)
		Me.FRM_Elevation.Name = "FRM_Elevation"
		Me.FRM_Elevation.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_Elevation.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_Elevation.Size = New System.Drawing.Size(343, 67)
		Me.FRM_Elevation.TabIndex = 14
		Me.FRM_Elevation.TabStop = False
		Me.FRM_Elevation.Text = "Ele&vation"
		'
		'TXT_NPSHRefElevation
		'
		Me.TXT_NPSHRefElevation.AcceptsReturn = True
		Me.TXT_NPSHRefElevation.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_NPSHRefElevation.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_NPSHRefElevation.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_NPSHRefElevation.Location = New System.Drawing.Point(274, 41)
		Me.TXT_NPSHRefElevation.MaxLength = 0
		Me.TXT_NPSHRefElevation.Name = "TXT_NPSHRefElevation"
		Me.TXT_NPSHRefElevation.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_NPSHRefElevation.Size = New System.Drawing.Size(63, 20)
		Me.TXT_NPSHRefElevation.TabIndex = 7
		'
		'TXT_Elevation
		'
		Me.TXT_Elevation.AcceptsReturn = True
		Me.TXT_Elevation.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_Elevation.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_Elevation.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_Elevation.Location = New System.Drawing.Point(41, 18)
		Me.TXT_Elevation.MaxLength = 0
		Me.TXT_Elevation.Name = "TXT_Elevation"
		Me.TXT_Elevation.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_Elevation.Size = New System.Drawing.Size(63, 20)
		Me.TXT_Elevation.TabIndex = 1
		'
		'CMB_ElevationUnits
		'
		Me.CMB_ElevationUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_ElevationUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_ElevationUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_ElevationUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_ElevationUnits.Location = New System.Drawing.Point(107, 18)
		Me.CMB_ElevationUnits.Name = "CMB_ElevationUnits"
		Me.CMB_ElevationUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_ElevationUnits.Size = New System.Drawing.Size(91, 21)
		Me.CMB_ElevationUnits.TabIndex = 2
		'
		'TXT_ElevationOut
		'
		Me.TXT_ElevationOut.AcceptsReturn = True
		Me.TXT_ElevationOut.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_ElevationOut.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_ElevationOut.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_ElevationOut.Location = New System.Drawing.Point(41, 41)
		Me.TXT_ElevationOut.MaxLength = 0
		Me.TXT_ElevationOut.Name = "TXT_ElevationOut"
		Me.TXT_ElevationOut.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_ElevationOut.Size = New System.Drawing.Size(63, 20)
		Me.TXT_ElevationOut.TabIndex = 4
		'
		'CHK_ElevationSame
		'
		Me.CHK_ElevationSame.BackColor = System.Drawing.SystemColors.Control
		Me.CHK_ElevationSame.Cursor = System.Windows.Forms.Cursors.Default
		Me.CHK_ElevationSame.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CHK_ElevationSame.Location = New System.Drawing.Point(107, 44)
		Me.CHK_ElevationSame.Name = "CHK_ElevationSame"
		Me.CHK_ElevationSame.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CHK_ElevationSame.Size = New System.Drawing.Size(91, 17)
		Me.CHK_ElevationSame.TabIndex = 5
		Me.CHK_ElevationSame.Text = "Same as Inlet"
		Me.CHK_ElevationSame.UseVisualStyleBackColor = False
		'
		'LBL_NPSHElevation
		'
		Me.LBL_NPSHElevation.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_NPSHElevation.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_NPSHElevation.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_NPSHElevation.Location = New System.Drawing.Point(198, 36)
		Me.LBL_NPSHElevation.Name = "LBL_NPSHElevation"
		Me.LBL_NPSHElevation.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_NPSHElevation.Size = New System.Drawing.Size(69, 28)
		Me.LBL_NPSHElevation.TabIndex = 6
		Me.LBL_NPSHElevation.Text = "NPSH Reference:"
		Me.LBL_NPSHElevation.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'LBL_ElevationIn
		'
		Me.LBL_ElevationIn.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_ElevationIn.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_ElevationIn.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_ElevationIn.Location = New System.Drawing.Point(6, 21)
		Me.LBL_ElevationIn.Name = "LBL_ElevationIn"
		Me.LBL_ElevationIn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_ElevationIn.Size = New System.Drawing.Size(33, 15)
		Me.LBL_ElevationIn.TabIndex = 0
		Me.LBL_ElevationIn.Text = "Inlet:"
		'
		'LBL_ElevationOut
		'
		Me.LBL_ElevationOut.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_ElevationOut.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_ElevationOut.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_ElevationOut.Location = New System.Drawing.Point(6, 45)
		Me.LBL_ElevationOut.Name = "LBL_ElevationOut"
		Me.LBL_ElevationOut.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_ElevationOut.Size = New System.Drawing.Size(38, 15)
		Me.LBL_ElevationOut.TabIndex = 3
		Me.LBL_ElevationOut.Text = "Outlet:"
		'
		'FRM_Pipes
		'
		Me.FRM_Pipes.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Pipes.Controls.Add(Me.LBL_ConnectedPipe_Downstream)
		Me.FRM_Pipes.Controls.Add(Me.LBL_ConnectedPipe_Upstream)
		Me.FRM_Pipes.Controls.Add(Me.LBL_DownstreamPipe)
		Me.FRM_Pipes.Controls.Add(Me.LBL_UpstreamPipe)
		Me.FRM_Pipes.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Pipes.Location = New System.Drawing.Point(377, 2)
		Me.FRM_Pipes.Name = "FRM_Pipes"
		Me.FRM_Pipes.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_Pipes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_Pipes.Size = New System.Drawing.Size(187, 48)
		Me.FRM_Pipes.TabIndex = 13
		Me.FRM_Pipes.TabStop = False
		'
		'LBL_ConnectedPipe_Downstream
		'
		Me.LBL_ConnectedPipe_Downstream.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_ConnectedPipe_Downstream.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_ConnectedPipe_Downstream.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_ConnectedPipe_Downstream.Location = New System.Drawing.Point(133, 29)
		Me.LBL_ConnectedPipe_Downstream.Name = "LBL_ConnectedPipe_Downstream"
		Me.LBL_ConnectedPipe_Downstream.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_ConnectedPipe_Downstream.Size = New System.Drawing.Size(43, 14)
		Me.LBL_ConnectedPipe_Downstream.TabIndex = 3
		Me.LBL_ConnectedPipe_Downstream.Text = "2"
		Me.LBL_ConnectedPipe_Downstream.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'LBL_ConnectedPipe_Upstream
		'
		Me.LBL_ConnectedPipe_Upstream.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_ConnectedPipe_Upstream.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_ConnectedPipe_Upstream.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_ConnectedPipe_Upstream.Location = New System.Drawing.Point(133, 11)
		Me.LBL_ConnectedPipe_Upstream.Name = "LBL_ConnectedPipe_Upstream"
		Me.LBL_ConnectedPipe_Upstream.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_ConnectedPipe_Upstream.Size = New System.Drawing.Size(43, 14)
		Me.LBL_ConnectedPipe_Upstream.TabIndex = 1
		Me.LBL_ConnectedPipe_Upstream.Text = "1"
		Me.LBL_ConnectedPipe_Upstream.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'LBL_DownstreamPipe
		'
		Me.LBL_DownstreamPipe.AutoSize = True
		Me.LBL_DownstreamPipe.BackColor = System.Drawing.Color.Transparent
		Me.LBL_DownstreamPipe.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_DownstreamPipe.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_DownstreamPipe.Location = New System.Drawing.Point(8, 29)
		Me.LBL_DownstreamPipe.Name = "LBL_DownstreamPipe"
		Me.LBL_DownstreamPipe.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_DownstreamPipe.Size = New System.Drawing.Size(93, 13)
		Me.LBL_DownstreamPipe.TabIndex = 2
		Me.LBL_DownstreamPipe.Text = "Downstream Pipe:"
		'
		'LBL_UpstreamPipe
		'
		Me.LBL_UpstreamPipe.AutoSize = True
		Me.LBL_UpstreamPipe.BackColor = System.Drawing.Color.Transparent
		Me.LBL_UpstreamPipe.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_UpstreamPipe.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_UpstreamPipe.Location = New System.Drawing.Point(8, 11)
		Me.LBL_UpstreamPipe.Name = "LBL_UpstreamPipe"
		Me.LBL_UpstreamPipe.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_UpstreamPipe.Size = New System.Drawing.Size(79, 13)
		Me.LBL_UpstreamPipe.TabIndex = 0
		Me.LBL_UpstreamPipe.Text = "Upstream Pipe:"
		'
		'TAB_Specs
		'
		Me.TAB_Specs.Alignment = System.Windows.Forms.TabAlignment.Top
		Me.TAB_Specs.Controls.Add(Me.TAB_PumpModel)
		Me.TAB_Specs.Controls.Add(Me.TAB_VariableSpeed)
		Me.TAB_Specs.Controls.Add(Me.TAB_Thermal)
		Me.TAB_Specs.Controls.Add(Me.TAB_DeRating)
		Me.TAB_Specs.Controls.Add(Me.TAB_Transient)
		Me.TAB_Specs.Controls.Add(Me.TAB_Optional)
		Me.TAB_Specs.Controls.Add(Me.TAB_DesignAlerts)
		Me.TAB_Specs.Controls.Add(Me.TAB_Sizing)
		Me.TAB_Specs.Controls.Add(Me.TAB_Notes)
		Me.TAB_Specs.Controls.Add(Me.TAB_Status)
		Me.TAB_Specs.ImageList = Nothing
		Me.TAB_Specs.Location = New System.Drawing.Point(12, 127)
		Me.TAB_Specs.Name = "TAB_Specs"
		Me.TAB_Specs.SelectedIndex = 0
		Me.TAB_Specs.SelectedTab = Me.TAB_PumpModel
		Me.TAB_Specs.SelectedTabPage = Me.TAB_PumpModel
		Me.TAB_Specs.ShowTabHeader = DevExpress.Utils.DefaultBoolean.[True]
		Me.TAB_Specs.ShowTabs = True
		Me.InitializeComponentPart2()
		Me.InitializeComponentPart3()
		Me.InitializeComponentPart4()
		Me.InitializeComponentPart5()
		Me.InitializeComponentPart6()
		Me.InitializeComponentPart7()
		Me.InitializeComponentPart8()
		Me.InitializeComponentPart9()
	End Sub
#End Region
End Class
