Partial Friend Class SolutionControlForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmData = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mAllData = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSolutionMethodData = New System.Windows.Forms.ToolStripMenuItem()
        Me.mToleranceData = New System.Windows.Forms.ToolStripMenuItem()
        Me.mRelaxationData = New System.Windows.Forms.ToolStripMenuItem()
        Me.mMaximumIterationData = New System.Windows.Forms.ToolStripMenuItem()
        Me.mTemperatureLimitData = New System.Windows.Forms.ToolStripMenuItem()
        Me.mAdvancedData = New System.Windows.Forms.ToolStripMenuItem()
        Me.mOtherData = New System.Windows.Forms.ToolStripMenuItem()
        Me.SSTab = New RENVEVIATabControl()
        Me.SSTab_SolutionMethod = New RENVEVIATabPage()
        Me._FRM_TabFolder_0 = New System.Windows.Forms.Panel()
        Me.OPT_SolutionMethod_LengthMarch = New System.Windows.Forms.RadioButton()
        Me.OPT_SolutionMethod_LengthMachLimits = New System.Windows.Forms.RadioButton()
        Me.OPT_SolutionMethod_MachMarch = New System.Windows.Forms.RadioButton()
        Me.OPT_SolutionMethod_MachLengthLimits = New System.Windows.Forms.RadioButton()
        Me.OPT_SolutionMethod_LumpedAdiabatic = New System.Windows.Forms.RadioButton()
        Me.OPT_SolutionMethod_LumpedIsothermal = New System.Windows.Forms.RadioButton()
        Me.LBL_IsothermalTemperature = New System.Windows.Forms.Label()
        Me.TXT_IsothermalTemperature = New System.Windows.Forms.TextBox()
        Me.CMB_IsothermalTemperatureUnits = New AFTComboBox()
        Me.CHK_AllowIsothermalPipeOverride = New System.Windows.Forms.CheckBox()
        Me.CHK_UseLumpedMethodFirst = New System.Windows.Forms.CheckBox()
        Me.FRM_Control = New System.Windows.Forms.GroupBox()
        Me.LBL_LengthSegments = New System.Windows.Forms.Label()
        Me.TXT_LengthSegments = New System.Windows.Forms.TextBox()
        Me.CMB_LengthUnits = New AFTComboBox()
        Me.LBL_MachIncrement = New System.Windows.Forms.Label()
        Me.TXT_MachIncrement = New System.Windows.Forms.TextBox()
        Me.OPT_IncrementType_Absolute = New System.Windows.Forms.RadioButton()
        Me.OPT_IncrementType_Percentage = New System.Windows.Forms.RadioButton()
        Me.LBL_SolutionExplanation = New System.Windows.Forms.Label()
        Me.SSTab_Tolerance = New RENVEVIATabPage()
        Me.FRM_Pressure = New System.Windows.Forms.GroupBox()
        Me.OPT_PressureToleranceType_Relative = New System.Windows.Forms.RadioButton()
        Me.OPT_PressureToleranceType_Absolute = New System.Windows.Forms.RadioButton()
        Me.OPT_PressureToleranceType_Either = New System.Windows.Forms.RadioButton()
        Me.OPT_PressureToleranceType_Both = New System.Windows.Forms.RadioButton()
        Me.LBL_Pressure_Tolerance_Relative = New System.Windows.Forms.Label()
        Me.TXT_Pressure_Tolerance_Relative = New System.Windows.Forms.TextBox()
        Me.LBL_Pressure_Tolerance_Absolute = New System.Windows.Forms.Label()
        Me.TXT_Pressure_Tolerance_Absolute = New System.Windows.Forms.TextBox()
        Me.CMB_Pressure_AbsToleranceUnits = New AFTComboBox()
        Me.FRM_Flowrate = New System.Windows.Forms.GroupBox()
        Me.OPT_FlowToleranceType_Relative = New System.Windows.Forms.RadioButton()
        Me.OPT_FlowToleranceType_Absolute = New System.Windows.Forms.RadioButton()
        Me.OPT_FlowToleranceType_Either = New System.Windows.Forms.RadioButton()
        Me.OPT_FlowToleranceType_Both = New System.Windows.Forms.RadioButton()
        Me.LBL_Flowrate_Tolerance_Relative = New System.Windows.Forms.Label()
        Me.TXT_Flowrate_Tolerance_Relative = New System.Windows.Forms.TextBox()
        Me.LBL_Flowrate_Tolerance_Absolute = New System.Windows.Forms.Label()
        Me.TXT_Flowrate_Tolerance_Absolute = New System.Windows.Forms.TextBox()
        Me.CMB_Flowrate_AbsToleranceUnits = New AFTComboBox()
        Me.FRM_EnthalpyTolerance = New System.Windows.Forms.GroupBox()
        Me.OPT_EnthalpyToleranceType_Relative = New System.Windows.Forms.RadioButton()
        Me.OPT_EnthalpyToleranceType_Absolute = New System.Windows.Forms.RadioButton()
        Me.OPT_EnthalpyToleranceType_Either = New System.Windows.Forms.RadioButton()
        Me.OPT_EnthalpyToleranceType_Both = New System.Windows.Forms.RadioButton()
        Me.LBL_Enthalpy_Tolerance_Relative = New System.Windows.Forms.Label()
        Me.TXT_Enthalpy_Tolerance_Relative = New System.Windows.Forms.TextBox()
        Me.LBL_Enthalpy_Tolerance_Absolute = New System.Windows.Forms.Label()
        Me.TXT_Enthalpy_Tolerance_Absolute = New System.Windows.Forms.TextBox()
        Me.CMB_Enthalpy_AbsToleranceUnits = New AFTComboBox()
        Me.FRM_ConcentrationTolerance = New System.Windows.Forms.GroupBox()
        Me.OPT_ConcentrationToleranceType_Relative = New System.Windows.Forms.RadioButton()
        Me.OPT_ConcentrationToleranceType_Absolute = New System.Windows.Forms.RadioButton()
        Me.OPT_ConcentrationToleranceType_Either = New System.Windows.Forms.RadioButton()
        Me.OPT_ConcentrationToleranceType_Both = New System.Windows.Forms.RadioButton()
        Me.LBL_Concentration_Tolerance_Relative = New System.Windows.Forms.Label()
        Me.TXT_Concentration_Tolerance_Relative = New System.Windows.Forms.TextBox()
        Me.LBL_Concentration_Tolerance_Absolute = New System.Windows.Forms.Label()
        Me.TXT_Concentration_Tolerance_Absolute = New System.Windows.Forms.TextBox()
        Me.CHK_UseExhaustivePressureTolerance = New System.Windows.Forms.CheckBox()
        Me.SSTab_General = New RENVEVIATabPage()
        Me.FRM_Relax = New System.Windows.Forms.GroupBox()
        Me.OPT_Relax_Automatic = New System.Windows.Forms.RadioButton()
        Me.OPT_Relax_Fixed = New System.Windows.Forms.RadioButton()
        Me.LBL_FlowRelaxation = New System.Windows.Forms.Label()
        Me.TXT_FlowRelaxation = New System.Windows.Forms.TextBox()
        Me.LBL_PressureRelaxation = New System.Windows.Forms.Label()
        Me.TXT_PressureRelaxation = New System.Windows.Forms.TextBox()
        Me.LBL_ResistanceRelaxation = New System.Windows.Forms.Label()
        Me.TXT_ResistanceRelaxation = New System.Windows.Forms.TextBox()
        Me.CHK_UseAutoRelax = New System.Windows.Forms.CheckBox()
        Me.TXT_MaxIterations = New System.Windows.Forms.TextBox()
        Me.TXT_LocalIterations = New System.Windows.Forms.TextBox()
        Me.TXT_LocalIterationTolerance = New System.Windows.Forms.TextBox()
        Me.CMB_LocalIteration = New AFTComboBox()
        Me.CMB_MatrixMethod = New AFTComboBox()
        Me.TXT_SolverNonprogress = New System.Windows.Forms.TextBox()
        Me.TXT_AutoDetect = New System.Windows.Forms.TextBox()
        Me.CHK_KeepHistory = New System.Windows.Forms.CheckBox()
        Me.FRM_GlobalTemperatureLimits = New System.Windows.Forms.GroupBox()
        Me.TXT_MinimumTemperatureLimit = New System.Windows.Forms.TextBox()
        Me.TXT_MaximumTemperatureLimit = New System.Windows.Forms.TextBox()
        Me.CMB_TemperatureLimitUnits = New AFTComboBox()
        Me.FRM_GlobalPressureLimits = New System.Windows.Forms.GroupBox()
        Me.TXT_MinimumPressureLimit = New System.Windows.Forms.TextBox()
        Me.TXT_MaximumPressureLimit = New System.Windows.Forms.TextBox()
        Me.CMB_PressureLimitUnits = New AFTComboBox()
        Me.SSTab_SpecialControls = New RENVEVIATabPage()
        Me.FRM_SlurryParams = New System.Windows.Forms.GroupBox()
        Me.FRM_HTSectioning = New System.Windows.Forms.GroupBox()
        Me.LBL_NumPipeThermSections = New System.Windows.Forms.Label()
        Me.TXT_NumPipeThermSections = New System.Windows.Forms.TextBox()
        Me.LBL_NumHEXThermSections = New System.Windows.Forms.Label()
        Me.TXT_NumHEXThermSections = New System.Windows.Forms.TextBox()
        Me.LBL_HEXLimitation = New System.Windows.Forms.Label()
        Me.FRM_Disable = New System.Windows.Forms.GroupBox()
        Me.CHK_NoFlowBalance = New System.Windows.Forms.CheckBox()
        Me.CHK_NoEnergyBalance = New System.Windows.Forms.CheckBox()
        Me.GRD_AdvancedParams = New CodeBase.RENVEVIAGrid()
        Me.LBL_Description = New System.Windows.Forms.Label()
        Me.BTN_AdvDefaults = New System.Windows.Forms.Button()
        Me.BTN_AdvSetAsDefault = New System.Windows.Forms.Button()
        Me.BTN_AdvUserDefault = New System.Windows.Forms.Button()
        Me.SSTab_OptimizationSpecific = New RENVEVIATabPage()
        Me.BTN_SameAsParent = New AFTButtonSplit()
        Me.BTN_AppDefaults = New System.Windows.Forms.Button()
        Me.BTN_SetAsDefault = New System.Windows.Forms.Button()
        Me.BTN_UserDefault = New System.Windows.Forms.Button()
        Me.LBL_ReadOnly = New System.Windows.Forms.Label()
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.BTN_Help = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        '
        'cmData
        '
        Me.cmData.Items.Add(Me.mAllData)
        Me.cmData.Items.Add(Me.mSolutionMethodData)
        Me.cmData.Items.Add(Me.mToleranceData)
        Me.cmData.Items.Add(Me.mRelaxationData)
        Me.cmData.Items.Add(Me.mMaximumIterationData)
        Me.cmData.Items.Add(Me.mTemperatureLimitData)
        Me.cmData.Items.Add(Me.mAdvancedData)
        Me.cmData.Items.Add(Me.mOtherData)
        Me.cmData.Name = "cmData"
        '
        'mAllData
        '
        Me.mAllData.Name = "mAllData"
        Me.mAllData.Text = "All Data"
        '
        'mSolutionMethodData
        '
        Me.mSolutionMethodData.Name = "mSolutionMethodData"
        Me.mSolutionMethodData.Text = "Solution Method"
        '
        'mToleranceData
        '
        Me.mToleranceData.Name = "mToleranceData"
        Me.mToleranceData.Text = "Tolerances"
        '
        'mRelaxationData
        '
        Me.mRelaxationData.Name = "mRelaxationData"
        Me.mRelaxationData.Text = "Relaxation"
        '
        'mMaximumIterationData
        '
        Me.mMaximumIterationData.Name = "mMaximumIterationData"
        Me.mMaximumIterationData.Text = "Maximum Iterations"
        '
        'mTemperatureLimitData
        '
        Me.mTemperatureLimitData.Name = "mTemperatureLimitData"
        Me.mTemperatureLimitData.Text = "Temperature Limits"
        '
        'mAdvancedData
        '
        Me.mAdvancedData.Name = "mAdvancedData"
        Me.mAdvancedData.Text = "Advanced Parameters"
        '
        'mOtherData
        '
        Me.mOtherData.Name = "mOtherData"
        Me.mOtherData.Text = "Other"
        '
        'SSTab
        '
        Me.SSTab.Controls.Add(Me.SSTab_SolutionMethod)
        Me.SSTab.Controls.Add(Me.SSTab_Tolerance)
        Me.SSTab.Controls.Add(Me.SSTab_General)
        Me.SSTab.Controls.Add(Me.SSTab_SpecialControls)
        Me.SSTab.Controls.Add(Me.SSTab_OptimizationSpecific)
        Me.SSTab.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.SSTab.Location = New System.Drawing.Point(0, 0)
        Me.SSTab.Name = "SSTab"
        Me.SSTab.Size = New System.Drawing.Size(640, 440)
        '
        'SSTab_SolutionMethod
        '
        Me.SSTab_SolutionMethod.Controls.Add(Me._FRM_TabFolder_0)
        Me.SSTab_SolutionMethod.Name = "SSTab_SolutionMethod"
        Me.SSTab_SolutionMethod.Text = "Solution Method"
        '
        '_FRM_TabFolder_0
        '
        Me._FRM_TabFolder_0.Controls.Add(Me.OPT_SolutionMethod_LengthMarch)
        Me._FRM_TabFolder_0.Controls.Add(Me.OPT_SolutionMethod_LengthMachLimits)
        Me._FRM_TabFolder_0.Controls.Add(Me.OPT_SolutionMethod_MachMarch)
        Me._FRM_TabFolder_0.Controls.Add(Me.OPT_SolutionMethod_MachLengthLimits)
        Me._FRM_TabFolder_0.Controls.Add(Me.OPT_SolutionMethod_LumpedAdiabatic)
        Me._FRM_TabFolder_0.Controls.Add(Me.OPT_SolutionMethod_LumpedIsothermal)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_IsothermalTemperature)
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_IsothermalTemperature)
        Me._FRM_TabFolder_0.Controls.Add(Me.CMB_IsothermalTemperatureUnits)
        Me._FRM_TabFolder_0.Controls.Add(Me.CHK_AllowIsothermalPipeOverride)
        Me._FRM_TabFolder_0.Controls.Add(Me.CHK_UseLumpedMethodFirst)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_Control)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_SolutionExplanation)
        Me._FRM_TabFolder_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_0.Name = "_FRM_TabFolder_0"
        Me._FRM_TabFolder_0.Size = New System.Drawing.Size(634, 24)
        '
        'OPT_SolutionMethod_LengthMarch
        '
        Me.OPT_SolutionMethod_LengthMarch.AutoSize = True
        Me.OPT_SolutionMethod_LengthMarch.Location = New System.Drawing.Point(8, 8)
        Me.OPT_SolutionMethod_LengthMarch.Name = "OPT_SolutionMethod_LengthMarch"
        Me.OPT_SolutionMethod_LengthMarch.Text = "Length March"
        '
        'OPT_SolutionMethod_LengthMachLimits
        '
        Me.OPT_SolutionMethod_LengthMachLimits.AutoSize = True
        Me.OPT_SolutionMethod_LengthMachLimits.Location = New System.Drawing.Point(8, 30)
        Me.OPT_SolutionMethod_LengthMachLimits.Name = "OPT_SolutionMethod_LengthMachLimits"
        Me.OPT_SolutionMethod_LengthMachLimits.Text = "Length March with Mach Limits"
        '
        'OPT_SolutionMethod_MachMarch
        '
        Me.OPT_SolutionMethod_MachMarch.AutoSize = True
        Me.OPT_SolutionMethod_MachMarch.Location = New System.Drawing.Point(8, 52)
        Me.OPT_SolutionMethod_MachMarch.Name = "OPT_SolutionMethod_MachMarch"
        Me.OPT_SolutionMethod_MachMarch.Text = "Mach Number March"
        '
        'OPT_SolutionMethod_MachLengthLimits
        '
        Me.OPT_SolutionMethod_MachLengthLimits.AutoSize = True
        Me.OPT_SolutionMethod_MachLengthLimits.Location = New System.Drawing.Point(8, 74)
        Me.OPT_SolutionMethod_MachLengthLimits.Name = "OPT_SolutionMethod_MachLengthLimits"
        Me.OPT_SolutionMethod_MachLengthLimits.Text = "Mach Number March with Length Limits"
        '
        'OPT_SolutionMethod_LumpedAdiabatic
        '
        Me.OPT_SolutionMethod_LumpedAdiabatic.AutoSize = True
        Me.OPT_SolutionMethod_LumpedAdiabatic.Location = New System.Drawing.Point(8, 96)
        Me.OPT_SolutionMethod_LumpedAdiabatic.Name = "OPT_SolutionMethod_LumpedAdiabatic"
        Me.OPT_SolutionMethod_LumpedAdiabatic.Text = "Lumped Adiabatic"
        '
        'OPT_SolutionMethod_LumpedIsothermal
        '
        Me.OPT_SolutionMethod_LumpedIsothermal.AutoSize = True
        Me.OPT_SolutionMethod_LumpedIsothermal.Location = New System.Drawing.Point(8, 118)
        Me.OPT_SolutionMethod_LumpedIsothermal.Name = "OPT_SolutionMethod_LumpedIsothermal"
        Me.OPT_SolutionMethod_LumpedIsothermal.Text = "Lumped Isothermal"
        '
        'LBL_IsothermalTemperature
        '
        Me.LBL_IsothermalTemperature.AutoSize = True
        Me.LBL_IsothermalTemperature.Location = New System.Drawing.Point(30, 144)
        Me.LBL_IsothermalTemperature.Name = "LBL_IsothermalTemperature"
        Me.LBL_IsothermalTemperature.Text = "Isothermal Temperature:"
        '
        'TXT_IsothermalTemperature
        '
        Me.TXT_IsothermalTemperature.Location = New System.Drawing.Point(190, 141)
        Me.TXT_IsothermalTemperature.Name = "TXT_IsothermalTemperature"
        Me.TXT_IsothermalTemperature.Size = New System.Drawing.Size(80, 20)
        '
        'CMB_IsothermalTemperatureUnits
        '
        Me.CMB_IsothermalTemperatureUnits.Location = New System.Drawing.Point(276, 141)
        Me.CMB_IsothermalTemperatureUnits.Name = "CMB_IsothermalTemperatureUnits"
        Me.CMB_IsothermalTemperatureUnits.Size = New System.Drawing.Size(80, 21)
        '
        'CHK_AllowIsothermalPipeOverride
        '
        Me.CHK_AllowIsothermalPipeOverride.AutoSize = True
        Me.CHK_AllowIsothermalPipeOverride.Location = New System.Drawing.Point(30, 166)
        Me.CHK_AllowIsothermalPipeOverride.Name = "CHK_AllowIsothermalPipeOverride"
        Me.CHK_AllowIsothermalPipeOverride.Text = "Allow isothermal pipe override"
        '
        'CHK_UseLumpedMethodFirst
        '
        Me.CHK_UseLumpedMethodFirst.AutoSize = True
        Me.CHK_UseLumpedMethodFirst.Location = New System.Drawing.Point(8, 190)
        Me.CHK_UseLumpedMethodFirst.Name = "CHK_UseLumpedMethodFirst"
        Me.CHK_UseLumpedMethodFirst.Text = "Use lumped method first"
        '
        'FRM_Control
        '
        Me.FRM_Control.Controls.Add(Me.LBL_LengthSegments)
        Me.FRM_Control.Controls.Add(Me.TXT_LengthSegments)
        Me.FRM_Control.Controls.Add(Me.CMB_LengthUnits)
        Me.FRM_Control.Controls.Add(Me.LBL_MachIncrement)
        Me.FRM_Control.Controls.Add(Me.TXT_MachIncrement)
        Me.FRM_Control.Controls.Add(Me.OPT_IncrementType_Absolute)
        Me.FRM_Control.Controls.Add(Me.OPT_IncrementType_Percentage)
        Me.FRM_Control.Location = New System.Drawing.Point(330, 8)
        Me.FRM_Control.Name = "FRM_Control"
        Me.FRM_Control.Size = New System.Drawing.Size(296, 130)
        Me.FRM_Control.Text = "Control"
        '
        'LBL_LengthSegments
        '
        Me.LBL_LengthSegments.AutoSize = True
        Me.LBL_LengthSegments.Location = New System.Drawing.Point(8, 22)
        Me.LBL_LengthSegments.Name = "LBL_LengthSegments"
        Me.LBL_LengthSegments.Text = "Length Segments:"
        '
        'TXT_LengthSegments
        '
        Me.TXT_LengthSegments.Location = New System.Drawing.Point(130, 19)
        Me.TXT_LengthSegments.Name = "TXT_LengthSegments"
        Me.TXT_LengthSegments.Size = New System.Drawing.Size(70, 20)
        '
        'CMB_LengthUnits
        '
        Me.CMB_LengthUnits.Location = New System.Drawing.Point(206, 19)
        Me.CMB_LengthUnits.Name = "CMB_LengthUnits"
        Me.CMB_LengthUnits.Size = New System.Drawing.Size(80, 21)
        '
        'LBL_MachIncrement
        '
        Me.LBL_MachIncrement.AutoSize = True
        Me.LBL_MachIncrement.Location = New System.Drawing.Point(8, 48)
        Me.LBL_MachIncrement.Name = "LBL_MachIncrement"
        Me.LBL_MachIncrement.Text = "Mach Increment:"
        '
        'TXT_MachIncrement
        '
        Me.TXT_MachIncrement.Location = New System.Drawing.Point(130, 45)
        Me.TXT_MachIncrement.Name = "TXT_MachIncrement"
        Me.TXT_MachIncrement.Size = New System.Drawing.Size(70, 20)
        '
        'OPT_IncrementType_Absolute
        '
        Me.OPT_IncrementType_Absolute.AutoSize = True
        Me.OPT_IncrementType_Absolute.Location = New System.Drawing.Point(8, 74)
        Me.OPT_IncrementType_Absolute.Name = "OPT_IncrementType_Absolute"
        Me.OPT_IncrementType_Absolute.Text = "Absolute"
        '
        'OPT_IncrementType_Percentage
        '
        Me.OPT_IncrementType_Percentage.AutoSize = True
        Me.OPT_IncrementType_Percentage.Location = New System.Drawing.Point(8, 96)
        Me.OPT_IncrementType_Percentage.Name = "OPT_IncrementType_Percentage"
        Me.OPT_IncrementType_Percentage.Text = "Percentage"
        '
        'LBL_SolutionExplanation
        '
        Me.LBL_SolutionExplanation.Location = New System.Drawing.Point(8, 216)
        Me.LBL_SolutionExplanation.Name = "LBL_SolutionExplanation"
        Me.LBL_SolutionExplanation.Size = New System.Drawing.Size(618, 190)
        Me.LBL_SolutionExplanation.Text = ""
        '
        'SSTab_Tolerance
        '
        Me.SSTab_Tolerance.Controls.Add(Me.FRM_Pressure)
        Me.SSTab_Tolerance.Controls.Add(Me.FRM_Flowrate)
        Me.SSTab_Tolerance.Controls.Add(Me.FRM_EnthalpyTolerance)
        Me.SSTab_Tolerance.Controls.Add(Me.FRM_ConcentrationTolerance)
        Me.SSTab_Tolerance.Controls.Add(Me.CHK_UseExhaustivePressureTolerance)
        Me.SSTab_Tolerance.Name = "SSTab_Tolerance"
        Me.SSTab_Tolerance.Text = "Tolerance"
        '
        'FRM_Pressure
        '
        Me.FRM_Pressure.Controls.Add(Me.OPT_PressureToleranceType_Relative)
        Me.FRM_Pressure.Controls.Add(Me.OPT_PressureToleranceType_Absolute)
        Me.FRM_Pressure.Controls.Add(Me.OPT_PressureToleranceType_Either)
        Me.FRM_Pressure.Controls.Add(Me.OPT_PressureToleranceType_Both)
        Me.FRM_Pressure.Controls.Add(Me.LBL_Pressure_Tolerance_Relative)
        Me.FRM_Pressure.Controls.Add(Me.TXT_Pressure_Tolerance_Relative)
        Me.FRM_Pressure.Controls.Add(Me.LBL_Pressure_Tolerance_Absolute)
        Me.FRM_Pressure.Controls.Add(Me.TXT_Pressure_Tolerance_Absolute)
        Me.FRM_Pressure.Controls.Add(Me.CMB_Pressure_AbsToleranceUnits)
        Me.FRM_Pressure.Location = New System.Drawing.Point(8, 8)
        Me.FRM_Pressure.Name = "FRM_Pressure"
        Me.FRM_Pressure.Size = New System.Drawing.Size(306, 120)
        Me.FRM_Pressure.Text = "Pressure Tolerance"
        '
        'OPT_PressureToleranceType_Relative
        '
        Me.OPT_PressureToleranceType_Relative.AutoSize = True
        Me.OPT_PressureToleranceType_Relative.Location = New System.Drawing.Point(8, 18)
        Me.OPT_PressureToleranceType_Relative.Name = "OPT_PressureToleranceType_Relative"
        Me.OPT_PressureToleranceType_Relative.Text = "Relative"
        '
        'OPT_PressureToleranceType_Absolute
        '
        Me.OPT_PressureToleranceType_Absolute.AutoSize = True
        Me.OPT_PressureToleranceType_Absolute.Location = New System.Drawing.Point(8, 40)
        Me.OPT_PressureToleranceType_Absolute.Name = "OPT_PressureToleranceType_Absolute"
        Me.OPT_PressureToleranceType_Absolute.Text = "Absolute"
        '
        'OPT_PressureToleranceType_Either
        '
        Me.OPT_PressureToleranceType_Either.AutoSize = True
        Me.OPT_PressureToleranceType_Either.Location = New System.Drawing.Point(8, 62)
        Me.OPT_PressureToleranceType_Either.Name = "OPT_PressureToleranceType_Either"
        Me.OPT_PressureToleranceType_Either.Text = "Either"
        '
        'OPT_PressureToleranceType_Both
        '
        Me.OPT_PressureToleranceType_Both.AutoSize = True
        Me.OPT_PressureToleranceType_Both.Location = New System.Drawing.Point(8, 84)
        Me.OPT_PressureToleranceType_Both.Name = "OPT_PressureToleranceType_Both"
        Me.OPT_PressureToleranceType_Both.Text = "Both"
        '
        'LBL_Pressure_Tolerance_Relative
        '
        Me.LBL_Pressure_Tolerance_Relative.AutoSize = True
        Me.LBL_Pressure_Tolerance_Relative.Location = New System.Drawing.Point(110, 20)
        Me.LBL_Pressure_Tolerance_Relative.Name = "LBL_Pressure_Tolerance_Relative"
        Me.LBL_Pressure_Tolerance_Relative.Text = "Relative:"
        '
        'TXT_Pressure_Tolerance_Relative
        '
        Me.TXT_Pressure_Tolerance_Relative.Location = New System.Drawing.Point(170, 17)
        Me.TXT_Pressure_Tolerance_Relative.Name = "TXT_Pressure_Tolerance_Relative"
        Me.TXT_Pressure_Tolerance_Relative.Size = New System.Drawing.Size(70, 20)
        '
        'LBL_Pressure_Tolerance_Absolute
        '
        Me.LBL_Pressure_Tolerance_Absolute.AutoSize = True
        Me.LBL_Pressure_Tolerance_Absolute.Location = New System.Drawing.Point(110, 46)
        Me.LBL_Pressure_Tolerance_Absolute.Name = "LBL_Pressure_Tolerance_Absolute"
        Me.LBL_Pressure_Tolerance_Absolute.Text = "Absolute:"
        '
        'TXT_Pressure_Tolerance_Absolute
        '
        Me.TXT_Pressure_Tolerance_Absolute.Location = New System.Drawing.Point(170, 43)
        Me.TXT_Pressure_Tolerance_Absolute.Name = "TXT_Pressure_Tolerance_Absolute"
        Me.TXT_Pressure_Tolerance_Absolute.Size = New System.Drawing.Size(70, 20)
        '
        'CMB_Pressure_AbsToleranceUnits
        '
        Me.CMB_Pressure_AbsToleranceUnits.Location = New System.Drawing.Point(244, 43)
        Me.CMB_Pressure_AbsToleranceUnits.Name = "CMB_Pressure_AbsToleranceUnits"
        Me.CMB_Pressure_AbsToleranceUnits.Size = New System.Drawing.Size(56, 21)
        '
        'FRM_Flowrate
        '
        Me.FRM_Flowrate.Controls.Add(Me.OPT_FlowToleranceType_Relative)
        Me.FRM_Flowrate.Controls.Add(Me.OPT_FlowToleranceType_Absolute)
        Me.FRM_Flowrate.Controls.Add(Me.OPT_FlowToleranceType_Either)
        Me.FRM_Flowrate.Controls.Add(Me.OPT_FlowToleranceType_Both)
        Me.FRM_Flowrate.Controls.Add(Me.LBL_Flowrate_Tolerance_Relative)
        Me.FRM_Flowrate.Controls.Add(Me.TXT_Flowrate_Tolerance_Relative)
        Me.FRM_Flowrate.Controls.Add(Me.LBL_Flowrate_Tolerance_Absolute)
        Me.FRM_Flowrate.Controls.Add(Me.TXT_Flowrate_Tolerance_Absolute)
        Me.FRM_Flowrate.Controls.Add(Me.CMB_Flowrate_AbsToleranceUnits)
        Me.FRM_Flowrate.Location = New System.Drawing.Point(320, 8)
        Me.FRM_Flowrate.Name = "FRM_Flowrate"
        Me.FRM_Flowrate.Size = New System.Drawing.Size(306, 120)
        Me.FRM_Flowrate.Text = "Flow Rate Tolerance"
        '
        'OPT_FlowToleranceType_Relative
        '
        Me.OPT_FlowToleranceType_Relative.AutoSize = True
        Me.OPT_FlowToleranceType_Relative.Location = New System.Drawing.Point(8, 18)
        Me.OPT_FlowToleranceType_Relative.Name = "OPT_FlowToleranceType_Relative"
        Me.OPT_FlowToleranceType_Relative.Text = "Relative"
        '
        'OPT_FlowToleranceType_Absolute
        '
        Me.OPT_FlowToleranceType_Absolute.AutoSize = True
        Me.OPT_FlowToleranceType_Absolute.Location = New System.Drawing.Point(8, 40)
        Me.OPT_FlowToleranceType_Absolute.Name = "OPT_FlowToleranceType_Absolute"
        Me.OPT_FlowToleranceType_Absolute.Text = "Absolute"
        '
        'OPT_FlowToleranceType_Either
        '
        Me.OPT_FlowToleranceType_Either.AutoSize = True
        Me.OPT_FlowToleranceType_Either.Location = New System.Drawing.Point(8, 62)
        Me.OPT_FlowToleranceType_Either.Name = "OPT_FlowToleranceType_Either"
        Me.OPT_FlowToleranceType_Either.Text = "Either"
        '
        'OPT_FlowToleranceType_Both
        '
        Me.OPT_FlowToleranceType_Both.AutoSize = True
        Me.OPT_FlowToleranceType_Both.Location = New System.Drawing.Point(8, 84)
        Me.OPT_FlowToleranceType_Both.Name = "OPT_FlowToleranceType_Both"
        Me.OPT_FlowToleranceType_Both.Text = "Both"
        '
        'LBL_Flowrate_Tolerance_Relative
        '
        Me.LBL_Flowrate_Tolerance_Relative.AutoSize = True
        Me.LBL_Flowrate_Tolerance_Relative.Location = New System.Drawing.Point(110, 20)
        Me.LBL_Flowrate_Tolerance_Relative.Name = "LBL_Flowrate_Tolerance_Relative"
        Me.LBL_Flowrate_Tolerance_Relative.Text = "Relative:"
        '
        'TXT_Flowrate_Tolerance_Relative
        '
        Me.TXT_Flowrate_Tolerance_Relative.Location = New System.Drawing.Point(170, 17)
        Me.TXT_Flowrate_Tolerance_Relative.Name = "TXT_Flowrate_Tolerance_Relative"
        Me.TXT_Flowrate_Tolerance_Relative.Size = New System.Drawing.Size(70, 20)
        '
        'LBL_Flowrate_Tolerance_Absolute
        '
        Me.LBL_Flowrate_Tolerance_Absolute.AutoSize = True
        Me.LBL_Flowrate_Tolerance_Absolute.Location = New System.Drawing.Point(110, 46)
        Me.LBL_Flowrate_Tolerance_Absolute.Name = "LBL_Flowrate_Tolerance_Absolute"
        Me.LBL_Flowrate_Tolerance_Absolute.Text = "Absolute:"
        '
        'TXT_Flowrate_Tolerance_Absolute
        '
        Me.TXT_Flowrate_Tolerance_Absolute.Location = New System.Drawing.Point(170, 43)
        Me.TXT_Flowrate_Tolerance_Absolute.Name = "TXT_Flowrate_Tolerance_Absolute"
        Me.TXT_Flowrate_Tolerance_Absolute.Size = New System.Drawing.Size(70, 20)
        '
        'CMB_Flowrate_AbsToleranceUnits
        '
        Me.CMB_Flowrate_AbsToleranceUnits.Location = New System.Drawing.Point(244, 43)
        Me.CMB_Flowrate_AbsToleranceUnits.Name = "CMB_Flowrate_AbsToleranceUnits"
        Me.CMB_Flowrate_AbsToleranceUnits.Size = New System.Drawing.Size(56, 21)
        '
        'FRM_EnthalpyTolerance
        '
        Me.FRM_EnthalpyTolerance.Controls.Add(Me.OPT_EnthalpyToleranceType_Relative)
        Me.FRM_EnthalpyTolerance.Controls.Add(Me.OPT_EnthalpyToleranceType_Absolute)
        Me.FRM_EnthalpyTolerance.Controls.Add(Me.OPT_EnthalpyToleranceType_Either)
        Me.FRM_EnthalpyTolerance.Controls.Add(Me.OPT_EnthalpyToleranceType_Both)
        Me.FRM_EnthalpyTolerance.Controls.Add(Me.LBL_Enthalpy_Tolerance_Relative)
        Me.FRM_EnthalpyTolerance.Controls.Add(Me.TXT_Enthalpy_Tolerance_Relative)
        Me.FRM_EnthalpyTolerance.Controls.Add(Me.LBL_Enthalpy_Tolerance_Absolute)
        Me.FRM_EnthalpyTolerance.Controls.Add(Me.TXT_Enthalpy_Tolerance_Absolute)
        Me.FRM_EnthalpyTolerance.Controls.Add(Me.CMB_Enthalpy_AbsToleranceUnits)
        Me.FRM_EnthalpyTolerance.Location = New System.Drawing.Point(8, 134)
        Me.FRM_EnthalpyTolerance.Name = "FRM_EnthalpyTolerance"
        Me.FRM_EnthalpyTolerance.Size = New System.Drawing.Size(306, 120)
        Me.FRM_EnthalpyTolerance.Text = "Enthalpy Tolerance"
        '
        'OPT_EnthalpyToleranceType_Relative
        '
        Me.OPT_EnthalpyToleranceType_Relative.AutoSize = True
        Me.OPT_EnthalpyToleranceType_Relative.Location = New System.Drawing.Point(8, 18)
        Me.OPT_EnthalpyToleranceType_Relative.Name = "OPT_EnthalpyToleranceType_Relative"
        Me.OPT_EnthalpyToleranceType_Relative.Text = "Relative"
        '
        'OPT_EnthalpyToleranceType_Absolute
        '
        Me.OPT_EnthalpyToleranceType_Absolute.AutoSize = True
        Me.OPT_EnthalpyToleranceType_Absolute.Location = New System.Drawing.Point(8, 40)
        Me.OPT_EnthalpyToleranceType_Absolute.Name = "OPT_EnthalpyToleranceType_Absolute"
        Me.OPT_EnthalpyToleranceType_Absolute.Text = "Absolute"
        '
        'OPT_EnthalpyToleranceType_Either
        '
        Me.OPT_EnthalpyToleranceType_Either.AutoSize = True
        Me.OPT_EnthalpyToleranceType_Either.Location = New System.Drawing.Point(8, 62)
        Me.OPT_EnthalpyToleranceType_Either.Name = "OPT_EnthalpyToleranceType_Either"
        Me.OPT_EnthalpyToleranceType_Either.Text = "Either"
        '
        'OPT_EnthalpyToleranceType_Both
        '
        Me.OPT_EnthalpyToleranceType_Both.AutoSize = True
        Me.OPT_EnthalpyToleranceType_Both.Location = New System.Drawing.Point(8, 84)
        Me.OPT_EnthalpyToleranceType_Both.Name = "OPT_EnthalpyToleranceType_Both"
        Me.OPT_EnthalpyToleranceType_Both.Text = "Both"
        '
        'LBL_Enthalpy_Tolerance_Relative
        '
        Me.LBL_Enthalpy_Tolerance_Relative.AutoSize = True
        Me.LBL_Enthalpy_Tolerance_Relative.Location = New System.Drawing.Point(110, 20)
        Me.LBL_Enthalpy_Tolerance_Relative.Name = "LBL_Enthalpy_Tolerance_Relative"
        Me.LBL_Enthalpy_Tolerance_Relative.Text = "Relative:"
        '
        'TXT_Enthalpy_Tolerance_Relative
        '
        Me.TXT_Enthalpy_Tolerance_Relative.Location = New System.Drawing.Point(170, 17)
        Me.TXT_Enthalpy_Tolerance_Relative.Name = "TXT_Enthalpy_Tolerance_Relative"
        Me.TXT_Enthalpy_Tolerance_Relative.Size = New System.Drawing.Size(70, 20)
        '
        'LBL_Enthalpy_Tolerance_Absolute
        '
        Me.LBL_Enthalpy_Tolerance_Absolute.AutoSize = True
        Me.LBL_Enthalpy_Tolerance_Absolute.Location = New System.Drawing.Point(110, 46)
        Me.LBL_Enthalpy_Tolerance_Absolute.Name = "LBL_Enthalpy_Tolerance_Absolute"
        Me.LBL_Enthalpy_Tolerance_Absolute.Text = "Absolute:"
        '
        'TXT_Enthalpy_Tolerance_Absolute
        '
        Me.TXT_Enthalpy_Tolerance_Absolute.Location = New System.Drawing.Point(170, 43)
        Me.TXT_Enthalpy_Tolerance_Absolute.Name = "TXT_Enthalpy_Tolerance_Absolute"
        Me.TXT_Enthalpy_Tolerance_Absolute.Size = New System.Drawing.Size(70, 20)
        '
        'CMB_Enthalpy_AbsToleranceUnits
        '
        Me.CMB_Enthalpy_AbsToleranceUnits.Location = New System.Drawing.Point(244, 43)
        Me.CMB_Enthalpy_AbsToleranceUnits.Name = "CMB_Enthalpy_AbsToleranceUnits"
        Me.CMB_Enthalpy_AbsToleranceUnits.Size = New System.Drawing.Size(56, 21)
        '
        'FRM_ConcentrationTolerance
        '
        Me.FRM_ConcentrationTolerance.Controls.Add(Me.OPT_ConcentrationToleranceType_Relative)
        Me.FRM_ConcentrationTolerance.Controls.Add(Me.OPT_ConcentrationToleranceType_Absolute)
        Me.FRM_ConcentrationTolerance.Controls.Add(Me.OPT_ConcentrationToleranceType_Either)
        Me.FRM_ConcentrationTolerance.Controls.Add(Me.OPT_ConcentrationToleranceType_Both)
        Me.FRM_ConcentrationTolerance.Controls.Add(Me.LBL_Concentration_Tolerance_Relative)
        Me.FRM_ConcentrationTolerance.Controls.Add(Me.TXT_Concentration_Tolerance_Relative)
        Me.FRM_ConcentrationTolerance.Controls.Add(Me.LBL_Concentration_Tolerance_Absolute)
        Me.FRM_ConcentrationTolerance.Controls.Add(Me.TXT_Concentration_Tolerance_Absolute)
        Me.FRM_ConcentrationTolerance.Location = New System.Drawing.Point(320, 134)
        Me.FRM_ConcentrationTolerance.Name = "FRM_ConcentrationTolerance"
        Me.FRM_ConcentrationTolerance.Size = New System.Drawing.Size(306, 120)
        Me.FRM_ConcentrationTolerance.Text = "Concentration Tolerance"
        '
        'OPT_ConcentrationToleranceType_Relative
        '
        Me.OPT_ConcentrationToleranceType_Relative.AutoSize = True
        Me.OPT_ConcentrationToleranceType_Relative.Location = New System.Drawing.Point(8, 18)
        Me.OPT_ConcentrationToleranceType_Relative.Name = "OPT_ConcentrationToleranceType_Relative"
        Me.OPT_ConcentrationToleranceType_Relative.Text = "Relative"
        '
        'OPT_ConcentrationToleranceType_Absolute
        '
        Me.OPT_ConcentrationToleranceType_Absolute.AutoSize = True
        Me.OPT_ConcentrationToleranceType_Absolute.Location = New System.Drawing.Point(8, 40)
        Me.OPT_ConcentrationToleranceType_Absolute.Name = "OPT_ConcentrationToleranceType_Absolute"
        Me.OPT_ConcentrationToleranceType_Absolute.Text = "Absolute"
        '
        'OPT_ConcentrationToleranceType_Either
        '
        Me.OPT_ConcentrationToleranceType_Either.AutoSize = True
        Me.OPT_ConcentrationToleranceType_Either.Location = New System.Drawing.Point(8, 62)
        Me.OPT_ConcentrationToleranceType_Either.Name = "OPT_ConcentrationToleranceType_Either"
        Me.OPT_ConcentrationToleranceType_Either.Text = "Either"
        '
        'OPT_ConcentrationToleranceType_Both
        '
        Me.OPT_ConcentrationToleranceType_Both.AutoSize = True
        Me.OPT_ConcentrationToleranceType_Both.Location = New System.Drawing.Point(8, 84)
        Me.OPT_ConcentrationToleranceType_Both.Name = "OPT_ConcentrationToleranceType_Both"
        Me.OPT_ConcentrationToleranceType_Both.Text = "Both"
        '
        'LBL_Concentration_Tolerance_Relative
        '
        Me.LBL_Concentration_Tolerance_Relative.AutoSize = True
        Me.LBL_Concentration_Tolerance_Relative.Location = New System.Drawing.Point(110, 20)
        Me.LBL_Concentration_Tolerance_Relative.Name = "LBL_Concentration_Tolerance_Relative"
        Me.LBL_Concentration_Tolerance_Relative.Text = "Relative:"
        '
        'TXT_Concentration_Tolerance_Relative
        '
        Me.TXT_Concentration_Tolerance_Relative.Location = New System.Drawing.Point(170, 17)
        Me.TXT_Concentration_Tolerance_Relative.Name = "TXT_Concentration_Tolerance_Relative"
        Me.TXT_Concentration_Tolerance_Relative.Size = New System.Drawing.Size(70, 20)
        '
        'LBL_Concentration_Tolerance_Absolute
        '
        Me.LBL_Concentration_Tolerance_Absolute.AutoSize = True
        Me.LBL_Concentration_Tolerance_Absolute.Location = New System.Drawing.Point(110, 46)
        Me.LBL_Concentration_Tolerance_Absolute.Name = "LBL_Concentration_Tolerance_Absolute"
        Me.LBL_Concentration_Tolerance_Absolute.Text = "Absolute:"
        '
        'TXT_Concentration_Tolerance_Absolute
        '
        Me.TXT_Concentration_Tolerance_Absolute.Location = New System.Drawing.Point(170, 43)
        Me.TXT_Concentration_Tolerance_Absolute.Name = "TXT_Concentration_Tolerance_Absolute"
        Me.TXT_Concentration_Tolerance_Absolute.Size = New System.Drawing.Size(70, 20)
        '
        'CHK_UseExhaustivePressureTolerance
        '
        Me.CHK_UseExhaustivePressureTolerance.AutoSize = True
        Me.CHK_UseExhaustivePressureTolerance.Location = New System.Drawing.Point(8, 262)
        Me.CHK_UseExhaustivePressureTolerance.Name = "CHK_UseExhaustivePressureTolerance"
        Me.CHK_UseExhaustivePressureTolerance.Text = "Use exhaustive pressure tolerance"
        '
        'SSTab_General
        '
        Me.SSTab_General.Controls.Add(Me.FRM_Relax)
        Me.SSTab_General.Controls.Add(Me.TXT_MaxIterations)
        Me.SSTab_General.Controls.Add(Me.TXT_LocalIterations)
        Me.SSTab_General.Controls.Add(Me.TXT_LocalIterationTolerance)
        Me.SSTab_General.Controls.Add(Me.CMB_LocalIteration)
        Me.SSTab_General.Controls.Add(Me.CMB_MatrixMethod)
        Me.SSTab_General.Controls.Add(Me.TXT_SolverNonprogress)
        Me.SSTab_General.Controls.Add(Me.TXT_AutoDetect)
        Me.SSTab_General.Controls.Add(Me.CHK_KeepHistory)
        Me.SSTab_General.Controls.Add(Me.FRM_GlobalTemperatureLimits)
        Me.SSTab_General.Controls.Add(Me.FRM_GlobalPressureLimits)
        Me.SSTab_General.Name = "SSTab_General"
        Me.SSTab_General.Text = "Iterations and Limits"
        '
        'FRM_Relax
        '
        Me.FRM_Relax.Controls.Add(Me.OPT_Relax_Automatic)
        Me.FRM_Relax.Controls.Add(Me.OPT_Relax_Fixed)
        Me.FRM_Relax.Controls.Add(Me.LBL_FlowRelaxation)
        Me.FRM_Relax.Controls.Add(Me.TXT_FlowRelaxation)
        Me.FRM_Relax.Controls.Add(Me.LBL_PressureRelaxation)
        Me.FRM_Relax.Controls.Add(Me.TXT_PressureRelaxation)
        Me.FRM_Relax.Controls.Add(Me.LBL_ResistanceRelaxation)
        Me.FRM_Relax.Controls.Add(Me.TXT_ResistanceRelaxation)
        Me.FRM_Relax.Controls.Add(Me.CHK_UseAutoRelax)
        Me.FRM_Relax.Location = New System.Drawing.Point(8, 8)
        Me.FRM_Relax.Name = "FRM_Relax"
        Me.FRM_Relax.Size = New System.Drawing.Size(306, 150)
        Me.FRM_Relax.Text = "Relaxation"
        '
        'OPT_Relax_Automatic
        '
        Me.OPT_Relax_Automatic.AutoSize = True
        Me.OPT_Relax_Automatic.Location = New System.Drawing.Point(8, 18)
        Me.OPT_Relax_Automatic.Name = "OPT_Relax_Automatic"
        Me.OPT_Relax_Automatic.Text = "Automatic"
        '
        'OPT_Relax_Fixed
        '
        Me.OPT_Relax_Fixed.AutoSize = True
        Me.OPT_Relax_Fixed.Location = New System.Drawing.Point(110, 18)
        Me.OPT_Relax_Fixed.Name = "OPT_Relax_Fixed"
        Me.OPT_Relax_Fixed.Text = "Fixed"
        '
        'LBL_FlowRelaxation
        '
        Me.LBL_FlowRelaxation.AutoSize = True
        Me.LBL_FlowRelaxation.Location = New System.Drawing.Point(8, 46)
        Me.LBL_FlowRelaxation.Name = "LBL_FlowRelaxation"
        Me.LBL_FlowRelaxation.Text = "Flow Relaxation:"
        '
        'TXT_FlowRelaxation
        '
        Me.TXT_FlowRelaxation.Location = New System.Drawing.Point(170, 43)
        Me.TXT_FlowRelaxation.Name = "TXT_FlowRelaxation"
        Me.TXT_FlowRelaxation.Size = New System.Drawing.Size(70, 20)
        '
        'LBL_PressureRelaxation
        '
        Me.LBL_PressureRelaxation.AutoSize = True
        Me.LBL_PressureRelaxation.Location = New System.Drawing.Point(8, 72)
        Me.LBL_PressureRelaxation.Name = "LBL_PressureRelaxation"
        Me.LBL_PressureRelaxation.Text = "Pressure Relaxation:"
        '
        'TXT_PressureRelaxation
        '
        Me.TXT_PressureRelaxation.Location = New System.Drawing.Point(170, 69)
        Me.TXT_PressureRelaxation.Name = "TXT_PressureRelaxation"
        Me.TXT_PressureRelaxation.Size = New System.Drawing.Size(70, 20)
        '
        'LBL_ResistanceRelaxation
        '
        Me.LBL_ResistanceRelaxation.AutoSize = True
        Me.LBL_ResistanceRelaxation.Location = New System.Drawing.Point(8, 98)
        Me.LBL_ResistanceRelaxation.Name = "LBL_ResistanceRelaxation"
        Me.LBL_ResistanceRelaxation.Text = "Resistance Relaxation:"
        '
        'TXT_ResistanceRelaxation
        '
        Me.TXT_ResistanceRelaxation.Location = New System.Drawing.Point(170, 95)
        Me.TXT_ResistanceRelaxation.Name = "TXT_ResistanceRelaxation"
        Me.TXT_ResistanceRelaxation.Size = New System.Drawing.Size(70, 20)
        '
        'CHK_UseAutoRelax
        '
        Me.CHK_UseAutoRelax.AutoSize = True
        Me.CHK_UseAutoRelax.Location = New System.Drawing.Point(8, 122)
        Me.CHK_UseAutoRelax.Name = "CHK_UseAutoRelax"
        Me.CHK_UseAutoRelax.Text = "Use automatic relaxation"
        '
        'TXT_MaxIterations
        '
        Me.TXT_MaxIterations.Location = New System.Drawing.Point(330, 16)
        Me.TXT_MaxIterations.Name = "TXT_MaxIterations"
        Me.TXT_MaxIterations.Size = New System.Drawing.Size(80, 20)
        Me.ToolTip1.SetToolTip(Me.TXT_MaxIterations, "Maximum Iterations")
        '
        'TXT_LocalIterations
        '
        Me.TXT_LocalIterations.Location = New System.Drawing.Point(330, 42)
        Me.TXT_LocalIterations.Name = "TXT_LocalIterations"
        Me.TXT_LocalIterations.Size = New System.Drawing.Size(80, 20)
        Me.ToolTip1.SetToolTip(Me.TXT_LocalIterations, "Local Iterations")
        '
        'TXT_LocalIterationTolerance
        '
        Me.TXT_LocalIterationTolerance.Location = New System.Drawing.Point(330, 68)
        Me.TXT_LocalIterationTolerance.Name = "TXT_LocalIterationTolerance"
        Me.TXT_LocalIterationTolerance.Size = New System.Drawing.Size(80, 20)
        Me.ToolTip1.SetToolTip(Me.TXT_LocalIterationTolerance, "Local Iteration Tolerance")
        '
        'CMB_LocalIteration
        '
        Me.CMB_LocalIteration.Location = New System.Drawing.Point(330, 94)
        Me.CMB_LocalIteration.Name = "CMB_LocalIteration"
        Me.CMB_LocalIteration.Size = New System.Drawing.Size(80, 21)
        Me.ToolTip1.SetToolTip(Me.CMB_LocalIteration, "Local Iteration Retries")
        '
        'CMB_MatrixMethod
        '
        Me.CMB_MatrixMethod.Location = New System.Drawing.Point(330, 120)
        Me.CMB_MatrixMethod.Name = "CMB_MatrixMethod"
        Me.CMB_MatrixMethod.Size = New System.Drawing.Size(200, 21)
        Me.ToolTip1.SetToolTip(Me.CMB_MatrixMethod, "Matrix Method")
        '
        'TXT_SolverNonprogress
        '
        Me.TXT_SolverNonprogress.Location = New System.Drawing.Point(330, 146)
        Me.TXT_SolverNonprogress.Name = "TXT_SolverNonprogress"
        Me.TXT_SolverNonprogress.Size = New System.Drawing.Size(80, 20)
        Me.ToolTip1.SetToolTip(Me.TXT_SolverNonprogress, "Solver Non-progress Iterations")
        '
        'TXT_AutoDetect
        '
        Me.TXT_AutoDetect.Location = New System.Drawing.Point(330, 172)
        Me.TXT_AutoDetect.Name = "TXT_AutoDetect"
        Me.TXT_AutoDetect.Size = New System.Drawing.Size(80, 20)
        Me.ToolTip1.SetToolTip(Me.TXT_AutoDetect, "Iteration AutoDetect")
        '
        'CHK_KeepHistory
        '
        Me.CHK_KeepHistory.AutoSize = True
        Me.CHK_KeepHistory.Location = New System.Drawing.Point(330, 198)
        Me.CHK_KeepHistory.Name = "CHK_KeepHistory"
        Me.CHK_KeepHistory.Text = "Keep iteration history"
        '
        'FRM_GlobalTemperatureLimits
        '
        Me.FRM_GlobalTemperatureLimits.Controls.Add(Me.TXT_MinimumTemperatureLimit)
        Me.FRM_GlobalTemperatureLimits.Controls.Add(Me.TXT_MaximumTemperatureLimit)
        Me.FRM_GlobalTemperatureLimits.Controls.Add(Me.CMB_TemperatureLimitUnits)
        Me.FRM_GlobalTemperatureLimits.Location = New System.Drawing.Point(8, 166)
        Me.FRM_GlobalTemperatureLimits.Name = "FRM_GlobalTemperatureLimits"
        Me.FRM_GlobalTemperatureLimits.Size = New System.Drawing.Size(306, 76)
        Me.FRM_GlobalTemperatureLimits.Text = "Temperature Limits"
        '
        'TXT_MinimumTemperatureLimit
        '
        Me.TXT_MinimumTemperatureLimit.Location = New System.Drawing.Point(8, 20)
        Me.TXT_MinimumTemperatureLimit.Name = "TXT_MinimumTemperatureLimit"
        Me.TXT_MinimumTemperatureLimit.Size = New System.Drawing.Size(80, 20)
        Me.ToolTip1.SetToolTip(Me.TXT_MinimumTemperatureLimit, "Minimum Temperature")
        '
        'TXT_MaximumTemperatureLimit
        '
        Me.TXT_MaximumTemperatureLimit.Location = New System.Drawing.Point(8, 46)
        Me.TXT_MaximumTemperatureLimit.Name = "TXT_MaximumTemperatureLimit"
        Me.TXT_MaximumTemperatureLimit.Size = New System.Drawing.Size(80, 20)
        Me.ToolTip1.SetToolTip(Me.TXT_MaximumTemperatureLimit, "Maximum Temperature")
        '
        'CMB_TemperatureLimitUnits
        '
        Me.CMB_TemperatureLimitUnits.Location = New System.Drawing.Point(94, 20)
        Me.CMB_TemperatureLimitUnits.Name = "CMB_TemperatureLimitUnits"
        Me.CMB_TemperatureLimitUnits.Size = New System.Drawing.Size(80, 21)
        '
        'FRM_GlobalPressureLimits
        '
        Me.FRM_GlobalPressureLimits.Controls.Add(Me.TXT_MinimumPressureLimit)
        Me.FRM_GlobalPressureLimits.Controls.Add(Me.TXT_MaximumPressureLimit)
        Me.FRM_GlobalPressureLimits.Controls.Add(Me.CMB_PressureLimitUnits)
        Me.FRM_GlobalPressureLimits.Location = New System.Drawing.Point(8, 248)
        Me.FRM_GlobalPressureLimits.Name = "FRM_GlobalPressureLimits"
        Me.FRM_GlobalPressureLimits.Size = New System.Drawing.Size(306, 76)
        Me.FRM_GlobalPressureLimits.Text = "Pressure Limits"
        '
        'TXT_MinimumPressureLimit
        '
        Me.TXT_MinimumPressureLimit.Location = New System.Drawing.Point(8, 20)
        Me.TXT_MinimumPressureLimit.Name = "TXT_MinimumPressureLimit"
        Me.TXT_MinimumPressureLimit.Size = New System.Drawing.Size(80, 20)
        Me.ToolTip1.SetToolTip(Me.TXT_MinimumPressureLimit, "Minimum Pressure")
        '
        'TXT_MaximumPressureLimit
        '
        Me.TXT_MaximumPressureLimit.Location = New System.Drawing.Point(8, 46)
        Me.TXT_MaximumPressureLimit.Name = "TXT_MaximumPressureLimit"
        Me.TXT_MaximumPressureLimit.Size = New System.Drawing.Size(80, 20)
        Me.ToolTip1.SetToolTip(Me.TXT_MaximumPressureLimit, "Maximum Pressure")
        '
        'CMB_PressureLimitUnits
        '
        Me.CMB_PressureLimitUnits.Location = New System.Drawing.Point(94, 20)
        Me.CMB_PressureLimitUnits.Name = "CMB_PressureLimitUnits"
        Me.CMB_PressureLimitUnits.Size = New System.Drawing.Size(80, 21)
        '
        'SSTab_SpecialControls
        '
        Me.SSTab_SpecialControls.Controls.Add(Me.FRM_SlurryParams)
        Me.SSTab_SpecialControls.Controls.Add(Me.FRM_HTSectioning)
        Me.SSTab_SpecialControls.Controls.Add(Me.FRM_Disable)
        Me.SSTab_SpecialControls.Controls.Add(Me.GRD_AdvancedParams)
        Me.SSTab_SpecialControls.Controls.Add(Me.LBL_Description)
        Me.SSTab_SpecialControls.Controls.Add(Me.BTN_AdvDefaults)
        Me.SSTab_SpecialControls.Controls.Add(Me.BTN_AdvSetAsDefault)
        Me.SSTab_SpecialControls.Controls.Add(Me.BTN_AdvUserDefault)
        Me.SSTab_SpecialControls.Name = "SSTab_SpecialControls"
        Me.SSTab_SpecialControls.Text = "Special Controls"
        '
        'FRM_SlurryParams
        '
        Me.FRM_SlurryParams.Location = New System.Drawing.Point(8, 8)
        Me.FRM_SlurryParams.Name = "FRM_SlurryParams"
        Me.FRM_SlurryParams.Size = New System.Drawing.Size(306, 90)
        Me.FRM_SlurryParams.Text = "Slurry"
        '
        'FRM_HTSectioning
        '
        Me.FRM_HTSectioning.Controls.Add(Me.LBL_NumPipeThermSections)
        Me.FRM_HTSectioning.Controls.Add(Me.TXT_NumPipeThermSections)
        Me.FRM_HTSectioning.Controls.Add(Me.LBL_NumHEXThermSections)
        Me.FRM_HTSectioning.Controls.Add(Me.TXT_NumHEXThermSections)
        Me.FRM_HTSectioning.Controls.Add(Me.LBL_HEXLimitation)
        Me.FRM_HTSectioning.Location = New System.Drawing.Point(8, 104)
        Me.FRM_HTSectioning.Name = "FRM_HTSectioning"
        Me.FRM_HTSectioning.Size = New System.Drawing.Size(306, 90)
        Me.FRM_HTSectioning.Text = "Heat Transfer Sectioning"
        '
        'LBL_NumPipeThermSections
        '
        Me.LBL_NumPipeThermSections.AutoSize = True
        Me.LBL_NumPipeThermSections.Location = New System.Drawing.Point(8, 22)
        Me.LBL_NumPipeThermSections.Name = "LBL_NumPipeThermSections"
        Me.LBL_NumPipeThermSections.Text = "Pipe Sections:"
        '
        'TXT_NumPipeThermSections
        '
        Me.TXT_NumPipeThermSections.Location = New System.Drawing.Point(150, 19)
        Me.TXT_NumPipeThermSections.Name = "TXT_NumPipeThermSections"
        Me.TXT_NumPipeThermSections.Size = New System.Drawing.Size(70, 20)
        '
        'LBL_NumHEXThermSections
        '
        Me.LBL_NumHEXThermSections.AutoSize = True
        Me.LBL_NumHEXThermSections.Location = New System.Drawing.Point(8, 48)
        Me.LBL_NumHEXThermSections.Name = "LBL_NumHEXThermSections"
        Me.LBL_NumHEXThermSections.Text = "Heat Exchanger Sections:"
        '
        'TXT_NumHEXThermSections
        '
        Me.TXT_NumHEXThermSections.Location = New System.Drawing.Point(150, 45)
        Me.TXT_NumHEXThermSections.Name = "TXT_NumHEXThermSections"
        Me.TXT_NumHEXThermSections.Size = New System.Drawing.Size(70, 20)
        '
        'LBL_HEXLimitation
        '
        Me.LBL_HEXLimitation.Location = New System.Drawing.Point(8, 70)
        Me.LBL_HEXLimitation.Name = "LBL_HEXLimitation"
        Me.LBL_HEXLimitation.Size = New System.Drawing.Size(290, 16)
        Me.LBL_HEXLimitation.Text = ""
        '
        'FRM_Disable
        '
        Me.FRM_Disable.Controls.Add(Me.CHK_NoFlowBalance)
        Me.FRM_Disable.Controls.Add(Me.CHK_NoEnergyBalance)
        Me.FRM_Disable.Location = New System.Drawing.Point(320, 8)
        Me.FRM_Disable.Name = "FRM_Disable"
        Me.FRM_Disable.Size = New System.Drawing.Size(306, 70)
        Me.FRM_Disable.Text = "Disable"
        '
        'CHK_NoFlowBalance
        '
        Me.CHK_NoFlowBalance.AutoSize = True
        Me.CHK_NoFlowBalance.Location = New System.Drawing.Point(8, 20)
        Me.CHK_NoFlowBalance.Name = "CHK_NoFlowBalance"
        Me.CHK_NoFlowBalance.Text = "No flow balance"
        '
        'CHK_NoEnergyBalance
        '
        Me.CHK_NoEnergyBalance.AutoSize = True
        Me.CHK_NoEnergyBalance.Location = New System.Drawing.Point(8, 42)
        Me.CHK_NoEnergyBalance.Name = "CHK_NoEnergyBalance"
        Me.CHK_NoEnergyBalance.Text = "No energy balance"
        '
        'GRD_AdvancedParams
        '
        Me.GRD_AdvancedParams.Location = New System.Drawing.Point(8, 200)
        Me.GRD_AdvancedParams.Name = "GRD_AdvancedParams"
        Me.GRD_AdvancedParams.Size = New System.Drawing.Size(618, 150)
        '
        'LBL_Description
        '
        Me.LBL_Description.Location = New System.Drawing.Point(8, 354)
        Me.LBL_Description.Name = "LBL_Description"
        Me.LBL_Description.Size = New System.Drawing.Size(618, 30)
        Me.LBL_Description.Text = "Description:"
        '
        'BTN_AdvDefaults
        '
        Me.BTN_AdvDefaults.Location = New System.Drawing.Point(8, 386)
        Me.BTN_AdvDefaults.Name = "BTN_AdvDefaults"
        Me.BTN_AdvDefaults.Size = New System.Drawing.Size(110, 24)
        Me.BTN_AdvDefaults.Text = "&Defaults"
        '
        'BTN_AdvSetAsDefault
        '
        Me.BTN_AdvSetAsDefault.Location = New System.Drawing.Point(122, 386)
        Me.BTN_AdvSetAsDefault.Name = "BTN_AdvSetAsDefault"
        Me.BTN_AdvSetAsDefault.Size = New System.Drawing.Size(110, 24)
        Me.BTN_AdvSetAsDefault.Text = "Set as Default"
        '
        'BTN_AdvUserDefault
        '
        Me.BTN_AdvUserDefault.Location = New System.Drawing.Point(236, 386)
        Me.BTN_AdvUserDefault.Name = "BTN_AdvUserDefault"
        Me.BTN_AdvUserDefault.Size = New System.Drawing.Size(110, 24)
        Me.BTN_AdvUserDefault.Text = "User Default"
        '
        'SSTab_OptimizationSpecific
        '
        Me.SSTab_OptimizationSpecific.Name = "SSTab_OptimizationSpecific"
        Me.SSTab_OptimizationSpecific.Text = "Optimization"
        '
        'BTN_SameAsParent
        '
        Me.BTN_SameAsParent.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.BTN_SameAsParent.Location = New System.Drawing.Point(8, 448)
        Me.BTN_SameAsParent.Name = "BTN_SameAsParent"
        Me.BTN_SameAsParent.Size = New System.Drawing.Size(110, 24)
        Me.BTN_SameAsParent.Text = "Same As Parent"
        '
        'BTN_AppDefaults
        '
        Me.BTN_AppDefaults.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.BTN_AppDefaults.Location = New System.Drawing.Point(122, 448)
        Me.BTN_AppDefaults.Name = "BTN_AppDefaults"
        Me.BTN_AppDefaults.Size = New System.Drawing.Size(80, 24)
        Me.BTN_AppDefaults.Text = "Defaults"
        '
        'BTN_SetAsDefault
        '
        Me.BTN_SetAsDefault.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.BTN_SetAsDefault.Location = New System.Drawing.Point(206, 448)
        Me.BTN_SetAsDefault.Name = "BTN_SetAsDefault"
        Me.BTN_SetAsDefault.Size = New System.Drawing.Size(100, 24)
        Me.BTN_SetAsDefault.Text = "Set as Default"
        '
        'BTN_UserDefault
        '
        Me.BTN_UserDefault.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.BTN_UserDefault.Location = New System.Drawing.Point(310, 448)
        Me.BTN_UserDefault.Name = "BTN_UserDefault"
        Me.BTN_UserDefault.Size = New System.Drawing.Size(90, 24)
        Me.BTN_UserDefault.Text = "User Default"
        '
        'LBL_ReadOnly
        '
        Me.LBL_ReadOnly.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.LBL_ReadOnly.AutoSize = True
        Me.LBL_ReadOnly.Location = New System.Drawing.Point(404, 452)
        Me.LBL_ReadOnly.Name = "LBL_ReadOnly"
        Me.LBL_ReadOnly.Text = "Read Only"
        Me.LBL_ReadOnly.ForeColor = System.Drawing.Color.Red
        Me.LBL_ReadOnly.Visible = False
        '
        'BTN_OK
        '
        Me.BTN_OK.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.BTN_OK.Location = New System.Drawing.Point(460, 448)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.Size = New System.Drawing.Size(56, 24)
        Me.BTN_OK.Text = "OK"
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.BTN_Cancel.Location = New System.Drawing.Point(520, 448)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.Size = New System.Drawing.Size(56, 24)
        Me.BTN_Cancel.Text = "Cancel"
        '
        'BTN_Help
        '
        Me.BTN_Help.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.BTN_Help.Location = New System.Drawing.Point(580, 448)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.Size = New System.Drawing.Size(56, 24)
        Me.BTN_Help.Text = "&Help"
        '
        'SolutionControlForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 480)
        Me.Controls.Add(Me.SSTab)
        Me.Controls.Add(Me.BTN_SameAsParent)
        Me.Controls.Add(Me.BTN_AppDefaults)
        Me.Controls.Add(Me.BTN_SetAsDefault)
        Me.Controls.Add(Me.BTN_UserDefault)
        Me.Controls.Add(Me.LBL_ReadOnly)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_Help)
        Me.Name = "SolutionControlForm"
        Me.Text = "Solution Control"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.ShowInTaskbar = False
        Me.AcceptButton = Me.BTN_OK
        Me.CancelButton = Me.BTN_Cancel
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
