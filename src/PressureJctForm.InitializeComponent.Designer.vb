Partial Friend Class PressureJctForm
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
		components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PressureJctForm))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.CMB_SameAs = New AFTComboBox()
		Me.BTN_Jump = New System.Windows.Forms.Button()
		Me.CMB_Name = New AFTComboBox()
		Me.BTN_OK = New System.Windows.Forms.Button()
		Me.BTN_Cancel = New System.Windows.Forms.Button()
		Me.BTN_Help = New System.Windows.Forms.Button()
		Me.TXT_JctNumber = New System.Windows.Forms.TextBox()
		Me.CMB_CustomList = New AFTComboBox()
		Me.FRM_Elevation = New System.Windows.Forms.GroupBox()
		Me.CMB_ElevationUnits = New AFTComboBox()
		Me.TXT_Elevation = New System.Windows.Forms.TextBox()
		Me.TAB_Specs = New RENVEVIATabControl()
		Me.TAB_PressureModel = New RENVEVIATabPage()
		Me._FRM_TabFolder_0 = New System.Windows.Forms.Panel()
		Me.CHK_BalanceConcentration = New System.Windows.Forms.CheckBox()
		Me.CHK_BalanceEnergy = New System.Windows.Forms.CheckBox()
		Me.FRM_Pressure = New System.Windows.Forms.GroupBox()
		Me.CMB_Fluid = New AFTComboBox()
		Me.TXT_Temperature = New System.Windows.Forms.TextBox()
		Me.CMB_TemperatureUnits = New AFTComboBox()
		Me.CMB_PressureUnits = New AFTComboBox()
		Me.TXT_Pressure = New System.Windows.Forms.TextBox()
		Me.OPT_Stagnation_Stagnation = New System.Windows.Forms.RadioButton()
		Me.OPT_Stagnation_Static = New System.Windows.Forms.RadioButton()
		Me.LBL_Temperature = New System.Windows.Forms.Label()
		Me.LBL_Pressure = New System.Windows.Forms.Label()
		Me.LBL_Fluid = New System.Windows.Forms.Label()
		Me.TAB_LossCoefficients = New RENVEVIATabPage()
		Me._FRM_TabFolder_1 = New System.Windows.Forms.Panel()
		Me.CMB_ElevDeltaUnits = New AFTComboBox()
		Me.BTN_MakePipesSame = New System.Windows.Forms.Button()
		Me.GRD_PipeData = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
		Me.TAB_Transient = New RENVEVIATabPage()
		Me._FRM_TabFolder_2 = New System.Windows.Forms.Panel()
		Me.CHK_Periodic = New System.Windows.Forms.CheckBox()
		Me.FRM_Periodic = New System.Windows.Forms.GroupBox()
		Me.CHK_ChoppedSine = New System.Windows.Forms.CheckBox()
		Me.TXT_Frequency = New System.Windows.Forms.TextBox()
		Me.TXT_Amplitude = New System.Windows.Forms.TextBox()
		Me.CMB_AmplitudeUnits = New AFTComboBox()
		Me.LBL_Frequency = New System.Windows.Forms.Label()
		Me.LBL_Amplitude = New System.Windows.Forms.Label()
		Me.FRM_ApplyTransient = New System.Windows.Forms.GroupBox()
		Me.OPT_ApplyTransient_NoReflections = New System.Windows.Forms.RadioButton()
		Me.OPT_ApplyTransient_None = New System.Windows.Forms.RadioButton()
		Me.OPT_ApplyTransient_Ignore = New System.Windows.Forms.RadioButton()
		Me.LBL_InfinitePipe = New System.Windows.Forms.Label()
		Me.FRM_Event = New System.Windows.Forms.GroupBox()
		Me.OPT_StartTransient_DualCyclic = New System.Windows.Forms.RadioButton()
		Me.OPT_StartTransient_Time = New System.Windows.Forms.RadioButton()
		Me.OPT_StartTransient_Single = New System.Windows.Forms.RadioButton()
		Me.OPT_StartTransient_DualSequential = New System.Windows.Forms.RadioButton()
		Me.TAB_Event = New RENVEVIATabControl()
		Me.TAB_Event_FirstEvent = New RENVEVIATabPage()
		Me.FRM_EventTab_FirstEvent = New System.Windows.Forms.Panel()
		Me.CMB_EventParameter_FirstEvent = New AFTComboBox()
		Me.CMB_EventValueUnits_FirstEvent = New AFTComboBox()
		Me.TXT_EventValue_FirstEvent = New System.Windows.Forms.TextBox()
		Me.CMB_EventFirstLocation_FirstEvent = New AFTComboBox()
		Me.CMB_EventFirstObject_FirstEvent = New AFTComboBox()
		Me.CMB_EventSecondLocation_FirstEvent = New AFTComboBox()
		Me.CMB_EventSecondObject_FirstEvent = New AFTComboBox()
		Me.CMB_EventOperator_FirstEvent = New AFTComboBox()
		Me.LBL_EventParameter_FirstEvent = New System.Windows.Forms.Label()
		Me.LBL_EventValue_FirstEvent = New System.Windows.Forms.Label()
		Me.LBL_EventFirstObject_FirstEvent = New System.Windows.Forms.Label()
		Me.LBL_EventSecondObject_FirstEvent = New System.Windows.Forms.Label()
		Me.LBL_Operator_FirstEvent = New System.Windows.Forms.Label()
		Me.TAB_Event_SecondEvent = New RENVEVIATabPage()
		Me.FRM_EventTab_SecondEvent = New System.Windows.Forms.Panel()
		Me.CMB_EventOperator_SecondEvent = New AFTComboBox()
		Me.CMB_EventSecondObject_SecondEvent = New AFTComboBox()
		Me.CMB_EventSecondLocation_SecondEvent = New AFTComboBox()
		Me.CMB_EventFirstObject_SecondEvent = New AFTComboBox()
		Me.CMB_EventFirstLocation_SecondEvent = New AFTComboBox()
		Me.TXT_EventValue_SecondEvent = New System.Windows.Forms.TextBox()
		Me.CMB_EventValueUnits_SecondEvent = New AFTComboBox()
		Me.CMB_EventParameter_SecondEvent = New AFTComboBox()
		Me.LBL_Operator_SecondEvent = New System.Windows.Forms.Label()
		Me.LBL_EventSecondObject_SecondEvent = New System.Windows.Forms.Label()
		Me.LBL_EventFirstObject_SecondEvent = New System.Windows.Forms.Label()
		Me.LBL_EventValue_SecondEvent = New System.Windows.Forms.Label()
		Me.LBL_EventParameter_SecondEvent = New System.Windows.Forms.Label()
		Me.FRM_TransientData = New System.Windows.Forms.GroupBox()
		Me.OPT_AbsoluteTransient_Absolute = New System.Windows.Forms.RadioButton()
		Me.OPT_AbsoluteTransient_Relative = New System.Windows.Forms.RadioButton()
		Me.TAB_TransientData = New RENVEVIATabControl()
		Me.TAB_TransientData_FirstTransient = New RENVEVIATabPage()
		Me.FRM_TransientTab_FirstTransient = New System.Windows.Forms.Panel()
		Me.BTN_EditTransGrid_FirstTransient = New AFTButtonSplit()
		Me.mEditGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.mPaste = New System.Windows.Forms.ToolStripMenuItem()
		Me.mClear = New System.Windows.Forms.ToolStripMenuItem()
		Me.mImport = New System.Windows.Forms.ToolStripMenuItem()
		Me.mCopy = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
		Me.mAddTime = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
		Me.mChangeMaxDataPoints = New System.Windows.Forms.ToolStripMenuItem()
		Me.BTN_ShowGraph_FirstTransient = New System.Windows.Forms.Button()
		Me.CHK_RepeatTransient_FirstTransient = New System.Windows.Forms.CheckBox()
		Me.GRD_TransientData_FirstTransient = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
		Me.TAB_TransientData_SecondTransient = New RENVEVIATabPage()
		Me.FRM_TransientTab_SecondTransient = New System.Windows.Forms.Panel()
		Me.BTN_EditTransGrid_SecondTransient = New AFTButtonSplit()
		Me.CHK_RepeatTransient_SecondTransient = New System.Windows.Forms.CheckBox()
		Me.BTN_ShowGraph_SecondTransient = New System.Windows.Forms.Button()
		Me.GRD_TransientData_SecondTransient = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
		Me.TAB_Optional = New RENVEVIATabPage()
		Me._FRM_TabFolder_3 = New System.Windows.Forms.Panel()
		Me.FRM_RestrictedArea = New System.Windows.Forms.GroupBox()
		Me.TXT_CdA = New System.Windows.Forms.TextBox()
		Me.CMB_CdAUnits = New AFTComboBox()
		Me.FRM_Icon = New System.Windows.Forms.GroupBox()
		Me.CHK_DefaultIconSize = New System.Windows.Forms.CheckBox()
		Me.CMB_IconSize = New AFTComboBox()
		Me.BTN_ChangeIcon = New System.Windows.Forms.Button()
		Me.LBL_IconSize = New System.Windows.Forms.Label()
		Me.IMG_Icon = New System.Windows.Forms.PictureBox()
		Me.FRM_Design = New System.Windows.Forms.GroupBox()
		Me.TXT_DesignFactorJct = New System.Windows.Forms.TextBox()
		Me.LBL_DesignFactorJct = New System.Windows.Forms.Label()
		Me.FRM_Display = New System.Windows.Forms.GroupBox()
		Me.CHK_DisplayNumber = New System.Windows.Forms.CheckBox()
		Me.CHK_DisplayName = New System.Windows.Forms.CheckBox()
		Me.TAB_DesignAlerts = New RENVEVIATabPage()
		Me._FRM_DesignAlerts = New System.Windows.Forms.Panel()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.BTN_DAInvert = New System.Windows.Forms.Button()
		Me.BTN_DAAll = New System.Windows.Forms.Button()
		Me.BTN_DANone = New System.Windows.Forms.Button()
		Me.BTN_DAManager = New System.Windows.Forms.Button()
		Me.LST_DesignAlerts = New AFTCheckedListBox()
		Me.TAB_Sizing = New RENVEVIATabPage()
		Me._FRM_TabFolder_4 = New System.Windows.Forms.Panel()
		Me.LST_CostsInfo = New AFTListBox()
		Me.BTN_SetJctCost = New System.Windows.Forms.Button()
		Me.FRM_Sizing = New System.Windows.Forms.GroupBox()
		Me.OPT_IncludeCost_All = New System.Windows.Forms.RadioButton()
		Me.OPT_IncludeCost_CostReportOnly = New System.Windows.Forms.RadioButton()
		Me.OPT_IncludeCost_DoNotInclude = New System.Windows.Forms.RadioButton()
		Me.LBL_CostDBDesc = New System.Windows.Forms.Label()
		Me.TAB_Notes = New RENVEVIATabPage()
		Me._FRM_TabFolder_5 = New System.Windows.Forms.Panel()
		Me.TXT_Notes = New System.Windows.Forms.TextBox()
		Me.BTN_ClearText = New System.Windows.Forms.Button()
		Me.TAB_Status = New RENVEVIATabPage()
		Me._FRM_TabFolder_6 = New System.Windows.Forms.Panel()
		Me.LST_Undefined = New AFTListBox()
		Me.LBL_Undefined = New System.Windows.Forms.Label()
		Me.LBL_ReadOnly = New System.Windows.Forms.Label()
		Me.LBL_JctNumber = New System.Windows.Forms.Label()
		Me.LBL_SameAs = New System.Windows.Forms.Label()
		Me.LBL_Name = New System.Windows.Forms.Label()
		Me.LBL_CustomList = New System.Windows.Forms.Label()
		Me.LBL_NeededPipes = New System.Windows.Forms.Label()
		Me.FRM_PressureType = New System.Windows.Forms.GroupBox()
		Me.FRM_HeatType = New System.Windows.Forms.GroupBox()
		Me.OPT_HeatType_Enthalpy = New System.Windows.Forms.RadioButton()
		Me.OPT_HeatType_Temperature = New System.Windows.Forms.RadioButton()
		Me.PNL_PressureModelTypes = New System.Windows.Forms.Panel()
		Me.FRM_Elevation.SuspendLayout()
		CType(Me.TAB_Specs, ComponentModel.ISupportInitialize).BeginInit()
		Me.TAB_Specs.SuspendLayout()
		Me.TAB_PressureModel.SuspendLayout()
		Me._FRM_TabFolder_0.SuspendLayout()
		Me.FRM_Pressure.SuspendLayout()
		Me.TAB_LossCoefficients.SuspendLayout()
		Me._FRM_TabFolder_1.SuspendLayout()
		CType(Me.GRD_PipeData, ComponentModel.ISupportInitialize).BeginInit()
		Me.TAB_Transient.SuspendLayout()
		Me._FRM_TabFolder_2.SuspendLayout()
		Me.FRM_Periodic.SuspendLayout()
		Me.FRM_ApplyTransient.SuspendLayout()
		Me.FRM_Event.SuspendLayout()
		CType(Me.TAB_Event, ComponentModel.ISupportInitialize).BeginInit()
		Me.TAB_Event.SuspendLayout()
		Me.TAB_Event_FirstEvent.SuspendLayout()
		Me.FRM_EventTab_FirstEvent.SuspendLayout()
		Me.TAB_Event_SecondEvent.SuspendLayout()
		Me.FRM_EventTab_SecondEvent.SuspendLayout()
		Me.FRM_TransientData.SuspendLayout()
		CType(Me.TAB_TransientData, ComponentModel.ISupportInitialize).BeginInit()
		Me.TAB_TransientData.SuspendLayout()
		Me.TAB_TransientData_FirstTransient.SuspendLayout()
		Me.FRM_TransientTab_FirstTransient.SuspendLayout()
		Me.mEditGrid.SuspendLayout()
		CType(Me.GRD_TransientData_FirstTransient, ComponentModel.ISupportInitialize).BeginInit()
		Me.TAB_TransientData_SecondTransient.SuspendLayout()
		Me.FRM_TransientTab_SecondTransient.SuspendLayout()
		CType(Me.GRD_TransientData_SecondTransient, ComponentModel.ISupportInitialize).BeginInit()
		Me.TAB_Optional.SuspendLayout()
		Me._FRM_TabFolder_3.SuspendLayout()
		Me.FRM_RestrictedArea.SuspendLayout()
		Me.FRM_Icon.SuspendLayout()
		CType(Me.IMG_Icon, ComponentModel.ISupportInitialize).BeginInit()
		Me.FRM_Design.SuspendLayout()
		Me.FRM_Display.SuspendLayout()
		Me.TAB_DesignAlerts.SuspendLayout()
		Me._FRM_DesignAlerts.SuspendLayout()
		Me.TAB_Sizing.SuspendLayout()
		Me._FRM_TabFolder_4.SuspendLayout()
		Me.FRM_Sizing.SuspendLayout()
		Me.TAB_Notes.SuspendLayout()
		Me._FRM_TabFolder_5.SuspendLayout()
		Me.TAB_Status.SuspendLayout()
		Me._FRM_TabFolder_6.SuspendLayout()
		Me.FRM_HeatType.SuspendLayout()
		Me.PNL_PressureModelTypes.SuspendLayout()
		Me.SuspendLayout()
		'
		'CMB_SameAs
		'
		Me.CMB_SameAs.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_SameAs.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_SameAs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_SameAs.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_SameAs.Location = New System.Drawing.Point(127, 82)
		Me.CMB_SameAs.Name = "CMB_SameAs"
		Me.CMB_SameAs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_SameAs.Size = New System.Drawing.Size(210, 21)
		Me.CMB_SameAs.TabIndex = 12
		'
		'BTN_Jump
		'
		Me.BTN_Jump.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.BTN_Jump.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_Jump.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_Jump.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_Jump.Image = My.Resources.aft16_object_rotate_right
		Me.BTN_Jump.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.BTN_Jump.Location = New System.Drawing.Point(545, 60)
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
		Me.CMB_Name.Location = New System.Drawing.Point(127, 35)
		Me.CMB_Name.Name = "CMB_Name"
		Me.CMB_Name.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_Name.Size = New System.Drawing.Size(210, 21)
		Me.CMB_Name.Sorted = True
		Me.CMB_Name.TabIndex = 8
		'
		'BTN_OK
		'
		Me.BTN_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.BTN_OK.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_OK.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_OK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_OK.Image = My.Resources.aft16_check
		Me.BTN_OK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.BTN_OK.Location = New System.Drawing.Point(545, 4)
		Me.BTN_OK.Name = "BTN_OK"
		Me.BTN_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_OK.Size = New System.Drawing.Size(85, 27)
		Me.BTN_OK.TabIndex = 0
		Me.BTN_OK.Text = "&OK"
		Me.BTN_OK.UseVisualStyleBackColor = False
		'
		'BTN_Cancel
		'
		Me.BTN_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.BTN_Cancel.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_Cancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.BTN_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_Cancel.Image = My.Resources.aft16_db_cancel_2
		Me.BTN_Cancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.BTN_Cancel.Location = New System.Drawing.Point(545, 32)
		Me.BTN_Cancel.Name = "BTN_Cancel"
		Me.BTN_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_Cancel.Size = New System.Drawing.Size(85, 27)
		Me.BTN_Cancel.TabIndex = 1
		Me.BTN_Cancel.Text = "     Cancel"
		Me.BTN_Cancel.UseVisualStyleBackColor = False
		'
		'BTN_Help
		'
		Me.BTN_Help.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.BTN_Help.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_Help.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_Help.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_Help.Image = My.Resources.aft16_Help
		Me.BTN_Help.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.BTN_Help.Location = New System.Drawing.Point(545, 88)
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
		Me.TXT_JctNumber.Location = New System.Drawing.Point(127, 12)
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
		Me.CMB_CustomList.Location = New System.Drawing.Point(127, 58)
		Me.CMB_CustomList.Name = "CMB_CustomList"
		Me.CMB_CustomList.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_CustomList.Size = New System.Drawing.Size(210, 21)
		Me.CMB_CustomList.Sorted = True
		Me.CMB_CustomList.TabIndex = 10
		'
		'FRM_Elevation
		'
		Me.FRM_Elevation.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Elevation.Controls.Add(Me.CMB_ElevationUnits)
		Me.FRM_Elevation.Controls.Add(Me.TXT_Elevation)
		Me.FRM_Elevation.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Elevation.Location = New System.Drawing.Point(343, 54)
		Me.FRM_Elevation.Name = "FRM_Elevation"
		Me.FRM_Elevation.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_Elevation.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_Elevation.Size = New System.Drawing.Size(187, 47)
		Me.FRM_Elevation.TabIndex = 14
		Me.FRM_Elevation.TabStop = False
		Me.FRM_Elevation.Text = "Ele&vation"
		'
		'CMB_ElevationUnits
		'
		Me.CMB_ElevationUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_ElevationUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_ElevationUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_ElevationUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_ElevationUnits.Location = New System.Drawing.Point(80, 19)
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
		Me.TXT_Elevation.Location = New System.Drawing.Point(13, 19)
		Me.TXT_Elevation.MaxLength = 0
		Me.TXT_Elevation.Name = "TXT_Elevation"
		Me.TXT_Elevation.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_Elevation.Size = New System.Drawing.Size(63, 20)
		Me.TXT_Elevation.TabIndex = 0
		'
		'TAB_Specs
		'
		Me.TAB_Specs.Alignment = System.Windows.Forms.TabAlignment.Top
		Me.TAB_Specs.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.TAB_Specs.Controls.Add(Me.TAB_PressureModel)
		Me.TAB_Specs.Controls.Add(Me.TAB_LossCoefficients)
		Me.TAB_Specs.Controls.Add(Me.TAB_Transient)
		Me.TAB_Specs.Controls.Add(Me.TAB_Optional)
		Me.TAB_Specs.Controls.Add(Me.TAB_DesignAlerts)
		Me.TAB_Specs.Controls.Add(Me.TAB_Sizing)
		Me.TAB_Specs.Controls.Add(Me.TAB_Notes)
		Me.TAB_Specs.Controls.Add(Me.TAB_Status)
		Me.TAB_Specs.ImageList = Nothing
		Me.TAB_Specs.Location = New System.Drawing.Point(10, 120)
		Me.TAB_Specs.Name = "TAB_Specs"
		Me.TAB_Specs.SelectedIndex = 2
		Me.TAB_Specs.SelectedTab = Me.TAB_Transient
		Me.TAB_Specs.SelectedTabPage = Me.TAB_PressureModel
		Me.TAB_Specs.ShowTabHeader = DevExpress.Utils.DefaultBoolean.[True]
		Me.TAB_Specs.ShowTabs = True
		Me.TAB_Specs.Size = New System.Drawing.Size(620, 488)
		Me.TAB_Specs.TabIndex = 15
		Me.TAB_Specs.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.TAB_PressureModel, Me.TAB_LossCoefficients, Me.TAB_Transient, Me.TAB_Optional, Me.TAB_DesignAlerts, Me.TAB_Sizing, Me.TAB_Notes, Me.TAB_Status})
		Me.TAB_Specs.TabsSpacing = 0
		'
		'TAB_PressureModel
		'
		Me.TAB_PressureModel.Controls.Add(Me._FRM_TabFolder_0)
		Me.TAB_PressureModel.Name = "TAB_PressureModel"
		Me.TAB_PressureModel.Size = New System.Drawing.Size(618, 463)
		Me.TAB_PressureModel.TabVisible = True
		Me.TAB_PressureModel.Text = "Pressure Mode&l"
		'
		'_FRM_TabFolder_0
		'
		Me._FRM_TabFolder_0.BackColor = System.Drawing.SystemColors.Control
		Me._FRM_TabFolder_0.Controls.Add(Me.CHK_BalanceConcentration)
		Me._FRM_TabFolder_0.Controls.Add(Me.CHK_BalanceEnergy)
		Me._FRM_TabFolder_0.Controls.Add(Me.FRM_Pressure)
		Me._FRM_TabFolder_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._FRM_TabFolder_0.Dock = System.Windows.Forms.DockStyle.Fill
		Me._FRM_TabFolder_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._FRM_TabFolder_0.Location = New System.Drawing.Point(0, 0)
		Me._FRM_TabFolder_0.Name = "_FRM_TabFolder_0"
		Me._FRM_TabFolder_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FRM_TabFolder_0.Size = New System.Drawing.Size(618, 463)
		Me._FRM_TabFolder_0.TabIndex = 0
		Me._FRM_TabFolder_0.Text = "Frame1"
		'
		'CHK_BalanceConcentration
		'
		Me.CHK_BalanceConcentration.BackColor = System.Drawing.SystemColors.Control
		Me.CHK_BalanceConcentration.Cursor = System.Windows.Forms.Cursors.Default
		Me.CHK_BalanceConcentration.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CHK_BalanceConcentration.Location = New System.Drawing.Point(14, 162)
		Me.CHK_BalanceConcentration.Name = "CHK_BalanceConcentration"
		Me.CHK_BalanceConcentration.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CHK_BalanceConcentration.Size = New System.Drawing.Size(195, 18)
		Me.CHK_BalanceConcentration.TabIndex = 2
		Me.CHK_BalanceConcentration.Text = "&Balance Concentration in Tank"
		Me.CHK_BalanceConcentration.UseVisualStyleBackColor = False
		Me.CHK_BalanceConcentration.Visible = False
		'
		'CHK_BalanceEnergy
		'
		Me.CHK_BalanceEnergy.BackColor = System.Drawing.SystemColors.Control
		Me.CHK_BalanceEnergy.Cursor = System.Windows.Forms.Cursors.Default
		Me.CHK_BalanceEnergy.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CHK_BalanceEnergy.Location = New System.Drawing.Point(14, 139)
		Me.CHK_BalanceEnergy.Name = "CHK_BalanceEnergy"
		Me.CHK_BalanceEnergy.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CHK_BalanceEnergy.Size = New System.Drawing.Size(209, 18)
		Me.CHK_BalanceEnergy.TabIndex = 1
		Me.CHK_BalanceEnergy.Text = "Bala&nce Energy at Junction"
		Me.CHK_BalanceEnergy.UseVisualStyleBackColor = False
		'
		'FRM_Pressure
		'
		Me.FRM_Pressure.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Pressure.Controls.Add(Me.CMB_Fluid)
		Me.FRM_Pressure.Controls.Add(Me.TXT_Temperature)
		Me.FRM_Pressure.Controls.Add(Me.CMB_TemperatureUnits)
		Me.FRM_Pressure.Controls.Add(Me.CMB_PressureUnits)
		Me.FRM_Pressure.Controls.Add(Me.TXT_Pressure)
		Me.FRM_Pressure.Controls.Add(Me.OPT_Stagnation_Stagnation)
		Me.FRM_Pressure.Controls.Add(Me.OPT_Stagnation_Static)
		Me.FRM_Pressure.Controls.Add(Me.LBL_Temperature)
		Me.FRM_Pressure.Controls.Add(Me.LBL_Pressure)
		Me.FRM_Pressure.Controls.Add(Me.LBL_Fluid)
		Me.FRM_Pressure.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Pressure.Location = New System.Drawing.Point(14, 8)
		Me.FRM_Pressure.Name = "FRM_Pressure"
		Me.FRM_Pressure.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_Pressure.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_Pressure.Size = New System.Drawing.Size(386, 125)
		Me.FRM_Pressure.TabIndex = 0
		Me.FRM_Pressure.TabStop = False
		Me.FRM_Pressure.Text = "Pressu&re Specification"
		'
		'CMB_Fluid
		'
		Me.CMB_Fluid.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_Fluid.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_Fluid.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_Fluid.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_Fluid.Location = New System.Drawing.Point(98, 17)
		Me.CMB_Fluid.Name = "CMB_Fluid"
		Me.CMB_Fluid.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_Fluid.Size = New System.Drawing.Size(280, 21)
		Me.CMB_Fluid.Sorted = True
		Me.CMB_Fluid.TabIndex = 1
		'
		'TXT_Temperature
		'
		Me.TXT_Temperature.AcceptsReturn = True
		Me.TXT_Temperature.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_Temperature.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_Temperature.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_Temperature.Location = New System.Drawing.Point(98, 72)
		Me.TXT_Temperature.MaxLength = 0
		Me.TXT_Temperature.Name = "TXT_Temperature"
		Me.TXT_Temperature.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_Temperature.Size = New System.Drawing.Size(71, 21)
		Me.TXT_Temperature.TabIndex = 6
		'
		'CMB_TemperatureUnits
		'
		Me.CMB_TemperatureUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_TemperatureUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_TemperatureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_TemperatureUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_TemperatureUnits.Location = New System.Drawing.Point(172, 72)
		Me.CMB_TemperatureUnits.Name = "CMB_TemperatureUnits"
		Me.CMB_TemperatureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_TemperatureUnits.Size = New System.Drawing.Size(105, 21)
		Me.CMB_TemperatureUnits.TabIndex = 7
		'
		'CMB_PressureUnits
		'
		Me.CMB_PressureUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_PressureUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_PressureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_PressureUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_PressureUnits.IntegralHeight = False
		Me.CMB_PressureUnits.Location = New System.Drawing.Point(172, 45)
		Me.CMB_PressureUnits.Name = "CMB_PressureUnits"
		Me.CMB_PressureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_PressureUnits.Size = New System.Drawing.Size(105, 21)
		Me.CMB_PressureUnits.TabIndex = 4
		'
		'TXT_Pressure
		'
		Me.TXT_Pressure.AcceptsReturn = True
		Me.TXT_Pressure.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_Pressure.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_Pressure.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_Pressure.Location = New System.Drawing.Point(98, 45)
		Me.TXT_Pressure.MaxLength = 0
		Me.TXT_Pressure.Name = "TXT_Pressure"
		Me.TXT_Pressure.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_Pressure.Size = New System.Drawing.Size(71, 21)
		Me.TXT_Pressure.TabIndex = 3
		'
		'OPT_Stagnation_Stagnation
		'
		Me.OPT_Stagnation_Stagnation.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_Stagnation_Stagnation.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_Stagnation_Stagnation.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_Stagnation_Stagnation.Location = New System.Drawing.Point(40, 97)
		Me.OPT_Stagnation_Stagnation.Name = "OPT_Stagnation_Stagnation"
		Me.OPT_Stagnation_Stagnation.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_Stagnation_Stagnation.Size = New System.Drawing.Size(88, 19)
		Me.OPT_Stagnation_Stagnation.TabIndex = 8
		Me.OPT_Stagnation_Stagnation.TabStop = True
		Me.OPT_Stagnation_Stagnation.Tag = "0"
		Me.OPT_Stagnation_Stagnation.Text = "Sta&gnation"
		Me.OPT_Stagnation_Stagnation.UseVisualStyleBackColor = False
		'
		'OPT_Stagnation_Static
		'
		Me.OPT_Stagnation_Static.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_Stagnation_Static.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_Stagnation_Static.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_Stagnation_Static.Location = New System.Drawing.Point(134, 97)
		Me.OPT_Stagnation_Static.Name = "OPT_Stagnation_Static"
		Me.OPT_Stagnation_Static.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_Stagnation_Static.Size = New System.Drawing.Size(110, 19)
		Me.OPT_Stagnation_Static.TabIndex = 9
		Me.OPT_Stagnation_Static.TabStop = True
		Me.OPT_Stagnation_Static.Tag = "1"
		Me.OPT_Stagnation_Static.Text = "Stat&ic"
		Me.OPT_Stagnation_Static.UseVisualStyleBackColor = False
		'
		'LBL_Temperature
		'
		Me.LBL_Temperature.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_Temperature.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Temperature.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Temperature.Location = New System.Drawing.Point(14, 74)
		Me.LBL_Temperature.Name = "LBL_Temperature"
		Me.LBL_Temperature.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Temperature.Size = New System.Drawing.Size(77, 16)
		Me.LBL_Temperature.TabIndex = 5
		Me.LBL_Temperature.Text = "Temperat&ure:"
		'
		'LBL_Pressure
		'
		Me.LBL_Pressure.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_Pressure.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Pressure.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Pressure.Location = New System.Drawing.Point(14, 47)
		Me.LBL_Pressure.Name = "LBL_Pressure"
		Me.LBL_Pressure.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Pressure.Size = New System.Drawing.Size(77, 16)
		Me.LBL_Pressure.TabIndex = 2
		Me.LBL_Pressure.Text = "Pressu&re:"
		'
		'LBL_Fluid
		'
		Me.LBL_Fluid.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_Fluid.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Fluid.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Fluid.Location = New System.Drawing.Point(14, 21)
		Me.LBL_Fluid.Name = "LBL_Fluid"
		Me.LBL_Fluid.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Fluid.Size = New System.Drawing.Size(77, 16)
		Me.LBL_Fluid.TabIndex = 0
		Me.LBL_Fluid.Text = "&Fluid:"
		'
		'TAB_LossCoefficients
		'
		Me.TAB_LossCoefficients.Controls.Add(Me._FRM_TabFolder_1)
		Me.TAB_LossCoefficients.Name = "TAB_LossCoefficients"
		Me.TAB_LossCoefficients.Size = New System.Drawing.Size(618, 463)
		Me.TAB_LossCoefficients.TabVisible = True
		Me.TAB_LossCoefficients.Text = "Loss Co&efficient"
		'
		'_FRM_TabFolder_1
		'
		Me._FRM_TabFolder_1.BackColor = System.Drawing.SystemColors.Control
		Me._FRM_TabFolder_1.Controls.Add(Me.CMB_ElevDeltaUnits)
		Me._FRM_TabFolder_1.Controls.Add(Me.BTN_MakePipesSame)
		Me._FRM_TabFolder_1.Controls.Add(Me.GRD_PipeData)
		Me._FRM_TabFolder_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._FRM_TabFolder_1.Dock = System.Windows.Forms.DockStyle.Fill
		Me._FRM_TabFolder_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._FRM_TabFolder_1.Location = New System.Drawing.Point(0, 0)
		Me._FRM_TabFolder_1.Name = "_FRM_TabFolder_1"
		Me._FRM_TabFolder_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FRM_TabFolder_1.Size = New System.Drawing.Size(618, 463)
		Me._FRM_TabFolder_1.TabIndex = 0
		Me._FRM_TabFolder_1.Text = "Frame1"
		'
		'CMB_ElevDeltaUnits
		'
		Me.CMB_ElevDeltaUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_ElevDeltaUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_ElevDeltaUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_ElevDeltaUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_ElevDeltaUnits.Location = New System.Drawing.Point(183, 117)
		Me.CMB_ElevDeltaUnits.Name = "CMB_ElevDeltaUnits"
		Me.CMB_ElevDeltaUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_ElevDeltaUnits.Size = New System.Drawing.Size(91, 21)
		Me.CMB_ElevDeltaUnits.TabIndex = 1
		'
		'BTN_MakePipesSame
		'
		Me.BTN_MakePipesSame.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_MakePipesSame.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_MakePipesSame.Enabled = False
		Me.BTN_MakePipesSame.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_MakePipesSame.Location = New System.Drawing.Point(8, 116)
		Me.BTN_MakePipesSame.Name = "BTN_MakePipesSame"
		Me.BTN_MakePipesSame.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_MakePipesSame.Size = New System.Drawing.Size(169, 21)
		Me.BTN_MakePipesSame.TabIndex = 0
		Me.BTN_MakePipesSame.Text = "Make All Pipes Same &K Factor"
		Me.BTN_MakePipesSame.UseVisualStyleBackColor = False
		'
		'GRD_PipeData
		'
		Me.GRD_PipeData.AllowUserResizing = C1.Win.C1FlexGrid.Classic.AllowUserResizeSettings.flexResizeNone
		Me.GRD_PipeData.Cols = 5
		Me.GRD_PipeData.ColumnInfo = "5,1,0,0,0,100,Columns:4{AllowSorting:False;AllowDragging:False;AllowResizing:Fa" &
	"lse;}" & Global.Microsoft.VisualBasic.ChrW(9)
		Me.GRD_PipeData.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
		Me.GRD_PipeData.Font = New System.Drawing.Font("Tahoma", 8.25!)
		Me.GRD_PipeData.GridColorFixed = System.Drawing.SystemColors.ControlDark
		Me.GRD_PipeData.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
		Me.GRD_PipeData.Location = New System.Drawing.Point(8, 9)
		Me.GRD_PipeData.Name = "GRD_PipeData"
		Me.GRD_PipeData.NodeClosedPicture = Nothing
		Me.GRD_PipeData.NodeOpenPicture = Nothing
		Me.GRD_PipeData.OutlineCol = -1
		Me.GRD_PipeData.Rows = 2
		Me.GRD_PipeData.Size = New System.Drawing.Size(597, 101)
		Me.GRD_PipeData.StyleInfo = resources.GetString("GRD_PipeData.StyleInfo")
		Me.GRD_PipeData.TabIndex = 0
		Me.GRD_PipeData.TreeColor = System.Drawing.Color.DarkGray
		'
		'TAB_Transient
		'
		Me.TAB_Transient.Controls.Add(Me._FRM_TabFolder_2)
		Me.TAB_Transient.Name = "TAB_Transient"
		Me.TAB_Transient.Size = New System.Drawing.Size(618, 463)
		Me.TAB_Transient.TabVisible = True
		Me.TAB_Transient.Text = "&Transient"
		'
		'_FRM_TabFolder_2
		'
		Me._FRM_TabFolder_2.BackColor = System.Drawing.SystemColors.Control
		Me._FRM_TabFolder_2.Controls.Add(Me.CHK_Periodic)
		Me._FRM_TabFolder_2.Controls.Add(Me.FRM_Periodic)
		Me._FRM_TabFolder_2.Controls.Add(Me.FRM_ApplyTransient)
		Me._FRM_TabFolder_2.Controls.Add(Me.FRM_Event)
		Me._FRM_TabFolder_2.Controls.Add(Me.FRM_TransientData)
		Me._FRM_TabFolder_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._FRM_TabFolder_2.Dock = System.Windows.Forms.DockStyle.Fill
		Me._FRM_TabFolder_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._FRM_TabFolder_2.Location = New System.Drawing.Point(0, 0)
		Me._FRM_TabFolder_2.Name = "_FRM_TabFolder_2"
		Me._FRM_TabFolder_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FRM_TabFolder_2.Size = New System.Drawing.Size(618, 463)
		Me._FRM_TabFolder_2.TabIndex = 0
		Me._FRM_TabFolder_2.Text = "Frame1"
		'
		'CHK_Periodic
		'
		Me.CHK_Periodic.BackColor = System.Drawing.SystemColors.Control
		Me.CHK_Periodic.Checked = True
		Me.CHK_Periodic.CheckState = System.Windows.Forms.CheckState.Checked
		Me.CHK_Periodic.Cursor = System.Windows.Forms.Cursors.Default
		Me.CHK_Periodic.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CHK_Periodic.Location = New System.Drawing.Point(179, 13)
		Me.CHK_Periodic.Name = "CHK_Periodic"
		Me.CHK_Periodic.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CHK_Periodic.Size = New System.Drawing.Size(109, 20)
		Me.CHK_Periodic.TabIndex = 2
		Me.CHK_Periodic.Text = "Periodic Pre&ssure"
		Me.CHK_Periodic.UseVisualStyleBackColor = False
		'
		'FRM_Periodic
		'
		Me.FRM_Periodic.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Periodic.Controls.Add(Me.CHK_ChoppedSine)
		Me.FRM_Periodic.Controls.Add(Me.TXT_Frequency)
		Me.FRM_Periodic.Controls.Add(Me.TXT_Amplitude)
		Me.FRM_Periodic.Controls.Add(Me.CMB_AmplitudeUnits)
		Me.FRM_Periodic.Controls.Add(Me.LBL_Frequency)
		Me.FRM_Periodic.Controls.Add(Me.LBL_Amplitude)
		Me.FRM_Periodic.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Periodic.Location = New System.Drawing.Point(168, 15)
		Me.FRM_Periodic.Name = "FRM_Periodic"
		Me.FRM_Periodic.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_Periodic.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_Periodic.Size = New System.Drawing.Size(168, 104)
		Me.FRM_Periodic.TabIndex = 1
		Me.FRM_Periodic.TabStop = False
		'
		'CHK_ChoppedSine
		'
		Me.CHK_ChoppedSine.BackColor = System.Drawing.SystemColors.Control
		Me.CHK_ChoppedSine.Cursor = System.Windows.Forms.Cursors.Default
		Me.CHK_ChoppedSine.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CHK_ChoppedSine.Location = New System.Drawing.Point(21, 18)
		Me.CHK_ChoppedSine.Name = "CHK_ChoppedSine"
		Me.CHK_ChoppedSine.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CHK_ChoppedSine.Size = New System.Drawing.Size(129, 21)
		Me.CHK_ChoppedSine.TabIndex = 0
		Me.CHK_ChoppedSine.Text = "Chopped Sine Wave"
		Me.CHK_ChoppedSine.UseVisualStyleBackColor = False
		'
		'TXT_Frequency
		'
		Me.TXT_Frequency.AcceptsReturn = True
		Me.TXT_Frequency.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_Frequency.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_Frequency.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_Frequency.Location = New System.Drawing.Point(94, 40)
		Me.TXT_Frequency.MaxLength = 0
		Me.TXT_Frequency.Name = "TXT_Frequency"
		Me.TXT_Frequency.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_Frequency.Size = New System.Drawing.Size(60, 21)
		Me.TXT_Frequency.TabIndex = 2
		'
		'TXT_Amplitude
		'
		Me.TXT_Amplitude.AcceptsReturn = True
		Me.TXT_Amplitude.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_Amplitude.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_Amplitude.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_Amplitude.Location = New System.Drawing.Point(19, 76)
		Me.TXT_Amplitude.MaxLength = 0
		Me.TXT_Amplitude.Name = "TXT_Amplitude"
		Me.TXT_Amplitude.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_Amplitude.Size = New System.Drawing.Size(60, 21)
		Me.TXT_Amplitude.TabIndex = 4
		'
		'CMB_AmplitudeUnits
		'
		Me.CMB_AmplitudeUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_AmplitudeUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_AmplitudeUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_AmplitudeUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_AmplitudeUnits.Location = New System.Drawing.Point(83, 76)
		Me.CMB_AmplitudeUnits.Name = "CMB_AmplitudeUnits"
		Me.CMB_AmplitudeUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_AmplitudeUnits.Size = New System.Drawing.Size(80, 21)
		Me.CMB_AmplitudeUnits.TabIndex = 5
		'
		'LBL_Frequency
		'
		Me.LBL_Frequency.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Frequency.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Frequency.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Frequency.Location = New System.Drawing.Point(8, 42)
		Me.LBL_Frequency.Name = "LBL_Frequency"
		Me.LBL_Frequency.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Frequency.Size = New System.Drawing.Size(89, 19)
		Me.LBL_Frequency.TabIndex = 1
		Me.LBL_Frequency.Text = "&Frequency (1/s) :"
		'
		'LBL_Amplitude
		'
		Me.LBL_Amplitude.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Amplitude.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Amplitude.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Amplitude.Location = New System.Drawing.Point(8, 61)
		Me.LBL_Amplitude.Name = "LBL_Amplitude"
		Me.LBL_Amplitude.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Amplitude.Size = New System.Drawing.Size(102, 19)
		Me.LBL_Amplitude.TabIndex = 3
		Me.LBL_Amplitude.Text = "Pressure Amplitude:"
		'
		'FRM_ApplyTransient
		'
		Me.FRM_ApplyTransient.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_ApplyTransient.Controls.Add(Me.OPT_ApplyTransient_NoReflections)
		Me.FRM_ApplyTransient.Controls.Add(Me.OPT_ApplyTransient_None)
		Me.FRM_ApplyTransient.Controls.Add(Me.OPT_ApplyTransient_Ignore)
		Me.FRM_ApplyTransient.Controls.Add(Me.LBL_InfinitePipe)
		Me.FRM_ApplyTransient.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_ApplyTransient.Location = New System.Drawing.Point(11, 15)
		Me.FRM_ApplyTransient.Name = "FRM_ApplyTransient"
		Me.FRM_ApplyTransient.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_ApplyTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_ApplyTransient.Size = New System.Drawing.Size(151, 103)
		Me.FRM_ApplyTransient.TabIndex = 0
		Me.FRM_ApplyTransient.TabStop = False
		Me.FRM_ApplyTransient.Text = "Transient Special Condition"
		'
		'OPT_ApplyTransient_NoReflections
		'
		Me.OPT_ApplyTransient_NoReflections.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_ApplyTransient_NoReflections.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_ApplyTransient_NoReflections.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_ApplyTransient_NoReflections.Location = New System.Drawing.Point(11, 59)
		Me.OPT_ApplyTransient_NoReflections.Name = "OPT_ApplyTransient_NoReflections"
		Me.OPT_ApplyTransient_NoReflections.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_ApplyTransient_NoReflections.Size = New System.Drawing.Size(131, 19)
		Me.OPT_ApplyTransient_NoReflections.TabIndex = 2
		Me.OPT_ApplyTransient_NoReflections.TabStop = True
		Me.OPT_ApplyTransient_NoReflections.Tag = "2"
		Me.OPT_ApplyTransient_NoReflections.Text = "&No Reflections"
		Me.OPT_ApplyTransient_NoReflections.UseVisualStyleBackColor = False
		'
		'OPT_ApplyTransient_None
		'
		Me.OPT_ApplyTransient_None.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_ApplyTransient_None.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_ApplyTransient_None.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_ApplyTransient_None.Location = New System.Drawing.Point(11, 18)
		Me.OPT_ApplyTransient_None.Name = "OPT_ApplyTransient_None"
		Me.OPT_ApplyTransient_None.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_ApplyTransient_None.Size = New System.Drawing.Size(121, 19)
		Me.OPT_ApplyTransient_None.TabIndex = 0
		Me.OPT_ApplyTransient_None.TabStop = True
		Me.OPT_ApplyTransient_None.Tag = "0"
		Me.OPT_ApplyTransient_None.Text = "&None"
		Me.OPT_ApplyTransient_None.UseVisualStyleBackColor = False
		'
		'OPT_ApplyTransient_Ignore
		'
		Me.OPT_ApplyTransient_Ignore.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_ApplyTransient_Ignore.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_ApplyTransient_Ignore.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_ApplyTransient_Ignore.Location = New System.Drawing.Point(11, 38)
		Me.OPT_ApplyTransient_Ignore.Name = "OPT_ApplyTransient_Ignore"
		Me.OPT_ApplyTransient_Ignore.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_ApplyTransient_Ignore.Size = New System.Drawing.Size(129, 19)
		Me.OPT_ApplyTransient_Ignore.TabIndex = 1
		Me.OPT_ApplyTransient_Ignore.TabStop = True
		Me.OPT_ApplyTransient_Ignore.Tag = "1"
		Me.OPT_ApplyTransient_Ignore.Text = "I&gnore Transient Data"
		Me.OPT_ApplyTransient_Ignore.UseVisualStyleBackColor = False
		'
		'LBL_InfinitePipe
		'
		Me.LBL_InfinitePipe.BackColor = System.Drawing.Color.Transparent
		Me.LBL_InfinitePipe.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_InfinitePipe.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_InfinitePipe.Location = New System.Drawing.Point(32, 77)
		Me.LBL_InfinitePipe.Name = "LBL_InfinitePipe"
		Me.LBL_InfinitePipe.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_InfinitePipe.Size = New System.Drawing.Size(101, 15)
		Me.LBL_InfinitePipe.TabIndex = 3
		Me.LBL_InfinitePipe.Text = "(Infinite Pipe)"
		'
		'FRM_Event
		'
		Me.FRM_Event.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Event.Controls.Add(Me.OPT_StartTransient_DualCyclic)
		Me.FRM_Event.Controls.Add(Me.OPT_StartTransient_Time)
		Me.FRM_Event.Controls.Add(Me.OPT_StartTransient_Single)
		Me.FRM_Event.Controls.Add(Me.OPT_StartTransient_DualSequential)
		Me.FRM_Event.Controls.Add(Me.TAB_Event)
		Me.FRM_Event.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Event.Location = New System.Drawing.Point(11, 122)
		Me.FRM_Event.Name = "FRM_Event"
		Me.FRM_Event.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_Event.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_Event.Size = New System.Drawing.Size(325, 325)
		Me.FRM_Event.TabIndex = 3
		Me.FRM_Event.TabStop = False
		Me.FRM_Event.Text = "Initiation of Transient"
		'
		'OPT_StartTransient_DualCyclic
		'
		Me.OPT_StartTransient_DualCyclic.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_StartTransient_DualCyclic.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_StartTransient_DualCyclic.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_StartTransient_DualCyclic.Location = New System.Drawing.Point(118, 18)
		Me.OPT_StartTransient_DualCyclic.Name = "OPT_StartTransient_DualCyclic"
		Me.OPT_StartTransient_DualCyclic.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_StartTransient_DualCyclic.Size = New System.Drawing.Size(153, 19)
		Me.OPT_StartTransient_DualCyclic.TabIndex = 1
		Me.OPT_StartTransient_DualCyclic.TabStop = True
		Me.OPT_StartTransient_DualCyclic.Tag = "2"
		Me.OPT_StartTransient_DualCyclic.Text = "Dual Event C&yclic"
		Me.OPT_StartTransient_DualCyclic.UseVisualStyleBackColor = False
		'
		'OPT_StartTransient_Time
		'
		Me.OPT_StartTransient_Time.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_StartTransient_Time.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_StartTransient_Time.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_StartTransient_Time.Location = New System.Drawing.Point(22, 18)
		Me.OPT_StartTransient_Time.Name = "OPT_StartTransient_Time"
		Me.OPT_StartTransient_Time.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_StartTransient_Time.Size = New System.Drawing.Size(49, 19)
		Me.OPT_StartTransient_Time.TabIndex = 0
		Me.OPT_StartTransient_Time.TabStop = True
		Me.OPT_StartTransient_Time.Tag = "0"
		Me.OPT_StartTransient_Time.Text = "T&ime"
		Me.OPT_StartTransient_Time.UseVisualStyleBackColor = False
		'
		'OPT_StartTransient_Single
		'
		Me.OPT_StartTransient_Single.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_StartTransient_Single.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_StartTransient_Single.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_StartTransient_Single.Location = New System.Drawing.Point(22, 36)
		Me.OPT_StartTransient_Single.Name = "OPT_StartTransient_Single"
		Me.OPT_StartTransient_Single.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_StartTransient_Single.Size = New System.Drawing.Size(90, 19)
		Me.OPT_StartTransient_Single.TabIndex = 2
		Me.OPT_StartTransient_Single.TabStop = True
		Me.OPT_StartTransient_Single.Tag = "1"
		Me.OPT_StartTransient_Single.Text = "&Single Event"
		Me.OPT_StartTransient_Single.UseVisualStyleBackColor = False
		'
		'OPT_StartTransient_DualSequential
		'
		Me.OPT_StartTransient_DualSequential.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_StartTransient_DualSequential.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_StartTransient_DualSequential.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_StartTransient_DualSequential.Location = New System.Drawing.Point(118, 36)
		Me.OPT_StartTransient_DualSequential.Name = "OPT_StartTransient_DualSequential"
		Me.OPT_StartTransient_DualSequential.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_StartTransient_DualSequential.Size = New System.Drawing.Size(137, 19)
		Me.OPT_StartTransient_DualSequential.TabIndex = 3
		Me.OPT_StartTransient_DualSequential.TabStop = True
		Me.OPT_StartTransient_DualSequential.Tag = "3"
		Me.OPT_StartTransient_DualSequential.Text = "Dual Event Se&quential"
		Me.OPT_StartTransient_DualSequential.UseVisualStyleBackColor = False
		'
		'TAB_Event
		'
		Me.TAB_Event.Alignment = System.Windows.Forms.TabAlignment.Bottom
		Me.TAB_Event.Controls.Add(Me.TAB_Event_FirstEvent)
		Me.TAB_Event.Controls.Add(Me.TAB_Event_SecondEvent)
		Me.TAB_Event.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Bottom
		Me.TAB_Event.ImageList = Nothing
		Me.TAB_Event.Location = New System.Drawing.Point(16, 60)
		Me.TAB_Event.Name = "TAB_Event"
		Me.TAB_Event.SelectedIndex = 0
		Me.TAB_Event.SelectedTab = Me.TAB_Event_FirstEvent
		Me.TAB_Event.SelectedTabPage = Me.TAB_Event_FirstEvent
		Me.TAB_Event.ShowTabHeader = DevExpress.Utils.DefaultBoolean.[True]
		Me.TAB_Event.ShowTabs = True
		Me.TAB_Event.Size = New System.Drawing.Size(298, 262)
		Me.TAB_Event.TabIndex = 0
		Me.TAB_Event.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.TAB_Event_FirstEvent, Me.TAB_Event_SecondEvent})
		Me.TAB_Event.TabsSpacing = 0
		'
		'TAB_Event_FirstEvent
		'
		Me.TAB_Event_FirstEvent.Controls.Add(Me.FRM_EventTab_FirstEvent)
		Me.TAB_Event_FirstEvent.Name = "TAB_Event_FirstEvent"
		Me.TAB_Event_FirstEvent.Size = New System.Drawing.Size(296, 237)
		Me.TAB_Event_FirstEvent.TabVisible = True
		Me.TAB_Event_FirstEvent.Text = "First Event"
		'
		'FRM_EventTab_FirstEvent
		'
		Me.FRM_EventTab_FirstEvent.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_EventTab_FirstEvent.Controls.Add(Me.CMB_EventParameter_FirstEvent)
		Me.FRM_EventTab_FirstEvent.Controls.Add(Me.CMB_EventValueUnits_FirstEvent)
		Me.FRM_EventTab_FirstEvent.Controls.Add(Me.TXT_EventValue_FirstEvent)
		Me.FRM_EventTab_FirstEvent.Controls.Add(Me.CMB_EventFirstLocation_FirstEvent)
		Me.FRM_EventTab_FirstEvent.Controls.Add(Me.CMB_EventFirstObject_FirstEvent)
		Me.FRM_EventTab_FirstEvent.Controls.Add(Me.CMB_EventSecondLocation_FirstEvent)
		Me.FRM_EventTab_FirstEvent.Controls.Add(Me.CMB_EventSecondObject_FirstEvent)
		Me.FRM_EventTab_FirstEvent.Controls.Add(Me.CMB_EventOperator_FirstEvent)
		Me.FRM_EventTab_FirstEvent.Controls.Add(Me.LBL_EventParameter_FirstEvent)
		Me.FRM_EventTab_FirstEvent.Controls.Add(Me.LBL_EventValue_FirstEvent)
		Me.FRM_EventTab_FirstEvent.Controls.Add(Me.LBL_EventFirstObject_FirstEvent)
		Me.FRM_EventTab_FirstEvent.Controls.Add(Me.LBL_EventSecondObject_FirstEvent)
		Me.FRM_EventTab_FirstEvent.Controls.Add(Me.LBL_Operator_FirstEvent)
		Me.FRM_EventTab_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
		Me.FRM_EventTab_FirstEvent.Dock = System.Windows.Forms.DockStyle.Fill
		Me.FRM_EventTab_FirstEvent.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_EventTab_FirstEvent.Location = New System.Drawing.Point(0, 0)
		Me.FRM_EventTab_FirstEvent.Name = "FRM_EventTab_FirstEvent"
		Me.FRM_EventTab_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_EventTab_FirstEvent.Size = New System.Drawing.Size(296, 237)
		Me.FRM_EventTab_FirstEvent.TabIndex = 0
		'
		'CMB_EventParameter_FirstEvent
		'
		Me.CMB_EventParameter_FirstEvent.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_EventParameter_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_EventParameter_FirstEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_EventParameter_FirstEvent.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_EventParameter_FirstEvent.Location = New System.Drawing.Point(86, 13)
		Me.CMB_EventParameter_FirstEvent.Name = "CMB_EventParameter_FirstEvent"
		Me.CMB_EventParameter_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_EventParameter_FirstEvent.Size = New System.Drawing.Size(201, 21)
		Me.CMB_EventParameter_FirstEvent.Sorted = True
		Me.CMB_EventParameter_FirstEvent.TabIndex = 1
		'
		'CMB_EventValueUnits_FirstEvent
		'
		Me.CMB_EventValueUnits_FirstEvent.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_EventValueUnits_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_EventValueUnits_FirstEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_EventValueUnits_FirstEvent.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_EventValueUnits_FirstEvent.Location = New System.Drawing.Point(140, 61)
		Me.CMB_EventValueUnits_FirstEvent.Name = "CMB_EventValueUnits_FirstEvent"
		Me.CMB_EventValueUnits_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_EventValueUnits_FirstEvent.Size = New System.Drawing.Size(112, 21)
		Me.CMB_EventValueUnits_FirstEvent.Sorted = True
		Me.CMB_EventValueUnits_FirstEvent.TabIndex = 6
		'
		'TXT_EventValue_FirstEvent
		'
		Me.TXT_EventValue_FirstEvent.AcceptsReturn = True
		Me.TXT_EventValue_FirstEvent.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_EventValue_FirstEvent.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_EventValue_FirstEvent.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_EventValue_FirstEvent.Location = New System.Drawing.Point(86, 61)
		Me.TXT_EventValue_FirstEvent.MaxLength = 0
		Me.TXT_EventValue_FirstEvent.Name = "TXT_EventValue_FirstEvent"
		Me.TXT_EventValue_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_EventValue_FirstEvent.Size = New System.Drawing.Size(51, 21)
		Me.TXT_EventValue_FirstEvent.TabIndex = 5
		'
		'CMB_EventFirstLocation_FirstEvent
		'
		Me.CMB_EventFirstLocation_FirstEvent.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_EventFirstLocation_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_EventFirstLocation_FirstEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_EventFirstLocation_FirstEvent.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_EventFirstLocation_FirstEvent.Location = New System.Drawing.Point(204, 86)
		Me.CMB_EventFirstLocation_FirstEvent.Name = "CMB_EventFirstLocation_FirstEvent"
		Me.CMB_EventFirstLocation_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_EventFirstLocation_FirstEvent.Size = New System.Drawing.Size(83, 21)
		Me.CMB_EventFirstLocation_FirstEvent.TabIndex = 9
		'
		'CMB_EventFirstObject_FirstEvent
		'
		Me.CMB_EventFirstObject_FirstEvent.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_EventFirstObject_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_EventFirstObject_FirstEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_EventFirstObject_FirstEvent.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_EventFirstObject_FirstEvent.Location = New System.Drawing.Point(86, 86)
		Me.CMB_EventFirstObject_FirstEvent.Name = "CMB_EventFirstObject_FirstEvent"
		Me.CMB_EventFirstObject_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_EventFirstObject_FirstEvent.Size = New System.Drawing.Size(115, 21)
		Me.CMB_EventFirstObject_FirstEvent.TabIndex = 8
		'
		'CMB_EventSecondLocation_FirstEvent
		'
		Me.CMB_EventSecondLocation_FirstEvent.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_EventSecondLocation_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_EventSecondLocation_FirstEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_EventSecondLocation_FirstEvent.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_EventSecondLocation_FirstEvent.Location = New System.Drawing.Point(204, 111)
		Me.CMB_EventSecondLocation_FirstEvent.Name = "CMB_EventSecondLocation_FirstEvent"
		Me.CMB_EventSecondLocation_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_EventSecondLocation_FirstEvent.Size = New System.Drawing.Size(83, 21)
		Me.CMB_EventSecondLocation_FirstEvent.TabIndex = 12
		'
		'CMB_EventSecondObject_FirstEvent
		'
		Me.CMB_EventSecondObject_FirstEvent.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_EventSecondObject_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_EventSecondObject_FirstEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_EventSecondObject_FirstEvent.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_EventSecondObject_FirstEvent.Location = New System.Drawing.Point(86, 111)
		Me.CMB_EventSecondObject_FirstEvent.Name = "CMB_EventSecondObject_FirstEvent"
		Me.CMB_EventSecondObject_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_EventSecondObject_FirstEvent.Size = New System.Drawing.Size(115, 21)
		Me.CMB_EventSecondObject_FirstEvent.TabIndex = 11
		'
		'CMB_EventOperator_FirstEvent
		'
		Me.CMB_EventOperator_FirstEvent.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_EventOperator_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_EventOperator_FirstEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_EventOperator_FirstEvent.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_EventOperator_FirstEvent.Location = New System.Drawing.Point(86, 37)
		Me.CMB_EventOperator_FirstEvent.Name = "CMB_EventOperator_FirstEvent"
		Me.CMB_EventOperator_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_EventOperator_FirstEvent.Size = New System.Drawing.Size(166, 21)
		Me.CMB_EventOperator_FirstEvent.TabIndex = 3
		'
		'LBL_EventParameter_FirstEvent
		'
		Me.LBL_EventParameter_FirstEvent.BackColor = System.Drawing.Color.Transparent
		Me.LBL_EventParameter_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_EventParameter_FirstEvent.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_EventParameter_FirstEvent.Location = New System.Drawing.Point(9, 17)
		Me.LBL_EventParameter_FirstEvent.Name = "LBL_EventParameter_FirstEvent"
		Me.LBL_EventParameter_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_EventParameter_FirstEvent.Size = New System.Drawing.Size(89, 16)
		Me.LBL_EventParameter_FirstEvent.TabIndex = 0
		Me.LBL_EventParameter_FirstEvent.Text = "Event Type:"
		'
		'LBL_EventValue_FirstEvent
		'
		Me.LBL_EventValue_FirstEvent.BackColor = System.Drawing.Color.Transparent
		Me.LBL_EventValue_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_EventValue_FirstEvent.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_EventValue_FirstEvent.Location = New System.Drawing.Point(9, 65)
		Me.LBL_EventValue_FirstEvent.Name = "LBL_EventValue_FirstEvent"
		Me.LBL_EventValue_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_EventValue_FirstEvent.Size = New System.Drawing.Size(65, 16)
		Me.LBL_EventValue_FirstEvent.TabIndex = 4
		Me.LBL_EventValue_FirstEvent.Text = "Value:"
		'
		'LBL_EventFirstObject_FirstEvent
		'
		Me.LBL_EventFirstObject_FirstEvent.BackColor = System.Drawing.Color.Transparent
		Me.LBL_EventFirstObject_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_EventFirstObject_FirstEvent.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_EventFirstObject_FirstEvent.Location = New System.Drawing.Point(9, 90)
		Me.LBL_EventFirstObject_FirstEvent.Name = "LBL_EventFirstObject_FirstEvent"
		Me.LBL_EventFirstObject_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_EventFirstObject_FirstEvent.Size = New System.Drawing.Size(79, 16)
		Me.LBL_EventFirstObject_FirstEvent.TabIndex = 7
		Me.LBL_EventFirstObject_FirstEvent.Text = "Junction:"
		'
		'LBL_EventSecondObject_FirstEvent
		'
		Me.LBL_EventSecondObject_FirstEvent.BackColor = System.Drawing.Color.Transparent
		Me.LBL_EventSecondObject_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_EventSecondObject_FirstEvent.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_EventSecondObject_FirstEvent.Location = New System.Drawing.Point(9, 115)
		Me.LBL_EventSecondObject_FirstEvent.Name = "LBL_EventSecondObject_FirstEvent"
		Me.LBL_EventSecondObject_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_EventSecondObject_FirstEvent.Size = New System.Drawing.Size(77, 16)
		Me.LBL_EventSecondObject_FirstEvent.TabIndex = 10
		Me.LBL_EventSecondObject_FirstEvent.Text = "Second Pipe:"
		'
		'LBL_Operator_FirstEvent
		'
		Me.LBL_Operator_FirstEvent.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Operator_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Operator_FirstEvent.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Operator_FirstEvent.Location = New System.Drawing.Point(9, 41)
		Me.LBL_Operator_FirstEvent.Name = "LBL_Operator_FirstEvent"
		Me.LBL_Operator_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Operator_FirstEvent.Size = New System.Drawing.Size(59, 16)
		Me.LBL_Operator_FirstEvent.TabIndex = 2
		Me.LBL_Operator_FirstEvent.Text = "Condition:"
		'
		'TAB_Event_SecondEvent
		'
		Me.TAB_Event_SecondEvent.Controls.Add(Me.FRM_EventTab_SecondEvent)
		Me.TAB_Event_SecondEvent.Name = "TAB_Event_SecondEvent"
		Me.TAB_Event_SecondEvent.Size = New System.Drawing.Size(296, 237)
		Me.TAB_Event_SecondEvent.TabVisible = True
		Me.TAB_Event_SecondEvent.Text = "S&econd Event"
		'
		'FRM_EventTab_SecondEvent
		'
		Me.FRM_EventTab_SecondEvent.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_EventTab_SecondEvent.Controls.Add(Me.CMB_EventOperator_SecondEvent)
		Me.FRM_EventTab_SecondEvent.Controls.Add(Me.CMB_EventSecondObject_SecondEvent)
		Me.FRM_EventTab_SecondEvent.Controls.Add(Me.CMB_EventSecondLocation_SecondEvent)
		Me.FRM_EventTab_SecondEvent.Controls.Add(Me.CMB_EventFirstObject_SecondEvent)
		Me.FRM_EventTab_SecondEvent.Controls.Add(Me.CMB_EventFirstLocation_SecondEvent)
		Me.FRM_EventTab_SecondEvent.Controls.Add(Me.TXT_EventValue_SecondEvent)
		Me.FRM_EventTab_SecondEvent.Controls.Add(Me.CMB_EventValueUnits_SecondEvent)
		Me.FRM_EventTab_SecondEvent.Controls.Add(Me.CMB_EventParameter_SecondEvent)
		Me.FRM_EventTab_SecondEvent.Controls.Add(Me.LBL_Operator_SecondEvent)
		Me.FRM_EventTab_SecondEvent.Controls.Add(Me.LBL_EventSecondObject_SecondEvent)
		Me.FRM_EventTab_SecondEvent.Controls.Add(Me.LBL_EventFirstObject_SecondEvent)
		Me.FRM_EventTab_SecondEvent.Controls.Add(Me.LBL_EventValue_SecondEvent)
		Me.FRM_EventTab_SecondEvent.Controls.Add(Me.LBL_EventParameter_SecondEvent)
		Me.FRM_EventTab_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
		Me.FRM_EventTab_SecondEvent.Dock = System.Windows.Forms.DockStyle.Fill
		Me.FRM_EventTab_SecondEvent.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_EventTab_SecondEvent.Location = New System.Drawing.Point(0, 0)
		Me.FRM_EventTab_SecondEvent.Name = "FRM_EventTab_SecondEvent"
		Me.FRM_EventTab_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_EventTab_SecondEvent.Size = New System.Drawing.Size(296, 237)
		Me.FRM_EventTab_SecondEvent.TabIndex = 0
		'
		'CMB_EventOperator_SecondEvent
		'
		Me.CMB_EventOperator_SecondEvent.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_EventOperator_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_EventOperator_SecondEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_EventOperator_SecondEvent.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_EventOperator_SecondEvent.Location = New System.Drawing.Point(86, 37)
		Me.CMB_EventOperator_SecondEvent.Name = "CMB_EventOperator_SecondEvent"
		Me.CMB_EventOperator_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_EventOperator_SecondEvent.Size = New System.Drawing.Size(166, 21)
		Me.CMB_EventOperator_SecondEvent.TabIndex = 3
		'
		'CMB_EventSecondObject_SecondEvent
		'
		Me.CMB_EventSecondObject_SecondEvent.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_EventSecondObject_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_EventSecondObject_SecondEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_EventSecondObject_SecondEvent.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_EventSecondObject_SecondEvent.Location = New System.Drawing.Point(86, 111)
		Me.CMB_EventSecondObject_SecondEvent.Name = "CMB_EventSecondObject_SecondEvent"
		Me.CMB_EventSecondObject_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_EventSecondObject_SecondEvent.Size = New System.Drawing.Size(115, 21)
		Me.CMB_EventSecondObject_SecondEvent.TabIndex = 11
		'
		'CMB_EventSecondLocation_SecondEvent
		'
		Me.CMB_EventSecondLocation_SecondEvent.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_EventSecondLocation_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_EventSecondLocation_SecondEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_EventSecondLocation_SecondEvent.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_EventSecondLocation_SecondEvent.Location = New System.Drawing.Point(204, 111)
		Me.CMB_EventSecondLocation_SecondEvent.Name = "CMB_EventSecondLocation_SecondEvent"
		Me.CMB_EventSecondLocation_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_EventSecondLocation_SecondEvent.Size = New System.Drawing.Size(83, 21)
		Me.CMB_EventSecondLocation_SecondEvent.TabIndex = 12
		'
		'CMB_EventFirstObject_SecondEvent
		'
		Me.CMB_EventFirstObject_SecondEvent.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_EventFirstObject_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_EventFirstObject_SecondEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_EventFirstObject_SecondEvent.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_EventFirstObject_SecondEvent.Location = New System.Drawing.Point(86, 86)
		Me.CMB_EventFirstObject_SecondEvent.Name = "CMB_EventFirstObject_SecondEvent"
		Me.CMB_EventFirstObject_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_EventFirstObject_SecondEvent.Size = New System.Drawing.Size(115, 21)
		Me.CMB_EventFirstObject_SecondEvent.TabIndex = 8
		'
		'CMB_EventFirstLocation_SecondEvent
		'
		Me.CMB_EventFirstLocation_SecondEvent.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_EventFirstLocation_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_EventFirstLocation_SecondEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_EventFirstLocation_SecondEvent.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_EventFirstLocation_SecondEvent.Location = New System.Drawing.Point(204, 86)
		Me.CMB_EventFirstLocation_SecondEvent.Name = "CMB_EventFirstLocation_SecondEvent"
		Me.CMB_EventFirstLocation_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_EventFirstLocation_SecondEvent.Size = New System.Drawing.Size(83, 21)
		Me.CMB_EventFirstLocation_SecondEvent.TabIndex = 9
		'
		'TXT_EventValue_SecondEvent
		'
		Me.TXT_EventValue_SecondEvent.AcceptsReturn = True
		Me.TXT_EventValue_SecondEvent.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_EventValue_SecondEvent.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_EventValue_SecondEvent.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_EventValue_SecondEvent.Location = New System.Drawing.Point(86, 61)
		Me.TXT_EventValue_SecondEvent.MaxLength = 0
		Me.TXT_EventValue_SecondEvent.Name = "TXT_EventValue_SecondEvent"
		Me.TXT_EventValue_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_EventValue_SecondEvent.Size = New System.Drawing.Size(51, 21)
		Me.TXT_EventValue_SecondEvent.TabIndex = 5
		'
		'CMB_EventValueUnits_SecondEvent
		'
		Me.CMB_EventValueUnits_SecondEvent.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_EventValueUnits_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_EventValueUnits_SecondEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_EventValueUnits_SecondEvent.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_EventValueUnits_SecondEvent.Location = New System.Drawing.Point(140, 61)
		Me.CMB_EventValueUnits_SecondEvent.Name = "CMB_EventValueUnits_SecondEvent"
		Me.CMB_EventValueUnits_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_EventValueUnits_SecondEvent.Size = New System.Drawing.Size(112, 21)
		Me.CMB_EventValueUnits_SecondEvent.Sorted = True
		Me.CMB_EventValueUnits_SecondEvent.TabIndex = 6
		'
		'CMB_EventParameter_SecondEvent
		'
		Me.CMB_EventParameter_SecondEvent.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_EventParameter_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_EventParameter_SecondEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_EventParameter_SecondEvent.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_EventParameter_SecondEvent.Location = New System.Drawing.Point(86, 13)
		Me.CMB_EventParameter_SecondEvent.Name = "CMB_EventParameter_SecondEvent"
		Me.CMB_EventParameter_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_EventParameter_SecondEvent.Size = New System.Drawing.Size(201, 21)
		Me.CMB_EventParameter_SecondEvent.Sorted = True
		Me.CMB_EventParameter_SecondEvent.TabIndex = 1
		'
		'LBL_Operator_SecondEvent
		'
		Me.LBL_Operator_SecondEvent.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Operator_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Operator_SecondEvent.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Operator_SecondEvent.Location = New System.Drawing.Point(9, 41)
		Me.LBL_Operator_SecondEvent.Name = "LBL_Operator_SecondEvent"
		Me.LBL_Operator_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Operator_SecondEvent.Size = New System.Drawing.Size(59, 16)
		Me.LBL_Operator_SecondEvent.TabIndex = 2
		Me.LBL_Operator_SecondEvent.Text = "Condition:"
		'
		'LBL_EventSecondObject_SecondEvent
		'
		Me.LBL_EventSecondObject_SecondEvent.BackColor = System.Drawing.Color.Transparent
		Me.LBL_EventSecondObject_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_EventSecondObject_SecondEvent.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_EventSecondObject_SecondEvent.Location = New System.Drawing.Point(9, 115)
		Me.LBL_EventSecondObject_SecondEvent.Name = "LBL_EventSecondObject_SecondEvent"
		Me.LBL_EventSecondObject_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_EventSecondObject_SecondEvent.Size = New System.Drawing.Size(77, 16)
		Me.LBL_EventSecondObject_SecondEvent.TabIndex = 10
		Me.LBL_EventSecondObject_SecondEvent.Text = "Second Pipe:"
		'
		'LBL_EventFirstObject_SecondEvent
		'
		Me.LBL_EventFirstObject_SecondEvent.BackColor = System.Drawing.Color.Transparent
		Me.LBL_EventFirstObject_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_EventFirstObject_SecondEvent.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_EventFirstObject_SecondEvent.Location = New System.Drawing.Point(9, 90)
		Me.LBL_EventFirstObject_SecondEvent.Name = "LBL_EventFirstObject_SecondEvent"
		Me.LBL_EventFirstObject_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_EventFirstObject_SecondEvent.Size = New System.Drawing.Size(80, 16)
		Me.LBL_EventFirstObject_SecondEvent.TabIndex = 7
		Me.LBL_EventFirstObject_SecondEvent.Text = "Junction:"
		'
		'LBL_EventValue_SecondEvent
		'
		Me.LBL_EventValue_SecondEvent.BackColor = System.Drawing.Color.Transparent
		Me.LBL_EventValue_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_EventValue_SecondEvent.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_EventValue_SecondEvent.Location = New System.Drawing.Point(9, 65)
		Me.LBL_EventValue_SecondEvent.Name = "LBL_EventValue_SecondEvent"
		Me.LBL_EventValue_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_EventValue_SecondEvent.Size = New System.Drawing.Size(65, 16)
		Me.LBL_EventValue_SecondEvent.TabIndex = 4
		Me.LBL_EventValue_SecondEvent.Text = "Value:"
		'
		'LBL_EventParameter_SecondEvent
		'
		Me.LBL_EventParameter_SecondEvent.BackColor = System.Drawing.Color.Transparent
		Me.LBL_EventParameter_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_EventParameter_SecondEvent.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_EventParameter_SecondEvent.Location = New System.Drawing.Point(9, 17)
		Me.LBL_EventParameter_SecondEvent.Name = "LBL_EventParameter_SecondEvent"
		Me.LBL_EventParameter_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_EventParameter_SecondEvent.Size = New System.Drawing.Size(89, 16)
		Me.LBL_EventParameter_SecondEvent.TabIndex = 0
		Me.LBL_EventParameter_SecondEvent.Text = "Event Type:"
		'
		'FRM_TransientData
		'
		Me.FRM_TransientData.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_TransientData.Controls.Add(Me.OPT_AbsoluteTransient_Absolute)
		Me.FRM_TransientData.Controls.Add(Me.OPT_AbsoluteTransient_Relative)
		Me.FRM_TransientData.Controls.Add(Me.TAB_TransientData)
		Me.FRM_TransientData.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_TransientData.Location = New System.Drawing.Point(344, 15)
		Me.FRM_TransientData.Name = "FRM_TransientData"
		Me.FRM_TransientData.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_TransientData.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_TransientData.Size = New System.Drawing.Size(266, 432)
		Me.FRM_TransientData.TabIndex = 4
		Me.FRM_TransientData.TabStop = False
		Me.FRM_TransientData.Text = "Transient Data"
		'
		'OPT_AbsoluteTransient_Absolute
		'
		Me.OPT_AbsoluteTransient_Absolute.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_AbsoluteTransient_Absolute.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_AbsoluteTransient_Absolute.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_AbsoluteTransient_Absolute.Location = New System.Drawing.Point(16, 17)
		Me.OPT_AbsoluteTransient_Absolute.Name = "OPT_AbsoluteTransient_Absolute"
		Me.OPT_AbsoluteTransient_Absolute.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_AbsoluteTransient_Absolute.Size = New System.Drawing.Size(145, 19)
		Me.OPT_AbsoluteTransient_Absolute.TabIndex = 0
		Me.OPT_AbsoluteTransient_Absolute.TabStop = True
		Me.OPT_AbsoluteTransient_Absolute.Tag = "0"
		Me.OPT_AbsoluteTransient_Absolute.Text = "Absolute Val&ues"
		Me.OPT_AbsoluteTransient_Absolute.UseVisualStyleBackColor = False
		'
		'OPT_AbsoluteTransient_Relative
		'
		Me.OPT_AbsoluteTransient_Relative.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_AbsoluteTransient_Relative.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_AbsoluteTransient_Relative.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_AbsoluteTransient_Relative.Location = New System.Drawing.Point(16, 36)
		Me.OPT_AbsoluteTransient_Relative.Name = "OPT_AbsoluteTransient_Relative"
		Me.OPT_AbsoluteTransient_Relative.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_AbsoluteTransient_Relative.Size = New System.Drawing.Size(193, 19)
		Me.OPT_AbsoluteTransient_Relative.TabIndex = 1
		Me.OPT_AbsoluteTransient_Relative.TabStop = True
		Me.OPT_AbsoluteTransient_Relative.Tag = "1"
		Me.OPT_AbsoluteTransient_Relative.Text = "Relative To Steady-State Val&ue"
		Me.OPT_AbsoluteTransient_Relative.UseVisualStyleBackColor = False
		'
		'TAB_TransientData
		'
		Me.TAB_TransientData.Alignment = System.Windows.Forms.TabAlignment.Bottom
		Me.TAB_TransientData.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.TAB_TransientData.Controls.Add(Me.TAB_TransientData_FirstTransient)
		Me.TAB_TransientData.Controls.Add(Me.TAB_TransientData_SecondTransient)
		Me.TAB_TransientData.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Bottom
		Me.TAB_TransientData.ImageList = Nothing
		Me.TAB_TransientData.Location = New System.Drawing.Point(4, 61)
		Me.TAB_TransientData.Name = "TAB_TransientData"
		Me.TAB_TransientData.SelectedIndex = 0
		Me.TAB_TransientData.SelectedTab = Me.TAB_TransientData_FirstTransient
		Me.TAB_TransientData.SelectedTabPage = Me.TAB_TransientData_FirstTransient
		Me.TAB_TransientData.ShowTabHeader = DevExpress.Utils.DefaultBoolean.[True]
		Me.TAB_TransientData.ShowTabs = True
		Me.TAB_TransientData.Size = New System.Drawing.Size(256, 368)
		Me.TAB_TransientData.TabIndex = 2
		Me.TAB_TransientData.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.TAB_TransientData_FirstTransient, Me.TAB_TransientData_SecondTransient})
		Me.TAB_TransientData.TabsSpacing = 0
		'
		'TAB_TransientData_FirstTransient
		'
		Me.TAB_TransientData_FirstTransient.Controls.Add(Me.FRM_TransientTab_FirstTransient)
		Me.TAB_TransientData_FirstTransient.Name = "TAB_TransientData_FirstTransient"
		Me.TAB_TransientData_FirstTransient.Size = New System.Drawing.Size(254, 343)
		Me.TAB_TransientData_FirstTransient.TabVisible = True
		Me.TAB_TransientData_FirstTransient.Text = "&First Transient"
		'
		'FRM_TransientTab_FirstTransient
		'
		Me.FRM_TransientTab_FirstTransient.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_TransientTab_FirstTransient.Controls.Add(Me.BTN_EditTransGrid_FirstTransient)
		Me.FRM_TransientTab_FirstTransient.Controls.Add(Me.BTN_ShowGraph_FirstTransient)
		Me.FRM_TransientTab_FirstTransient.Controls.Add(Me.CHK_RepeatTransient_FirstTransient)
		Me.FRM_TransientTab_FirstTransient.Controls.Add(Me.GRD_TransientData_FirstTransient)
		Me.FRM_TransientTab_FirstTransient.Cursor = System.Windows.Forms.Cursors.Default
		Me.FRM_TransientTab_FirstTransient.Dock = System.Windows.Forms.DockStyle.Fill
		Me.FRM_TransientTab_FirstTransient.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_TransientTab_FirstTransient.Location = New System.Drawing.Point(0, 0)
		Me.FRM_TransientTab_FirstTransient.Name = "FRM_TransientTab_FirstTransient"
		Me.FRM_TransientTab_FirstTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_TransientTab_FirstTransient.Size = New System.Drawing.Size(254, 343)
		Me.FRM_TransientTab_FirstTransient.TabIndex = 0
		Me.FRM_TransientTab_FirstTransient.Text = "Frame1"
		'
		'BTN_EditTransGrid_FirstTransient
		'
		Me.BTN_EditTransGrid_FirstTransient.ContextMenuStrip = Me.mEditGrid
		Me.BTN_EditTransGrid_FirstTransient.Image = My.Resources.aft16_Table_Draw
		Me.BTN_EditTransGrid_FirstTransient.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.BTN_EditTransGrid_FirstTransient.Location = New System.Drawing.Point(5, 291)
		Me.BTN_EditTransGrid_FirstTransient.Name = "BTN_EditTransGrid_FirstTransient"
		Me.BTN_EditTransGrid_FirstTransient.Size = New System.Drawing.Size(103, 23)
		Me.BTN_EditTransGrid_FirstTransient.SplitMenu = Nothing
		Me.BTN_EditTransGrid_FirstTransient.SplitMenuStrip = Me.mEditGrid
		Me.BTN_EditTransGrid_FirstTransient.TabIndex = 195
		Me.BTN_EditTransGrid_FirstTransient.Text = "          Edit Table"
		Me.BTN_EditTransGrid_FirstTransient.UseVisualStyleBackColor = True
		'
		'mEditGrid
		'
		Me.mEditGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mPaste, Me.mClear, Me.mImport, Me.mCopy, Me.ToolStripSeparator1, Me.mAddTime, Me.ToolStripSeparator2, Me.mChangeMaxDataPoints})
		Me.mEditGrid.Name = "ContextMenuStrip1"
		Me.mEditGrid.Size = New System.Drawing.Size(292, 148)
		'
		'mPaste
		'
		Me.mPaste.Image = My.Resources.aft16_Paste
		Me.mPaste.Name = "mPaste"
		Me.mPaste.Size = New System.Drawing.Size(291, 22)
		Me.mPaste.Text = "&Paste"
		'
		'mClear
		'
		Me.mClear.Image = My.Resources.aft16_Eraser_2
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
		Me.mCopy.Image = My.Resources.aft16_Copy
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
		'BTN_ShowGraph_FirstTransient
		'
		Me.BTN_ShowGraph_FirstTransient.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_ShowGraph_FirstTransient.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_ShowGraph_FirstTransient.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_ShowGraph_FirstTransient.Location = New System.Drawing.Point(114, 291)
		Me.BTN_ShowGraph_FirstTransient.Name = "BTN_ShowGraph_FirstTransient"
		Me.BTN_ShowGraph_FirstTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_ShowGraph_FirstTransient.Size = New System.Drawing.Size(93, 23)
		Me.BTN_ShowGraph_FirstTransient.TabIndex = 1
		Me.BTN_ShowGraph_FirstTransient.Text = "Sho&w Graph..."
		Me.BTN_ShowGraph_FirstTransient.UseVisualStyleBackColor = False
		'
		'CHK_RepeatTransient_FirstTransient
		'
		Me.CHK_RepeatTransient_FirstTransient.BackColor = System.Drawing.SystemColors.Control
		Me.CHK_RepeatTransient_FirstTransient.Cursor = System.Windows.Forms.Cursors.Default
		Me.CHK_RepeatTransient_FirstTransient.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CHK_RepeatTransient_FirstTransient.Location = New System.Drawing.Point(5, 315)
		Me.CHK_RepeatTransient_FirstTransient.Name = "CHK_RepeatTransient_FirstTransient"
		Me.CHK_RepeatTransient_FirstTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CHK_RepeatTransient_FirstTransient.Size = New System.Drawing.Size(129, 23)
		Me.CHK_RepeatTransient_FirstTransient.TabIndex = 2
		Me.CHK_RepeatTransient_FirstTransient.Text = "&Repeat Transient"
		Me.CHK_RepeatTransient_FirstTransient.UseVisualStyleBackColor = False
		'
		'GRD_TransientData_FirstTransient
		'
		Me.GRD_TransientData_FirstTransient.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.GRD_TransientData_FirstTransient.ColumnInfo = "10,1,0,0,0,100,Columns:"
		Me.GRD_TransientData_FirstTransient.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
		Me.GRD_TransientData_FirstTransient.ExtendLastCol = True
		Me.GRD_TransientData_FirstTransient.Font = New System.Drawing.Font("Tahoma", 8.25!)
		Me.GRD_TransientData_FirstTransient.GridColorFixed = System.Drawing.SystemColors.ControlDark
		Me.GRD_TransientData_FirstTransient.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
		Me.GRD_TransientData_FirstTransient.Location = New System.Drawing.Point(5, 6)
		Me.GRD_TransientData_FirstTransient.Name = "GRD_TransientData_FirstTransient"
		Me.GRD_TransientData_FirstTransient.NodeClosedPicture = Nothing
		Me.GRD_TransientData_FirstTransient.NodeOpenPicture = Nothing
		Me.GRD_TransientData_FirstTransient.OutlineCol = -1
		Me.GRD_TransientData_FirstTransient.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
		Me.GRD_TransientData_FirstTransient.Size = New System.Drawing.Size(246, 280)
		Me.GRD_TransientData_FirstTransient.StyleInfo = resources.GetString("GRD_TransientData_FirstTransient.StyleInfo")
		Me.GRD_TransientData_FirstTransient.TabIndex = 3
		Me.GRD_TransientData_FirstTransient.TreeColor = System.Drawing.Color.DarkGray
		'
		'TAB_TransientData_SecondTransient
		'
		Me.TAB_TransientData_SecondTransient.Controls.Add(Me.FRM_TransientTab_SecondTransient)
		Me.TAB_TransientData_SecondTransient.Name = "TAB_TransientData_SecondTransient"
		Me.TAB_TransientData_SecondTransient.Size = New System.Drawing.Size(254, 343)
		Me.TAB_TransientData_SecondTransient.TabVisible = True
		Me.TAB_TransientData_SecondTransient.Text = "S&econd Transient"
		'
		'FRM_TransientTab_SecondTransient
		'
		Me.FRM_TransientTab_SecondTransient.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_TransientTab_SecondTransient.Controls.Add(Me.BTN_EditTransGrid_SecondTransient)
		Me.FRM_TransientTab_SecondTransient.Controls.Add(Me.CHK_RepeatTransient_SecondTransient)
		Me.FRM_TransientTab_SecondTransient.Controls.Add(Me.BTN_ShowGraph_SecondTransient)
		Me.FRM_TransientTab_SecondTransient.Controls.Add(Me.GRD_TransientData_SecondTransient)
		Me.FRM_TransientTab_SecondTransient.Cursor = System.Windows.Forms.Cursors.Default
		Me.FRM_TransientTab_SecondTransient.Dock = System.Windows.Forms.DockStyle.Fill
		Me.FRM_TransientTab_SecondTransient.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_TransientTab_SecondTransient.Location = New System.Drawing.Point(0, 0)
		Me.FRM_TransientTab_SecondTransient.Name = "FRM_TransientTab_SecondTransient"
		Me.FRM_TransientTab_SecondTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_TransientTab_SecondTransient.Size = New System.Drawing.Size(254, 343)
		Me.FRM_TransientTab_SecondTransient.TabIndex = 0
		Me.FRM_TransientTab_SecondTransient.Text = "Frame1"
		'
		'BTN_EditTransGrid_SecondTransient
		'
		Me.BTN_EditTransGrid_SecondTransient.ContextMenuStrip = Me.mEditGrid
		Me.BTN_EditTransGrid_SecondTransient.Image = My.Resources.aft16_Table_Draw
		Me.BTN_EditTransGrid_SecondTransient.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.BTN_EditTransGrid_SecondTransient.Location = New System.Drawing.Point(5, 291)
		Me.BTN_EditTransGrid_SecondTransient.Name = "BTN_EditTransGrid_SecondTransient"
		Me.BTN_EditTransGrid_SecondTransient.Size = New System.Drawing.Size(103, 23)
		Me.BTN_EditTransGrid_SecondTransient.SplitMenu = Nothing
		Me.BTN_EditTransGrid_SecondTransient.SplitMenuStrip = Me.mEditGrid
		Me.BTN_EditTransGrid_SecondTransient.TabIndex = 196
		Me.BTN_EditTransGrid_SecondTransient.Text = "          Edit Table"
		Me.BTN_EditTransGrid_SecondTransient.UseVisualStyleBackColor = True
		'
		'CHK_RepeatTransient_SecondTransient
		'
		Me.CHK_RepeatTransient_SecondTransient.BackColor = System.Drawing.SystemColors.Control
		Me.CHK_RepeatTransient_SecondTransient.Cursor = System.Windows.Forms.Cursors.Default
		Me.CHK_RepeatTransient_SecondTransient.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CHK_RepeatTransient_SecondTransient.Location = New System.Drawing.Point(5, 315)
		Me.CHK_RepeatTransient_SecondTransient.Name = "CHK_RepeatTransient_SecondTransient"
		Me.CHK_RepeatTransient_SecondTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CHK_RepeatTransient_SecondTransient.Size = New System.Drawing.Size(129, 23)
		Me.CHK_RepeatTransient_SecondTransient.TabIndex = 0
		Me.CHK_RepeatTransient_SecondTransient.Text = "&Repeat Transient"
		Me.CHK_RepeatTransient_SecondTransient.UseVisualStyleBackColor = False
		'
		'BTN_ShowGraph_SecondTransient
		'
		Me.BTN_ShowGraph_SecondTransient.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_ShowGraph_SecondTransient.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_ShowGraph_SecondTransient.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_ShowGraph_SecondTransient.Location = New System.Drawing.Point(114, 291)
		Me.BTN_ShowGraph_SecondTransient.Name = "BTN_ShowGraph_SecondTransient"
		Me.BTN_ShowGraph_SecondTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_ShowGraph_SecondTransient.Size = New System.Drawing.Size(93, 23)
		Me.BTN_ShowGraph_SecondTransient.TabIndex = 3
		Me.BTN_ShowGraph_SecondTransient.Text = "Sho&w Graph..."
		Me.BTN_ShowGraph_SecondTransient.UseVisualStyleBackColor = False
		'
		'GRD_TransientData_SecondTransient
		'
		Me.GRD_TransientData_SecondTransient.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.GRD_TransientData_SecondTransient.ColumnInfo = "10,1,0,0,0,100,Columns:"
		Me.GRD_TransientData_SecondTransient.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
		Me.GRD_TransientData_SecondTransient.ExtendLastCol = True
		Me.GRD_TransientData_SecondTransient.Font = New System.Drawing.Font("Tahoma", 8.25!)
		Me.GRD_TransientData_SecondTransient.GridColorFixed = System.Drawing.SystemColors.ControlDark
		Me.GRD_TransientData_SecondTransient.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
		Me.GRD_TransientData_SecondTransient.Location = New System.Drawing.Point(5, 6)
		Me.GRD_TransientData_SecondTransient.Name = "GRD_TransientData_SecondTransient"
		Me.GRD_TransientData_SecondTransient.NodeClosedPicture = Nothing
		Me.GRD_TransientData_SecondTransient.NodeOpenPicture = Nothing
		Me.GRD_TransientData_SecondTransient.OutlineCol = -1
		Me.GRD_TransientData_SecondTransient.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
		Me.GRD_TransientData_SecondTransient.Size = New System.Drawing.Size(246, 280)
		Me.GRD_TransientData_SecondTransient.StyleInfo = resources.GetString("GRD_TransientData_SecondTransient.StyleInfo")
		Me.GRD_TransientData_SecondTransient.TabIndex = 1
		Me.GRD_TransientData_SecondTransient.TreeColor = System.Drawing.Color.DarkGray
		'
		'TAB_Optional
		'
		Me.TAB_Optional.Controls.Add(Me._FRM_TabFolder_3)
		Me.TAB_Optional.Name = "TAB_Optional"
		Me.TAB_Optional.Size = New System.Drawing.Size(618, 463)
		Me.TAB_Optional.TabVisible = True
		Me.TAB_Optional.Text = "O&ptional"
		'
		'_FRM_TabFolder_3
		'
		Me._FRM_TabFolder_3.BackColor = System.Drawing.SystemColors.Control
		Me._FRM_TabFolder_3.Controls.Add(Me.FRM_RestrictedArea)
		Me._FRM_TabFolder_3.Controls.Add(Me.FRM_Icon)
		Me._FRM_TabFolder_3.Controls.Add(Me.FRM_Design)
		Me._FRM_TabFolder_3.Controls.Add(Me.FRM_Display)
		Me._FRM_TabFolder_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._FRM_TabFolder_3.Dock = System.Windows.Forms.DockStyle.Fill
		Me._FRM_TabFolder_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._FRM_TabFolder_3.Location = New System.Drawing.Point(0, 0)
		Me._FRM_TabFolder_3.Name = "_FRM_TabFolder_3"
		Me._FRM_TabFolder_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FRM_TabFolder_3.Size = New System.Drawing.Size(618, 463)
		Me._FRM_TabFolder_3.TabIndex = 0
		Me._FRM_TabFolder_3.Text = "Frame1"
		'
		'FRM_RestrictedArea
		'
		Me.FRM_RestrictedArea.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_RestrictedArea.Controls.Add(Me.TXT_CdA)
		Me.FRM_RestrictedArea.Controls.Add(Me.CMB_CdAUnits)
		Me.FRM_RestrictedArea.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_RestrictedArea.Location = New System.Drawing.Point(236, 86)
		Me.FRM_RestrictedArea.Name = "FRM_RestrictedArea"
		Me.FRM_RestrictedArea.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_RestrictedArea.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_RestrictedArea.Size = New System.Drawing.Size(204, 59)
		Me.FRM_RestrictedArea.TabIndex = 3
		Me.FRM_RestrictedArea.TabStop = False
		Me.FRM_RestrictedArea.Text = "C&dA"
		'
		'TXT_CdA
		'
		Me.TXT_CdA.AcceptsReturn = True
		Me.TXT_CdA.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_CdA.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_CdA.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_CdA.Location = New System.Drawing.Point(16, 25)
		Me.TXT_CdA.MaxLength = 0
		Me.TXT_CdA.Name = "TXT_CdA"
		Me.TXT_CdA.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_CdA.Size = New System.Drawing.Size(67, 21)
		Me.TXT_CdA.TabIndex = 0
		'
		'CMB_CdAUnits
		'
		Me.CMB_CdAUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_CdAUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_CdAUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_CdAUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_CdAUnits.Location = New System.Drawing.Point(91, 25)
		Me.CMB_CdAUnits.Name = "CMB_CdAUnits"
		Me.CMB_CdAUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_CdAUnits.Size = New System.Drawing.Size(96, 21)
		Me.CMB_CdAUnits.TabIndex = 1
		'
		'FRM_Icon
		'
		Me.FRM_Icon.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Icon.Controls.Add(Me.CHK_DefaultIconSize)
		Me.FRM_Icon.Controls.Add(Me.CMB_IconSize)
		Me.FRM_Icon.Controls.Add(Me.BTN_ChangeIcon)
		Me.FRM_Icon.Controls.Add(Me.LBL_IconSize)
		Me.FRM_Icon.Controls.Add(Me.IMG_Icon)
		Me.FRM_Icon.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Icon.Location = New System.Drawing.Point(14, 59)
		Me.FRM_Icon.Name = "FRM_Icon"
		Me.FRM_Icon.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_Icon.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_Icon.Size = New System.Drawing.Size(204, 100)
		Me.FRM_Icon.TabIndex = 1
		Me.FRM_Icon.TabStop = False
		Me.FRM_Icon.Text = "Workspace Icon"
		'
		'CHK_DefaultIconSize
		'
		Me.CHK_DefaultIconSize.BackColor = System.Drawing.SystemColors.Control
		Me.CHK_DefaultIconSize.Checked = True
		Me.CHK_DefaultIconSize.CheckState = System.Windows.Forms.CheckState.Checked
		Me.CHK_DefaultIconSize.Cursor = System.Windows.Forms.Cursors.Default
		Me.CHK_DefaultIconSize.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CHK_DefaultIconSize.Location = New System.Drawing.Point(16, 55)
		Me.CHK_DefaultIconSize.Name = "CHK_DefaultIconSize"
		Me.CHK_DefaultIconSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CHK_DefaultIconSize.Size = New System.Drawing.Size(180, 17)
		Me.CHK_DefaultIconSize.TabIndex = 1
		Me.CHK_DefaultIconSize.Text = "Use &Workspace Default for Size"
		Me.CHK_DefaultIconSize.UseVisualStyleBackColor = False
		'
		'CMB_IconSize
		'
		Me.CMB_IconSize.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_IconSize.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_IconSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_IconSize.Enabled = False
		Me.CMB_IconSize.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_IconSize.Location = New System.Drawing.Point(123, 72)
		Me.CMB_IconSize.Name = "CMB_IconSize"
		Me.CMB_IconSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_IconSize.Size = New System.Drawing.Size(73, 21)
		Me.CMB_IconSize.TabIndex = 3
		'
		'BTN_ChangeIcon
		'
		Me.BTN_ChangeIcon.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_ChangeIcon.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_ChangeIcon.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_ChangeIcon.Location = New System.Drawing.Point(73, 22)
		Me.BTN_ChangeIcon.Name = "BTN_ChangeIcon"
		Me.BTN_ChangeIcon.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_ChangeIcon.Size = New System.Drawing.Size(104, 21)
		Me.BTN_ChangeIcon.TabIndex = 0
		Me.BTN_ChangeIcon.Text = "Change &Icon..."
		Me.BTN_ChangeIcon.UseVisualStyleBackColor = False
		'
		'LBL_IconSize
		'
		Me.LBL_IconSize.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_IconSize.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_IconSize.Enabled = False
		Me.LBL_IconSize.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_IconSize.Location = New System.Drawing.Point(33, 75)
		Me.LBL_IconSize.Name = "LBL_IconSize"
		Me.LBL_IconSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_IconSize.Size = New System.Drawing.Size(97, 14)
		Me.LBL_IconSize.TabIndex = 2
		Me.LBL_IconSize.Text = "Custom Icon Si&ze:"
		'
		'IMG_Icon
		'
		Me.IMG_Icon.Cursor = System.Windows.Forms.Cursors.Default
		Me.IMG_Icon.Location = New System.Drawing.Point(16, 17)
		Me.IMG_Icon.Name = "IMG_Icon"
		Me.IMG_Icon.Size = New System.Drawing.Size(42, 32)
		Me.IMG_Icon.TabIndex = 89
		Me.IMG_Icon.TabStop = False
		'
		'FRM_Design
		'
		Me.FRM_Design.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Design.Controls.Add(Me.TXT_DesignFactorJct)
		Me.FRM_Design.Controls.Add(Me.LBL_DesignFactorJct)
		Me.FRM_Design.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Design.Location = New System.Drawing.Point(14, 8)
		Me.FRM_Design.Name = "FRM_Design"
		Me.FRM_Design.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_Design.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_Design.Size = New System.Drawing.Size(204, 45)
		Me.FRM_Design.TabIndex = 0
		Me.FRM_Design.TabStop = False
		Me.FRM_Design.Text = "Design Factor"
		'
		'TXT_DesignFactorJct
		'
		Me.TXT_DesignFactorJct.AcceptsReturn = True
		Me.TXT_DesignFactorJct.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_DesignFactorJct.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_DesignFactorJct.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_DesignFactorJct.Location = New System.Drawing.Point(157, 16)
		Me.TXT_DesignFactorJct.MaxLength = 0
		Me.TXT_DesignFactorJct.Name = "TXT_DesignFactorJct"
		Me.TXT_DesignFactorJct.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_DesignFactorJct.Size = New System.Drawing.Size(33, 21)
		Me.TXT_DesignFactorJct.TabIndex = 1
		Me.TXT_DesignFactorJct.Text = "1"
		'
		'LBL_DesignFactorJct
		'
		Me.LBL_DesignFactorJct.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_DesignFactorJct.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_DesignFactorJct.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_DesignFactorJct.Location = New System.Drawing.Point(16, 21)
		Me.LBL_DesignFactorJct.Name = "LBL_DesignFactorJct"
		Me.LBL_DesignFactorJct.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_DesignFactorJct.Size = New System.Drawing.Size(133, 17)
		Me.LBL_DesignFactorJct.TabIndex = 0
		Me.LBL_DesignFactorJct.Text = "Junction &Friction Loss:"
		'
		'FRM_Display
		'
		Me.FRM_Display.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Display.Controls.Add(Me.CHK_DisplayNumber)
		Me.FRM_Display.Controls.Add(Me.CHK_DisplayName)
		Me.FRM_Display.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Display.Location = New System.Drawing.Point(236, 8)
		Me.FRM_Display.Name = "FRM_Display"
		Me.FRM_Display.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_Display.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_Display.Size = New System.Drawing.Size(149, 72)
		Me.FRM_Display.TabIndex = 2
		Me.FRM_Display.TabStop = False
		Me.FRM_Display.Text = "Display on Workspace"
		'
		'CHK_DisplayNumber
		'
		Me.CHK_DisplayNumber.BackColor = System.Drawing.SystemColors.Control
		Me.CHK_DisplayNumber.Cursor = System.Windows.Forms.Cursors.Default
		Me.CHK_DisplayNumber.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CHK_DisplayNumber.Location = New System.Drawing.Point(16, 20)
		Me.CHK_DisplayNumber.Name = "CHK_DisplayNumber"
		Me.CHK_DisplayNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CHK_DisplayNumber.Size = New System.Drawing.Size(127, 19)
		Me.CHK_DisplayNumber.TabIndex = 0
		Me.CHK_DisplayNumber.Text = "Junction Numb&er"
		Me.CHK_DisplayNumber.UseVisualStyleBackColor = False
		'
		'CHK_DisplayName
		'
		Me.CHK_DisplayName.BackColor = System.Drawing.SystemColors.Control
		Me.CHK_DisplayName.Cursor = System.Windows.Forms.Cursors.Default
		Me.CHK_DisplayName.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CHK_DisplayName.Location = New System.Drawing.Point(16, 45)
		Me.CHK_DisplayName.Name = "CHK_DisplayName"
		Me.CHK_DisplayName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CHK_DisplayName.Size = New System.Drawing.Size(127, 19)
		Me.CHK_DisplayName.TabIndex = 1
		Me.CHK_DisplayName.Text = "J&unction Name"
		Me.CHK_DisplayName.UseVisualStyleBackColor = False
		'
		'TAB_DesignAlerts
		'
		Me.TAB_DesignAlerts.Controls.Add(Me._FRM_DesignAlerts)
		Me.TAB_DesignAlerts.Name = "TAB_DesignAlerts"
		Me.TAB_DesignAlerts.Size = New System.Drawing.Size(618, 463)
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
		Me._FRM_DesignAlerts.Size = New System.Drawing.Size(618, 463)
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
		Me.BTN_DAInvert.Location = New System.Drawing.Point(110, 167)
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
		Me.BTN_DAAll.Location = New System.Drawing.Point(28, 167)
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
		Me.BTN_DANone.Location = New System.Drawing.Point(69, 167)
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
		Me.BTN_DAManager.Image = My.Resources.DesignAlertBlack_16
		Me.BTN_DAManager.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.BTN_DAManager.Location = New System.Drawing.Point(326, 167)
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
		Me.LST_DesignAlerts.Size = New System.Drawing.Size(448, 132)
		Me.LST_DesignAlerts.TabIndex = 1
		'
		'TAB_Sizing
		'
		Me.TAB_Sizing.Controls.Add(Me._FRM_TabFolder_4)
		Me.TAB_Sizing.Name = "TAB_Sizing"
		Me.TAB_Sizing.Size = New System.Drawing.Size(618, 463)
		Me.TAB_Sizing.TabVisible = True
		Me.TAB_Sizing.Text = "Si&zing"
		'
		'_FRM_TabFolder_4
		'
		Me._FRM_TabFolder_4.BackColor = System.Drawing.SystemColors.Control
		Me._FRM_TabFolder_4.Controls.Add(Me.LST_CostsInfo)
		Me._FRM_TabFolder_4.Controls.Add(Me.BTN_SetJctCost)
		Me._FRM_TabFolder_4.Controls.Add(Me.FRM_Sizing)
		Me._FRM_TabFolder_4.Controls.Add(Me.LBL_CostDBDesc)
		Me._FRM_TabFolder_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._FRM_TabFolder_4.Dock = System.Windows.Forms.DockStyle.Fill
		Me._FRM_TabFolder_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._FRM_TabFolder_4.Location = New System.Drawing.Point(0, 0)
		Me._FRM_TabFolder_4.Name = "_FRM_TabFolder_4"
		Me._FRM_TabFolder_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FRM_TabFolder_4.Size = New System.Drawing.Size(618, 463)
		Me._FRM_TabFolder_4.TabIndex = 0
		Me._FRM_TabFolder_4.Text = "Frame1"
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
		'TAB_Notes
		'
		Me.TAB_Notes.Controls.Add(Me._FRM_TabFolder_5)
		Me.TAB_Notes.Name = "TAB_Notes"
		Me.TAB_Notes.Size = New System.Drawing.Size(618, 463)
		Me.TAB_Notes.TabVisible = True
		Me.TAB_Notes.Text = "No&tes"
		'
		'_FRM_TabFolder_5
		'
		Me._FRM_TabFolder_5.BackColor = System.Drawing.SystemColors.Control
		Me._FRM_TabFolder_5.Controls.Add(Me.TXT_Notes)
		Me._FRM_TabFolder_5.Controls.Add(Me.BTN_ClearText)
		Me._FRM_TabFolder_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._FRM_TabFolder_5.Dock = System.Windows.Forms.DockStyle.Fill
		Me._FRM_TabFolder_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me._FRM_TabFolder_5.Location = New System.Drawing.Point(0, 0)
		Me._FRM_TabFolder_5.Name = "_FRM_TabFolder_5"
		Me._FRM_TabFolder_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FRM_TabFolder_5.Size = New System.Drawing.Size(618, 463)
		Me._FRM_TabFolder_5.TabIndex = 0
		Me._FRM_TabFolder_5.Text = "Frame1"
		'
		'TXT_Notes
		'
		Me.TXT_Notes.AcceptsReturn = True
		Me.TXT_Notes.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.TXT_Notes.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_Notes.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_Notes.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_Notes.Location = New System.Drawing.Point(20, 28)
		Me.TXT_Notes.MaxLength = 0
		Me.TXT_Notes.Multiline = True
		Me.TXT_Notes.Name = "TXT_Notes"
		Me.TXT_Notes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_Notes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.TXT_Notes.Size = New System.Drawing.Size(580, 277)
		Me.TXT_Notes.TabIndex = 0
		'
		'BTN_ClearText
		'
		Me.BTN_ClearText.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_ClearText.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_ClearText.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_ClearText.Location = New System.Drawing.Point(253, 322)
		Me.BTN_ClearText.Name = "BTN_ClearText"
		Me.BTN_ClearText.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_ClearText.Size = New System.Drawing.Size(105, 21)
		Me.BTN_ClearText.TabIndex = 1
		Me.BTN_ClearText.Text = "Clear Te&xt"
		Me.BTN_ClearText.UseVisualStyleBackColor = False
		'
		'TAB_Status
		'
		Me.TAB_Status.Controls.Add(Me._FRM_TabFolder_6)
		Me.TAB_Status.Name = "TAB_Status"
		Me.TAB_Status.Size = New System.Drawing.Size(618, 463)
		Me.TAB_Status.TabVisible = True
		Me.TAB_Status.Text = "S&tatus"
		'
		'_FRM_TabFolder_6
		'
		Me._FRM_TabFolder_6.BackColor = System.Drawing.SystemColors.Control
		Me._FRM_TabFolder_6.Controls.Add(Me.LST_Undefined)
		Me._FRM_TabFolder_6.Controls.Add(Me.LBL_Undefined)
		Me._FRM_TabFolder_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._FRM_TabFolder_6.Dock = System.Windows.Forms.DockStyle.Fill
		Me._FRM_TabFolder_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me._FRM_TabFolder_6.Location = New System.Drawing.Point(0, 0)
		Me._FRM_TabFolder_6.Name = "_FRM_TabFolder_6"
		Me._FRM_TabFolder_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FRM_TabFolder_6.Size = New System.Drawing.Size(618, 463)
		Me._FRM_TabFolder_6.TabIndex = 0
		Me._FRM_TabFolder_6.Text = "Frame1"
		'
		'LST_Undefined
		'
		Me.LST_Undefined.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.LST_Undefined.BackColor = System.Drawing.SystemColors.Window
		Me.LST_Undefined.Cursor = System.Windows.Forms.Cursors.Default
		Me.LST_Undefined.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LST_Undefined.Location = New System.Drawing.Point(20, 37)
		Me.LST_Undefined.Name = "LST_Undefined"
		Me.LST_Undefined.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LST_Undefined.SelectedIndexLast = 0
		Me.LST_Undefined.Size = New System.Drawing.Size(580, 277)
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
		Me.LBL_CustomList.Location = New System.Drawing.Point(19, 62)
		Me.LBL_CustomList.Name = "LBL_CustomList"
		Me.LBL_CustomList.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_CustomList.Size = New System.Drawing.Size(75, 13)
		Me.LBL_CustomList.TabIndex = 9
		Me.LBL_CustomList.Text = "D&atabase List:"
		'
		'LBL_NeededPipes
		'
		Me.LBL_NeededPipes.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_NeededPipes.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LBL_NeededPipes.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_NeededPipes.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_NeededPipes.Location = New System.Drawing.Point(343, 6)
		Me.LBL_NeededPipes.Name = "LBL_NeededPipes"
		Me.LBL_NeededPipes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_NeededPipes.Size = New System.Drawing.Size(187, 45)
		Me.LBL_NeededPipes.TabIndex = 13
		Me.LBL_NeededPipes.Text = "At least one connecting pipe is needed."
		Me.LBL_NeededPipes.Visible = False
		'
		'FRM_PressureType
		'
		Me.FRM_PressureType.Location = New System.Drawing.Point(3, 1)
		Me.FRM_PressureType.Name = "FRM_PressureType"
		Me.FRM_PressureType.Size = New System.Drawing.Size(182, 49)
		Me.FRM_PressureType.TabIndex = 16
		Me.FRM_PressureType.TabStop = False
		Me.FRM_PressureType.Text = "Pressure Type"
		'
		'FRM_HeatType
		'
		Me.FRM_HeatType.Controls.Add(Me.OPT_HeatType_Enthalpy)
		Me.FRM_HeatType.Controls.Add(Me.OPT_HeatType_Temperature)
		Me.FRM_HeatType.Location = New System.Drawing.Point(3, 56)
		Me.FRM_HeatType.Name = "FRM_HeatType"
		Me.FRM_HeatType.Size = New System.Drawing.Size(182, 50)
		Me.FRM_HeatType.TabIndex = 17
		Me.FRM_HeatType.TabStop = False
		Me.FRM_HeatType.Text = "Heat Type"
		'
		'OPT_HeatType_Enthalpy
		'
		Me.OPT_HeatType_Enthalpy.AutoSize = True
		Me.OPT_HeatType_Enthalpy.Location = New System.Drawing.Point(107, 21)
		Me.OPT_HeatType_Enthalpy.Name = "OPT_HeatType_Enthalpy"
		Me.OPT_HeatType_Enthalpy.Size = New System.Drawing.Size(66, 17)
		Me.OPT_HeatType_Enthalpy.TabIndex = 1
		Me.OPT_HeatType_Enthalpy.TabStop = True
		Me.OPT_HeatType_Enthalpy.Text = "Enthalpy"
		Me.OPT_HeatType_Enthalpy.UseVisualStyleBackColor = True
		'
		'OPT_HeatType_Temperature
		'
		Me.OPT_HeatType_Temperature.AutoSize = True
		Me.OPT_HeatType_Temperature.Location = New System.Drawing.Point(13, 21)
		Me.OPT_HeatType_Temperature.Name = "OPT_HeatType_Temperature"
		Me.OPT_HeatType_Temperature.Size = New System.Drawing.Size(85, 17)
		Me.OPT_HeatType_Temperature.TabIndex = 0
		Me.OPT_HeatType_Temperature.TabStop = True
		Me.OPT_HeatType_Temperature.Text = "Temperature"
		Me.OPT_HeatType_Temperature.UseVisualStyleBackColor = True
		'
		'PNL_PressureModelTypes
		'
		Me.PNL_PressureModelTypes.Controls.Add(Me.FRM_PressureType)
		Me.PNL_PressureModelTypes.Controls.Add(Me.FRM_HeatType)
		Me.PNL_PressureModelTypes.Location = New System.Drawing.Point(652, 144)
		Me.PNL_PressureModelTypes.Name = "PNL_PressureModelTypes"
		Me.PNL_PressureModelTypes.Size = New System.Drawing.Size(189, 109)
		Me.PNL_PressureModelTypes.TabIndex = 18
		Me.PNL_PressureModelTypes.Visible = False
		'
		'PressureJctForm
		'
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.BTN_Cancel
		Me.ClientSize = New System.Drawing.Size(640, 614)
		Me.Controls.Add(Me.PNL_PressureModelTypes)
		Me.Controls.Add(Me.CMB_SameAs)
		Me.Controls.Add(Me.BTN_Jump)
		Me.Controls.Add(Me.CMB_Name)
		Me.Controls.Add(Me.BTN_OK)
		Me.Controls.Add(Me.BTN_Cancel)
		Me.Controls.Add(Me.BTN_Help)
		Me.Controls.Add(Me.TXT_JctNumber)
		Me.Controls.Add(Me.CMB_CustomList)
		Me.Controls.Add(Me.FRM_Elevation)
		Me.Controls.Add(Me.TAB_Specs)
		Me.Controls.Add(Me.LBL_ReadOnly)
		Me.Controls.Add(Me.LBL_JctNumber)
		Me.Controls.Add(Me.LBL_SameAs)
		Me.Controls.Add(Me.LBL_Name)
		Me.Controls.Add(Me.LBL_CustomList)
		Me.Controls.Add(Me.LBL_NeededPipes)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
		Me.ForeColor = System.Drawing.SystemColors.WindowText
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(99, 183)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "PressureJctForm"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Assigned Pressure Properties"
		Me.FRM_Elevation.ResumeLayout(False)
		Me.FRM_Elevation.PerformLayout()
		CType(Me.TAB_Specs, ComponentModel.ISupportInitialize).EndInit()
		Me.TAB_Specs.ResumeLayout(False)
		Me.TAB_PressureModel.ResumeLayout(False)
		Me._FRM_TabFolder_0.ResumeLayout(False)
		Me.FRM_Pressure.ResumeLayout(False)
		Me.FRM_Pressure.PerformLayout()
		Me.TAB_LossCoefficients.ResumeLayout(False)
		Me._FRM_TabFolder_1.ResumeLayout(False)
		CType(Me.GRD_PipeData, ComponentModel.ISupportInitialize).EndInit()
		Me.TAB_Transient.ResumeLayout(False)
		Me._FRM_TabFolder_2.ResumeLayout(False)
		Me.FRM_Periodic.ResumeLayout(False)
		Me.FRM_Periodic.PerformLayout()
		Me.FRM_ApplyTransient.ResumeLayout(False)
		Me.FRM_Event.ResumeLayout(False)
		CType(Me.TAB_Event, ComponentModel.ISupportInitialize).EndInit()
		Me.TAB_Event.ResumeLayout(False)
		Me.TAB_Event_FirstEvent.ResumeLayout(False)
		Me.FRM_EventTab_FirstEvent.ResumeLayout(False)
		Me.FRM_EventTab_FirstEvent.PerformLayout()
		Me.TAB_Event_SecondEvent.ResumeLayout(False)
		Me.FRM_EventTab_SecondEvent.ResumeLayout(False)
		Me.FRM_EventTab_SecondEvent.PerformLayout()
		Me.FRM_TransientData.ResumeLayout(False)
		CType(Me.TAB_TransientData, ComponentModel.ISupportInitialize).EndInit()
		Me.TAB_TransientData.ResumeLayout(False)
		Me.TAB_TransientData_FirstTransient.ResumeLayout(False)
		Me.FRM_TransientTab_FirstTransient.ResumeLayout(False)
		Me.mEditGrid.ResumeLayout(False)
		CType(Me.GRD_TransientData_FirstTransient, ComponentModel.ISupportInitialize).EndInit()
		Me.TAB_TransientData_SecondTransient.ResumeLayout(False)
		Me.FRM_TransientTab_SecondTransient.ResumeLayout(False)
		CType(Me.GRD_TransientData_SecondTransient, ComponentModel.ISupportInitialize).EndInit()
		Me.TAB_Optional.ResumeLayout(False)
		Me._FRM_TabFolder_3.ResumeLayout(False)
		Me.FRM_RestrictedArea.ResumeLayout(False)
		Me.FRM_RestrictedArea.PerformLayout()
		Me.FRM_Icon.ResumeLayout(False)
		CType(Me.IMG_Icon, ComponentModel.ISupportInitialize).EndInit()
		Me.FRM_Design.ResumeLayout(False)
		Me.FRM_Design.PerformLayout()
		Me.FRM_Display.ResumeLayout(False)
		Me.TAB_DesignAlerts.ResumeLayout(False)
		Me._FRM_DesignAlerts.ResumeLayout(False)
		Me.TAB_Sizing.ResumeLayout(False)
		Me._FRM_TabFolder_4.ResumeLayout(False)
		Me.FRM_Sizing.ResumeLayout(False)
		Me.TAB_Notes.ResumeLayout(False)
		Me._FRM_TabFolder_5.ResumeLayout(False)
		Me._FRM_TabFolder_5.PerformLayout()
		Me.TAB_Status.ResumeLayout(False)
		Me._FRM_TabFolder_6.ResumeLayout(False)
		Me.FRM_HeatType.ResumeLayout(False)
		Me.FRM_HeatType.PerformLayout()
		Me.PNL_PressureModelTypes.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region
End Class
