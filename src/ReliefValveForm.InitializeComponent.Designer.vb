Partial Class ReliefValveForm
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.TIM_ButtonFlash = New System.Windows.Forms.Timer(components)
		Me.FRM_Elevation = New System.Windows.Forms.GroupBox
		Me.TXT_Elevation = New System.Windows.Forms.TextBox
		Me.CMB_ElevationUnits = New CodeBase.AFTComboBox
		Me.TXT_ElevationOut = New System.Windows.Forms.TextBox
		Me.CHK_ElevationSame = New System.Windows.Forms.CheckBox
		Me.LBL_ElevationIn = New System.Windows.Forms.Label
		Me.LBL_ElevationOut = New System.Windows.Forms.Label
		Me.FRM_Pipes = New System.Windows.Forms.GroupBox
		Me.LBL_ConnectedPipe_Downstream = New System.Windows.Forms.Label
		Me.LBL_ConnectedPipe_Upstream = New System.Windows.Forms.Label
		Me.LBL_DownstreamPipe = New System.Windows.Forms.Label
		Me.LBL_UpstreamPipe = New System.Windows.Forms.Label
		Me.BTN_Jump = New System.Windows.Forms.Button
		Me.BTN_OK = New System.Windows.Forms.Button
		Me.BTN_Cancel = New System.Windows.Forms.Button
		Me.BTN_Help = New System.Windows.Forms.Button
		Me.TXT_JctNumber = New System.Windows.Forms.TextBox
		Me.TAB_Specs = New CodeBase.RENVEVIATabControl
		Me.TAB_ValveModel = New CodeBase.RENVEVIATabPage
		Me._FRM_TabFolder_0 = New System.Windows.Forms.Panel
		Me.LBL_DisableInfo_RemoteSensing_NoPipes = New System.Windows.Forms.Label
		Me.LBL_DisableInfo_RemoteSensing = New System.Windows.Forms.Label
		Me.LBL_PicturePressure = New System.Windows.Forms.Label
		Me.LBL_PictureCv = New System.Windows.Forms.Label
		Me.PIC_PressureIllustration = New System.Windows.Forms.PictureBox
		Me.FRM_Profiles = New System.Windows.Forms.GroupBox
		Me.LBL_TimeDataNote = New System.Windows.Forms.Label
		Me.LBL_LossModelNote = New System.Windows.Forms.Label
		Me.LST_Profiles = New CodeBase.AFTListBox
		Me.FRM_OpeningType = New System.Windows.Forms.GroupBox
		Me.OPT_OpenType_Time = New System.Windows.Forms.RadioButton
		Me.OPT_OpenType_Snap = New System.Windows.Forms.RadioButton
		Me.OPT_OpenType_Pressure = New System.Windows.Forms.RadioButton
		Me.FRM_ClosingType = New System.Windows.Forms.GroupBox
		Me.OPT_CloseType_Never = New System.Windows.Forms.RadioButton
		Me.OPT_CloseType_Time = New System.Windows.Forms.RadioButton
		Me.OPT_CloseType_Snap = New System.Windows.Forms.RadioButton
		Me.OPT_CloseType_Pressure = New System.Windows.Forms.RadioButton
		Me.LBL_InlineExit = New System.Windows.Forms.Label
		Me.LBL_Exit = New System.Windows.Forms.Label
		Me.LBL_Internal = New System.Windows.Forms.Label
		Me.OPT_ValveType_InlineExit = New System.Windows.Forms.RadioButton
		Me.OPT_ValveType_Internal = New System.Windows.Forms.RadioButton
		Me.OPT_ValveType_Exit = New System.Windows.Forms.RadioButton
		Me.FRM_ValveSetpoints = New System.Windows.Forms.GroupBox
		Me.CHK_RemoteSensing = New System.Windows.Forms.CheckBox
		Me.LBL_PressureControlType = New System.Windows.Forms.Label
		Me.FRM_ExitPressure = New System.Windows.Forms.GroupBox
		Me.TXT_BackPressure = New System.Windows.Forms.TextBox
		Me.CMB_BackPressureUnits = New CodeBase.AFTComboBox
		Me.LBL_BackPressure = New System.Windows.Forms.Label
		Me.FRM_Pressure = New System.Windows.Forms.GroupBox
		Me.CHK_ConstantBackpressure = New System.Windows.Forms.CheckBox
		Me.FRM_CrackingPressures = New System.Windows.Forms.Panel
		Me.PIC_Overpressure = New System.Windows.Forms.PictureBox
		Me.PIC_SetPressure = New System.Windows.Forms.PictureBox
		Me.PIC_Blowdown = New System.Windows.Forms.PictureBox
		Me.CMB_PressureUnits = New CodeBase.AFTComboBox
		Me.TXT_Pressure = New System.Windows.Forms.TextBox
		Me.LBL_OverPressure = New System.Windows.Forms.Label
		Me.TXT_Overpressure = New System.Windows.Forms.TextBox
		Me.LBL_PressureControl = New System.Windows.Forms.Label
		Me.CMB_OverpressureUnits = New CodeBase.AFTComboBox
		Me.TXT_BlowdownPressure = New System.Windows.Forms.TextBox
		Me.LBL_BlowdownPressure = New System.Windows.Forms.Label
		Me.CMB_BlowdownPressureUnits = New CodeBase.AFTComboBox
		Me.OPT_PressureControlType_Pressure = New System.Windows.Forms.RadioButton
		Me.OPT_PressureControlType_Head = New System.Windows.Forms.RadioButton
		Me.FRM_RemoteSensing = New System.Windows.Forms.GroupBox
		Me.OPT_RemoteOutlet = New System.Windows.Forms.RadioButton
		Me.OPT_RemoteInlet = New System.Windows.Forms.RadioButton
		Me.CMB_RemotePipe = New CodeBase.AFTComboBox
		Me.LBL_RemotePipe = New System.Windows.Forms.Label
		Me.FRM_RemoteSetPoints = New System.Windows.Forms.GroupBox
		Me.LBL_SurgeAnticipation = New System.Windows.Forms.Label
		Me.CHK_SurgeAnticipation = New System.Windows.Forms.CheckBox
		Me.LBL_RemoteSetpoint_Low = New System.Windows.Forms.Label
		Me.TXT_RemoteSetpoint_Low = New System.Windows.Forms.TextBox
		Me.LBL_RemoteSetpoint_High = New System.Windows.Forms.Label
		Me.CMB_RemoteSetpointUnits_Low = New CodeBase.AFTComboBox
		Me.TXT_RemoteSetpoint_High = New System.Windows.Forms.TextBox
		Me.CMB_RemoteSetpointUnits_High = New CodeBase.AFTComboBox
		Me.TAB_LossModel = New CodeBase.RENVEVIATabPage
		Me.Panel4 = New System.Windows.Forms.Panel
		Me.TAB_Curve = New CodeBase.RENVEVIATabControl
		Me.TAB_Curve_LossMultipliers = New CodeBase.RENVEVIATabPage
		Me.Panel3 = New System.Windows.Forms.Panel
		Me.BTN_EditLossGrid = New CodeBase.AFTButtonSplit
		Me.mEditGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.mPaste = New System.Windows.Forms.ToolStripMenuItem
		Me.mClear = New System.Windows.Forms.ToolStripMenuItem
		Me.mImport = New System.Windows.Forms.ToolStripMenuItem
		Me.mCopy = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
		Me.mAddTime = New System.Windows.Forms.ToolStripMenuItem
		Me.mCvVsTime = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
		Me.mChangeMaxDataPoints = New System.Windows.Forms.ToolStripMenuItem
		Me.LBL_MultiplierDiameterUnits = New System.Windows.Forms.Label
		Me.GRD_LossMultiplier = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
		Me.LBL_OptionalColor = New System.Windows.Forms.Label
		Me.CMB_MultiplierDiameterUnits = New CodeBase.AFTComboBox
		Me.TXT_Check = New System.Windows.Forms.TextBox
		Me.BTN_ScaleMultiplier = New System.Windows.Forms.Button
		Me.BTN_GetNominalID = New System.Windows.Forms.Button
		Me.TAB_Curve_Graph = New CodeBase.RENVEVIATabPage
		Me.Panel2 = New System.Windows.Forms.Panel
		Me.LBL_MaxXValue = New System.Windows.Forms.Label
		Me.GRA_Curve = New CodeBase.RENVEVIAGraph
		Me.BTN_UpdateGraph = New System.Windows.Forms.Button
		Me.TXT_MaxAxisValue = New System.Windows.Forms.TextBox
		Me.TAB_Curve_ParametersAndConstants = New CodeBase.RENVEVIATabPage
		Me.Panel1 = New System.Windows.Forms.Panel
		Me.IMG_Equation = New System.Windows.Forms.PictureBox
		Me.GRD_Constants = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
		Me.FRM_LossModel = New System.Windows.Forms.GroupBox
		Me.OPT_Loss_CdAConstant = New System.Windows.Forms.RadioButton
		Me.BTN_ConstantsArrow = New System.Windows.Forms.Button
		Me.FRM_VariableLossData = New System.Windows.Forms.GroupBox
		Me.BTN_Constants = New System.Windows.Forms.Button
		Me.TXT_FullOpenLoss = New System.Windows.Forms.TextBox
		Me.OPT_LinearLoss = New System.Windows.Forms.RadioButton
		Me.LBL_FullOpenLoss = New System.Windows.Forms.Label
		Me.OPT_NonlinearLoss = New System.Windows.Forms.RadioButton
		Me.OPT_Loss_KvVariable = New System.Windows.Forms.RadioButton
		Me.BTN_CVInfo = New System.Windows.Forms.Button
		Me.OPT_Loss_KvConstant = New System.Windows.Forms.RadioButton
		Me.OPT_Loss_CvVariable = New System.Windows.Forms.RadioButton
		Me.OPT_Loss_ResistanceCurve = New System.Windows.Forms.RadioButton
		Me.OPT_Loss_KConstant = New System.Windows.Forms.RadioButton
		Me.OPT_Loss_CvConstant = New System.Windows.Forms.RadioButton
		Me.FRM_RestrictedArea = New System.Windows.Forms.GroupBox
		Me.CMB_RestrictedAreaUnits = New CodeBase.AFTComboBox
		Me.TXT_RestrictedArea = New System.Windows.Forms.TextBox
		Me.FRM_CdALoss = New System.Windows.Forms.Panel
		Me.FRM_OrificeAreaDataSource = New System.Windows.Forms.GroupBox
		Me.LBL_API526Designation = New System.Windows.Forms.Label
		Me.OPT_AreaSource_API526 = New System.Windows.Forms.RadioButton
		Me.CMB_API526Designation = New CodeBase.AFTComboBox
		Me.OPT_AreaSource_User = New System.Windows.Forms.RadioButton
		Me.LBL_CdAValue = New System.Windows.Forms.Label
		Me.LBL_CdA = New System.Windows.Forms.Label
		Me.TXT_OrificeCd = New System.Windows.Forms.TextBox
		Me.LBL_OrificeCd = New System.Windows.Forms.Label
		Me.CMB_OrificeEffArea_Units = New CodeBase.AFTComboBox
		Me.TXT_OrificeEffArea = New System.Windows.Forms.TextBox
		Me.LBL_OrificeEffArea = New System.Windows.Forms.Label
		Me.FRM_RateLimits = New System.Windows.Forms.GroupBox
		Me.BTN_ClearRateLimitTable = New System.Windows.Forms.Button
		Me.FRM_ApplyLimits = New System.Windows.Forms.GroupBox
		Me.CHK_ApplyClosingRate = New System.Windows.Forms.CheckBox
		Me.CHK_ApplyOpeningRate = New System.Windows.Forms.CheckBox
		Me.CMB_NumRatePoints = New CodeBase.AFTComboBox
		Me.Label3 = New System.Windows.Forms.Label
		Me.GRD_RateLimits = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
		Me.FRM_Loss = New System.Windows.Forms.Panel
		Me.TXT_Loss = New System.Windows.Forms.TextBox
		Me.TXT_xt = New System.Windows.Forms.TextBox
		Me.TXT_FL = New System.Windows.Forms.TextBox
		Me.TXT_FD = New System.Windows.Forms.TextBox
		Me.TXT_ID = New System.Windows.Forms.TextBox
		Me.CMB_IDUnits = New CodeBase.AFTComboBox
		Me.BTN_FLInfo = New System.Windows.Forms.Button
		Me.BTN_FDInfo = New System.Windows.Forms.Button
		Me.BTN_IDInfo = New System.Windows.Forms.Button
		Me.BTN_CVGuide = New System.Windows.Forms.Button
		Me.LBL_Loss = New System.Windows.Forms.Label
		Me.LBL_xt = New System.Windows.Forms.Label
		Me.LBL_FL = New System.Windows.Forms.Label
		Me.LBL_FD = New System.Windows.Forms.Label
		Me.LBL_ID = New System.Windows.Forms.Label
		Me.LBL_FLOptional = New System.Windows.Forms.Label
		Me.LBL_FDOptional = New System.Windows.Forms.Label
		Me.LBL_IDOptional = New System.Windows.Forms.Label
		Me.TXT_BaseArea = New System.Windows.Forms.TextBox
		Me.FRM_BaseAreaType = New System.Windows.Forms.GroupBox
		Me.CMB_BaseAreaType = New CodeBase.AFTComboBox
		Me.TXT_UserBaseArea = New System.Windows.Forms.TextBox
		Me.CMB_UserBaseAreaUnits = New CodeBase.AFTComboBox
		Me.TAB_Transient = New CodeBase.RENVEVIATabPage
		Me._FRM_TabFolder_1 = New System.Windows.Forms.Panel
		Me.FRM_ApplyTransient = New System.Windows.Forms.GroupBox
		Me.OPT_ApplyTransient_None = New System.Windows.Forms.RadioButton
		Me.OPT_ApplyTransient_Ignore = New System.Windows.Forms.RadioButton
		Me.FRM_TransientData = New System.Windows.Forms.GroupBox
		Me.OPT_AbsoluteTransient_Absolute = New System.Windows.Forms.RadioButton
		Me.OPT_AbsoluteTransient_Relative = New System.Windows.Forms.RadioButton
		Me.TAB_TransientData = New CodeBase.RENVEVIATabControl
		Me.TAB_TransientData_OpeningTransient = New CodeBase.RENVEVIATabPage
		Me.FRM_TransientTab_OpeningTransient = New System.Windows.Forms.Panel
		Me.BTN_EditTransGrid_OpeningTransient = New CodeBase.AFTButtonSplit
		Me.BTN_ShowGraph_OpeningTransient = New System.Windows.Forms.Button
		Me.GRD_TransientData_OpeningTransient = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
		Me.TAB_TransientData_ClosingTransient = New CodeBase.RENVEVIATabPage
		Me.FRM_TransientTab_ClosingTransient = New System.Windows.Forms.Panel
		Me.BTN_EditTransGrid_ClosingTransient = New CodeBase.AFTButtonSplit
		Me.BTN_ShowGraph_ClosingTransient = New System.Windows.Forms.Button
		Me.GRD_TransientData_ClosingTransient = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
		Me.TAB_Optional = New CodeBase.RENVEVIATabPage
		Me._FRM_TabFolder_2 = New System.Windows.Forms.Panel
		Me.FRM_Cv_Xt = New System.Windows.Forms.GroupBox
		Me.BTN_EditPctOpenGrid = New CodeBase.AFTButtonSplit
		Me.BTN_ShowCVOpenPctGraph = New System.Windows.Forms.Button
		Me.TXT_CheckCvXt = New System.Windows.Forms.TextBox
		Me.GRD_Cv_Xt = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
		Me.LBL_OpenPctOptionalData = New System.Windows.Forms.Label
		Me.FRM_Display = New System.Windows.Forms.GroupBox
		Me.CHK_DisplayName = New System.Windows.Forms.CheckBox
		Me.CHK_DisplayNumber = New System.Windows.Forms.CheckBox
		Me.FRM_SpecialCondition = New System.Windows.Forms.GroupBox
		Me.OPT_SpecialCondition_Ignore = New System.Windows.Forms.RadioButton
		Me.OPT_SpecialCondition_FailedOpen = New System.Windows.Forms.RadioButton
		Me.OPT_SpecialCondition_None = New System.Windows.Forms.RadioButton
		Me.FRM_InitialPressure = New System.Windows.Forms.GroupBox
		Me.OPT_InitialPressure_Head = New System.Windows.Forms.RadioButton
		Me.OPT_InitialPressure_Pressure = New System.Windows.Forms.RadioButton
		Me.TXT_InitialPressure = New System.Windows.Forms.TextBox
		Me.CMB_InitialPressureUnits = New CodeBase.AFTComboBox
		Me.CMB_InitialTemperatureUnits = New CodeBase.AFTComboBox
		Me.TXT_InitialTemperature = New System.Windows.Forms.TextBox
		Me.LBL_InitialTemperature = New System.Windows.Forms.Label
		Me.LBL_InitialPressure = New System.Windows.Forms.Label
		Me.FRM_Design = New System.Windows.Forms.GroupBox
		Me.TXT_DesignFactorJct = New System.Windows.Forms.TextBox
		Me.LBL_JctFrictionLoss = New System.Windows.Forms.Label
		Me.FRM_Icon = New System.Windows.Forms.GroupBox
		Me.CHK_DefaultIconSize = New System.Windows.Forms.CheckBox
		Me.CMB_IconSize = New CodeBase.AFTComboBox
		Me.BTN_ChangeIcon = New System.Windows.Forms.Button
		Me.LBL_IconSize = New System.Windows.Forms.Label
		Me.IMG_Icon = New System.Windows.Forms.PictureBox
		Me.TAB_DesignAlerts = New CodeBase.RENVEVIATabPage
		Me._FRM_DesignAlerts = New System.Windows.Forms.Panel
		Me.Label1 = New System.Windows.Forms.Label
		Me.BTN_DAInvert = New System.Windows.Forms.Button
		Me.BTN_DAAll = New System.Windows.Forms.Button
		Me.BTN_DANone = New System.Windows.Forms.Button
		Me.BTN_DAManager = New System.Windows.Forms.Button
		Me.LST_DesignAlerts = New CodeBase.AFTCheckedListBox
		Me.TAB_Sizing = New CodeBase.RENVEVIATabPage
		Me._FRM_TabFolder_3 = New System.Windows.Forms.Panel
		Me.FRM_Sizing = New System.Windows.Forms.GroupBox
		Me.OPT_IncludeCost_All = New System.Windows.Forms.RadioButton
		Me.OPT_IncludeCost_CostReportOnly = New System.Windows.Forms.RadioButton
		Me.OPT_IncludeCost_DoNotInclude = New System.Windows.Forms.RadioButton
		Me.LST_CostsInfo = New CodeBase.AFTListBox
		Me.BTN_SetJctCost = New System.Windows.Forms.Button
		Me.LST_Constraints = New CodeBase.AFTCheckedListBox
		Me.BTN_SelectConstraint_Invert = New System.Windows.Forms.Button
		Me.BTN_SelectConstraint_All = New System.Windows.Forms.Button
		Me.BTN_SelectConstraint_None = New System.Windows.Forms.Button
		Me.BTN_SizingSummary = New System.Windows.Forms.Button
		Me.BTN_Constraints = New System.Windows.Forms.Button
		Me.LBL_CostDBDesc = New System.Windows.Forms.Label
		Me.LBL_Constraints = New System.Windows.Forms.Label
		Me.TAB_Notes = New CodeBase.RENVEVIATabPage
		Me._FRM_TabFolder_4 = New System.Windows.Forms.Panel
		Me.BTN_ClearText = New System.Windows.Forms.Button
		Me.TXT_Notes = New System.Windows.Forms.TextBox
		Me.TAB_Status = New CodeBase.RENVEVIATabPage
		Me._FRM_TabFolder_5 = New System.Windows.Forms.Panel
		Me.LST_Undefined = New CodeBase.AFTListBox
		Me.LBL_Undefined = New System.Windows.Forms.Label
		Me.LBL_ReadOnly = New System.Windows.Forms.Label
		Me.LBL_JctNumber = New System.Windows.Forms.Label
		Me.LBL_SameAs = New System.Windows.Forms.Label
		Me.LBL_Name = New System.Windows.Forms.Label
		Me.LBL_CustomList = New System.Windows.Forms.Label
		Me.IMG_PressureIllustrations = New System.Windows.Forms.ImageList(Me.components)
		Me.CMB_SameAs = New CodeBase.AFTComboBox
		Me.CMB_Name = New CodeBase.AFTComboBox
		Me.CMB_CustomList = New CodeBase.AFTComboBox
		Me.FRM_Elevation.SuspendLayout()
		Me.FRM_Pipes.SuspendLayout()
		CType(Me.TAB_Specs, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TAB_Specs.SuspendLayout()
		Me.TAB_ValveModel.SuspendLayout()
		Me._FRM_TabFolder_0.SuspendLayout()
		CType(Me.PIC_PressureIllustration, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.FRM_Profiles.SuspendLayout()
		Me.FRM_OpeningType.SuspendLayout()
		Me.FRM_ClosingType.SuspendLayout()
		Me.FRM_ValveSetpoints.SuspendLayout()
		Me.FRM_ExitPressure.SuspendLayout()
		Me.FRM_Pressure.SuspendLayout()
		Me.FRM_CrackingPressures.SuspendLayout()
		CType(Me.PIC_Overpressure, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PIC_SetPressure, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PIC_Blowdown, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.FRM_RemoteSensing.SuspendLayout()
		Me.FRM_RemoteSetPoints.SuspendLayout()
		Me.TAB_LossModel.SuspendLayout()
		Me.Panel4.SuspendLayout()
		CType(Me.TAB_Curve, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TAB_Curve.SuspendLayout()
		Me.TAB_Curve_LossMultipliers.SuspendLayout()
		Me.Panel3.SuspendLayout()
		Me.mEditGrid.SuspendLayout()
		CType(Me.GRD_LossMultiplier, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TAB_Curve_Graph.SuspendLayout()
		Me.Panel2.SuspendLayout()
		CType(Me.GRA_Curve, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TAB_Curve_ParametersAndConstants.SuspendLayout()
		Me.Panel1.SuspendLayout()
		CType(Me.IMG_Equation, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.GRD_Constants, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.FRM_LossModel.SuspendLayout()
		Me.FRM_VariableLossData.SuspendLayout()
		Me.FRM_RestrictedArea.SuspendLayout()
		Me.FRM_CdALoss.SuspendLayout()
		Me.FRM_OrificeAreaDataSource.SuspendLayout()
		Me.FRM_RateLimits.SuspendLayout()
		Me.FRM_ApplyLimits.SuspendLayout()
		CType(Me.GRD_RateLimits, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.FRM_Loss.SuspendLayout()
		Me.FRM_BaseAreaType.SuspendLayout()
		Me.TAB_Transient.SuspendLayout()
		Me._FRM_TabFolder_1.SuspendLayout()
		Me.FRM_ApplyTransient.SuspendLayout()
		Me.FRM_TransientData.SuspendLayout()
		CType(Me.TAB_TransientData, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TAB_TransientData.SuspendLayout()
		Me.TAB_TransientData_OpeningTransient.SuspendLayout()
		Me.FRM_TransientTab_OpeningTransient.SuspendLayout()
		CType(Me.GRD_TransientData_OpeningTransient, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TAB_TransientData_ClosingTransient.SuspendLayout()
		Me.FRM_TransientTab_ClosingTransient.SuspendLayout()
		CType(Me.GRD_TransientData_ClosingTransient, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TAB_Optional.SuspendLayout()
		Me._FRM_TabFolder_2.SuspendLayout()
		Me.FRM_Cv_Xt.SuspendLayout()
		CType(Me.GRD_Cv_Xt, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.FRM_Display.SuspendLayout()
		Me.FRM_SpecialCondition.SuspendLayout()
		Me.FRM_InitialPressure.SuspendLayout()
		Me.FRM_Design.SuspendLayout()
		Me.FRM_Icon.SuspendLayout()
		CType(Me.IMG_Icon, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TAB_DesignAlerts.SuspendLayout()
		Me._FRM_DesignAlerts.SuspendLayout()
		Me.TAB_Sizing.SuspendLayout()
		Me._FRM_TabFolder_3.SuspendLayout()
		Me.FRM_Sizing.SuspendLayout()
		Me.TAB_Notes.SuspendLayout()
		Me._FRM_TabFolder_4.SuspendLayout()
		Me.TAB_Status.SuspendLayout()
		Me._FRM_TabFolder_5.SuspendLayout()
		Me.SuspendLayout()
		'TIM_ButtonFlash
		Me.TIM_ButtonFlash.Interval = 250
		'FRM_Elevation
		Me.FRM_Elevation.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Elevation.Controls.Add(Me.TXT_Elevation)
		Me.FRM_Elevation.Controls.Add(Me.CMB_ElevationUnits)
		Me.FRM_Elevation.Controls.Add(Me.TXT_ElevationOut)
		Me.FRM_Elevation.Controls.Add(Me.CHK_ElevationSame)
		Me.FRM_Elevation.Controls.Add(Me.LBL_ElevationIn)
		Me.FRM_Elevation.Controls.Add(Me.LBL_ElevationOut)
		Me.FRM_Elevation.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Elevation.Location = New System.Drawing.Point(353, 52)
		Me.FRM_Elevation.Name = "FRM_Elevation"
		Me.FRM_Elevation.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_Elevation.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_Elevation.Size = New System.Drawing.Size(203, 67)
		Me.FRM_Elevation.TabIndex = 14
		Me.FRM_Elevation.TabStop = False
		Me.FRM_Elevation.Text = "Ele&vation"
		'TXT_Elevation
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
		'CMB_ElevationUnits
		Me.CMB_ElevationUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_ElevationUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_ElevationUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_ElevationUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_ElevationUnits.Location = New System.Drawing.Point(107, 18)
		Me.CMB_ElevationUnits.Name = "CMB_ElevationUnits"
		Me.CMB_ElevationUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_ElevationUnits.Size = New System.Drawing.Size(91, 21)
		Me.CMB_ElevationUnits.TabIndex = 2
		'TXT_ElevationOut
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
		'CHK_ElevationSame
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
		'LBL_ElevationIn
		Me.LBL_ElevationIn.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_ElevationIn.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_ElevationIn.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_ElevationIn.Location = New System.Drawing.Point(6, 21)
		Me.LBL_ElevationIn.Name = "LBL_ElevationIn"
		Me.LBL_ElevationIn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_ElevationIn.Size = New System.Drawing.Size(33, 15)
		Me.LBL_ElevationIn.TabIndex = 0
		Me.LBL_ElevationIn.Text = "Inlet:"
		'LBL_ElevationOut
		Me.LBL_ElevationOut.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_ElevationOut.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_ElevationOut.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_ElevationOut.Location = New System.Drawing.Point(6, 45)
		Me.LBL_ElevationOut.Name = "LBL_ElevationOut"
		Me.LBL_ElevationOut.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_ElevationOut.Size = New System.Drawing.Size(38, 15)
		Me.LBL_ElevationOut.TabIndex = 3
		Me.LBL_ElevationOut.Text = "Outlet:"
		'FRM_Pipes
		Me.FRM_Pipes.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Pipes.Controls.Add(Me.LBL_ConnectedPipe_Downstream)
		Me.FRM_Pipes.Controls.Add(Me.LBL_ConnectedPipe_Upstream)
		Me.FRM_Pipes.Controls.Add(Me.LBL_DownstreamPipe)
		Me.FRM_Pipes.Controls.Add(Me.LBL_UpstreamPipe)
		Me.FRM_Pipes.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Pipes.Location = New System.Drawing.Point(353, 2)
		Me.FRM_Pipes.Name = "FRM_Pipes"
		Me.FRM_Pipes.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_Pipes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_Pipes.Size = New System.Drawing.Size(203, 48)
		Me.FRM_Pipes.TabIndex = 13
		Me.FRM_Pipes.TabStop = False
		'LBL_ConnectedPipe_Downstream
		Me.LBL_ConnectedPipe_Downstream.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_ConnectedPipe_Downstream.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_ConnectedPipe_Downstream.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_ConnectedPipe_Downstream.Location = New System.Drawing.Point(149, 29)
		Me.LBL_ConnectedPipe_Downstream.Name = "LBL_ConnectedPipe_Downstream"
		Me.LBL_ConnectedPipe_Downstream.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_ConnectedPipe_Downstream.Size = New System.Drawing.Size(43, 14)
		Me.LBL_ConnectedPipe_Downstream.TabIndex = 3
		Me.LBL_ConnectedPipe_Downstream.Text = "2"
		Me.LBL_ConnectedPipe_Downstream.TextAlign = System.Drawing.ContentAlignment.TopRight
		'LBL_ConnectedPipe_Upstream
		Me.LBL_ConnectedPipe_Upstream.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_ConnectedPipe_Upstream.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_ConnectedPipe_Upstream.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_ConnectedPipe_Upstream.Location = New System.Drawing.Point(149, 11)
		Me.LBL_ConnectedPipe_Upstream.Name = "LBL_ConnectedPipe_Upstream"
		Me.LBL_ConnectedPipe_Upstream.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_ConnectedPipe_Upstream.Size = New System.Drawing.Size(43, 14)
		Me.LBL_ConnectedPipe_Upstream.TabIndex = 1
		Me.LBL_ConnectedPipe_Upstream.Text = "1"
		Me.LBL_ConnectedPipe_Upstream.TextAlign = System.Drawing.ContentAlignment.TopRight
		'LBL_DownstreamPipe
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
		'LBL_UpstreamPipe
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
		'BTN_Jump
		Me.BTN_Jump.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_Jump.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_Jump.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_Jump.Image = Global.CodeBase.My.Resources.Resources.aft16_object_rotate_right
		Me.BTN_Jump.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.BTN_Jump.Location = New System.Drawing.Point(617, 62)
		Me.BTN_Jump.Name = "BTN_Jump"
		Me.BTN_Jump.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_Jump.Size = New System.Drawing.Size(85, 27)
		Me.BTN_Jump.TabIndex = 2
		Me.BTN_Jump.Text = "     &Jump..."
		Me.BTN_Jump.UseVisualStyleBackColor = False
		'BTN_OK
		Me.BTN_OK.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_OK.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_OK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_OK.Image = Global.CodeBase.My.Resources.Resources.aft16_check
		Me.BTN_OK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.BTN_OK.Location = New System.Drawing.Point(617, 6)
		Me.BTN_OK.Name = "BTN_OK"
		Me.BTN_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_OK.Size = New System.Drawing.Size(85, 27)
		Me.BTN_OK.TabIndex = 0
		Me.BTN_OK.Text = "&OK"
		Me.BTN_OK.UseVisualStyleBackColor = False
		'BTN_Cancel
		Me.BTN_Cancel.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_Cancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.BTN_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_Cancel.Image = Global.CodeBase.My.Resources.Resources.aft16_db_cancel_2
		Me.BTN_Cancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.BTN_Cancel.Location = New System.Drawing.Point(617, 34)
		Me.BTN_Cancel.Name = "BTN_Cancel"
		Me.BTN_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_Cancel.Size = New System.Drawing.Size(85, 27)
		Me.BTN_Cancel.TabIndex = 1
		Me.BTN_Cancel.Text = "     Cancel"
		Me.BTN_Cancel.UseVisualStyleBackColor = False
		'BTN_Help
		Me.BTN_Help.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_Help.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_Help.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_Help.Image = Global.CodeBase.My.Resources.Resources.aft16_Help
		Me.BTN_Help.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.BTN_Help.Location = New System.Drawing.Point(617, 90)
		Me.BTN_Help.Name = "BTN_Help"
		Me.BTN_Help.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_Help.Size = New System.Drawing.Size(85, 27)
		Me.BTN_Help.TabIndex = 3
		Me.BTN_Help.Text = "&Help"
		Me.BTN_Help.UseVisualStyleBackColor = False
		'TXT_JctNumber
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
		'TAB_Specs
		Me.TAB_Specs.Alignment = System.Windows.Forms.TabAlignment.Top
		Me.TAB_Specs.Controls.Add(Me.TAB_ValveModel)
		Me.TAB_Specs.Controls.Add(Me.TAB_LossModel)
		Me.TAB_Specs.Controls.Add(Me.TAB_Transient)
		Me.TAB_Specs.Controls.Add(Me.TAB_Optional)
		Me.TAB_Specs.Controls.Add(Me.TAB_DesignAlerts)
		Me.TAB_Specs.Controls.Add(Me.TAB_Sizing)
		Me.TAB_Specs.Controls.Add(Me.TAB_Notes)
		Me.TAB_Specs.Controls.Add(Me.TAB_Status)
		Me.TAB_Specs.ImageList = Nothing
		Me.TAB_Specs.Location = New System.Drawing.Point(10, 123)
		Me.TAB_Specs.Name = "TAB_Specs"
		Me.TAB_Specs.SelectedIndex = 1
		Me.TAB_Specs.SelectedTab = Me.TAB_LossModel
		Me.TAB_Specs.SelectedTabPage = Me.TAB_ValveModel
		Me.TAB_Specs.ShowTabHeader = DevExpress.Utils.DefaultBoolean.[True]
		Me.TAB_Specs.ShowTabs = True
		Me.TAB_Specs.Size = New System.Drawing.Size(692, 510)
		Me.TAB_Specs.TabIndex = 15
		Me.TAB_Specs.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.TAB_ValveModel, Me.TAB_LossModel, Me.TAB_Transient, Me.TAB_Optional, Me.TAB_DesignAlerts, Me.TAB_Sizing, Me.TAB_Notes, Me.TAB_Status})
		Me.TAB_Specs.TabsSpacing = 0
		'TAB_ValveModel
		Me.TAB_ValveModel.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
		Me.TAB_ValveModel.Appearance.PageClient.Options.UseBackColor = True
		Me.TAB_ValveModel.Controls.Add(Me._FRM_TabFolder_0)
		Me.TAB_ValveModel.Name = "TAB_ValveModel"
		Me.TAB_ValveModel.Size = New System.Drawing.Size(690, 485)
		Me.TAB_ValveModel.TabVisible = True
		Me.TAB_ValveModel.Text = "Valve Mode&l"
		'_FRM_TabFolder_0
		Me._FRM_TabFolder_0.BackColor = System.Drawing.SystemColors.Control
		Me._FRM_TabFolder_0.Controls.Add(Me.LBL_DisableInfo_RemoteSensing_NoPipes)
		Me._FRM_TabFolder_0.Controls.Add(Me.LBL_DisableInfo_RemoteSensing)
		Me._FRM_TabFolder_0.Controls.Add(Me.LBL_PicturePressure)
		Me._FRM_TabFolder_0.Controls.Add(Me.LBL_PictureCv)
		Me._FRM_TabFolder_0.Controls.Add(Me.PIC_PressureIllustration)
		Me._FRM_TabFolder_0.Controls.Add(Me.FRM_Profiles)
		Me._FRM_TabFolder_0.Controls.Add(Me.LBL_InlineExit)
		Me._FRM_TabFolder_0.Controls.Add(Me.LBL_Exit)
		Me._FRM_TabFolder_0.Controls.Add(Me.LBL_Internal)
		Me._FRM_TabFolder_0.Controls.Add(Me.OPT_ValveType_InlineExit)
		Me._FRM_TabFolder_0.Controls.Add(Me.OPT_ValveType_Internal)
		Me._FRM_TabFolder_0.Controls.Add(Me.OPT_ValveType_Exit)
		Me._FRM_TabFolder_0.Controls.Add(Me.FRM_ValveSetpoints)
		Me._FRM_TabFolder_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._FRM_TabFolder_0.Dock = System.Windows.Forms.DockStyle.Fill
		Me._FRM_TabFolder_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._FRM_TabFolder_0.Location = New System.Drawing.Point(0, 0)
		Me._FRM_TabFolder_0.Name = "_FRM_TabFolder_0"
		Me._FRM_TabFolder_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FRM_TabFolder_0.Size = New System.Drawing.Size(690, 485)
		Me._FRM_TabFolder_0.TabIndex = 0
		Me._FRM_TabFolder_0.Text = "Frame1"
		'LBL_DisableInfo_RemoteSensing_NoPipes
		Me.LBL_DisableInfo_RemoteSensing_NoPipes.AutoSize = True
		Me.LBL_DisableInfo_RemoteSensing_NoPipes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LBL_DisableInfo_RemoteSensing_NoPipes.ForeColor = System.Drawing.Color.Blue
		Me.LBL_DisableInfo_RemoteSensing_NoPipes.Location = New System.Drawing.Point(445, 313)
		Me.LBL_DisableInfo_RemoteSensing_NoPipes.Name = "LBL_DisableInfo_RemoteSensing_NoPipes"
		Me.LBL_DisableInfo_RemoteSensing_NoPipes.Size = New System.Drawing.Size(114, 13)
		Me.LBL_DisableInfo_RemoteSensing_NoPipes.TabIndex = 341
		Me.LBL_DisableInfo_RemoteSensing_NoPipes.Text = "(Why is this Disabled?)"
		Me.LBL_DisableInfo_RemoteSensing_NoPipes.Visible = False
		'LBL_DisableInfo_RemoteSensing
		Me.LBL_DisableInfo_RemoteSensing.AutoSize = True
		Me.LBL_DisableInfo_RemoteSensing.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LBL_DisableInfo_RemoteSensing.ForeColor = System.Drawing.Color.Blue
		Me.LBL_DisableInfo_RemoteSensing.Location = New System.Drawing.Point(485, 293)
		Me.LBL_DisableInfo_RemoteSensing.Name = "LBL_DisableInfo_RemoteSensing"
		Me.LBL_DisableInfo_RemoteSensing.Size = New System.Drawing.Size(114, 13)
		Me.LBL_DisableInfo_RemoteSensing.TabIndex = 340
		Me.LBL_DisableInfo_RemoteSensing.Text = "(Why is this Disabled?)"
		Me.LBL_DisableInfo_RemoteSensing.Visible = False
		'LBL_PicturePressure
		Me.LBL_PicturePressure.AutoSize = True
		Me.LBL_PicturePressure.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LBL_PicturePressure.Location = New System.Drawing.Point(523, 176)
		Me.LBL_PicturePressure.Name = "LBL_PicturePressure"
		Me.LBL_PicturePressure.Size = New System.Drawing.Size(56, 13)
		Me.LBL_PicturePressure.TabIndex = 8
		Me.LBL_PicturePressure.Text = "Pressure"
		'LBL_PictureCv
		Me.LBL_PictureCv.AutoSize = True
		Me.LBL_PictureCv.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.LBL_PictureCv.Location = New System.Drawing.Point(450, 89)
		Me.LBL_PictureCv.Name = "LBL_PictureCv"
		Me.LBL_PictureCv.Size = New System.Drawing.Size(22, 13)
		Me.LBL_PictureCv.TabIndex = 7
		Me.LBL_PictureCv.Text = "Cv"
		'PIC_PressureIllustration
		Me.PIC_PressureIllustration.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.PIC_PressureIllustration.Location = New System.Drawing.Point(478, 28)
		Me.PIC_PressureIllustration.Name = "PIC_PressureIllustration"
		Me.PIC_PressureIllustration.Size = New System.Drawing.Size(160, 141)
		Me.PIC_PressureIllustration.TabIndex = 95
		Me.PIC_PressureIllustration.TabStop = False
		'FRM_Profiles
		Me.FRM_Profiles.Controls.Add(Me.LBL_TimeDataNote)
		Me.FRM_Profiles.Controls.Add(Me.LBL_LossModelNote)
		Me.FRM_Profiles.Controls.Add(Me.LST_Profiles)
		Me.FRM_Profiles.Controls.Add(Me.FRM_OpeningType)
		Me.FRM_Profiles.Controls.Add(Me.FRM_ClosingType)
		Me.FRM_Profiles.Location = New System.Drawing.Point(15, 101)
		Me.FRM_Profiles.Name = "FRM_Profiles"
		Me.FRM_Profiles.Size = New System.Drawing.Size(425, 146)
		Me.FRM_Profiles.TabIndex = 6
		Me.FRM_Profiles.TabStop = False
		Me.FRM_Profiles.Text = "Profiles"
		'LBL_TimeDataNote
		Me.LBL_TimeDataNote.ForeColor = System.Drawing.Color.Blue
		Me.LBL_TimeDataNote.Location = New System.Drawing.Point(190, 120)
		Me.LBL_TimeDataNote.Name = "LBL_TimeDataNote"
		Me.LBL_TimeDataNote.Size = New System.Drawing.Size(191, 17)
		Me.LBL_TimeDataNote.TabIndex = 4
		Me.LBL_TimeDataNote.Text = "Enter Time data on the Transient Tab."
		'LBL_LossModelNote
		Me.LBL_LossModelNote.ForeColor = System.Drawing.Color.Blue
		Me.LBL_LossModelNote.Location = New System.Drawing.Point(11, 109)
		Me.LBL_LossModelNote.Name = "LBL_LossModelNote"
		Me.LBL_LossModelNote.Size = New System.Drawing.Size(124, 31)
		Me.LBL_LossModelNote.TabIndex = 1
		Me.LBL_LossModelNote.Text = "Enter valve loss data on the Loss Model tab."
		'LST_Profiles
		Me.LST_Profiles.FormattingEnabled = True
		Me.LST_Profiles.Location = New System.Drawing.Point(9, 19)
		Me.LST_Profiles.Name = "LST_Profiles"
		Me.LST_Profiles.SelectedIndexLast = 0
		Me.LST_Profiles.Size = New System.Drawing.Size(133, 69)
		Me.LST_Profiles.TabIndex = 0
		'FRM_OpeningType
		Me.FRM_OpeningType.Controls.Add(Me.OPT_OpenType_Time)
		Me.FRM_OpeningType.Controls.Add(Me.OPT_OpenType_Snap)
		Me.FRM_OpeningType.Controls.Add(Me.OPT_OpenType_Pressure)
		Me.FRM_OpeningType.Location = New System.Drawing.Point(152, 13)
		Me.FRM_OpeningType.Name = "FRM_OpeningType"
		Me.FRM_OpeningType.Size = New System.Drawing.Size(127, 101)
		Me.FRM_OpeningType.TabIndex = 2
		Me.FRM_OpeningType.TabStop = False
		Me.FRM_OpeningType.Text = "Opening"
		'OPT_OpenType_Time
		Me.OPT_OpenType_Time.AutoSize = True
		Me.OPT_OpenType_Time.Location = New System.Drawing.Point(11, 37)
		Me.OPT_OpenType_Time.Name = "OPT_OpenType_Time"
		Me.OPT_OpenType_Time.Size = New System.Drawing.Size(47, 17)
		Me.OPT_OpenType_Time.TabIndex = 1
		Me.OPT_OpenType_Time.TabStop = True
		Me.OPT_OpenType_Time.Tag = "1"
		Me.OPT_OpenType_Time.Text = "Time"
		Me.OPT_OpenType_Time.UseVisualStyleBackColor = True
		'OPT_OpenType_Snap
		Me.OPT_OpenType_Snap.AutoSize = True
		Me.OPT_OpenType_Snap.Location = New System.Drawing.Point(11, 18)
		Me.OPT_OpenType_Snap.Name = "OPT_OpenType_Snap"
		Me.OPT_OpenType_Snap.Size = New System.Drawing.Size(60, 17)
		Me.OPT_OpenType_Snap.TabIndex = 0
		Me.OPT_OpenType_Snap.TabStop = True
		Me.OPT_OpenType_Snap.Tag = "0"
		Me.OPT_OpenType_Snap.Text = "Instant"
		Me.OPT_OpenType_Snap.UseVisualStyleBackColor = True
		'OPT_OpenType_Pressure
		Me.OPT_OpenType_Pressure.AutoSize = True
		Me.OPT_OpenType_Pressure.Location = New System.Drawing.Point(11, 56)
		Me.OPT_OpenType_Pressure.Name = "OPT_OpenType_Pressure"
		Me.OPT_OpenType_Pressure.Size = New System.Drawing.Size(67, 17)
		Me.OPT_OpenType_Pressure.TabIndex = 2
		Me.OPT_OpenType_Pressure.TabStop = True
		Me.OPT_OpenType_Pressure.Tag = "2"
		Me.OPT_OpenType_Pressure.Text = "Pressure"
		Me.OPT_OpenType_Pressure.UseVisualStyleBackColor = True
		'FRM_ClosingType
		Me.FRM_ClosingType.Controls.Add(Me.OPT_CloseType_Never)
		Me.FRM_ClosingType.Controls.Add(Me.OPT_CloseType_Time)
		Me.FRM_ClosingType.Controls.Add(Me.OPT_CloseType_Snap)
		Me.FRM_ClosingType.Controls.Add(Me.OPT_CloseType_Pressure)
		Me.FRM_ClosingType.Location = New System.Drawing.Point(287, 13)
		Me.FRM_ClosingType.Name = "FRM_ClosingType"
		Me.FRM_ClosingType.Size = New System.Drawing.Size(127, 101)
		Me.FRM_ClosingType.TabIndex = 3
		Me.FRM_ClosingType.TabStop = False
		Me.FRM_ClosingType.Text = "Closing"
		'OPT_CloseType_Never
		Me.OPT_CloseType_Never.AutoSize = True
		Me.OPT_CloseType_Never.Location = New System.Drawing.Point(11, 75)
		Me.OPT_CloseType_Never.Name = "OPT_CloseType_Never"
		Me.OPT_CloseType_Never.Size = New System.Drawing.Size(54, 17)
		Me.OPT_CloseType_Never.TabIndex = 3
		Me.OPT_CloseType_Never.TabStop = True
		Me.OPT_CloseType_Never.Tag = "3"
		Me.OPT_CloseType_Never.Text = "Never"
		Me.OPT_CloseType_Never.UseVisualStyleBackColor = True
		'OPT_CloseType_Time
		Me.OPT_CloseType_Time.AutoSize = True
		Me.OPT_CloseType_Time.Location = New System.Drawing.Point(11, 37)
		Me.OPT_CloseType_Time.Name = "OPT_CloseType_Time"
		Me.OPT_CloseType_Time.Size = New System.Drawing.Size(47, 17)
		Me.OPT_CloseType_Time.TabIndex = 1
		Me.OPT_CloseType_Time.TabStop = True
		Me.OPT_CloseType_Time.Tag = "1"
		Me.OPT_CloseType_Time.Text = "Time"
		Me.OPT_CloseType_Time.UseVisualStyleBackColor = True
		'OPT_CloseType_Snap
		Me.OPT_CloseType_Snap.AutoSize = True
		Me.OPT_CloseType_Snap.Location = New System.Drawing.Point(11, 18)
		Me.OPT_CloseType_Snap.Name = "OPT_CloseType_Snap"
		Me.OPT_CloseType_Snap.Size = New System.Drawing.Size(60, 17)
		Me.OPT_CloseType_Snap.TabIndex = 0
		Me.OPT_CloseType_Snap.TabStop = True
		Me.OPT_CloseType_Snap.Tag = "0"
		Me.OPT_CloseType_Snap.Text = "Instant"
		Me.OPT_CloseType_Snap.UseVisualStyleBackColor = True
		'OPT_CloseType_Pressure
		Me.OPT_CloseType_Pressure.AutoSize = True
		Me.OPT_CloseType_Pressure.Location = New System.Drawing.Point(11, 56)
		Me.OPT_CloseType_Pressure.Name = "OPT_CloseType_Pressure"
		Me.OPT_CloseType_Pressure.Size = New System.Drawing.Size(67, 17)
		Me.OPT_CloseType_Pressure.TabIndex = 2
		Me.OPT_CloseType_Pressure.TabStop = True
		Me.OPT_CloseType_Pressure.Tag = "2"
		Me.OPT_CloseType_Pressure.Text = "Pressure"
		Me.OPT_CloseType_Pressure.UseVisualStyleBackColor = True
		'LBL_InlineExit
		Me.LBL_InlineExit.AutoSize = True
		Me.LBL_InlineExit.Location = New System.Drawing.Point(170, 74)
		Me.LBL_InlineExit.Name = "LBL_InlineExit"
		Me.LBL_InlineExit.Size = New System.Drawing.Size(54, 13)
		Me.LBL_InlineExit.TabIndex = 5
		Me.LBL_InlineExit.Text = "Inline Exit"
		'LBL_Exit
		Me.LBL_Exit.AutoSize = True
		Me.LBL_Exit.Location = New System.Drawing.Point(107, 74)
		Me.LBL_Exit.Name = "LBL_Exit"
		Me.LBL_Exit.Size = New System.Drawing.Size(25, 13)
		Me.LBL_Exit.TabIndex = 3
		Me.LBL_Exit.Text = "Exit"
		'LBL_Internal
		Me.LBL_Internal.AutoSize = True
		Me.LBL_Internal.Location = New System.Drawing.Point(25, 74)
		Me.LBL_Internal.Name = "LBL_Internal"
		Me.LBL_Internal.Size = New System.Drawing.Size(45, 13)
		Me.LBL_Internal.TabIndex = 1
		Me.LBL_Internal.Text = "Internal"
		'OPT_ValveType_InlineExit
		Me.OPT_ValveType_InlineExit.Appearance = System.Windows.Forms.Appearance.Button
		Me.OPT_ValveType_InlineExit.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_ValveType_InlineExit.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_ValveType_InlineExit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_ValveType_InlineExit.Location = New System.Drawing.Point(167, 13)
		Me.OPT_ValveType_InlineExit.Name = "OPT_ValveType_InlineExit"
		Me.OPT_ValveType_InlineExit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_ValveType_InlineExit.Size = New System.Drawing.Size(60, 60)
		Me.OPT_ValveType_InlineExit.TabIndex = 4
		Me.OPT_ValveType_InlineExit.TabStop = True
		Me.OPT_ValveType_InlineExit.Tag = "3"
		Me.OPT_ValveType_InlineExit.UseVisualStyleBackColor = False
		'OPT_ValveType_Internal
		Me.OPT_ValveType_Internal.Appearance = System.Windows.Forms.Appearance.Button
		Me.OPT_ValveType_Internal.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_ValveType_Internal.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_ValveType_Internal.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_ValveType_Internal.Location = New System.Drawing.Point(15, 13)
		Me.OPT_ValveType_Internal.Name = "OPT_ValveType_Internal"
		Me.OPT_ValveType_Internal.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_ValveType_Internal.Size = New System.Drawing.Size(60, 60)
		Me.OPT_ValveType_Internal.TabIndex = 0
		Me.OPT_ValveType_Internal.TabStop = True
		Me.OPT_ValveType_Internal.Tag = "1"
		Me.OPT_ValveType_Internal.UseVisualStyleBackColor = False
		'OPT_ValveType_Exit
		Me.OPT_ValveType_Exit.Appearance = System.Windows.Forms.Appearance.Button
		Me.OPT_ValveType_Exit.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_ValveType_Exit.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_ValveType_Exit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_ValveType_Exit.Location = New System.Drawing.Point(90, 13)
		Me.OPT_ValveType_Exit.Name = "OPT_ValveType_Exit"
		Me.OPT_ValveType_Exit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_ValveType_Exit.Size = New System.Drawing.Size(60, 60)
		Me.OPT_ValveType_Exit.TabIndex = 2
		Me.OPT_ValveType_Exit.TabStop = True
		Me.OPT_ValveType_Exit.Tag = "2"
		Me.OPT_ValveType_Exit.UseVisualStyleBackColor = False
		'FRM_ValveSetpoints
		Me.FRM_ValveSetpoints.Controls.Add(Me.CHK_RemoteSensing)
		Me.FRM_ValveSetpoints.Controls.Add(Me.LBL_PressureControlType)
		Me.FRM_ValveSetpoints.Controls.Add(Me.FRM_ExitPressure)
		Me.FRM_ValveSetpoints.Controls.Add(Me.FRM_Pressure)
		Me.FRM_ValveSetpoints.Controls.Add(Me.OPT_PressureControlType_Pressure)
		Me.FRM_ValveSetpoints.Controls.Add(Me.OPT_PressureControlType_Head)
		Me.FRM_ValveSetpoints.Controls.Add(Me.FRM_RemoteSensing)
		Me.FRM_ValveSetpoints.Location = New System.Drawing.Point(15, 256)
		Me.FRM_ValveSetpoints.Name = "FRM_ValveSetpoints"
		Me.FRM_ValveSetpoints.Size = New System.Drawing.Size(648, 214)
		Me.FRM_ValveSetpoints.TabIndex = 9
		Me.FRM_ValveSetpoints.TabStop = False
		Me.FRM_ValveSetpoints.Text = "Valve Setpoints"
		'CHK_RemoteSensing
		Me.CHK_RemoteSensing.AutoSize = True
		Me.CHK_RemoteSensing.Location = New System.Drawing.Point(369, 37)
		Me.CHK_RemoteSensing.Name = "CHK_RemoteSensing"
		InitializeComponentPart2()
		Call InitializeComponentPart3()
		Call InitializeComponentPart4()
		Call InitializeComponentPart5()
	End Sub
#End Region
End Class
