Imports C1.Win.C1FlexGrid
Imports C1.Win.C1FlexGrid.Classic
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports DevExpress.XtraEditors

Imports DevExpress.Data
Imports DevExpress.XtraTab
Imports DevExpress.XtraEditors.Controls

Partial Friend Class ValveForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm, JUNCTION.iSpecWinCurveData, JUNCTION.iCommonJunctionTransientform, JUNCTION.iSpecWinOptimization

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ValveForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.BTN_FillXtFromOpenPctTable = New System.Windows.Forms.Button
        Me.OPT_XtSource_OpenPct = New System.Windows.Forms.RadioButton
        Me.TIM_ButtonFlash = New System.Windows.Forms.Timer(Me.components)
        Me.BTN_OK = New System.Windows.Forms.Button
        Me.BTN_Jump = New System.Windows.Forms.Button
        Me.FRM_Pipes = New System.Windows.Forms.GroupBox
        Me.LBL_UpstreamPipe = New System.Windows.Forms.Label
        Me.LBL_DownstreamPipe = New System.Windows.Forms.Label
        Me.LBL_ConnectedPipe_Upstream = New System.Windows.Forms.Label
        Me.LBL_ConnectedPipe_Downstream = New System.Windows.Forms.Label
        Me.BTN_Cancel = New System.Windows.Forms.Button
        Me.BTN_Help = New System.Windows.Forms.Button
        Me.FRM_Elevation = New System.Windows.Forms.GroupBox
        Me.CHK_ElevationSame = New System.Windows.Forms.CheckBox
        Me.TXT_ElevationOut = New System.Windows.Forms.TextBox
        Me.CMB_ElevationUnits = New AFTComboBox
        Me.TXT_Elevation = New System.Windows.Forms.TextBox
        Me.LBL_ElevationOut = New System.Windows.Forms.Label
        Me.LBL_ElevationIn = New System.Windows.Forms.Label
        Me.TAB_Specs = New RENVEVIATabControl
        Me.TAB_LossModel = New RENVEVIATabPage
        Me._FRM_TabFolder_0 = New System.Windows.Forms.Panel
        Me.TAB_Curve = New RENVEVIATabControl
        Me.TAB_Curve_LossMultipliers = New RENVEVIATabPage
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.BTN_EditLossGrid = New AFTButtonSplit
        Me.mEditGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mPaste = New System.Windows.Forms.ToolStripMenuItem
        Me.mClear = New System.Windows.Forms.ToolStripMenuItem
        Me.mImport = New System.Windows.Forms.ToolStripMenuItem
        Me.mCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mAddTime = New System.Windows.Forms.ToolStripMenuItem
        Me.mCvVsTime = New System.Windows.Forms.ToolStripMenuItem
        Me.mCvVsOpenPct = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.mChangeMaxDataPoints = New System.Windows.Forms.ToolStripMenuItem
        Me.LBL_MultiplierDiameterUnits = New System.Windows.Forms.Label
        Me.GRD_LossMultiplier = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.LBL_OptionalColor = New System.Windows.Forms.Label
        Me.CMB_MultiplierDiameterUnits = New AFTComboBox
        Me.TXT_Check = New System.Windows.Forms.TextBox
        Me.BTN_GetNominalID = New System.Windows.Forms.Button
        Me.BTN_ScaleMultiplier = New System.Windows.Forms.Button
        Me.TAB_Curve_Graph = New RENVEVIATabPage
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.GRA_Curve = New RENVEVIAGraph
        Me.LBL_MaxAxis = New System.Windows.Forms.Label
        Me.TXT_MaxAxisValue = New System.Windows.Forms.TextBox
        Me.BTN_UpdateGraph = New System.Windows.Forms.Button
        Me.TAB_Curve_ParametersAndConstants = New RENVEVIATabPage
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.GRD_Constants = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.IMG_Equation = New System.Windows.Forms.PictureBox
        Me.LBL_EquivLengthModified_Units = New System.Windows.Forms.Label
        Me.LBL_EquivLengthTable_Units = New System.Windows.Forms.Label
        Me.TXT_Loss3 = New System.Windows.Forms.TextBox
        Me.TXT_Loss2 = New System.Windows.Forms.TextBox
        Me.CHK_RedPortLoss = New System.Windows.Forms.CheckBox
        Me.FRM_RedPortLoss = New System.Windows.Forms.GroupBox
        Me.CMB_RedPortUnits = New AFTComboBox
        Me.CMB_RedPortType = New AFTComboBox
        Me.LBL_RedPortType = New System.Windows.Forms.Label
        Me.LBL_OutletAngle = New System.Windows.Forms.Label
        Me.LBL_InletAngle = New System.Windows.Forms.Label
        Me.LBL_PortDia = New System.Windows.Forms.Label
        Me.CHK_AngleSame = New System.Windows.Forms.CheckBox
        Me.TXT_OutletAngle = New System.Windows.Forms.TextBox
        Me.TXT_InletAngle = New System.Windows.Forms.TextBox
        Me.TXT_PortDia = New System.Windows.Forms.TextBox
        Me.IMG_RedPortType = New System.Windows.Forms.PictureBox
        Me.TXT_BaseArea = New System.Windows.Forms.TextBox
        Me.LBL_GenericValveMessage = New System.Windows.Forms.Label
        Me.CHK_ExitValve = New System.Windows.Forms.CheckBox
        Me.FRM_LossSource = New System.Windows.Forms.GroupBox
        Me.LBL_OptionalTabNote = New System.Windows.Forms.Label
        Me.OPT_FromOpenPctTable = New System.Windows.Forms.RadioButton
        Me.OPT_FixedLoss = New System.Windows.Forms.RadioButton
        Me.TXT_PctOpen = New System.Windows.Forms.TextBox
        Me.LBL_PctOpen = New System.Windows.Forms.Label
        Me.CMB_IDUnits = New AFTComboBox
        Me.TXT_ID = New System.Windows.Forms.TextBox
        Me.BTN_IDInfo = New System.Windows.Forms.Button
        Me.BTN_FDInfo = New System.Windows.Forms.Button
        Me.BTN_FLInfo = New System.Windows.Forms.Button
        Me.BTN_CVGuide = New System.Windows.Forms.Button
        Me.TXT_FD = New System.Windows.Forms.TextBox
        Me.TXT_FL = New System.Windows.Forms.TextBox
        Me.TXT_xt = New System.Windows.Forms.TextBox
        Me.CHK_Special = New System.Windows.Forms.CheckBox
        Me.FRM_RestrictedArea = New System.Windows.Forms.GroupBox
        Me.CMB_RestrictedAreaUnits = New AFTComboBox
        Me.TXT_RestrictedArea = New System.Windows.Forms.TextBox
        Me.FRM_BaseAreaType = New System.Windows.Forms.GroupBox
        Me.CMB_UserBaseAreaUnits = New AFTComboBox
        Me.TXT_UserBaseArea = New System.Windows.Forms.TextBox
        Me.CMB_BaseAreaType = New AFTComboBox
        Me.FRM_ValveSource = New System.Windows.Forms.GroupBox
        Me.OPT_ValveSource_EquivLength = New System.Windows.Forms.RadioButton
        Me.BTN_AltLossInfo = New System.Windows.Forms.Button
        Me.CMB_AltLoss = New AFTComboBox
        Me.OPT_ValveSource_Darby3K = New System.Windows.Forms.RadioButton
        Me.CMB_GenericValves = New AFTComboBox
        Me.OPT_ValveSource_User = New System.Windows.Forms.RadioButton
        Me.OPT_ValveSource_Handbook = New System.Windows.Forms.RadioButton
        Me.TXT_Loss = New System.Windows.Forms.TextBox
        Me.FRM_LossModel = New System.Windows.Forms.GroupBox
        Me.OPT_Loss_KvConstant = New System.Windows.Forms.RadioButton
        Me.BTN_CVInfo = New System.Windows.Forms.Button
        Me.BTN_Constants = New System.Windows.Forms.Button
        Me.OPT_Loss_CvConstant = New System.Windows.Forms.RadioButton
        Me.OPT_Loss_KConstant = New System.Windows.Forms.RadioButton
        Me.OPT_Loss_ResistanceCurve = New System.Windows.Forms.RadioButton
        Me.OPT_Loss_EquivLength = New System.Windows.Forms.RadioButton
        Me.LBL_IDOptional = New System.Windows.Forms.Label
        Me.LBL_ID = New System.Windows.Forms.Label
        Me.LBL_FDOptional = New System.Windows.Forms.Label
        Me.LBL_FLOptional = New System.Windows.Forms.Label
        Me.LBL_FD = New System.Windows.Forms.Label
        Me.LBL_FL = New System.Windows.Forms.Label
        Me.LBL_xt = New System.Windows.Forms.Label
        Me.LBL_Loss = New System.Windows.Forms.Label
        Me.FRM_ValveDef = New System.Windows.Forms.GroupBox
        Me.LBL_Abbreviations_Miller = New System.Windows.Forms.Label
        Me.LBL_Abbreviations_Abbreviations = New System.Windows.Forms.Label
        Me.LBL_Abbreviations_Dia = New System.Windows.Forms.Label
        Me.LBL_Abbreviations_PctOpen = New System.Windows.Forms.Label
        Me.LBL_Abbreviations_AreaRatio = New System.Windows.Forms.Label
        Me.LBL_Abbreviations_Degrees = New System.Windows.Forms.Label
        Me.LBL_Abbreviations_Crane = New System.Windows.Forms.Label
        Me.LBL_Abbreviations_Idelchik = New System.Windows.Forms.Label
        Me.FRM_ExitValve = New System.Windows.Forms.GroupBox
        Me.TXT_BackTemperature = New System.Windows.Forms.TextBox
        Me.CMB_BackTemperatureUnits = New AFTComboBox
        Me.CMB_BackPressureUnits = New AFTComboBox
        Me.TXT_BackPressure = New System.Windows.Forms.TextBox
        Me.OPT_BackPressureType_Pressure = New System.Windows.Forms.RadioButton
        Me.OPT_BackPressureType_Head = New System.Windows.Forms.RadioButton
        Me.LBL_BackTemperature = New System.Windows.Forms.Label
        Me.LBL_BackPressure = New System.Windows.Forms.Label
        Me.LBL_Image = New System.Windows.Forms.Label
        Me.IMG_3KEquation = New System.Windows.Forms.PictureBox
        Me.LBL_Loss3 = New System.Windows.Forms.Label
        Me.LBL_Loss2 = New System.Windows.Forms.Label
        Me.LBL_EquivLength_Note = New System.Windows.Forms.Label
        Me.TAB_Transient = New RENVEVIATabPage
        Me._FRM_TabFolder_1 = New System.Windows.Forms.Panel
        Me.FRM_XtSource = New System.Windows.Forms.GroupBox
        Me.OPT_XtSource_User = New System.Windows.Forms.RadioButton
        Me.FRM_ApplyTransient = New System.Windows.Forms.GroupBox
        Me.OPT_ApplyTransient_None = New System.Windows.Forms.RadioButton
        Me.OPT_ApplyTransient_Ignore = New System.Windows.Forms.RadioButton
        Me.FRM_Event = New System.Windows.Forms.GroupBox
        Me.OPT_StartTransient_DualCyclic = New System.Windows.Forms.RadioButton
        Me.OPT_StartTransient_Time = New System.Windows.Forms.RadioButton
        Me.OPT_StartTransient_Single = New System.Windows.Forms.RadioButton
        Me.OPT_StartTransient_DualSequential = New System.Windows.Forms.RadioButton
        Me.TAB_Event = New RENVEVIATabControl
        Me.TAB_Event_FirstEvent = New RENVEVIATabPage
        Me.FRM_EventTab_FirstEvent = New System.Windows.Forms.Panel
        Me.CMB_EventParameter_FirstEvent = New AFTComboBox
        Me.CMB_EventValueUnits_FirstEvent = New AFTComboBox
        Me.TXT_EventValue_FirstEvent = New System.Windows.Forms.TextBox
        Me.CMB_EventFirstLocation_FirstEvent = New AFTComboBox
        Me.CMB_EventFirstObject_FirstEvent = New AFTComboBox
        Me.CMB_EventSecondLocation_FirstEvent = New AFTComboBox
        Me.CMB_EventSecondObject_FirstEvent = New AFTComboBox
        Me.CMB_EventOperator_FirstEvent = New AFTComboBox
        Me.LBL_EventParameter_FirstEvent = New System.Windows.Forms.Label
        Me.LBL_EventValue_FirstEvent = New System.Windows.Forms.Label
        Me.LBL_EventFirstObject_FirstEvent = New System.Windows.Forms.Label
        Me.LBL_EventSecondObject_FirstEvent = New System.Windows.Forms.Label
        Me.LBL_Operator_FirstEvent = New System.Windows.Forms.Label
        Me.TAB_Event_SecondEvent = New RENVEVIATabPage
        Me.FRM_EventTab_SecondEvent = New System.Windows.Forms.Panel
        Me.CMB_EventOperator_SecondEvent = New AFTComboBox
        Me.CMB_EventSecondObject_SecondEvent = New AFTComboBox
        Me.CMB_EventSecondLocation_SecondEvent = New AFTComboBox
        Me.CMB_EventFirstObject_SecondEvent = New AFTComboBox
        Me.CMB_EventFirstLocation_SecondEvent = New AFTComboBox
        Me.TXT_EventValue_SecondEvent = New System.Windows.Forms.TextBox
        Me.CMB_EventValueUnits_SecondEvent = New AFTComboBox
        Me.CMB_EventParameter_SecondEvent = New AFTComboBox
        Me.LBL_Operator_SecondEvent = New System.Windows.Forms.Label
        Me.LBL_EventSecondObject_SecondEvent = New System.Windows.Forms.Label
        Me.LBL_EventFirstObject_SecondEvent = New System.Windows.Forms.Label
        Me.LBL_EventValue_SecondEvent = New System.Windows.Forms.Label
        Me.LBL_EventParameter_SecondEvent = New System.Windows.Forms.Label
        Me.FRM_TransientData = New System.Windows.Forms.GroupBox
        Me.OPT_AbsoluteTransient_Absolute = New System.Windows.Forms.RadioButton
        Me.OPT_AbsoluteTransient_Relative = New System.Windows.Forms.RadioButton
        Me.TAB_TransientData = New RENVEVIATabControl
        Me.TAB_TransientData_FirstTransient = New RENVEVIATabPage
        Me.FRM_TransientTab_FirstTransient = New System.Windows.Forms.Panel
        Me.BTN_EditTransGrid_FirstTransient = New AFTButtonSplit
        Me.BTN_ShowGraph_FirstTransient = New System.Windows.Forms.Button
        Me.CHK_RepeatTransient_FirstTransient = New System.Windows.Forms.CheckBox
        Me.GRD_TransientData_FirstTransient = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.TAB_TransientData_SecondTransient = New RENVEVIATabPage
        Me.FRM_TransientTab_SecondTransient = New System.Windows.Forms.Panel
        Me.BTN_EditTransGrid_SecondTransient = New AFTButtonSplit
        Me.CHK_RepeatTransient_SecondTransient = New System.Windows.Forms.CheckBox
        Me.BTN_ShowGraph_SecondTransient = New System.Windows.Forms.Button
        Me.GRD_TransientData_SecondTransient = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.TAB_Optional = New RENVEVIATabPage
        Me._FRM_TabFolder_2 = New System.Windows.Forms.Panel
        Me.FRM_OpenPct = New System.Windows.Forms.GroupBox
        Me.BTN_EditPctOpenGrid = New AFTButtonSplit
        Me.BTN_CreateCVVS = New System.Windows.Forms.Button
        Me.BTN_ShowCVOpenPctGraph = New System.Windows.Forms.Button
        Me.CMB_AutofillGrid = New AFTComboBox
        Me.BTN_AutofillGrid = New System.Windows.Forms.Button
        Me.TXT_CheckOpenPct = New System.Windows.Forms.TextBox
        Me.CMB_FlowAreaUnits = New AFTComboBox
        Me.GRD_PctOpen = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.LBL_OpenPctOptionalData = New System.Windows.Forms.Label
        Me.LBL_Autofill = New System.Windows.Forms.Label
        Me.LBL_FlowAreaUnits = New System.Windows.Forms.Label
        Me.FRM_SpecialCondition = New System.Windows.Forms.GroupBox
        Me.OPT_SpecialCondition_Closed = New System.Windows.Forms.RadioButton
        Me.OPT_SpecialCondition_None = New System.Windows.Forms.RadioButton
        Me.FRM_Display = New System.Windows.Forms.GroupBox
        Me.CHK_DisplayName = New System.Windows.Forms.CheckBox
        Me.CHK_DisplayNumber = New System.Windows.Forms.CheckBox
        Me.FRM_InitialPressure = New System.Windows.Forms.GroupBox
        Me.TXT_InitialPressure = New System.Windows.Forms.TextBox
        Me.CMB_InitialPressureUnits = New AFTComboBox
        Me.OPT_InitialPressure_Pressure = New System.Windows.Forms.RadioButton
        Me.OPT_InitialPressure_Head = New System.Windows.Forms.RadioButton
        Me.CMB_InitialTemperatureUnits = New AFTComboBox
        Me.TXT_InitialTemperature = New System.Windows.Forms.TextBox
        Me.LBL_InitialPressure = New System.Windows.Forms.Label
        Me.LBL_InitialTemperature = New System.Windows.Forms.Label
        Me.FRM_Design = New System.Windows.Forms.GroupBox
        Me.TXT_DesignFactorJct = New System.Windows.Forms.TextBox
        Me.LBL_DesignFactorJct = New System.Windows.Forms.Label
        Me.FRM_Icon = New System.Windows.Forms.GroupBox
        Me.CHK_DefaultIconSize = New System.Windows.Forms.CheckBox
        Me.CMB_IconSize = New AFTComboBox
        Me.BTN_ChangeIcon = New System.Windows.Forms.Button
        Me.LBL_IconSize = New System.Windows.Forms.Label
        Me.IMG_Icon = New System.Windows.Forms.PictureBox
        Me.CHK_GroveFlexFlo = New System.Windows.Forms.CheckBox
        Me.FRM_GroveFlexFlo = New System.Windows.Forms.GroupBox
        Me.CMB_GroveFlexFloUnits = New AFTComboBox
        Me.LBL_GroveFlexFlo = New System.Windows.Forms.Label
        Me.TAB_DesignAlerts = New RENVEVIATabPage
        Me._FRM_DesignAlerts = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.BTN_DAInvert = New System.Windows.Forms.Button
        Me.BTN_DAAll = New System.Windows.Forms.Button
        Me.BTN_DANone = New System.Windows.Forms.Button
        Me.BTN_DAManager = New System.Windows.Forms.Button
        Me.LST_DesignAlerts = New AFTCheckedListBox
        Me.TAB_Sizing = New RENVEVIATabPage
        Me._FRM_TabFolder_3 = New System.Windows.Forms.Panel
        Me.BTN_Constraints = New System.Windows.Forms.Button
        Me.BTN_SizingSummary = New System.Windows.Forms.Button
        Me.BTN_SelectConstraint_None = New System.Windows.Forms.Button
        Me.BTN_SelectConstraint_All = New System.Windows.Forms.Button
        Me.BTN_SelectConstraint_Invert = New System.Windows.Forms.Button
        Me.LST_Constraints = New AFTCheckedListBox
        Me.BTN_SetJctCost = New System.Windows.Forms.Button
        Me.LST_CostsInfo = New AFTListBox
        Me.FRM_Sizing = New System.Windows.Forms.GroupBox
        Me.OPT_IncludeCost_All = New System.Windows.Forms.RadioButton
        Me.OPT_IncludeCost_CostReportOnly = New System.Windows.Forms.RadioButton
        Me.OPT_IncludeCost_DoNotInclude = New System.Windows.Forms.RadioButton
        Me.LBL_Constraints = New System.Windows.Forms.Label
        Me.LBL_CostDBDesc = New System.Windows.Forms.Label
        Me.TAB_Notes = New RENVEVIATabPage
        Me._FRM_TabFolder_4 = New System.Windows.Forms.Panel
        Me.TXT_Notes = New System.Windows.Forms.TextBox
        Me.BTN_ClearText = New System.Windows.Forms.Button
        Me.TAB_Status = New RENVEVIATabPage
        Me._FRM_TabFolder_5 = New System.Windows.Forms.Panel
        Me.LST_Undefined = New AFTListBox
        Me.LBL_Undefined = New System.Windows.Forms.Label
        Me.IMG_LargeRedPortType = New System.Windows.Forms.PictureBox
        Me.LBL_ReadOnly = New System.Windows.Forms.Label
        Me.LBL_JctNumber = New System.Windows.Forms.Label
        Me.LBL_SameAs = New System.Windows.Forms.Label
        Me.LBL_Name = New System.Windows.Forms.Label
        Me.LBL_CustomList = New System.Windows.Forms.Label
        Me.TXT_JctNumber = New System.Windows.Forms.TextBox
        Me.CMB_SameAs = New AFTComboBox
        Me.CMB_Name = New AFTComboBox
        Me.CMB_CustomList = New AFTComboBox
        Me.FRM_Pipes.SuspendLayout()
        Me.FRM_Elevation.SuspendLayout()
        CType(Me.TAB_Specs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Specs.SuspendLayout()
        Me.TAB_LossModel.SuspendLayout()
        Me._FRM_TabFolder_0.SuspendLayout()
        CType(Me.TAB_Curve, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Curve.SuspendLayout()
        Me.TAB_Curve_LossMultipliers.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.mEditGrid.SuspendLayout()
        CType(Me.GRD_LossMultiplier, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Curve_Graph.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.GRA_Curve, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Curve_ParametersAndConstants.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.GRD_Constants, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IMG_Equation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_RedPortLoss.SuspendLayout()
        CType(Me.IMG_RedPortType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_LossSource.SuspendLayout()
        Me.FRM_RestrictedArea.SuspendLayout()
        Me.FRM_BaseAreaType.SuspendLayout()
        Me.FRM_ValveSource.SuspendLayout()
        Me.FRM_LossModel.SuspendLayout()
        Me.FRM_ValveDef.SuspendLayout()
        Me.FRM_ExitValve.SuspendLayout()
        CType(Me.IMG_3KEquation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Transient.SuspendLayout()
        Me._FRM_TabFolder_1.SuspendLayout()
        Me.FRM_XtSource.SuspendLayout()
        Me.FRM_ApplyTransient.SuspendLayout()
        Me.FRM_Event.SuspendLayout()
        CType(Me.TAB_Event, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Event.SuspendLayout()
        Me.TAB_Event_FirstEvent.SuspendLayout()
        Me.FRM_EventTab_FirstEvent.SuspendLayout()
        Me.TAB_Event_SecondEvent.SuspendLayout()
        Me.FRM_EventTab_SecondEvent.SuspendLayout()
        Me.FRM_TransientData.SuspendLayout()
        CType(Me.TAB_TransientData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_TransientData.SuspendLayout()
        Me.TAB_TransientData_FirstTransient.SuspendLayout()
        Me.FRM_TransientTab_FirstTransient.SuspendLayout()
        CType(Me.GRD_TransientData_FirstTransient, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_TransientData_SecondTransient.SuspendLayout()
        Me.FRM_TransientTab_SecondTransient.SuspendLayout()
        CType(Me.GRD_TransientData_SecondTransient, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Optional.SuspendLayout()
        Me._FRM_TabFolder_2.SuspendLayout()
        Me.FRM_OpenPct.SuspendLayout()
        CType(Me.GRD_PctOpen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_SpecialCondition.SuspendLayout()
        Me.FRM_Display.SuspendLayout()
        Me.FRM_InitialPressure.SuspendLayout()
        Me.FRM_Design.SuspendLayout()
        Me.FRM_Icon.SuspendLayout()
        CType(Me.IMG_Icon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_GroveFlexFlo.SuspendLayout()
        Me.TAB_DesignAlerts.SuspendLayout()
        Me._FRM_DesignAlerts.SuspendLayout()
        Me.TAB_Sizing.SuspendLayout()
        Me._FRM_TabFolder_3.SuspendLayout()
        Me.FRM_Sizing.SuspendLayout()
        Me.TAB_Notes.SuspendLayout()
        Me._FRM_TabFolder_4.SuspendLayout()
        Me.TAB_Status.SuspendLayout()
        Me._FRM_TabFolder_5.SuspendLayout()
        CType(Me.IMG_LargeRedPortType, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BTN_FillXtFromOpenPctTable
        '
        Me.BTN_FillXtFromOpenPctTable.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.BTN_FillXtFromOpenPctTable.Enabled = False
        Me.BTN_FillXtFromOpenPctTable.Location = New System.Drawing.Point(12, 59)
        Me.BTN_FillXtFromOpenPctTable.Name = "BTN_FillXtFromOpenPctTable"
        Me.BTN_FillXtFromOpenPctTable.Size = New System.Drawing.Size(94, 23)
        Me.BTN_FillXtFromOpenPctTable.TabIndex = 4
        Me.BTN_FillXtFromOpenPctTable.Text = "Fill Xt from table"
        Me.ToolTip1.SetToolTip(Me.BTN_FillXtFromOpenPctTable, "Fill the Xt values automatically by using the open % table")
        Me.BTN_FillXtFromOpenPctTable.UseVisualStyleBackColor = False
        '
        'OPT_XtSource_OpenPct
        '
        Me.OPT_XtSource_OpenPct.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_XtSource_OpenPct.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_XtSource_OpenPct.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_XtSource_OpenPct.Location = New System.Drawing.Point(6, 36)
        Me.OPT_XtSource_OpenPct.Name = "OPT_XtSource_OpenPct"
        Me.OPT_XtSource_OpenPct.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_XtSource_OpenPct.Size = New System.Drawing.Size(107, 19)
        Me.OPT_XtSource_OpenPct.TabIndex = 3
        Me.OPT_XtSource_OpenPct.TabStop = True
        Me.OPT_XtSource_OpenPct.Tag = "1"
        Me.OPT_XtSource_OpenPct.Text = "Open % Table"
        Me.ToolTip1.SetToolTip(Me.OPT_XtSource_OpenPct, "Enables transient table to fill Xt values directly from open % table (makes open &" & _
                "% table required input)")
        Me.OPT_XtSource_OpenPct.UseVisualStyleBackColor = False
        '
        'TIM_ButtonFlash
        '
        Me.TIM_ButtonFlash.Interval = 250
        '
        'BTN_OK
        '
        Me.BTN_OK.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_OK.Image = My.Resources.Resources.aft16_check
        Me.BTN_OK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_OK.Location = New System.Drawing.Point(701, 6)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_OK.Size = New System.Drawing.Size(85, 27)
        Me.BTN_OK.TabIndex = 0
        Me.BTN_OK.Text = "&OK"
        Me.BTN_OK.UseVisualStyleBackColor = False
        '
        'BTN_Jump
        '
        Me.BTN_Jump.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Jump.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Jump.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Jump.Image = My.Resources.Resources.aft16_object_rotate_right
        Me.BTN_Jump.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Jump.Location = New System.Drawing.Point(701, 62)
        Me.BTN_Jump.Name = "BTN_Jump"
        Me.BTN_Jump.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Jump.Size = New System.Drawing.Size(85, 27)
        Me.BTN_Jump.TabIndex = 2
        Me.BTN_Jump.Text = "     &Jump..."
        Me.BTN_Jump.UseVisualStyleBackColor = False
        '
        'FRM_Pipes
        '
        Me.FRM_Pipes.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Pipes.Controls.Add(Me.LBL_UpstreamPipe)
        Me.FRM_Pipes.Controls.Add(Me.LBL_DownstreamPipe)
        Me.FRM_Pipes.Controls.Add(Me.LBL_ConnectedPipe_Upstream)
        Me.FRM_Pipes.Controls.Add(Me.LBL_ConnectedPipe_Downstream)
        Me.FRM_Pipes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Pipes.Location = New System.Drawing.Point(353, 2)
        Me.FRM_Pipes.Name = "FRM_Pipes"
        Me.FRM_Pipes.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Pipes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Pipes.Size = New System.Drawing.Size(203, 48)
        Me.FRM_Pipes.TabIndex = 13
        Me.FRM_Pipes.TabStop = False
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
        'BTN_Cancel
        '
        Me.BTN_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Cancel.Image = My.Resources.Resources.aft16_db_cancel_2
        Me.BTN_Cancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Cancel.Location = New System.Drawing.Point(701, 34)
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
        Me.BTN_Help.Location = New System.Drawing.Point(701, 90)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Help.Size = New System.Drawing.Size(85, 27)
        Me.BTN_Help.TabIndex = 3
        Me.BTN_Help.Text = "&Help"
        Me.BTN_Help.UseVisualStyleBackColor = False
        '
        'FRM_Elevation
        '
        Me.FRM_Elevation.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Elevation.Controls.Add(Me.CHK_ElevationSame)
        Me.FRM_Elevation.Controls.Add(Me.TXT_ElevationOut)
        Me.FRM_Elevation.Controls.Add(Me.CMB_ElevationUnits)
        Me.FRM_Elevation.Controls.Add(Me.TXT_Elevation)
        Me.FRM_Elevation.Controls.Add(Me.LBL_ElevationOut)
        Me.FRM_Elevation.Controls.Add(Me.LBL_ElevationIn)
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
        'TAB_Specs
        '
        Me.TAB_Specs.Alignment = System.Windows.Forms.TabAlignment.Top
        Me.TAB_Specs.Controls.Add(Me.TAB_LossModel)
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
        Me.TAB_Specs.SelectedTab = Me.TAB_LossModel
        Me.TAB_Specs.SelectedTabPage = Me.TAB_LossModel
        Me.TAB_Specs.ShowTabHeader = DevExpress.Utils.DefaultBoolean.[True]
        Me.TAB_Specs.ShowTabs = True
        Me.TAB_Specs.Size = New System.Drawing.Size(783, 525)
        Me.TAB_Specs.TabIndex = 15
        Me.TAB_Specs.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.TAB_LossModel, Me.TAB_Transient, Me.TAB_Optional, Me.TAB_DesignAlerts, Me.TAB_Sizing, Me.TAB_Notes, Me.TAB_Status})
        Me.TAB_Specs.TabsSpacing = 0
        '
        'TAB_LossModel
        '
        Me.TAB_LossModel.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_LossModel.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_LossModel.Controls.Add(Me._FRM_TabFolder_0)
        Me.TAB_LossModel.Name = "TAB_LossModel"
        Me.TAB_LossModel.Size = New System.Drawing.Size(781, 500)
        Me.TAB_LossModel.TabVisible = True
        Me.TAB_LossModel.Text = "&Loss Model"
        '
        '_FRM_TabFolder_0
        '
        Me._FRM_TabFolder_0.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_0.Controls.Add(Me.TAB_Curve)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_EquivLengthModified_Units)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_EquivLengthTable_Units)
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_Loss3)
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_Loss2)
        Me._FRM_TabFolder_0.Controls.Add(Me.CHK_RedPortLoss)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_RedPortLoss)
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_BaseArea)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_GenericValveMessage)
        Me._FRM_TabFolder_0.Controls.Add(Me.CHK_ExitValve)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_LossSource)
        Me._FRM_TabFolder_0.Controls.Add(Me.CMB_IDUnits)
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_ID)
        Me._FRM_TabFolder_0.Controls.Add(Me.BTN_IDInfo)
        Me._FRM_TabFolder_0.Controls.Add(Me.BTN_FDInfo)
        Me._FRM_TabFolder_0.Controls.Add(Me.BTN_FLInfo)
        Me._FRM_TabFolder_0.Controls.Add(Me.BTN_CVGuide)
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_FD)
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_FL)
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_xt)
        Me._FRM_TabFolder_0.Controls.Add(Me.CHK_Special)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_RestrictedArea)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_BaseAreaType)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_ValveSource)
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_Loss)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_LossModel)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_IDOptional)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_ID)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_FDOptional)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_FLOptional)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_FD)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_FL)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_xt)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_Loss)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_ValveDef)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_ExitValve)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_Image)
        Me._FRM_TabFolder_0.Controls.Add(Me.IMG_3KEquation)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_Loss3)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_Loss2)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_EquivLength_Note)
        Me._FRM_TabFolder_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_0.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_0.Name = "_FRM_TabFolder_0"
        Me._FRM_TabFolder_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_0.Size = New System.Drawing.Size(781, 500)
        Me._FRM_TabFolder_0.TabIndex = 0
        Me._FRM_TabFolder_0.Text = "Frame1"
        '
        'TAB_Curve
        '
        Me.TAB_Curve.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TAB_Curve.Controls.Add(Me.TAB_Curve_LossMultipliers)
        Me.TAB_Curve.Controls.Add(Me.TAB_Curve_Graph)
        Me.TAB_Curve.Controls.Add(Me.TAB_Curve_ParametersAndConstants)
        Me.TAB_Curve.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Bottom
        Me.TAB_Curve.ImageList = Nothing
        Me.TAB_Curve.Location = New System.Drawing.Point(347, 233)
        Me.TAB_Curve.Name = "TAB_Curve"
        Me.TAB_Curve.SelectedIndex = 0
        Me.TAB_Curve.SelectedTab = Me.TAB_Curve_LossMultipliers
        Me.TAB_Curve.SelectedTabPage = Me.TAB_Curve_LossMultipliers
        Me.TAB_Curve.ShowTabHeader = DevExpress.Utils.DefaultBoolean.[True]
        Me.TAB_Curve.ShowTabs = True
        Me.TAB_Curve.Size = New System.Drawing.Size(420, 166)
        Me.TAB_Curve.TabIndex = 22
        Me.TAB_Curve.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.TAB_Curve_LossMultipliers, Me.TAB_Curve_Graph, Me.TAB_Curve_ParametersAndConstants})
        Me.TAB_Curve.TabsSpacing = 0
        '
        'TAB_Curve_LossMultipliers
        '
        Me.TAB_Curve_LossMultipliers.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Curve_LossMultipliers.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_Curve_LossMultipliers.Controls.Add(Me.Panel1)
        Me.TAB_Curve_LossMultipliers.Name = "TAB_Curve_LossMultipliers"
        Me.TAB_Curve_LossMultipliers.Size = New System.Drawing.Size(418, 141)
        Me.TAB_Curve_LossMultipliers.TabVisible = True
        Me.TAB_Curve_LossMultipliers.Text = "  Loss Multi&pliers  "
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.BTN_EditLossGrid)
        Me.Panel1.Controls.Add(Me.LBL_MultiplierDiameterUnits)
        Me.Panel1.Controls.Add(Me.GRD_LossMultiplier)
        Me.Panel1.Controls.Add(Me.LBL_OptionalColor)
        Me.Panel1.Controls.Add(Me.CMB_MultiplierDiameterUnits)
        Me.Panel1.Controls.Add(Me.TXT_Check)
        Me.Panel1.Controls.Add(Me.BTN_GetNominalID)
        Me.Panel1.Controls.Add(Me.BTN_ScaleMultiplier)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(418, 141)
        Me.Panel1.TabIndex = 224
        '
        'BTN_EditLossGrid
        '
        Me.BTN_EditLossGrid.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.BTN_EditLossGrid.ContextMenuStrip = Me.mEditGrid
        Me.BTN_EditLossGrid.Image = My.Resources.Resources.aft16_Table_Draw
        Me.BTN_EditLossGrid.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_EditLossGrid.Location = New System.Drawing.Point(237, 82)
        Me.BTN_EditLossGrid.Name = "BTN_EditLossGrid"
        Me.BTN_EditLossGrid.Size = New System.Drawing.Size(129, 23)
        Me.BTN_EditLossGrid.SplitMenu = Nothing
        Me.BTN_EditLossGrid.SplitMenuStrip = Me.mEditGrid
        Me.BTN_EditLossGrid.TabIndex = 184
        Me.BTN_EditLossGrid.TabStop = False
        Me.BTN_EditLossGrid.Text = "         Edit Table"
        Me.BTN_EditLossGrid.UseVisualStyleBackColor = False
        '
        'mEditGrid
        '
        Me.mEditGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mPaste, Me.mClear, Me.mImport, Me.mCopy, Me.ToolStripSeparator1, Me.mAddTime, Me.mCvVsTime, Me.mCvVsOpenPct, Me.ToolStripSeparator2, Me.mChangeMaxDataPoints})
        Me.mEditGrid.Name = "ContextMenuStrip1"
        Me.mEditGrid.Size = New System.Drawing.Size(292, 192)
        '
        'mPaste
        '
        Me.mPaste.Name = "mPaste"
        Me.mPaste.Size = New System.Drawing.Size(291, 22)
        Me.mPaste.Text = "&Paste"
        '
        'mClear
        '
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
        Me.mAddTime.Text = "Add Time Offset..."
        '
        'mCvVsTime
        '
        Me.mCvVsTime.Name = "mCvVsTime"
        Me.mCvVsTime.Size = New System.Drawing.Size(291, 22)
        Me.mCvVsTime.Text = "Create Cv vs. Time from Open Percent..."
        '
        'mCvVsOpenPct
        '
        Me.mCvVsOpenPct.Name = "mCvVsOpenPct"
        Me.mCvVsOpenPct.Size = New System.Drawing.Size(291, 22)
        Me.mCvVsOpenPct.Text = "Create Cv vs. Open Percent..."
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
        'LBL_MultiplierDiameterUnits
        '
        Me.LBL_MultiplierDiameterUnits.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_MultiplierDiameterUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_MultiplierDiameterUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_MultiplierDiameterUnits.Location = New System.Drawing.Point(234, 10)
        Me.LBL_MultiplierDiameterUnits.Name = "LBL_MultiplierDiameterUnits"
        Me.LBL_MultiplierDiameterUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_MultiplierDiameterUnits.Size = New System.Drawing.Size(79, 15)
        Me.LBL_MultiplierDiameterUnits.TabIndex = 1
        Me.LBL_MultiplierDiameterUnits.Text = "Diameter Units:"
        '
        'GRD_LossMultiplier
        '
        Me.GRD_LossMultiplier.ColumnInfo = "10,1,0,0,0,100,Columns:"
        Me.GRD_LossMultiplier.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_LossMultiplier.ExtendLastCol = True
        Me.GRD_LossMultiplier.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.GRD_LossMultiplier.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_LossMultiplier.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.GRD_LossMultiplier.Location = New System.Drawing.Point(6, 7)
        Me.GRD_LossMultiplier.Name = "GRD_LossMultiplier"
        Me.GRD_LossMultiplier.NodeClosedPicture = Nothing
        Me.GRD_LossMultiplier.NodeOpenPicture = Nothing
        Me.GRD_LossMultiplier.OutlineCol = -1
        Me.GRD_LossMultiplier.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.GRD_LossMultiplier.Size = New System.Drawing.Size(221, 118)
        Me.GRD_LossMultiplier.StyleInfo = resources.GetString("GRD_LossMultiplier.StyleInfo")
        Me.GRD_LossMultiplier.TabIndex = 6
        Me.GRD_LossMultiplier.TreeColor = System.Drawing.Color.DarkGray
        '
        'LBL_OptionalColor
        '
        Me.LBL_OptionalColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LBL_OptionalColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LBL_OptionalColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_OptionalColor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LBL_OptionalColor.Location = New System.Drawing.Point(237, 110)
        Me.LBL_OptionalColor.Name = "LBL_OptionalColor"
        Me.LBL_OptionalColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_OptionalColor.Size = New System.Drawing.Size(89, 15)
        Me.LBL_OptionalColor.TabIndex = 3
        Me.LBL_OptionalColor.Text = "Optional Data"
        Me.LBL_OptionalColor.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'CMB_MultiplierDiameterUnits
        '
        Me.CMB_MultiplierDiameterUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_MultiplierDiameterUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_MultiplierDiameterUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_MultiplierDiameterUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_MultiplierDiameterUnits.Location = New System.Drawing.Point(319, 7)
        Me.CMB_MultiplierDiameterUnits.Name = "CMB_MultiplierDiameterUnits"
        Me.CMB_MultiplierDiameterUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_MultiplierDiameterUnits.Size = New System.Drawing.Size(82, 21)
        Me.CMB_MultiplierDiameterUnits.TabIndex = 2
        '
        'TXT_Check
        '
        Me.TXT_Check.AcceptsReturn = True
        Me.TXT_Check.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Check.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Check.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Check.Location = New System.Drawing.Point(335, 108)
        Me.TXT_Check.MaxLength = 0
        Me.TXT_Check.Name = "TXT_Check"
        Me.TXT_Check.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Check.Size = New System.Drawing.Size(49, 21)
        Me.TXT_Check.TabIndex = 7
        Me.TXT_Check.Visible = False
        '
        'BTN_GetNominalID
        '
        Me.BTN_GetNominalID.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_GetNominalID.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_GetNominalID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_GetNominalID.Location = New System.Drawing.Point(237, 32)
        Me.BTN_GetNominalID.Name = "BTN_GetNominalID"
        Me.BTN_GetNominalID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_GetNominalID.Size = New System.Drawing.Size(129, 23)
        Me.BTN_GetNominalID.TabIndex = 4
        Me.BTN_GetNominalID.Text = "Get Nominal D&iameter..."
        Me.BTN_GetNominalID.UseVisualStyleBackColor = False
        '
        'BTN_ScaleMultiplier
        '
        Me.BTN_ScaleMultiplier.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ScaleMultiplier.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ScaleMultiplier.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ScaleMultiplier.Location = New System.Drawing.Point(237, 57)
        Me.BTN_ScaleMultiplier.Name = "BTN_ScaleMultiplier"
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
    End Sub
End Class
