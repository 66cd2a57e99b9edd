Imports System.Drawing.Drawing2D
Imports DevExpress.XtraEditors

Partial Friend Class ControlValveForm
	Inherits System.Windows.Forms.Form
	Implements JUNCTION.iCommonJunctionForm, JUNCTION.iCommonJunctionTransientform
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.BTN_AlwaysControlInfo = New System.Windows.Forms.Button()
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.FRM_Elevation = New System.Windows.Forms.GroupBox()
        Me.TXT_Elevation = New System.Windows.Forms.TextBox()
        Me.CMB_ElevationUnits = New CodeBase.AFTComboBox()
        Me.TXT_ElevationOut = New System.Windows.Forms.TextBox()
        Me.CHK_ElevationSame = New System.Windows.Forms.CheckBox()
        Me.LBL_ElevationIn = New System.Windows.Forms.Label()
        Me.LBL_ElevationOut = New System.Windows.Forms.Label()
        Me.FRM_Pipes = New System.Windows.Forms.GroupBox()
        Me.LBL_ConnectedPipe_Downstream = New System.Windows.Forms.Label()
        Me.LBL_ConnectedPipe_Upstream = New System.Windows.Forms.Label()
        Me.LBL_DownstreamPipe = New System.Windows.Forms.Label()
        Me.LBL_UpstreamPipe = New System.Windows.Forms.Label()
        Me.BTN_Jump = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.BTN_Help = New System.Windows.Forms.Button()
        Me.TXT_JctNumber = New System.Windows.Forms.TextBox()
        Me.TAB_Specs = New CodeBase.RENVEVIATabControl()
        Me.TAB_ControlValveModel = New CodeBase.RENVEVIATabPage()
        Me._FRM_TabFolder_0 = New System.Windows.Forms.Panel()
        Me.FRM_ValveType = New System.Windows.Forms.GroupBox()
        Me.OPT_ValveType_FCV = New System.Windows.Forms.RadioButton()
        Me.OPT_ValveType_PSV = New System.Windows.Forms.RadioButton()
        Me.OPT_ValveType_PRV = New System.Windows.Forms.RadioButton()
        Me.OPT_ValveType_PDCV = New System.Windows.Forms.RadioButton()
        Me.FRM_Override = New System.Windows.Forms.GroupBox()
        Me.FRM_OverrideStagnation = New System.Windows.Forms.Panel()
        Me.OPT_OverrideStagnation_Stagnation = New System.Windows.Forms.RadioButton()
        Me.OPT_OverrideStagnation_Static = New System.Windows.Forms.RadioButton()
        Me.TXT_OverrideValue = New System.Windows.Forms.TextBox()
        Me.CMB_OverrideUnits = New CodeBase.AFTComboBox()
        Me.OPT_OverrideType_Head = New System.Windows.Forms.RadioButton()
        Me.OPT_OverrideType_Pressure = New System.Windows.Forms.RadioButton()
        Me.CMB_OverrideFunction = New CodeBase.AFTComboBox()
        Me.CHK_OverrideAtSteady = New System.Windows.Forms.CheckBox()
        Me.LBL_OverrideSetting = New System.Windows.Forms.Label()
        Me.FRM_Control = New System.Windows.Forms.GroupBox()
        Me.OPT_ControlType_Pressure = New System.Windows.Forms.RadioButton()
        Me.OPT_ControlType_Head = New System.Windows.Forms.RadioButton()
        Me.FRM_Stag = New System.Windows.Forms.Panel()
        Me.OPT_Stagnation_Static = New System.Windows.Forms.RadioButton()
        Me.OPT_Stagnation_Stagnation = New System.Windows.Forms.RadioButton()
        Me.CMB_ControlUnits = New CodeBase.AFTComboBox()
        Me.TXT_Control = New System.Windows.Forms.TextBox()
        Me.LBL_Control = New System.Windows.Forms.Label()
        Me.FRM_Action = New System.Windows.Forms.GroupBox()
        Me.BTN_AlwaysControlDefault = New System.Windows.Forms.Button()
        Me.CHK_AlwaysControl = New System.Windows.Forms.CheckBox()
        Me.FRM_FailureInlet = New System.Windows.Forms.GroupBox()
        Me.OPT_FailureInlet_OpenFully = New System.Windows.Forms.RadioButton()
        Me.OPT_FailureInlet_Close = New System.Windows.Forms.RadioButton()
        Me.FRM_FailureOutlet = New System.Windows.Forms.GroupBox()
        Me.OPT_FailureOutlet_OpenFully = New System.Windows.Forms.RadioButton()
        Me.OPT_FailureOutlet_Close = New System.Windows.Forms.RadioButton()
        Me.CHK_DefaultFailure = New System.Windows.Forms.CheckBox()
        Me.FRM_Loss = New System.Windows.Forms.GroupBox()
        Me.TXT_Loss = New System.Windows.Forms.TextBox()
        Me.LBL_Loss = New System.Windows.Forms.Label()
        Me.FRM_LossSource = New System.Windows.Forms.GroupBox()
        Me.TXT_LossSourceFixed = New System.Windows.Forms.TextBox()
        Me.LBL_LossSourceFixed = New System.Windows.Forms.Label()
        Me.LBL_OptionalTabNote = New System.Windows.Forms.Label()
        Me.OPT_FromOpenPctTable = New System.Windows.Forms.RadioButton()
        Me.OPT_FixedLoss = New System.Windows.Forms.RadioButton()
        Me.OPT_Loss_KvConstant = New System.Windows.Forms.RadioButton()
        Me.CMB_IDUnits = New CodeBase.AFTComboBox()
        Me.TXT_ID = New System.Windows.Forms.TextBox()
        Me.BTN_IDInfo = New System.Windows.Forms.Button()
        Me.TXT_Xt = New System.Windows.Forms.TextBox()
        Me.OPT_Loss_K = New System.Windows.Forms.RadioButton()
        Me.OPT_Loss_Cv = New System.Windows.Forms.RadioButton()
        Me.OPT_Loss_None = New System.Windows.Forms.RadioButton()
        Me.LBL_ID = New System.Windows.Forms.Label()
        Me.LBL_Xt = New System.Windows.Forms.Label()
        Me.FRM_RateLimits = New System.Windows.Forms.GroupBox()
        Me.BTN_ClearRateLimitTable = New System.Windows.Forms.Button()
        Me.FRM_ApplyLimits = New System.Windows.Forms.GroupBox()
        Me.CHK_ApplyClosingRate = New System.Windows.Forms.CheckBox()
        Me.CHK_ApplyOpeningRate = New System.Windows.Forms.CheckBox()
        Me.CMB_NumRatePoints = New CodeBase.AFTComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GRD_RateLimits = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.TAB_FailureTransient = New CodeBase.RENVEVIATabPage()
        Me._FRM_TabFolder_1 = New System.Windows.Forms.Panel()
        Me.FRM_FailureTransientData = New System.Windows.Forms.GroupBox()
        Me.TAB_FailureTransientData = New CodeBase.RENVEVIATabControl()
        Me.TAB_FailureTransientData_ClosingTransient = New CodeBase.RENVEVIATabPage()
        Me.FRM_FailureTransientTab_ClosingTransient = New System.Windows.Forms.Panel()
        Me.BTN_EditFailureTransGrid_ClosingTransient = New CodeBase.AFTButtonSplit()
        Me.mEditGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.mClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.mImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mAddTime = New System.Windows.Forms.ToolStripMenuItem()
        Me.mCvVsTime = New System.Windows.Forms.ToolStripMenuItem()
        Me.mCvVsOpenPct = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mChangeMaxDataPoints = New System.Windows.Forms.ToolStripMenuItem()
        Me.BTN_ShowFailureGraph_ClosingTransient = New System.Windows.Forms.Button()
        Me.GRD_FailureTransientData_ClosingTransient = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.TAB_FailureTransientData_OpeningTransient = New CodeBase.RENVEVIATabPage()
        Me.FRM_FailureTransientTab_OpeningTransient = New System.Windows.Forms.Panel()
        Me.BTN_EditFailureTransGrid_OpeningTransient = New CodeBase.AFTButtonSplit()
        Me.BTN_ShowFailureGraph_OpeningTransient = New System.Windows.Forms.Button()
        Me.GRD_FailureTransientData_OpeningTransient = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.OPT_AbsoluteTransientFailure_Relative = New System.Windows.Forms.RadioButton()
        Me.OPT_AbsoluteTransientFailure_Absolute = New System.Windows.Forms.RadioButton()
        Me.TAB_Transient = New CodeBase.RENVEVIATabPage()
        Me._FRM_TabFolder_2 = New System.Windows.Forms.Panel()
        Me.FRM_ControlTransientData = New System.Windows.Forms.GroupBox()
        Me.FRM_TransientParameter = New System.Windows.Forms.GroupBox()
        Me.OPT_TransientParameter_SetPoint = New System.Windows.Forms.RadioButton()
        Me.OPT_TransientParameter_Cv = New System.Windows.Forms.RadioButton()
        Me.OPT_AbsoluteTransient_Relative = New System.Windows.Forms.RadioButton()
        Me.OPT_AbsoluteTransient_Absolute = New System.Windows.Forms.RadioButton()
        Me.TAB_ControlTransientData = New CodeBase.RENVEVIATabControl()
        Me.TAB_ControlTransientData_FirstTransient = New CodeBase.RENVEVIATabPage()
        Me.FRM_ControlTransientTab_FirstTransient = New System.Windows.Forms.Panel()
        Me.BTN_EditControlTransGrid_FirstTransient = New CodeBase.AFTButtonSplit()
        Me.CHK_RepeatControlTransient_FirstTransient = New System.Windows.Forms.CheckBox()
        Me.BTN_ShowControlGraph_FirstTransient = New System.Windows.Forms.Button()
        Me.GRD_ControlTransientData_FirstTransient = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.TAB_ControlTransientData_SecondTransient = New CodeBase.RENVEVIATabPage()
        Me.FRM_ControlTransientTab_SecondTransient = New System.Windows.Forms.Panel()
        Me.BTN_EditControlTransGrid_SecondTransient = New CodeBase.AFTButtonSplit()
        Me.BTN_ShowControlGraph_SecondTransient = New System.Windows.Forms.Button()
        Me.CHK_RepeatControlTransient_SecondTransient = New System.Windows.Forms.CheckBox()
        Me.GRD_ControlTransientData_SecondTransient = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.FRM_Event = New System.Windows.Forms.GroupBox()
        Me.OPT_StartTransient_DualSequential = New System.Windows.Forms.RadioButton()
        Me.OPT_StartTransient_Single = New System.Windows.Forms.RadioButton()
        Me.OPT_StartTransient_Time = New System.Windows.Forms.RadioButton()
        Me.OPT_StartTransient_DualCyclic = New System.Windows.Forms.RadioButton()
        Me.TAB_Event = New CodeBase.RENVEVIATabControl()
        Me.TAB_Event_FirstEvent = New CodeBase.RENVEVIATabPage()
        Me.FRM_EventTab_FirstEvent = New System.Windows.Forms.Panel()
        Me.CMB_EventOperator_FirstEvent = New CodeBase.AFTComboBox()
        Me.CMB_EventSecondObject_FirstEvent = New CodeBase.AFTComboBox()
        Me.CMB_EventSecondLocation_FirstEvent = New CodeBase.AFTComboBox()
        Me.CMB_EventFirstObject_FirstEvent = New CodeBase.AFTComboBox()
        Me.CMB_EventFirstLocation_FirstEvent = New CodeBase.AFTComboBox()
        Me.TXT_EventValue_FirstEvent = New System.Windows.Forms.TextBox()
        Me.CMB_EventValueUnits_FirstEvent = New CodeBase.AFTComboBox()
        Me.CMB_EventParameter_FirstEvent = New CodeBase.AFTComboBox()
        Me.LBL_Operator_FirstEvent = New System.Windows.Forms.Label()
        Me.LBL_EventSecondObject_FirstEvent = New System.Windows.Forms.Label()
        Me.LBL_EventFirstObject_FirstEvent = New System.Windows.Forms.Label()
        Me.LBL_EventValue_FirstEvent = New System.Windows.Forms.Label()
        Me.LBL_EventParameter_FirstEvent = New System.Windows.Forms.Label()
        Me.TAB_Event_SecondEvent = New CodeBase.RENVEVIATabPage()
        Me.FRM_EventTab_SecondEvent = New System.Windows.Forms.Panel()
        Me.CMB_EventParameter_SecondEvent = New CodeBase.AFTComboBox()
        Me.CMB_EventValueUnits_SecondEvent = New CodeBase.AFTComboBox()
        Me.TXT_EventValue_SecondEvent = New System.Windows.Forms.TextBox()
        Me.CMB_EventFirstLocation_SecondEvent = New CodeBase.AFTComboBox()
        Me.CMB_EventFirstObject_SecondEvent = New CodeBase.AFTComboBox()
        Me.CMB_EventSecondLocation_SecondEvent = New CodeBase.AFTComboBox()
        Me.CMB_EventSecondObject_SecondEvent = New CodeBase.AFTComboBox()
        Me.CMB_EventOperator_SecondEvent = New CodeBase.AFTComboBox()
        Me.LBL_EventParameter_SecondEvent = New System.Windows.Forms.Label()
        Me.LBL_EventValue_SecondEvent = New System.Windows.Forms.Label()
        Me.LBL_EventFirstObject_SecondEvent = New System.Windows.Forms.Label()
        Me.LBL_EventSecondObject_SecondEvent = New System.Windows.Forms.Label()
        Me.LBL_Operator_SecondEvent = New System.Windows.Forms.Label()
        Me.FRM_ApplyTransient = New System.Windows.Forms.GroupBox()
        Me.OPT_ApplyTransient_Ignore = New System.Windows.Forms.RadioButton()
        Me.OPT_ApplyTransient_None = New System.Windows.Forms.RadioButton()
        Me.TAB_Optional = New CodeBase.RENVEVIATabPage()
        Me._FRM_TabFolder_3 = New System.Windows.Forms.Panel()
        Me.FRM_OpenPct = New System.Windows.Forms.GroupBox()
        Me.BTN_EditLossGrid = New CodeBase.AFTButtonSplit()
        Me.BTN_CreateCvOpenPct = New System.Windows.Forms.Button()
        Me.CMB_AutofillGrid = New CodeBase.AFTComboBox()
        Me.BTN_AutofillGrid = New System.Windows.Forms.Button()
        Me.TXT_Check = New System.Windows.Forms.TextBox()
        Me.CMB_FlowAreaUnits = New CodeBase.AFTComboBox()
        Me.GRD_PctOpen = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.LBL_OptionalColor = New System.Windows.Forms.Label()
        Me.BTN_ShowCVOpenPctGraph = New System.Windows.Forms.Button()
        Me.LBL_Autofill = New System.Windows.Forms.Label()
        Me.LBL_FlowAreaUnits = New System.Windows.Forms.Label()
        Me.FRM_Display = New System.Windows.Forms.GroupBox()
        Me.CHK_DisplayName = New System.Windows.Forms.CheckBox()
        Me.CHK_DisplayNumber = New System.Windows.Forms.CheckBox()
        Me.FRM_InitialPressure = New System.Windows.Forms.GroupBox()
        Me.OPT_InitialPressure_Head = New System.Windows.Forms.RadioButton()
        Me.OPT_InitialPressure_Pressure = New System.Windows.Forms.RadioButton()
        Me.TXT_InitialPressure = New System.Windows.Forms.TextBox()
        Me.CMB_InitialPressureUnits = New CodeBase.AFTComboBox()
        Me.CMB_InitialTemperatureUnits = New CodeBase.AFTComboBox()
        Me.TXT_InitialTemperature = New System.Windows.Forms.TextBox()
        Me.LBL_InitialTemperature = New System.Windows.Forms.Label()
        Me.LBL_InitialPressure = New System.Windows.Forms.Label()
        Me.FRM_Design = New System.Windows.Forms.GroupBox()
        Me.TXT_DesignFactorJct = New System.Windows.Forms.TextBox()
        Me.LBL_DesignFactor = New System.Windows.Forms.Label()
        Me.FRM_Icon = New System.Windows.Forms.GroupBox()
        Me.CHK_DefaultIconSize = New System.Windows.Forms.CheckBox()
        Me.CMB_IconSize = New CodeBase.AFTComboBox()
        Me.BTN_ChangeIcon = New System.Windows.Forms.Button()
        Me.LBL_IconSize = New System.Windows.Forms.Label()
        Me.IMG_Icon = New System.Windows.Forms.PictureBox()
        Me.FRM_SpecialCondition = New System.Windows.Forms.GroupBox()
        Me.OPT_SpecialCondition_NoControl = New System.Windows.Forms.RadioButton()
        Me.OPT_SpecialCondition_Closed = New System.Windows.Forms.RadioButton()
        Me.OPT_SpecialCondition_None = New System.Windows.Forms.RadioButton()
        Me.TAB_DesignAlerts = New CodeBase.RENVEVIATabPage()
        Me._FRM_DesignAlerts = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.BTN_DAInvert = New System.Windows.Forms.Button()
        Me.BTN_DAAll = New System.Windows.Forms.Button()
        Me.BTN_DANone = New System.Windows.Forms.Button()
        Me.BTN_DAManager = New System.Windows.Forms.Button()
        Me.LST_DesignAlerts = New CodeBase.AFTCheckedListBox()
        Me.TAB_Sizing = New CodeBase.RENVEVIATabPage()
        Me._FRM_TabFolder_4 = New System.Windows.Forms.Panel()
        Me.FRM_Sizing = New System.Windows.Forms.GroupBox()
        Me.OPT_Optimize_DoNotOptimize = New System.Windows.Forms.RadioButton()
        Me.OPT_IncludeCost_DoNotInclude = New System.Windows.Forms.RadioButton()
        Me.OPT_IncludeCost_CostReportOnly = New System.Windows.Forms.RadioButton()
        Me.OPT_IncludeCost_All = New System.Windows.Forms.RadioButton()
        Me.OPT_Optimize_Optimize = New System.Windows.Forms.RadioButton()
        Me.LST_Constraints = New CodeBase.AFTCheckedListBox()
        Me.FRM_Linking = New System.Windows.Forms.GroupBox()
        Me.OPT_Linking_LinkTo = New System.Windows.Forms.RadioButton()
        Me.OPT_Linking_LinkBasis = New System.Windows.Forms.RadioButton()
        Me.OPT_Linking_NoLink = New System.Windows.Forms.RadioButton()
        Me.CMB_LinkToCV = New CodeBase.AFTComboBox()
        Me.LST_CostsInfo = New CodeBase.AFTListBox()
        Me.BTN_SetJctCost = New System.Windows.Forms.Button()
        Me.BTN_SelectConstraint_Invert = New System.Windows.Forms.Button()
        Me.BTN_SelectConstraint_All = New System.Windows.Forms.Button()
        Me.BTN_SelectConstraint_None = New System.Windows.Forms.Button()
        Me.BTN_SizingSummary = New System.Windows.Forms.Button()
        Me.BTN_Constraints = New System.Windows.Forms.Button()
        Me.LBL_Constraints = New System.Windows.Forms.Label()
        Me.LBL_CostDBDesc = New System.Windows.Forms.Label()
        Me.LST_CVList = New CodeBase.AFTListBox()
        Me.LBL_CVList = New System.Windows.Forms.Label()
        Me.TAB_Notes = New CodeBase.RENVEVIATabPage()
        Me._FRM_TabFolder_5 = New System.Windows.Forms.Panel()
        Me.BTN_ClearText = New System.Windows.Forms.Button()
        Me.TXT_Notes = New System.Windows.Forms.TextBox()
        Me.TAB_Status = New CodeBase.RENVEVIATabPage()
        Me._FRM_TabFolder_6 = New System.Windows.Forms.Panel()
        Me.LST_Undefined = New CodeBase.AFTListBox()
        Me.LBL_Undefined = New System.Windows.Forms.Label()
        Me.LBL_ReadOnly = New System.Windows.Forms.Label()
        Me.LBL_JctNumber = New System.Windows.Forms.Label()
        Me.LBL_SameAs = New System.Windows.Forms.Label()
        Me.LBL_Name = New System.Windows.Forms.Label()
        Me.LBL_CustomList = New System.Windows.Forms.Label()
        Me.HelpProvider_ControlValve = New System.Windows.Forms.HelpProvider()
        Me.CMB_SameAs = New CodeBase.AFTComboBox()
        Me.CMB_Name = New CodeBase.AFTComboBox()
        Me.CMB_CustomList = New CodeBase.AFTComboBox()
        Me.FRM_Elevation.SuspendLayout()
        Me.FRM_Pipes.SuspendLayout()
        CType(Me.TAB_Specs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Specs.SuspendLayout()
        Me.TAB_ControlValveModel.SuspendLayout()
        Me._FRM_TabFolder_0.SuspendLayout()
        Me.FRM_ValveType.SuspendLayout()
        Me.FRM_Override.SuspendLayout()
        Me.FRM_OverrideStagnation.SuspendLayout()
        Me.FRM_Control.SuspendLayout()
        Me.FRM_Stag.SuspendLayout()
        Me.FRM_Action.SuspendLayout()
        Me.FRM_FailureInlet.SuspendLayout()
        Me.FRM_FailureOutlet.SuspendLayout()
        Me.FRM_Loss.SuspendLayout()
        Me.FRM_LossSource.SuspendLayout()
        Me.FRM_RateLimits.SuspendLayout()
        Me.FRM_ApplyLimits.SuspendLayout()
        CType(Me.GRD_RateLimits, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_FailureTransient.SuspendLayout()
        Me._FRM_TabFolder_1.SuspendLayout()
        Me.FRM_FailureTransientData.SuspendLayout()
        CType(Me.TAB_FailureTransientData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_FailureTransientData.SuspendLayout()
        Me.TAB_FailureTransientData_ClosingTransient.SuspendLayout()
        Me.FRM_FailureTransientTab_ClosingTransient.SuspendLayout()
        Me.mEditGrid.SuspendLayout()
        CType(Me.GRD_FailureTransientData_ClosingTransient, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_FailureTransientData_OpeningTransient.SuspendLayout()
        Me.FRM_FailureTransientTab_OpeningTransient.SuspendLayout()
        CType(Me.GRD_FailureTransientData_OpeningTransient, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Transient.SuspendLayout()
        Me._FRM_TabFolder_2.SuspendLayout()
        Me.FRM_ControlTransientData.SuspendLayout()
        Me.FRM_TransientParameter.SuspendLayout()
        CType(Me.TAB_ControlTransientData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_ControlTransientData.SuspendLayout()
        Me.TAB_ControlTransientData_FirstTransient.SuspendLayout()
        Me.FRM_ControlTransientTab_FirstTransient.SuspendLayout()
        CType(Me.GRD_ControlTransientData_FirstTransient, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_ControlTransientData_SecondTransient.SuspendLayout()
        Me.FRM_ControlTransientTab_SecondTransient.SuspendLayout()
        CType(Me.GRD_ControlTransientData_SecondTransient, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_Event.SuspendLayout()
        CType(Me.TAB_Event, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Event.SuspendLayout()
        Me.TAB_Event_FirstEvent.SuspendLayout()
        Me.FRM_EventTab_FirstEvent.SuspendLayout()
        Me.TAB_Event_SecondEvent.SuspendLayout()
        Me.FRM_EventTab_SecondEvent.SuspendLayout()
        Me.FRM_ApplyTransient.SuspendLayout()
        Me.TAB_Optional.SuspendLayout()
        Me._FRM_TabFolder_3.SuspendLayout()
        Me.FRM_OpenPct.SuspendLayout()
        CType(Me.GRD_PctOpen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_Display.SuspendLayout()
        Me.FRM_InitialPressure.SuspendLayout()
        Me.FRM_Design.SuspendLayout()
        Me.FRM_Icon.SuspendLayout()
        CType(Me.IMG_Icon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_SpecialCondition.SuspendLayout()
        Me.TAB_DesignAlerts.SuspendLayout()
        Me._FRM_DesignAlerts.SuspendLayout()
        Me.TAB_Sizing.SuspendLayout()
        Me._FRM_TabFolder_4.SuspendLayout()
        Me.FRM_Sizing.SuspendLayout()
        Me.FRM_Linking.SuspendLayout()
        Me.TAB_Notes.SuspendLayout()
        Me._FRM_TabFolder_5.SuspendLayout()
        Me.TAB_Status.SuspendLayout()
        Me._FRM_TabFolder_6.SuspendLayout()
        Me.SuspendLayout()
        '
        'BTN_AlwaysControlInfo
        '
        Me.BTN_AlwaysControlInfo.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_AlwaysControlInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_AlwaysControlInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_AlwaysControlInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_AlwaysControlInfo.Location = New System.Drawing.Point(250, 11)
        Me.BTN_AlwaysControlInfo.Name = "BTN_AlwaysControlInfo"
        Me.BTN_AlwaysControlInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_AlwaysControlInfo.Size = New System.Drawing.Size(20, 20)
        Me.BTN_AlwaysControlInfo.TabIndex = 1
        Me.BTN_AlwaysControlInfo.Text = "?"
        Me.ToolTip1.SetToolTip(Me.BTN_AlwaysControlInfo, "Help on Always Control (Never Fail)")
        Me.BTN_AlwaysControlInfo.UseVisualStyleBackColor = False
        '
        'BTN_OK
        '
        Me.BTN_OK.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_OK.Image = Global.CodeBase.My.Resources.Resources.aft16_check
        Me.BTN_OK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_OK.Location = New System.Drawing.Point(674, 7)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_OK.Size = New System.Drawing.Size(85, 27)
        Me.BTN_OK.TabIndex = 0
        Me.BTN_OK.Text = "&OK"
        Me.BTN_OK.UseVisualStyleBackColor = False
        '
        'FRM_Elevation
        '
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
        Me.FRM_Pipes.Location = New System.Drawing.Point(353, 2)
        Me.FRM_Pipes.Name = "FRM_Pipes"
        Me.FRM_Pipes.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Pipes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Pipes.Size = New System.Drawing.Size(203, 48)
        Me.FRM_Pipes.TabIndex = 13
        Me.FRM_Pipes.TabStop = False
        '
        'LBL_ConnectedPipe_Downstream
        '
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
        '
        'LBL_ConnectedPipe_Upstream
        '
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
        'BTN_Jump
        '
        Me.BTN_Jump.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Jump.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Jump.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Jump.Image = Global.CodeBase.My.Resources.Resources.aft16_object_rotate_right
        Me.BTN_Jump.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Jump.Location = New System.Drawing.Point(674, 63)
        Me.BTN_Jump.Name = "BTN_Jump"
        Me.BTN_Jump.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Jump.Size = New System.Drawing.Size(85, 27)
        Me.BTN_Jump.TabIndex = 2
        Me.BTN_Jump.Text = "     &Jump..."
        Me.BTN_Jump.UseVisualStyleBackColor = False
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Cancel.Image = Global.CodeBase.My.Resources.Resources.aft16_db_cancel_2
        Me.BTN_Cancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Cancel.Location = New System.Drawing.Point(674, 35)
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
        Me.BTN_Help.Image = Global.CodeBase.My.Resources.Resources.aft16_Help
        Me.BTN_Help.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Help.Location = New System.Drawing.Point(674, 91)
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
        'TAB_Specs
        '
        Me.TAB_Specs.Alignment = System.Windows.Forms.TabAlignment.Top
        Me.TAB_Specs.Controls.Add(Me.TAB_ControlValveModel)
        Me.TAB_Specs.Controls.Add(Me.TAB_FailureTransient)
        Me.TAB_Specs.Controls.Add(Me.TAB_Transient)
        Me.TAB_Specs.Controls.Add(Me.TAB_Optional)
        Me.TAB_Specs.Controls.Add(Me.TAB_DesignAlerts)
        Me.TAB_Specs.Controls.Add(Me.TAB_Sizing)
        Me.TAB_Specs.Controls.Add(Me.TAB_Notes)
        Me.TAB_Specs.Controls.Add(Me.TAB_Status)
        Me.TAB_Specs.ImageList = Nothing
        Me.TAB_Specs.Location = New System.Drawing.Point(10, 124)
        Me.TAB_Specs.Name = "TAB_Specs"
        Me.TAB_Specs.SelectedIndex = 0
        Me.TAB_Specs.SelectedTab = Me.TAB_ControlValveModel
        Me.TAB_Specs.SelectedTabPage = Me.TAB_ControlValveModel
        Me.TAB_Specs.ShowTabHeader = DevExpress.Utils.DefaultBoolean.[True]
        Me.TAB_Specs.ShowTabs = True
        Me.TAB_Specs.Size = New System.Drawing.Size(751, 475)
        Me.TAB_Specs.TabIndex = 15
        Me.TAB_Specs.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.TAB_ControlValveModel, Me.TAB_FailureTransient, Me.TAB_Transient, Me.TAB_Optional, Me.TAB_DesignAlerts, Me.TAB_Sizing, Me.TAB_Notes, Me.TAB_Status})
        Me.TAB_Specs.TabsSpacing = 0
        '
        'TAB_ControlValveModel
        '
        Me.TAB_ControlValveModel.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_ControlValveModel.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_ControlValveModel.Controls.Add(Me._FRM_TabFolder_0)
        Me.TAB_ControlValveModel.Name = "TAB_ControlValveModel"
        Me.TAB_ControlValveModel.Size = New System.Drawing.Size(749, 450)
        Me.TAB_ControlValveModel.TabVisible = True
        Me.TAB_ControlValveModel.Text = "Control Valve Mode&l"
        '
        '_FRM_TabFolder_0
        '
        Me._FRM_TabFolder_0.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_ValveType)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_Override)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_Control)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_Action)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_Loss)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_RateLimits)
        Me._FRM_TabFolder_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_0.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_0.Name = "_FRM_TabFolder_0"
        Me._FRM_TabFolder_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_0.Size = New System.Drawing.Size(749, 450)
        Me._FRM_TabFolder_0.TabIndex = 0
        Me._FRM_TabFolder_0.Text = "Frame1"
        '
        'FRM_ValveType
        '
        Me.FRM_ValveType.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_ValveType.Controls.Add(Me.OPT_ValveType_FCV)
        Me.FRM_ValveType.Controls.Add(Me.OPT_ValveType_PSV)
        Me.FRM_ValveType.Controls.Add(Me.OPT_ValveType_PRV)
        Me.FRM_ValveType.Controls.Add(Me.OPT_ValveType_PDCV)
        Me.FRM_ValveType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_ValveType.Location = New System.Drawing.Point(14, 11)
        Me.FRM_ValveType.Name = "FRM_ValveType"
        Me.FRM_ValveType.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_ValveType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_ValveType.Size = New System.Drawing.Size(245, 122)
        Me.FRM_ValveType.TabIndex = 0
        Me.FRM_ValveType.TabStop = False
        Me.FRM_ValveType.Text = "Valve Type"
        '
        'OPT_ValveType_FCV
        '
        Me.OPT_ValveType_FCV.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ValveType_FCV.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ValveType_FCV.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ValveType_FCV.Location = New System.Drawing.Point(13, 59)
        Me.OPT_ValveType_FCV.Name = "OPT_ValveType_FCV"
        Me.OPT_ValveType_FCV.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ValveType_FCV.Size = New System.Drawing.Size(196, 18)
        Me.OPT_ValveType_FCV.TabIndex = 2
        Me.OPT_ValveType_FCV.TabStop = True
        Me.OPT_ValveType_FCV.Tag = "2"
        Me.OPT_ValveType_FCV.Text = "&Flow Control (FCV)"
        Me.OPT_ValveType_FCV.UseVisualStyleBackColor = False
        '
        'OPT_ValveType_PSV
        '
        Me.OPT_ValveType_PSV.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ValveType_PSV.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ValveType_PSV.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ValveType_PSV.Location = New System.Drawing.Point(13, 39)
        Me.OPT_ValveType_PSV.Name = "OPT_ValveType_PSV"
        Me.OPT_ValveType_PSV.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ValveType_PSV.Size = New System.Drawing.Size(199, 18)
        Me.OPT_ValveType_PSV.TabIndex = 1
        Me.OPT_ValveType_PSV.TabStop = True
        Me.OPT_ValveType_PSV.Tag = "1"
        Me.OPT_ValveType_PSV.Text = "Pressure Susta&ining (PSV)"
        Me.OPT_ValveType_PSV.UseVisualStyleBackColor = False
        '
        'OPT_ValveType_PRV
        '
        Me.OPT_ValveType_PRV.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ValveType_PRV.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ValveType_PRV.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ValveType_PRV.Location = New System.Drawing.Point(13, 19)
        Me.OPT_ValveType_PRV.Name = "OPT_ValveType_PRV"
        Me.OPT_ValveType_PRV.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ValveType_PRV.Size = New System.Drawing.Size(199, 18)
        Me.OPT_ValveType_PRV.TabIndex = 0
        Me.OPT_ValveType_PRV.TabStop = True
        Me.OPT_ValveType_PRV.Tag = "0"
        Me.OPT_ValveType_PRV.Text = "Pressure &Reducing (PRV)"
        Me.OPT_ValveType_PRV.UseVisualStyleBackColor = False
        '
        'OPT_ValveType_PDCV
        '
        Me.OPT_ValveType_PDCV.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ValveType_PDCV.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ValveType_PDCV.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ValveType_PDCV.Location = New System.Drawing.Point(13, 79)
        Me.OPT_ValveType_PDCV.Name = "OPT_ValveType_PDCV"
        Me.OPT_ValveType_PDCV.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ValveType_PDCV.Size = New System.Drawing.Size(204, 18)
        Me.OPT_ValveType_PDCV.TabIndex = 3
        Me.OPT_ValveType_PDCV.TabStop = True
        Me.OPT_ValveType_PDCV.Tag = "3"
        Me.OPT_ValveType_PDCV.Text = "Constant Press&ure Drop (PDCV)"
        Me.OPT_ValveType_PDCV.UseVisualStyleBackColor = False
        '
        'FRM_Override
        '
        Me.FRM_Override.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Override.Controls.Add(Me.FRM_OverrideStagnation)
        Me.FRM_Override.Controls.Add(Me.TXT_OverrideValue)
        Me.FRM_Override.Controls.Add(Me.CMB_OverrideUnits)
        Me.FRM_Override.Controls.Add(Me.OPT_OverrideType_Head)
        Me.FRM_Override.Controls.Add(Me.OPT_OverrideType_Pressure)
        Me.FRM_Override.Controls.Add(Me.CMB_OverrideFunction)
        Me.FRM_Override.Controls.Add(Me.CHK_OverrideAtSteady)
        Me.FRM_Override.Controls.Add(Me.LBL_OverrideSetting)
        Me.FRM_Override.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Override.Location = New System.Drawing.Point(269, 318)
        Me.FRM_Override.Name = "FRM_Override"
        Me.FRM_Override.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Override.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Override.Size = New System.Drawing.Size(462, 89)
        Me.FRM_Override.TabIndex = 5
        Me.FRM_Override.TabStop = False
        Me.FRM_Override.Text = "Override Setpoint"
        Me.FRM_Override.Visible = False
        '
        'FRM_OverrideStagnation
        '
        Me.FRM_OverrideStagnation.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_OverrideStagnation.Controls.Add(Me.OPT_OverrideStagnation_Stagnation)
        Me.FRM_OverrideStagnation.Controls.Add(Me.OPT_OverrideStagnation_Static)
        Me.FRM_OverrideStagnation.Cursor = System.Windows.Forms.Cursors.Default
        Me.FRM_OverrideStagnation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_OverrideStagnation.Location = New System.Drawing.Point(207, 64)
        Me.FRM_OverrideStagnation.Name = "FRM_OverrideStagnation"
        Me.FRM_OverrideStagnation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_OverrideStagnation.Size = New System.Drawing.Size(188, 23)
        Me.FRM_OverrideStagnation.TabIndex = 7
        '
        'OPT_OverrideStagnation_Stagnation
        '
        Me.OPT_OverrideStagnation_Stagnation.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_OverrideStagnation_Stagnation.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_OverrideStagnation_Stagnation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_OverrideStagnation_Stagnation.Location = New System.Drawing.Point(31, 1)
        Me.OPT_OverrideStagnation_Stagnation.Name = "OPT_OverrideStagnation_Stagnation"
        Me.OPT_OverrideStagnation_Stagnation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_OverrideStagnation_Stagnation.Size = New System.Drawing.Size(77, 19)
        Me.OPT_OverrideStagnation_Stagnation.TabIndex = 0
        Me.OPT_OverrideStagnation_Stagnation.TabStop = True
        Me.OPT_OverrideStagnation_Stagnation.Tag = "0"
        Me.OPT_OverrideStagnation_Stagnation.Text = "Sta&gnation"
        Me.OPT_OverrideStagnation_Stagnation.UseVisualStyleBackColor = False
        '
        'OPT_OverrideStagnation_Static
        '
        Me.OPT_OverrideStagnation_Static.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_OverrideStagnation_Static.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_OverrideStagnation_Static.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_OverrideStagnation_Static.Location = New System.Drawing.Point(114, 1)
        Me.OPT_OverrideStagnation_Static.Name = "OPT_OverrideStagnation_Static"
        Me.OPT_OverrideStagnation_Static.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_OverrideStagnation_Static.Size = New System.Drawing.Size(89, 19)
        Me.OPT_OverrideStagnation_Static.TabIndex = 1
        Me.OPT_OverrideStagnation_Static.TabStop = True
        Me.OPT_OverrideStagnation_Static.Tag = "1"
        Me.OPT_OverrideStagnation_Static.Text = "Stat&ic"
        Me.OPT_OverrideStagnation_Static.UseVisualStyleBackColor = False
        '
        'TXT_OverrideValue
        '
        Me.TXT_OverrideValue.AcceptsReturn = True
        Me.TXT_OverrideValue.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_OverrideValue.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_OverrideValue.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_OverrideValue.Location = New System.Drawing.Point(300, 42)
        Me.TXT_OverrideValue.MaxLength = 0
        Me.TXT_OverrideValue.Name = "TXT_OverrideValue"
        Me.TXT_OverrideValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_OverrideValue.Size = New System.Drawing.Size(49, 21)
        Me.TXT_OverrideValue.TabIndex = 4
        '
        'CMB_OverrideUnits
        '
        Me.CMB_OverrideUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_OverrideUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_OverrideUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_OverrideUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_OverrideUnits.Location = New System.Drawing.Point(353, 42)
        Me.CMB_OverrideUnits.Name = "CMB_OverrideUnits"
        Me.CMB_OverrideUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_OverrideUnits.Size = New System.Drawing.Size(104, 21)
        Me.CMB_OverrideUnits.TabIndex = 5
        '
        'OPT_OverrideType_Head
        '
        Me.OPT_OverrideType_Head.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_OverrideType_Head.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_OverrideType_Head.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_OverrideType_Head.Location = New System.Drawing.Point(238, 16)
        Me.OPT_OverrideType_Head.Name = "OPT_OverrideType_Head"
        Me.OPT_OverrideType_Head.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_OverrideType_Head.Size = New System.Drawing.Size(83, 19)
        Me.OPT_OverrideType_Head.TabIndex = 1
        Me.OPT_OverrideType_Head.TabStop = True
        Me.OPT_OverrideType_Head.Tag = "0"
        Me.OPT_OverrideType_Head.Text = "Hea&d (HGL)"
        Me.OPT_OverrideType_Head.UseVisualStyleBackColor = False
        '
        'OPT_OverrideType_Pressure
        '
        Me.OPT_OverrideType_Pressure.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_OverrideType_Pressure.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_OverrideType_Pressure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_OverrideType_Pressure.Location = New System.Drawing.Point(322, 16)
        Me.OPT_OverrideType_Pressure.Name = "OPT_OverrideType_Pressure"
        Me.OPT_OverrideType_Pressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_OverrideType_Pressure.Size = New System.Drawing.Size(72, 19)
        Me.OPT_OverrideType_Pressure.TabIndex = 2
        Me.OPT_OverrideType_Pressure.TabStop = True
        Me.OPT_OverrideType_Pressure.Tag = "1"
        Me.OPT_OverrideType_Pressure.Text = "P&ressure"
        Me.OPT_OverrideType_Pressure.UseVisualStyleBackColor = False
        '
        'CMB_OverrideFunction
        '
        Me.CMB_OverrideFunction.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_OverrideFunction.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_OverrideFunction.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_OverrideFunction.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_OverrideFunction.Location = New System.Drawing.Point(11, 21)
        Me.CMB_OverrideFunction.Name = "CMB_OverrideFunction"
        Me.CMB_OverrideFunction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_OverrideFunction.Size = New System.Drawing.Size(182, 21)
        Me.CMB_OverrideFunction.TabIndex = 0
        '
        'CHK_OverrideAtSteady
        '
        Me.CHK_OverrideAtSteady.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_OverrideAtSteady.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_OverrideAtSteady.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_OverrideAtSteady.Location = New System.Drawing.Point(10, 64)
        Me.CHK_OverrideAtSteady.Name = "CHK_OverrideAtSteady"
        Me.CHK_OverrideAtSteady.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_OverrideAtSteady.Size = New System.Drawing.Size(183, 18)
        Me.CHK_OverrideAtSteady.TabIndex = 6
        Me.CHK_OverrideAtSteady.Text = "Override During Steady State"
        Me.CHK_OverrideAtSteady.UseVisualStyleBackColor = False
        '
        'LBL_OverrideSetting
        '
        Me.LBL_OverrideSetting.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_OverrideSetting.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_OverrideSetting.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_OverrideSetting.Location = New System.Drawing.Point(204, 45)
        Me.LBL_OverrideSetting.Name = "LBL_OverrideSetting"
        Me.LBL_OverrideSetting.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_OverrideSetting.Size = New System.Drawing.Size(96, 17)
        Me.LBL_OverrideSetting.TabIndex = 3
        Me.LBL_OverrideSetting.Text = "Pressure &Setpoint:"
        Me.LBL_OverrideSetting.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FRM_Control
        '
        Me.FRM_Control.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Control.Controls.Add(Me.OPT_ControlType_Pressure)
        Me.FRM_Control.Controls.Add(Me.OPT_ControlType_Head)
        Me.FRM_Control.Controls.Add(Me.FRM_Stag)
        Me.FRM_Control.Controls.Add(Me.CMB_ControlUnits)
        Me.FRM_Control.Controls.Add(Me.TXT_Control)
        Me.FRM_Control.Controls.Add(Me.LBL_Control)
        Me.FRM_Control.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Control.Location = New System.Drawing.Point(269, 11)
        Me.FRM_Control.Name = "FRM_Control"
        Me.FRM_Control.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Control.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Control.Size = New System.Drawing.Size(230, 122)
        Me.FRM_Control.TabIndex = 2
        Me.FRM_Control.TabStop = False
        Me.FRM_Control.Text = "Control Setpoint"
        '
        'OPT_ControlType_Pressure
        '
        Me.OPT_ControlType_Pressure.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ControlType_Pressure.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ControlType_Pressure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ControlType_Pressure.Location = New System.Drawing.Point(16, 34)
        Me.OPT_ControlType_Pressure.Name = "OPT_ControlType_Pressure"
        Me.OPT_ControlType_Pressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ControlType_Pressure.Size = New System.Drawing.Size(175, 19)
        Me.OPT_ControlType_Pressure.TabIndex = 1
        Me.OPT_ControlType_Pressure.TabStop = True
        Me.OPT_ControlType_Pressure.Tag = "1"
        Me.OPT_ControlType_Pressure.Text = "P&ressure"
        Me.OPT_ControlType_Pressure.UseVisualStyleBackColor = False
        '
        'OPT_ControlType_Head
        '
        Me.OPT_ControlType_Head.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ControlType_Head.Cursor = System.Windows.Forms.Cursors.Default
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
    End Sub
End Class
