Partial Friend Class CheckValveForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ChartTitle1 As DevExpress.XtraCharts.ChartTitle = New DevExpress.XtraCharts.ChartTitle()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TIM_ButtonFlash = New System.Windows.Forms.Timer(Me.components)
        Me.FRM_Elevation = New System.Windows.Forms.GroupBox()
        Me.TXT_Elevation = New System.Windows.Forms.TextBox()
        Me.CMB_ElevationUnits = New AFTComboBox()
        Me.TXT_ElevationOut = New System.Windows.Forms.TextBox()
        Me.CHK_ElevationSame = New System.Windows.Forms.CheckBox()
        Me.LBL_ElevationIn = New System.Windows.Forms.Label()
        Me.LBL_ElevationOut = New System.Windows.Forms.Label()
        Me.FRM_Pipes = New System.Windows.Forms.GroupBox()
        Me.LBL_ConnectedPipe_Downstream = New System.Windows.Forms.Label()
        Me.LBL_ConnectedPipe_Upstream = New System.Windows.Forms.Label()
        Me.LBL_DownstreamPipe = New System.Windows.Forms.Label()
        Me.LBL_UpstreamPipe = New System.Windows.Forms.Label()
        Me.CMB_SameAs = New AFTComboBox()
        Me.BTN_Jump = New System.Windows.Forms.Button()
        Me.CMB_Name = New AFTComboBox()
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.BTN_Help = New System.Windows.Forms.Button()
        Me.TXT_JctNumber = New System.Windows.Forms.TextBox()
        Me.CMB_CustomList = New AFTComboBox()
        Me.TAB_Specs = New RENVEVIATabControl()
        Me.TAB_ValveModel = New RENVEVIATabPage()
        Me._FRM_TabFolder_0 = New System.Windows.Forms.Panel()
        Me.TAB_Curve = New RENVEVIATabControl()
        Me.TAB_LossMultipliers = New RENVEVIATabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.BTN_EditLossGrid = New AFTButtonSplit()
        Me.mEditGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.mClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.mImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mAddTime = New System.Windows.Forms.ToolStripMenuItem()
        Me.mCvVsTime = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mChangeMaxDataPoints = New System.Windows.Forms.ToolStripMenuItem()
        Me.LBL_MultiplierDiameterUnits = New System.Windows.Forms.Label()
        Me.GRD_LossMultiplier = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.LBL_OptionalColor = New System.Windows.Forms.Label()
        Me.BTN_GetNominalID = New System.Windows.Forms.Button()
        Me.BTN_ScaleMultiplier = New System.Windows.Forms.Button()
        Me.CMB_MultiplierDiameterUnits = New AFTComboBox()
        Me.TXT_Check = New System.Windows.Forms.TextBox()
        Me.TAB_Curve_Graph = New RENVEVIATabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GRA_Curve = New RENVEVIAGraph()
        Me.LBL_MaxAxisValue = New System.Windows.Forms.Label()
        Me.BTN_UpdateGraph = New System.Windows.Forms.Button()
        Me.TXT_MaxAxisValue = New System.Windows.Forms.TextBox()
        Me.TAB_Parameters = New RENVEVIATabPage()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.IMG_Equation = New System.Windows.Forms.PictureBox()
        Me.GRD_Constants = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.FRM_SwingCheck_Model = New System.Windows.Forms.GroupBox()
        Me.BTN_Help_SubmergedWeight = New System.Windows.Forms.Button()
        Me.BTN_Help_SwingCheckInertia = New System.Windows.Forms.Button()
        Me.FRM_PipeSlope = New System.Windows.Forms.GroupBox()
        Me.OPT_ValveOrientation_SpecifyAngle = New System.Windows.Forms.RadioButton()
        Me.OPT_ValveOrientation_Vertical = New System.Windows.Forms.RadioButton()
        Me.OPT_ValveOrientation_Horizontal = New System.Windows.Forms.RadioButton()
        Me.CMB_ValveOrientationAngle = New System.Windows.Forms.ComboBox()
        Me.PIC_ValveOrientationAngle = New System.Windows.Forms.PictureBox()
        Me.LBL_ValveOrientationAngle = New System.Windows.Forms.Label()
        Me.CMB_ValveClosedTorqueUnits = New AFTComboBox()
        Me.PIC_CheckValveDiagram = New System.Windows.Forms.PictureBox()
        Me.TXT_FullyClosedAngle = New System.Windows.Forms.TextBox()
        Me.CMB_SpringConstantUnits = New AFTComboBox()
        Me.LBL_FullyClosedAngle = New System.Windows.Forms.Label()
        Me.LBL_SpringConstant = New System.Windows.Forms.Label()
        Me.TXT_FullyOpenAngle = New System.Windows.Forms.TextBox()
        Me.TXT_SpringConstant = New System.Windows.Forms.TextBox()
        Me.TXT_ValveClosedTorque = New System.Windows.Forms.TextBox()
        Me.LBL_ValveClosedTorque = New System.Windows.Forms.Label()
        Me.CMB_DiskInertiaUnits = New AFTComboBox()
        Me.CMB_DiskAreaUnits = New AFTComboBox()
        Me.LBL_DiskInertia = New System.Windows.Forms.Label()
        Me.CMB_LengthToCGUnits = New AFTComboBox()
        Me.TXT_DiskInertia = New System.Windows.Forms.TextBox()
        Me.CMB_DiskWeightUnits = New AFTComboBox()
        Me.TXT_DiskArea = New System.Windows.Forms.TextBox()
        Me.LBL_DiskArea = New System.Windows.Forms.Label()
        Me.TXT_DiskWeight = New System.Windows.Forms.TextBox()
        Me.TXT_LengthToCG = New System.Windows.Forms.TextBox()
        Me.LBL_DiskWeight = New System.Windows.Forms.Label()
        Me.LBL_LengthToCG = New System.Windows.Forms.Label()
        Me.LBL_FullyOpenAngle = New System.Windows.Forms.Label()
        Me.CMB_DynPerformance = New AFTComboBox()
        Me.LBL_DynamicPerf = New System.Windows.Forms.Label()
        Me.FRM_ValveCvData = New System.Windows.Forms.GroupBox()
        Me.BTN_ShowCVThetaGraph = New System.Windows.Forms.Button()
        Me.PIC_CvThetaButton = New System.Windows.Forms.PictureBox()
        Me.BTN_EditCvThetaGrid = New System.Windows.Forms.Button()
        Me.GRD_CvVsTheta = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.FRM_CloseVelocity = New System.Windows.Forms.GroupBox()
        Me.TXT_CloseVelocity = New System.Windows.Forms.TextBox()
        Me.CMB_CloseVelocityUnits = New AFTComboBox()
        Me.TXT_BaseArea = New System.Windows.Forms.TextBox()
        Me.TXT_FD = New System.Windows.Forms.TextBox()
        Me.TXT_FL = New System.Windows.Forms.TextBox()
        Me.TXT_xt = New System.Windows.Forms.TextBox()
        Me.CMB_IDUnits = New AFTComboBox()
        Me.TXT_ID = New System.Windows.Forms.TextBox()
        Me.BTN_IDInfo = New System.Windows.Forms.Button()
        Me.BTN_FDInfo = New System.Windows.Forms.Button()
        Me.BTN_FLInfo = New System.Windows.Forms.Button()
        Me.BTN_CVGuide = New System.Windows.Forms.Button()
        Me.TXT_Loss = New System.Windows.Forms.TextBox()
        Me.FRM_LossModel = New System.Windows.Forms.GroupBox()
        Me.OPT_Loss_KvConstant = New System.Windows.Forms.RadioButton()
        Me.BTN_CVInfo = New System.Windows.Forms.Button()
        Me.BTN_Constants = New System.Windows.Forms.Button()
        Me.OPT_Loss_ResistanceCurve = New System.Windows.Forms.RadioButton()
        Me.OPT_Loss_KConstant = New System.Windows.Forms.RadioButton()
        Me.OPT_Loss_Cv = New System.Windows.Forms.RadioButton()
        Me.LBL_FD = New System.Windows.Forms.Label()
        Me.LBL_FL = New System.Windows.Forms.Label()
        Me.LBL_xt = New System.Windows.Forms.Label()
        Me.LBL_ID = New System.Windows.Forms.Label()
        Me.LBL_IDOptional = New System.Windows.Forms.Label()
        Me.LBL_FDOptional = New System.Windows.Forms.Label()
        Me.LBL_FLOptional = New System.Windows.Forms.Label()
        Me.LBL_Loss = New System.Windows.Forms.Label()
        Me.FRM_BaseAreaType = New System.Windows.Forms.GroupBox()
        Me.CMB_BaseAreaType = New AFTComboBox()
        Me.TXT_UserBaseArea = New System.Windows.Forms.TextBox()
        Me.CMB_UserBaseAreaUnits = New AFTComboBox()
        Me.FRM_RestrictedArea = New System.Windows.Forms.GroupBox()
        Me.CMB_RestrictedAreaUnits = New AFTComboBox()
        Me.TXT_RestrictedArea = New System.Windows.Forms.TextBox()
        Me.FRM_InertiaModel = New System.Windows.Forms.GroupBox()
        Me.OPT_Inertia_SwingCheck = New System.Windows.Forms.RadioButton()
        Me.BTN_Inertia_Info = New System.Windows.Forms.Button()
        Me.OPT_Inertia_Traditional = New System.Windows.Forms.RadioButton()
        Me.LBL_WithInertia = New System.Windows.Forms.Label()
        Me.LBL_WithoutInertia = New System.Windows.Forms.Label()
        Me.PNL_WithoutInertia = New AFTPanel()
        Me.PNL_WithInertia = New AFTPanel()
        Me.OPT_Inertia_Decelerate = New System.Windows.Forms.RadioButton()
        Me.LBL_ThorleyReference = New System.Windows.Forms.Label()
        Me.PIC_DynamicPerf = New System.Windows.Forms.PictureBox()
        Me.FRM_DeltaPressure = New System.Windows.Forms.GroupBox()
        Me.OPT_DeltaPressureType_Head = New System.Windows.Forms.RadioButton()
        Me.OPT_DeltaPressureType_Pressure = New System.Windows.Forms.RadioButton()
        Me.CMB_DeltaPressureUnits = New AFTComboBox()
        Me.TXT_DeltaPressure = New System.Windows.Forms.TextBox()
        Me.LBL_DeltaPressure = New System.Windows.Forms.Label()
        Me.TAB_Transient = New RENVEVIATabPage()
        Me._FRM_TabFolder_1 = New System.Windows.Forms.Panel()
        Me.FRM_TransientData = New System.Windows.Forms.GroupBox()
        Me.OPT_AbsoluteTransient_Relative = New System.Windows.Forms.RadioButton()
        Me.OPT_AbsoluteTransient_Absolute = New System.Windows.Forms.RadioButton()
        Me.TAB_TransientData = New RENVEVIATabControl()
        Me.TAB_OpeningTransient = New RENVEVIATabPage()
        Me.FRM_TransientTab_OpeningTransient = New System.Windows.Forms.Panel()
        Me.BTN_EditTransGrid_OpeningTransient = New AFTButtonSplit()
        Me.BTN_ShowGraph_OpeningTransient = New System.Windows.Forms.Button()
        Me.GRD_TransientData_OpeningTransient = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.TAB_ClosingTransient = New RENVEVIATabPage()
        Me.FRM_TransientTab_ClosingTransient = New System.Windows.Forms.Panel()
        Me.BTN_EditTransGrid_ClosingTransient = New AFTButtonSplit()
        Me.BTN_ShowGraph_ClosingTransient = New System.Windows.Forms.Button()
        Me.GRD_TransientData_ClosingTransient = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.FRM_ApplyTransient = New System.Windows.Forms.GroupBox()
        Me.OPT_ApplyTransient_Ignore = New System.Windows.Forms.RadioButton()
        Me.OPT_ApplyTransient_None = New System.Windows.Forms.RadioButton()
        Me.TAB_Optional = New RENVEVIATabPage()
        Me._FRM_TabFolder_2 = New System.Windows.Forms.Panel()
        Me.FRM_SpecialCondition = New System.Windows.Forms.GroupBox()
        Me.CHK_AllowReopen = New System.Windows.Forms.CheckBox()
        Me.OPT_SpecialCondition_Closed = New System.Windows.Forms.RadioButton()
        Me.OPT_SpecialCondition_None = New System.Windows.Forms.RadioButton()
        Me.OPT_SpecialCondition_Open = New System.Windows.Forms.RadioButton()
        Me.FRM_Display = New System.Windows.Forms.GroupBox()
        Me.CHK_DisplayName = New System.Windows.Forms.CheckBox()
        Me.CHK_DisplayNumber = New System.Windows.Forms.CheckBox()
        Me.FRM_InitialPressure = New System.Windows.Forms.GroupBox()
        Me.OPT_InitialPressure_Head = New System.Windows.Forms.RadioButton()
        Me.OPT_InitialPressure_Pressure = New System.Windows.Forms.RadioButton()
        Me.TXT_InitialPressure = New System.Windows.Forms.TextBox()
        Me.CMB_InitialPressureUnits = New AFTComboBox()
        Me.CMB_InitialTemperatureUnits = New AFTComboBox()
        Me.TXT_InitialTemperature = New System.Windows.Forms.TextBox()
        Me.LBL_InitialTemperature = New System.Windows.Forms.Label()
        Me.LBL_InitialPressure = New System.Windows.Forms.Label()
        Me.FRM_Design = New System.Windows.Forms.GroupBox()
        Me.TXT_DesignFactorJct = New System.Windows.Forms.TextBox()
        Me.LBL_DesignFactorJct = New System.Windows.Forms.Label()
        Me.FRM_Icon = New System.Windows.Forms.GroupBox()
        Me.CHK_DefaultIconSize = New System.Windows.Forms.CheckBox()
        Me.CMB_IconSize = New AFTComboBox()
        Me.BTN_ChangeIcon = New System.Windows.Forms.Button()
        Me.LBL_IconSize = New System.Windows.Forms.Label()
        Me.IMG_Icon = New System.Windows.Forms.PictureBox()
        Me.TAB_DesignAlerts = New RENVEVIATabPage()
        Me._FRM_DesignAlerts = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.BTN_DAInvert = New System.Windows.Forms.Button()
        Me.BTN_DAAll = New System.Windows.Forms.Button()
        Me.BTN_DANone = New System.Windows.Forms.Button()
        Me.BTN_DAManager = New System.Windows.Forms.Button()
        Me.LST_DesignAlerts = New AFTCheckedListBox()
        Me.TAB_Sizing = New RENVEVIATabPage()
        Me._FRM_TabFolder_3 = New System.Windows.Forms.Panel()
        Me.LST_Constraints = New AFTCheckedListBox()
        Me.FRM_Sizing = New System.Windows.Forms.GroupBox()
        Me.OPT_IncludeCost_All = New System.Windows.Forms.RadioButton()
        Me.OPT_IncludeCost_CostReportOnly = New System.Windows.Forms.RadioButton()
        Me.OPT_IncludeCost_DoNotInclude = New System.Windows.Forms.RadioButton()
        Me.BTN_SetJctCost = New System.Windows.Forms.Button()
        Me.LST_CostsInfo = New AFTListBox()
        Me.BTN_SelectConstraint_Invert = New System.Windows.Forms.Button()
        Me.BTN_SelectConstraint_All = New System.Windows.Forms.Button()
        Me.BTN_SelectConstraint_None = New System.Windows.Forms.Button()
        Me.BTN_SizingSummary = New System.Windows.Forms.Button()
        Me.BTN_Constraints = New System.Windows.Forms.Button()
        Me.LBL_Constraints = New System.Windows.Forms.Label()
        Me.LBL_CostDBDesc = New System.Windows.Forms.Label()
        Me.TAB_Notes = New RENVEVIATabPage()
        Me._FRM_TabFolder_4 = New System.Windows.Forms.Panel()
        Me.BTN_ClearText = New System.Windows.Forms.Button()
        Me.TXT_Notes = New System.Windows.Forms.TextBox()
        Me.TAB_Status = New RENVEVIATabPage()
        Me._FRM_TabFolder_5 = New System.Windows.Forms.Panel()
        Me.LST_Undefined = New AFTListBox()
        Me.LBL_Undefined = New System.Windows.Forms.Label()
        Me.LBL_ReadOnly = New System.Windows.Forms.Label()
        Me.LBL_JctNumber = New System.Windows.Forms.Label()
        Me.LBL_SameAs = New System.Windows.Forms.Label()
        Me.LBL_Name = New System.Windows.Forms.Label()
        Me.LBL_CustomList = New System.Windows.Forms.Label()
        Me.FRM_Elevation.SuspendLayout()
        Me.FRM_Pipes.SuspendLayout()
        CType(Me.TAB_Specs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Specs.SuspendLayout()
        Me.TAB_ValveModel.SuspendLayout()
        Me._FRM_TabFolder_0.SuspendLayout()
        CType(Me.TAB_Curve, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Curve.SuspendLayout()
        Me.TAB_LossMultipliers.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.mEditGrid.SuspendLayout()
        CType(Me.GRD_LossMultiplier, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Curve_Graph.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.GRA_Curve, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Parameters.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.IMG_Equation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD_Constants, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_SwingCheck_Model.SuspendLayout()
        Me.FRM_PipeSlope.SuspendLayout()
        CType(Me.PIC_ValveOrientationAngle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PIC_CheckValveDiagram, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_ValveCvData.SuspendLayout()
        CType(Me.PIC_CvThetaButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD_CvVsTheta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_CloseVelocity.SuspendLayout()
        Me.FRM_LossModel.SuspendLayout()
        Me.FRM_BaseAreaType.SuspendLayout()
        Me.FRM_RestrictedArea.SuspendLayout()
        Me.FRM_InertiaModel.SuspendLayout()
        CType(Me.PIC_DynamicPerf, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_DeltaPressure.SuspendLayout()
        Me.TAB_Transient.SuspendLayout()
        Me._FRM_TabFolder_1.SuspendLayout()
        Me.FRM_TransientData.SuspendLayout()
        CType(Me.TAB_TransientData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_TransientData.SuspendLayout()
        Me.TAB_OpeningTransient.SuspendLayout()
        Me.FRM_TransientTab_OpeningTransient.SuspendLayout()
        CType(Me.GRD_TransientData_OpeningTransient, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_ClosingTransient.SuspendLayout()
        Me.FRM_TransientTab_ClosingTransient.SuspendLayout()
        CType(Me.GRD_TransientData_ClosingTransient, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_ApplyTransient.SuspendLayout()
        Me.TAB_Optional.SuspendLayout()
        Me._FRM_TabFolder_2.SuspendLayout()
        Me.FRM_SpecialCondition.SuspendLayout()
        Me.FRM_Display.SuspendLayout()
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
        '
        'TIM_ButtonFlash
        '
        Me.TIM_ButtonFlash.Interval = 250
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
        'BTN_Jump
        '
        Me.BTN_Jump.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Jump.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Jump.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Jump.Image = My.Resources.Resources.aft16_object_rotate_right
        Me.BTN_Jump.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Jump.Location = New System.Drawing.Point(697, 62)
        Me.BTN_Jump.Name = "BTN_Jump"
        Me.BTN_Jump.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Jump.Size = New System.Drawing.Size(85, 27)
        Me.BTN_Jump.TabIndex = 2
        Me.BTN_Jump.Text = "     &Jump..."
        Me.BTN_Jump.UseVisualStyleBackColor = False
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
        'BTN_OK
        '
        Me.BTN_OK.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_OK.Image = My.Resources.Resources.aft16_check
        Me.BTN_OK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_OK.Location = New System.Drawing.Point(697, 6)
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
        Me.BTN_Cancel.Location = New System.Drawing.Point(697, 34)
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
        Me.BTN_Help.Location = New System.Drawing.Point(697, 90)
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
        'TAB_Specs
        '
        Me.TAB_Specs.Alignment = System.Windows.Forms.TabAlignment.Top
        Me.TAB_Specs.Controls.Add(Me.TAB_ValveModel)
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
        Me.TAB_Specs.SelectedTab = Me.TAB_ValveModel
        Me.TAB_Specs.SelectedTabPage = Me.TAB_ValveModel
        Me.TAB_Specs.ShowTabHeader = DevExpress.Utils.DefaultBoolean.[True]
        Me.TAB_Specs.ShowTabs = True
        Me.TAB_Specs.Size = New System.Drawing.Size(772, 493)
        Me.TAB_Specs.TabIndex = 15
        Me.TAB_Specs.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.TAB_ValveModel, Me.TAB_Transient, Me.TAB_Optional, Me.TAB_DesignAlerts, Me.TAB_Sizing, Me.TAB_Notes, Me.TAB_Status})
        Me.TAB_Specs.TabsSpacing = 0
        '
        'TAB_ValveModel
        '
        Me.TAB_ValveModel.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_ValveModel.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_ValveModel.Controls.Add(Me._FRM_TabFolder_0)
        Me.TAB_ValveModel.Name = "TAB_ValveModel"
        Me.TAB_ValveModel.Size = New System.Drawing.Size(770, 468)
        Me.TAB_ValveModel.TabVisible = True
        Me.TAB_ValveModel.Text = "Valve Mode&l"
        '
        '_FRM_TabFolder_0
        '
        Me._FRM_TabFolder_0.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_0.Controls.Add(Me.TAB_Curve)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_SwingCheck_Model)
        Me._FRM_TabFolder_0.Controls.Add(Me.CMB_DynPerformance)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_DynamicPerf)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_ValveCvData)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_CloseVelocity)
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_BaseArea)
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_FD)
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_FL)
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_xt)
        Me._FRM_TabFolder_0.Controls.Add(Me.CMB_IDUnits)
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_ID)
        Me._FRM_TabFolder_0.Controls.Add(Me.BTN_IDInfo)
        Me._FRM_TabFolder_0.Controls.Add(Me.BTN_FDInfo)
        Me._FRM_TabFolder_0.Controls.Add(Me.BTN_FLInfo)
        Me._FRM_TabFolder_0.Controls.Add(Me.BTN_CVGuide)
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_Loss)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_LossModel)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_FD)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_FL)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_xt)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_ID)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_IDOptional)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_FDOptional)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_FLOptional)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_Loss)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_BaseAreaType)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_RestrictedArea)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_InertiaModel)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_ThorleyReference)
        Me._FRM_TabFolder_0.Controls.Add(Me.PIC_DynamicPerf)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_DeltaPressure)
        Me._FRM_TabFolder_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_0.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_0.Name = "_FRM_TabFolder_0"
        Me._FRM_TabFolder_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_0.Size = New System.Drawing.Size(770, 468)
        Me._FRM_TabFolder_0.TabIndex = 0
        Me._FRM_TabFolder_0.Text = "Frame1"
        '
        'TAB_Curve
        '
        Me.TAB_Curve.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TAB_Curve.Controls.Add(Me.TAB_LossMultipliers)
        Me.TAB_Curve.Controls.Add(Me.TAB_Curve_Graph)
        Me.TAB_Curve.Controls.Add(Me.TAB_Parameters)
        Me.TAB_Curve.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Bottom
        Me.TAB_Curve.ImageList = Nothing
        Me.TAB_Curve.Location = New System.Drawing.Point(406, 7)
        Me.TAB_Curve.Name = "TAB_Curve"
        Me.TAB_Curve.SelectedIndex = 0
        Me.TAB_Curve.SelectedTab = Me.TAB_LossMultipliers
        Me.TAB_Curve.SelectedTabPage = Me.TAB_LossMultipliers
        Me.TAB_Curve.ShowTabHeader = DevExpress.Utils.DefaultBoolean.[True]
        Me.TAB_Curve.ShowTabs = True
        Me.TAB_Curve.Size = New System.Drawing.Size(356, 250)
        Me.TAB_Curve.TabIndex = 44
        Me.TAB_Curve.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.TAB_LossMultipliers, Me.TAB_Curve_Graph, Me.TAB_Parameters})
        Me.TAB_Curve.TabsSpacing = 0
        '
        'TAB_LossMultipliers
        '
        Me.TAB_LossMultipliers.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_LossMultipliers.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_LossMultipliers.Controls.Add(Me.Panel1)
        Me.TAB_LossMultipliers.Name = "TAB_LossMultipliers"
        Me.TAB_LossMultipliers.Size = New System.Drawing.Size(354, 225)
        Me.TAB_LossMultipliers.TabVisible = True
        Me.TAB_LossMultipliers.Text = "Loss Multi&pliers"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.BTN_EditLossGrid)
        Me.Panel1.Controls.Add(Me.LBL_MultiplierDiameterUnits)
        Me.Panel1.Controls.Add(Me.GRD_LossMultiplier)
        Me.Panel1.Controls.Add(Me.LBL_OptionalColor)
        Me.Panel1.Controls.Add(Me.BTN_GetNominalID)
        Me.Panel1.Controls.Add(Me.BTN_ScaleMultiplier)
        Me.Panel1.Controls.Add(Me.CMB_MultiplierDiameterUnits)
        Me.Panel1.Controls.Add(Me.TXT_Check)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(354, 225)
        Me.Panel1.TabIndex = 98
        '
        'BTN_EditLossGrid
        '
        Me.BTN_EditLossGrid.ContextMenuStrip = Me.mEditGrid
        Me.BTN_EditLossGrid.Image = My.Resources.Resources.aft16_Table_Draw
        Me.BTN_EditLossGrid.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_EditLossGrid.Location = New System.Drawing.Point(259, 8)
        Me.BTN_EditLossGrid.Name = "BTN_EditLossGrid"
        Me.BTN_EditLossGrid.Size = New System.Drawing.Size(90, 23)
        Me.BTN_EditLossGrid.SplitMenu = Nothing
        Me.BTN_EditLossGrid.SplitMenuStrip = Me.mEditGrid
        Me.BTN_EditLossGrid.TabIndex = 147
        Me.BTN_EditLossGrid.Text = "        Edit Table"
        Me.BTN_EditLossGrid.UseVisualStyleBackColor = True
        '
        'mEditGrid
        '
        Me.mEditGrid.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.mEditGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mPaste, Me.mClear, Me.mImport, Me.mCopy, Me.ToolStripSeparator1, Me.mAddTime, Me.mCvVsTime, Me.ToolStripSeparator2, Me.mChangeMaxDataPoints})
        Me.mEditGrid.Name = "ContextMenuStrip1"
        Me.mEditGrid.Size = New System.Drawing.Size(296, 198)
        '
        'mPaste
        '
        Me.mPaste.Image = My.Resources.Resources.aft16_Paste
        Me.mPaste.Name = "mPaste"
        Me.mPaste.Size = New System.Drawing.Size(295, 26)
        Me.mPaste.Text = "&Paste"
        '
        'mClear
        '
        Me.mClear.Image = My.Resources.Resources.aft16_Eraser_2
        Me.mClear.Name = "mClear"
        Me.mClear.Size = New System.Drawing.Size(295, 26)
        Me.mClear.Text = "Clear All Data"
        '
        'mImport
        '
        Me.mImport.Name = "mImport"
        Me.mImport.Size = New System.Drawing.Size(295, 26)
        Me.mImport.Text = "Import From File..."
        '
        'mCopy
        '
        Me.mCopy.Image = My.Resources.Resources.aft16_Copy
        Me.mCopy.Name = "mCopy"
        Me.mCopy.Size = New System.Drawing.Size(295, 26)
        Me.mCopy.Text = "C&opy to Clipboard"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(292, 6)
        '
        'mAddTime
        '
        Me.mAddTime.Name = "mAddTime"
        Me.mAddTime.Size = New System.Drawing.Size(295, 26)
        Me.mAddTime.Text = "Add Time Offset..."
        '
        'mCvVsTime
        '
        Me.mCvVsTime.Name = "mCvVsTime"
        Me.mCvVsTime.Size = New System.Drawing.Size(295, 26)
        Me.mCvVsTime.Text = "Create Cv vs. Time from Open Percent..."
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(292, 6)
        '
        'mChangeMaxDataPoints
        '
        Me.mChangeMaxDataPoints.Name = "mChangeMaxDataPoints"
        Me.mChangeMaxDataPoints.Size = New System.Drawing.Size(295, 26)
        Me.mChangeMaxDataPoints.Text = "Change Maximum Allowed Data Points..."
        '
        'LBL_MultiplierDiameterUnits
        '
        Me.LBL_MultiplierDiameterUnits.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_MultiplierDiameterUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_MultiplierDiameterUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_MultiplierDiameterUnits.Location = New System.Drawing.Point(5, 157)
        Me.LBL_MultiplierDiameterUnits.Name = "LBL_MultiplierDiameterUnits"
        Me.LBL_MultiplierDiameterUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_MultiplierDiameterUnits.Size = New System.Drawing.Size(79, 15)
        Me.LBL_MultiplierDiameterUnits.TabIndex = 1
        Me.LBL_MultiplierDiameterUnits.Text = "Diameter Units:"
        '
        'GRD_LossMultiplier
        '
        Me.GRD_LossMultiplier.AllowUserResizing = C1.Win.C1FlexGrid.Classic.AllowUserResizeSettings.flexResizeNone
        Me.GRD_LossMultiplier.AutoResize = True
        Me.GRD_LossMultiplier.Cols = 2
        Me.GRD_LossMultiplier.ColumnInfo = "2,1,0,0,0,110,Columns:"
        Me.GRD_LossMultiplier.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_LossMultiplier.ExtendLastCol = True
        Me.GRD_LossMultiplier.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GRD_LossMultiplier.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_LossMultiplier.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.GRD_LossMultiplier.Location = New System.Drawing.Point(8, 8)
        Me.GRD_LossMultiplier.Name = "GRD_LossMultiplier"
        Me.GRD_LossMultiplier.NodeClosedPicture = Nothing
        Me.GRD_LossMultiplier.NodeOpenPicture = Nothing
        Me.GRD_LossMultiplier.OutlineCol = -1
        Me.GRD_LossMultiplier.Size = New System.Drawing.Size(248, 137)
        Me.GRD_LossMultiplier.TabIndex = 0
        Me.GRD_LossMultiplier.TreeColor = System.Drawing.Color.DarkGray
        '
        'LBL_OptionalColor
        '
        Me.LBL_OptionalColor.BackColor = System.Drawing.Color.FromArgb(192, 255, 255)
        Me.LBL_OptionalColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LBL_OptionalColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_OptionalColor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LBL_OptionalColor.Location = New System.Drawing.Point(234, 153)
        Me.LBL_OptionalColor.Name = "LBL_OptionalColor"
        Me.LBL_OptionalColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_OptionalColor.Size = New System.Drawing.Size(89, 15)
        Me.LBL_OptionalColor.TabIndex = 7
        Me.LBL_OptionalColor.Text = "Optional Data"
        Me.LBL_OptionalColor.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'BTN_GetNominalID
        '
        Me.BTN_GetNominalID.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_GetNominalID.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_GetNominalID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_GetNominalID.Location = New System.Drawing.Point(8, 188)
        Me.BTN_GetNominalID.Name = "BTN_GetNominalID"
        Me.BTN_GetNominalID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_GetNominalID.Size = New System.Drawing.Size(128, 21)
        Me.BTN_GetNominalID.TabIndex = 3
        Me.BTN_GetNominalID.Text = "Get Nominal D&iameter..."
        Me.BTN_GetNominalID.UseVisualStyleBackColor = False
        '
        'BTN_ScaleMultiplier
        '
        Me.BTN_ScaleMultiplier.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ScaleMultiplier.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ScaleMultiplier.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ScaleMultiplier.Location = New System.Drawing.Point(142, 188)
        Me.BTN_ScaleMultiplier.Name = "BTN_ScaleMultiplier"
        Me.BTN_ScaleMultiplier.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ScaleMultiplier.Size = New System.Drawing.Size(126, 21)
        Me.BTN_ScaleMultiplier.TabIndex = 4
        Me.BTN_ScaleMultiplier.Text = "Calculate Multipliers"
        Me.BTN_ScaleMultiplier.UseVisualStyleBackColor = False
        '
        'CMB_MultiplierDiameterUnits
        '
        Me.CMB_MultiplierDiameterUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_MultiplierDiameterUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_MultiplierDiameterUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_MultiplierDiameterUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_MultiplierDiameterUnits.Location = New System.Drawing.Point(90, 154)
        Me.CMB_MultiplierDiameterUnits.Name = "CMB_MultiplierDiameterUnits"
        Me.CMB_MultiplierDiameterUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_MultiplierDiameterUnits.Size = New System.Drawing.Size(87, 21)
        Me.CMB_MultiplierDiameterUnits.TabIndex = 2
        '
        'TXT_Check
        '
        Me.TXT_Check.AcceptsReturn = True
        Me.TXT_Check.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Check.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Check.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Check.Location = New System.Drawing.Point(297, 58)
        Me.TXT_Check.MaxLength = 0
        Me.TXT_Check.Name = "TXT_Check"
        Me.TXT_Check.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Check.Size = New System.Drawing.Size(49, 21)
        Me.TXT_Check.TabIndex = 6
        Me.TXT_Check.Visible = False
        '
        'TAB_Curve_Graph
        '
        Me.TAB_Curve_Graph.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Curve_Graph.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_Curve_Graph.Controls.Add(Me.Panel2)
        Me.TAB_Curve_Graph.Name = "TAB_Curve_Graph"
        Me.TAB_Curve_Graph.Size = New System.Drawing.Size(354, 225)
        Me.TAB_Curve_Graph.TabVisible = True
        Me.TAB_Curve_Graph.Text = "&Graph"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.Panel2.Controls.Add(Me.GRA_Curve)
        Me.Panel2.Controls.Add(Me.LBL_MaxAxisValue)
        Me.Panel2.Controls.Add(Me.BTN_UpdateGraph)
        Me.Panel2.Controls.Add(Me.TXT_MaxAxisValue)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(354, 225)
        Me.Panel2.TabIndex = 98
        '
        'GRA_Curve
        '
        Me.GRA_Curve.AutoLayout = False
        Me.GRA_Curve.BackColor = System.Drawing.SystemColors.Window
        Me.GRA_Curve.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.GRA_Curve.Legend.Name = "Default Legend"
        Me.GRA_Curve.Location = New System.Drawing.Point(8, 34)
        Me.GRA_Curve.Name = "GRA_Curve"
        Me.GRA_Curve.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        Me.GRA_Curve.Size = New System.Drawing.Size(327, 181)
        Me.GRA_Curve.TabIndex = 56
        ChartTitle1.Text = ""
        Me.GRA_Curve.Titles.AddRange(New DevExpress.XtraCharts.ChartTitle() {ChartTitle1})
        '
        'LBL_MaxAxisValue
        '
        Me.LBL_MaxAxisValue.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_MaxAxisValue.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_MaxAxisValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_MaxAxisValue.Location = New System.Drawing.Point(17, 8)
        Me.LBL_MaxAxisValue.Name = "LBL_MaxAxisValue"
        Me.LBL_MaxAxisValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_MaxAxisValue.Size = New System.Drawing.Size(101, 13)
        Me.LBL_MaxAxisValue.TabIndex = 53
        Me.LBL_MaxAxisValue.Text = "Max &X-Axis Value:"
        Me.LBL_MaxAxisValue.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'BTN_UpdateGraph
        '
        Me.BTN_UpdateGraph.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_UpdateGraph.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_UpdateGraph.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_UpdateGraph.Location = New System.Drawing.Point(193, 7)
        Me.BTN_UpdateGraph.Name = "BTN_UpdateGraph"
        Me.BTN_UpdateGraph.RightToLeft = System.Windows.Forms.RightToLeft.No
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
    End Sub
End Class
