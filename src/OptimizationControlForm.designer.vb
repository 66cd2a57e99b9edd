<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OptimizationControlForm
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
        Me.ForeColor = System.Drawing.SystemColors.WindowText
    End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents OPT_EnergyCostSource_ThisInformation As System.Windows.Forms.RadioButton
    Public WithEvents OPT_EnergyCostSource_CostDatabases As System.Windows.Forms.RadioButton
    Public WithEvents CMB_EnergyMonetaryUnit As CodeBase.AFTComboBox
    Public WithEvents CMB_EnergyCostPerUnits As CodeBase.AFTComboBox
    Public WithEvents TXT_EnergyCost As System.Windows.Forms.TextBox
    Public WithEvents LBL_EnergyExplanation As System.Windows.Forms.Label
    Public WithEvents LBL_EnergyPer As System.Windows.Forms.Label
    Public WithEvents LBL_EnergyCost As System.Windows.Forms.Label
    Public WithEvents FRM_EnergyCost As System.Windows.Forms.GroupBox
    Public WithEvents TXT_MaxInitialCost As System.Windows.Forms.TextBox
    Public WithEvents CMB_RatePerPeriod As CodeBase.AFTComboBox
    Public WithEvents TXT_InflationRate As System.Windows.Forms.TextBox
    Public WithEvents TXT_InterestRate As System.Windows.Forms.TextBox
    Public WithEvents CMB_SystemLifeUnits As CodeBase.AFTComboBox
    Public WithEvents TXT_Life As System.Windows.Forms.TextBox
    Public WithEvents LBL_Percent_Inflation As System.Windows.Forms.Label
    Public WithEvents LBL_Percent_Interest As System.Windows.Forms.Label
    Public WithEvents LBL_MaxInitialCost As System.Windows.Forms.Label
    Public WithEvents LBL_RatePer As System.Windows.Forms.Label
    Public WithEvents LBL_InflationRate As System.Windows.Forms.Label
    Public WithEvents LBL_InterestRate As System.Windows.Forms.Label
    Public WithEvents LBL_Life As System.Windows.Forms.Label
    Public WithEvents FRM_SystemLife As System.Windows.Forms.GroupBox
    Public WithEvents CHK_AlwaysWarn As System.Windows.Forms.CheckBox
    Public WithEvents BTN_RecallDefault As System.Windows.Forms.Button
    Public WithEvents BTN_SaveAsDefaults As System.Windows.Forms.Button
    Public WithEvents OPT_Strategy_GeneticAlgorithm As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Strategy_GradientBased As System.Windows.Forms.RadioButton
    Public WithEvents BTN_Advanced As System.Windows.Forms.Button
    Public WithEvents BTN_Default As System.Windows.Forms.Button
    Public WithEvents CMB_OptimizationMethod As CodeBase.AFTComboBox
    Public WithEvents LBL_OptimizationMethod As System.Windows.Forms.Label
    Public WithEvents FRM_Parameters As System.Windows.Forms.GroupBox
    Public WithEvents OPT_Optimize_DoNotOptimize As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Optimize_Discrete As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Optimize_CalculateCosts As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Optimize_Continuous As System.Windows.Forms.RadioButton
    Public WithEvents FRM_Optimize As System.Windows.Forms.GroupBox
    Public WithEvents CHK_DependentDesignCase As System.Windows.Forms.CheckBox
    Public WithEvents LST_ObjectivesExclusive As CodeBase.AFTListBox
    Public WithEvents OPT_Objective_Maximize As System.Windows.Forms.RadioButton
    Public WithEvents OPT_Objective_Minimize As System.Windows.Forms.RadioButton
    Public WithEvents LST_Objectives As CodeBase.AFTCheckedListBox
    Public WithEvents CMB_ObjectiveType As CodeBase.AFTComboBox
    Public WithEvents FRM_Objective As System.Windows.Forms.GroupBox
    Public WithEvents BTN_OK As System.Windows.Forms.Button
    Public WithEvents BTN_Cancel As System.Windows.Forms.Button
    Public WithEvents BTN_Help As System.Windows.Forms.Button
    Public WithEvents LBL_ReadOnly As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.FRM_EnergyCost = New System.Windows.Forms.GroupBox()
        Me.OPT_EnergyCostSource_ThisInformation = New System.Windows.Forms.RadioButton()
        Me.OPT_EnergyCostSource_CostDatabases = New System.Windows.Forms.RadioButton()
        Me.TXT_EnergyCost = New System.Windows.Forms.TextBox()
        Me.LBL_EnergyExplanation = New System.Windows.Forms.Label()
        Me.LBL_EnergyPer = New System.Windows.Forms.Label()
        Me.LBL_EnergyCost = New System.Windows.Forms.Label()
        Me.FRM_SystemLife = New System.Windows.Forms.GroupBox()
        Me.TXT_MaxInitialCost = New System.Windows.Forms.TextBox()
        Me.TXT_InflationRate = New System.Windows.Forms.TextBox()
        Me.TXT_InterestRate = New System.Windows.Forms.TextBox()
        Me.TXT_Life = New System.Windows.Forms.TextBox()
        Me.LBL_Percent_Inflation = New System.Windows.Forms.Label()
        Me.LBL_Percent_Interest = New System.Windows.Forms.Label()
        Me.LBL_MaxInitialCost = New System.Windows.Forms.Label()
        Me.LBL_RatePer = New System.Windows.Forms.Label()
        Me.LBL_InflationRate = New System.Windows.Forms.Label()
        Me.LBL_InterestRate = New System.Windows.Forms.Label()
        Me.LBL_Life = New System.Windows.Forms.Label()
        Me.CHK_AlwaysWarn = New System.Windows.Forms.CheckBox()
        Me.FRM_Parameters = New System.Windows.Forms.GroupBox()
        Me.BTN_RecallDefault = New System.Windows.Forms.Button()
        Me.BTN_SaveAsDefaults = New System.Windows.Forms.Button()
        Me.OPT_Strategy_GeneticAlgorithm = New System.Windows.Forms.RadioButton()
        Me.OPT_Strategy_GradientBased = New System.Windows.Forms.RadioButton()
        Me.BTN_Advanced = New System.Windows.Forms.Button()
        Me.BTN_Default = New System.Windows.Forms.Button()
        Me.LBL_OptimizationMethod = New System.Windows.Forms.Label()
        Me.FRM_Optimize = New System.Windows.Forms.GroupBox()
        Me.OPT_Optimize_DoNotOptimize = New System.Windows.Forms.RadioButton()
        Me.OPT_Optimize_Discrete = New System.Windows.Forms.RadioButton()
        Me.OPT_Optimize_CalculateCosts = New System.Windows.Forms.RadioButton()
        Me.OPT_Optimize_Continuous = New System.Windows.Forms.RadioButton()
        Me.CHK_DependentDesignCase = New System.Windows.Forms.CheckBox()
        Me.FRM_Objective = New System.Windows.Forms.GroupBox()
        Me.OPT_Objective_Maximize = New System.Windows.Forms.RadioButton()
        Me.OPT_Objective_Minimize = New System.Windows.Forms.RadioButton()
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.BTN_Help = New System.Windows.Forms.Button()
        Me.LBL_ReadOnly = New System.Windows.Forms.Label()
        Me.cmSameAsParent = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mOptimizationType = New System.Windows.Forms.ToolStripMenuItem()
        Me.mMethodsAndLimits = New System.Windows.Forms.ToolStripMenuItem()
        Me.mObjectiveData = New System.Windows.Forms.ToolStripMenuItem()
        Me.mEnergyCosts = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mSystemLife = New System.Windows.Forms.ToolStripMenuItem()
        Me.mInterestInflationRate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mMaximumInitialCost = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mAllData = New System.Windows.Forms.ToolStripMenuItem()
        Me.BTN_SameAsParent = New CodeBase.AFTButtonSplit()
        Me.CMB_EnergyMonetaryUnit = New CodeBase.AFTComboBox()
        Me.CMB_EnergyCostPerUnits = New CodeBase.AFTComboBox()
        Me.CMB_MaxInitialCostUnits = New CodeBase.AFTComboBox()
        Me.CMB_RatePerPeriod = New CodeBase.AFTComboBox()
        Me.CMB_SystemLifeUnits = New CodeBase.AFTComboBox()
        Me.CMB_OptimizationMethod = New CodeBase.AFTComboBox()
        Me.LST_ObjectivesExclusive = New CodeBase.AFTListBox()
        Me.LST_Objectives = New CodeBase.AFTCheckedListBox()
        Me.CMB_ObjectiveType = New CodeBase.AFTComboBox()
        Me.FRM_EnergyCost.SuspendLayout()
        Me.FRM_SystemLife.SuspendLayout()
        Me.FRM_Parameters.SuspendLayout()
        Me.FRM_Optimize.SuspendLayout()
        Me.FRM_Objective.SuspendLayout()
        Me.cmSameAsParent.SuspendLayout()
        Me.SuspendLayout()
        '
        'FRM_EnergyCost
        '
        Me.FRM_EnergyCost.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_EnergyCost.Controls.Add(Me.OPT_EnergyCostSource_ThisInformation)
        Me.FRM_EnergyCost.Controls.Add(Me.OPT_EnergyCostSource_CostDatabases)
        Me.FRM_EnergyCost.Controls.Add(Me.CMB_EnergyMonetaryUnit)
        Me.FRM_EnergyCost.Controls.Add(Me.CMB_EnergyCostPerUnits)
        Me.FRM_EnergyCost.Controls.Add(Me.TXT_EnergyCost)
        Me.FRM_EnergyCost.Controls.Add(Me.LBL_EnergyExplanation)
        Me.FRM_EnergyCost.Controls.Add(Me.LBL_EnergyPer)
        Me.FRM_EnergyCost.Controls.Add(Me.LBL_EnergyCost)
        Me.FRM_EnergyCost.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_EnergyCost.Location = New System.Drawing.Point(9, 292)
        Me.FRM_EnergyCost.Name = "FRM_EnergyCost"
        Me.FRM_EnergyCost.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_EnergyCost.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_EnergyCost.Size = New System.Drawing.Size(291, 159)
        Me.FRM_EnergyCost.TabIndex = 2
        Me.FRM_EnergyCost.TabStop = False
        Me.FRM_EnergyCost.Text = "Energy Cost"
        '
        'OPT_EnergyCostSource_ThisInformation
        '
        Me.OPT_EnergyCostSource_ThisInformation.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_EnergyCostSource_ThisInformation.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_EnergyCostSource_ThisInformation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_EnergyCostSource_ThisInformation.Location = New System.Drawing.Point(16, 37)
        Me.OPT_EnergyCostSource_ThisInformation.Name = "OPT_EnergyCostSource_ThisInformation"
        Me.OPT_EnergyCostSource_ThisInformation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_EnergyCostSource_ThisInformation.Size = New System.Drawing.Size(231, 21)
        Me.OPT_EnergyCostSource_ThisInformation.TabIndex = 1
        Me.OPT_EnergyCostSource_ThisInformation.TabStop = True
        Me.OPT_EnergyCostSource_ThisInformation.Tag = "1"
        Me.OPT_EnergyCostSource_ThisInformation.Text = "Use This Energy Cost Information"
        Me.OPT_EnergyCostSource_ThisInformation.UseVisualStyleBackColor = False
        '
        'OPT_EnergyCostSource_CostDatabases
        '
        Me.OPT_EnergyCostSource_CostDatabases.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_EnergyCostSource_CostDatabases.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_EnergyCostSource_CostDatabases.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_EnergyCostSource_CostDatabases.Location = New System.Drawing.Point(16, 19)
        Me.OPT_EnergyCostSource_CostDatabases.Name = "OPT_EnergyCostSource_CostDatabases"
        Me.OPT_EnergyCostSource_CostDatabases.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_EnergyCostSource_CostDatabases.Size = New System.Drawing.Size(231, 21)
        Me.OPT_EnergyCostSource_CostDatabases.TabIndex = 0
        Me.OPT_EnergyCostSource_CostDatabases.TabStop = True
        Me.OPT_EnergyCostSource_CostDatabases.Tag = "0"
        Me.OPT_EnergyCostSource_CostDatabases.Text = "Use Energy Cost Databases"
        Me.OPT_EnergyCostSource_CostDatabases.UseVisualStyleBackColor = False
        '
        'TXT_EnergyCost
        '
        Me.TXT_EnergyCost.AcceptsReturn = True
        Me.TXT_EnergyCost.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_EnergyCost.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_EnergyCost.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_EnergyCost.Location = New System.Drawing.Point(64, 59)
        Me.TXT_EnergyCost.MaxLength = 0
        Me.TXT_EnergyCost.Name = "TXT_EnergyCost"
        Me.TXT_EnergyCost.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_EnergyCost.Size = New System.Drawing.Size(54, 20)
        Me.TXT_EnergyCost.TabIndex = 3
        '
        'LBL_EnergyExplanation
        '
        Me.LBL_EnergyExplanation.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_EnergyExplanation.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_EnergyExplanation.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LBL_EnergyExplanation.Location = New System.Drawing.Point(10, 113)
        Me.LBL_EnergyExplanation.Name = "LBL_EnergyExplanation"
        Me.LBL_EnergyExplanation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_EnergyExplanation.Size = New System.Drawing.Size(270, 40)
        Me.LBL_EnergyExplanation.TabIndex = 7
        Me.LBL_EnergyExplanation.Text = "Info here"
        '
        'LBL_EnergyPer
        '
        Me.LBL_EnergyPer.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_EnergyPer.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_EnergyPer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_EnergyPer.Location = New System.Drawing.Point(34, 88)
        Me.LBL_EnergyPer.Name = "LBL_EnergyPer"
        Me.LBL_EnergyPer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_EnergyPer.Size = New System.Drawing.Size(38, 13)
        Me.LBL_EnergyPer.TabIndex = 5
        Me.LBL_EnergyPer.Text = "&Per:"
        '
        'LBL_EnergyCost
        '
        Me.LBL_EnergyCost.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_EnergyCost.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_EnergyCost.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_EnergyCost.Location = New System.Drawing.Point(29, 63)
        Me.LBL_EnergyCost.Name = "LBL_EnergyCost"
        Me.LBL_EnergyCost.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_EnergyCost.Size = New System.Drawing.Size(31, 13)
        Me.LBL_EnergyCost.TabIndex = 2
        Me.LBL_EnergyCost.Text = "Cost:"
        '
        'FRM_SystemLife
        '
        Me.FRM_SystemLife.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_SystemLife.Controls.Add(Me.CMB_MaxInitialCostUnits)
        Me.FRM_SystemLife.Controls.Add(Me.TXT_MaxInitialCost)
        Me.FRM_SystemLife.Controls.Add(Me.CMB_RatePerPeriod)
        Me.FRM_SystemLife.Controls.Add(Me.TXT_InflationRate)
        Me.FRM_SystemLife.Controls.Add(Me.TXT_InterestRate)
        Me.FRM_SystemLife.Controls.Add(Me.CMB_SystemLifeUnits)
        Me.FRM_SystemLife.Controls.Add(Me.TXT_Life)
        Me.FRM_SystemLife.Controls.Add(Me.LBL_Percent_Inflation)
        Me.FRM_SystemLife.Controls.Add(Me.LBL_Percent_Interest)
        Me.FRM_SystemLife.Controls.Add(Me.LBL_MaxInitialCost)
        Me.FRM_SystemLife.Controls.Add(Me.LBL_RatePer)
        Me.FRM_SystemLife.Controls.Add(Me.LBL_InflationRate)
        Me.FRM_SystemLife.Controls.Add(Me.LBL_InterestRate)
        Me.FRM_SystemLife.Controls.Add(Me.LBL_Life)
        Me.FRM_SystemLife.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_SystemLife.Location = New System.Drawing.Point(310, 215)
        Me.FRM_SystemLife.Name = "FRM_SystemLife"
        Me.FRM_SystemLife.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_SystemLife.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_SystemLife.Size = New System.Drawing.Size(303, 113)
        Me.FRM_SystemLife.TabIndex = 4
        Me.FRM_SystemLife.TabStop = False
        Me.FRM_SystemLife.Text = "Automated Sizing Period"
        '
        'TXT_MaxInitialCost
        '
        Me.TXT_MaxInitialCost.AcceptsReturn = True
        Me.TXT_MaxInitialCost.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_MaxInitialCost.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_MaxInitialCost.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_MaxInitialCost.Location = New System.Drawing.Point(105, 87)
        Me.TXT_MaxInitialCost.MaxLength = 0
        Me.TXT_MaxInitialCost.Name = "TXT_MaxInitialCost"
        Me.TXT_MaxInitialCost.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_MaxInitialCost.Size = New System.Drawing.Size(60, 20)
        Me.TXT_MaxInitialCost.TabIndex = 10
        '
        'TXT_InflationRate
        '
        Me.TXT_InflationRate.AcceptsReturn = True
        Me.TXT_InflationRate.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_InflationRate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_InflationRate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_InflationRate.Location = New System.Drawing.Point(105, 64)
        Me.TXT_InflationRate.MaxLength = 0
        Me.TXT_InflationRate.Name = "TXT_InflationRate"
        Me.TXT_InflationRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_InflationRate.Size = New System.Drawing.Size(60, 20)
        Me.TXT_InflationRate.TabIndex = 7
        '
        'TXT_InterestRate
        '
        Me.TXT_InterestRate.AcceptsReturn = True
        Me.TXT_InterestRate.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_InterestRate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_InterestRate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_InterestRate.Location = New System.Drawing.Point(105, 41)
        Me.TXT_InterestRate.MaxLength = 0
        Me.TXT_InterestRate.Name = "TXT_InterestRate"
        Me.TXT_InterestRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_InterestRate.Size = New System.Drawing.Size(60, 20)
        Me.TXT_InterestRate.TabIndex = 4
        '
        'TXT_Life
        '
        Me.TXT_Life.AcceptsReturn = True
        Me.TXT_Life.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Life.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Life.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Life.Location = New System.Drawing.Point(105, 18)
        Me.TXT_Life.MaxLength = 0
        Me.TXT_Life.Name = "TXT_Life"
        Me.TXT_Life.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Life.Size = New System.Drawing.Size(60, 20)
        Me.TXT_Life.TabIndex = 1
        '
        'LBL_Percent_Inflation
        '
        Me.LBL_Percent_Inflation.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Percent_Inflation.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Percent_Inflation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Percent_Inflation.Location = New System.Drawing.Point(168, 67)
        Me.LBL_Percent_Inflation.Name = "LBL_Percent_Inflation"
        Me.LBL_Percent_Inflation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Percent_Inflation.Size = New System.Drawing.Size(14, 13)
        Me.LBL_Percent_Inflation.TabIndex = 8
        Me.LBL_Percent_Inflation.Text = "%"
        '
        'LBL_Percent_Interest
        '
        Me.LBL_Percent_Interest.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Percent_Interest.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Percent_Interest.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Percent_Interest.Location = New System.Drawing.Point(168, 45)
        Me.LBL_Percent_Interest.Name = "LBL_Percent_Interest"
        Me.LBL_Percent_Interest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Percent_Interest.Size = New System.Drawing.Size(14, 13)
        Me.LBL_Percent_Interest.TabIndex = 5
        Me.LBL_Percent_Interest.Text = "%"
        '
        'LBL_MaxInitialCost
        '
        Me.LBL_MaxInitialCost.BackColor = System.Drawing.Color.Transparent
        Me.LBL_MaxInitialCost.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_MaxInitialCost.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_MaxInitialCost.Location = New System.Drawing.Point(12, 92)
        Me.LBL_MaxInitialCost.Name = "LBL_MaxInitialCost"
        Me.LBL_MaxInitialCost.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_MaxInitialCost.Size = New System.Drawing.Size(86, 19)
        Me.LBL_MaxInitialCost.TabIndex = 9
        Me.LBL_MaxInitialCost.Text = "Max Initial Cost:"
        '
        'LBL_RatePer
        '
        Me.LBL_RatePer.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_RatePer.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_RatePer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_RatePer.Location = New System.Drawing.Point(180, 55)
        Me.LBL_RatePer.Name = "LBL_RatePer"
        Me.LBL_RatePer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_RatePer.Size = New System.Drawing.Size(23, 13)
        Me.LBL_RatePer.TabIndex = 12
        Me.LBL_RatePer.Text = "Per"
        '
        'LBL_InflationRate
        '
        Me.LBL_InflationRate.BackColor = System.Drawing.Color.Transparent
        Me.LBL_InflationRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_InflationRate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_InflationRate.Location = New System.Drawing.Point(12, 69)
        Me.LBL_InflationRate.Name = "LBL_InflationRate"
        Me.LBL_InflationRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_InflationRate.Size = New System.Drawing.Size(79, 19)
        Me.LBL_InflationRate.TabIndex = 6
        Me.LBL_InflationRate.Text = "Inflation &Rate:"
        '
        'LBL_InterestRate
        '
        Me.LBL_InterestRate.BackColor = System.Drawing.Color.Transparent
        Me.LBL_InterestRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_InterestRate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_InterestRate.Location = New System.Drawing.Point(12, 45)
        Me.LBL_InterestRate.Name = "LBL_InterestRate"
        Me.LBL_InterestRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_InterestRate.Size = New System.Drawing.Size(79, 19)
        Me.LBL_InterestRate.TabIndex = 3
        Me.LBL_InterestRate.Text = "Interest &Rate:"
        '
        'LBL_Life
        '
        Me.LBL_Life.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Life.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Life.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Life.Location = New System.Drawing.Point(12, 22)
        Me.LBL_Life.Name = "LBL_Life"
        Me.LBL_Life.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Life.Size = New System.Drawing.Size(79, 19)
        Me.LBL_Life.TabIndex = 0
        Me.LBL_Life.Text = "System &Life:"
        '
        'CHK_AlwaysWarn
        '
        Me.CHK_AlwaysWarn.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_AlwaysWarn.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_AlwaysWarn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_AlwaysWarn.Location = New System.Drawing.Point(311, 332)
        Me.CHK_AlwaysWarn.Name = "CHK_AlwaysWarn"
        Me.CHK_AlwaysWarn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_AlwaysWarn.Size = New System.Drawing.Size(289, 19)
        Me.CHK_AlwaysWarn.TabIndex = 5
        Me.CHK_AlwaysWarn.Text = "Al&ways Warn for Incomplete Pipe Subcomponent Costs"
        Me.CHK_AlwaysWarn.UseVisualStyleBackColor = False
        '
        'FRM_Parameters
        '
        Me.FRM_Parameters.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Parameters.Controls.Add(Me.BTN_RecallDefault)
        Me.FRM_Parameters.Controls.Add(Me.BTN_SaveAsDefaults)
        Me.FRM_Parameters.Controls.Add(Me.OPT_Strategy_GeneticAlgorithm)
        Me.FRM_Parameters.Controls.Add(Me.OPT_Strategy_GradientBased)
        Me.FRM_Parameters.Controls.Add(Me.BTN_Advanced)
        Me.FRM_Parameters.Controls.Add(Me.BTN_Default)
        Me.FRM_Parameters.Controls.Add(Me.CMB_OptimizationMethod)
        Me.FRM_Parameters.Controls.Add(Me.LBL_OptimizationMethod)
        Me.FRM_Parameters.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Parameters.Location = New System.Drawing.Point(9, 125)
        Me.FRM_Parameters.Name = "FRM_Parameters"
        Me.FRM_Parameters.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Parameters.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Parameters.Size = New System.Drawing.Size(291, 160)
        Me.FRM_Parameters.TabIndex = 1
        Me.FRM_Parameters.TabStop = False
        Me.FRM_Parameters.Text = "Methods and Control Parameters"
        '
        'BTN_RecallDefault
        '
        Me.BTN_RecallDefault.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_RecallDefault.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_RecallDefault.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_RecallDefault.Location = New System.Drawing.Point(142, 130)
        Me.BTN_RecallDefault.Name = "BTN_RecallDefault"
        Me.BTN_RecallDefault.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_RecallDefault.Size = New System.Drawing.Size(122, 21)
        Me.BTN_RecallDefault.TabIndex = 7
        Me.BTN_RecallDefault.Text = "&Recall Control Format..."
        Me.BTN_RecallDefault.UseVisualStyleBackColor = False
        '
        'BTN_SaveAsDefaults
        '
        Me.BTN_SaveAsDefaults.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SaveAsDefaults.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SaveAsDefaults.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SaveAsDefaults.Location = New System.Drawing.Point(13, 130)
        Me.BTN_SaveAsDefaults.Name = "BTN_SaveAsDefaults"
        Me.BTN_SaveAsDefaults.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SaveAsDefaults.Size = New System.Drawing.Size(119, 21)
        Me.BTN_SaveAsDefaults.TabIndex = 6
        Me.BTN_SaveAsDefaults.Text = "Save Control Format..."
        Me.BTN_SaveAsDefaults.UseVisualStyleBackColor = False
        '
        'OPT_Strategy_GeneticAlgorithm
        '
        Me.OPT_Strategy_GeneticAlgorithm.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Strategy_GeneticAlgorithm.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Strategy_GeneticAlgorithm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Strategy_GeneticAlgorithm.Location = New System.Drawing.Point(13, 38)
        Me.OPT_Strategy_GeneticAlgorithm.Name = "OPT_Strategy_GeneticAlgorithm"
        Me.OPT_Strategy_GeneticAlgorithm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Strategy_GeneticAlgorithm.Size = New System.Drawing.Size(194, 19)
        Me.OPT_Strategy_GeneticAlgorithm.TabIndex = 1
        Me.OPT_Strategy_GeneticAlgorithm.TabStop = True
        Me.OPT_Strategy_GeneticAlgorithm.Tag = "1"
        Me.OPT_Strategy_GeneticAlgorithm.Text = "Genetic Algorithm Method"
        Me.OPT_Strategy_GeneticAlgorithm.UseVisualStyleBackColor = False
        '
        'OPT_Strategy_GradientBased
        '
        Me.OPT_Strategy_GradientBased.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Strategy_GradientBased.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Strategy_GradientBased.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Strategy_GradientBased.Location = New System.Drawing.Point(13, 19)
        Me.OPT_Strategy_GradientBased.Name = "OPT_Strategy_GradientBased"
        Me.OPT_Strategy_GradientBased.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Strategy_GradientBased.Size = New System.Drawing.Size(194, 19)
        Me.OPT_Strategy_GradientBased.TabIndex = 0
        Me.OPT_Strategy_GradientBased.TabStop = True
        Me.OPT_Strategy_GradientBased.Tag = "0"
        Me.OPT_Strategy_GradientBased.Text = "Gradient Based Method"
        Me.OPT_Strategy_GradientBased.UseVisualStyleBackColor = False
        '
        'BTN_Advanced
        '
        Me.BTN_Advanced.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Advanced.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Advanced.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Advanced.Location = New System.Drawing.Point(13, 102)
        Me.BTN_Advanced.Name = "BTN_Advanced"
        Me.BTN_Advanced.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Advanced.Size = New System.Drawing.Size(119, 21)
        Me.BTN_Advanced.TabIndex = 4
        Me.BTN_Advanced.Text = "Advanced..."
        Me.BTN_Advanced.UseVisualStyleBackColor = False
        '
        'BTN_Default
        '
        Me.BTN_Default.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Default.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Default.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Default.Location = New System.Drawing.Point(142, 102)
        Me.BTN_Default.Name = "BTN_Default"
        Me.BTN_Default.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Default.Size = New System.Drawing.Size(122, 21)
        Me.BTN_Default.TabIndex = 5
        Me.BTN_Default.Text = "De&fault"
        Me.BTN_Default.UseVisualStyleBackColor = False
        '
        'LBL_OptimizationMethod
        '
        Me.LBL_OptimizationMethod.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_OptimizationMethod.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_OptimizationMethod.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_OptimizationMethod.Location = New System.Drawing.Point(10, 60)
        Me.LBL_OptimizationMethod.Name = "LBL_OptimizationMethod"
        Me.LBL_OptimizationMethod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_OptimizationMethod.Size = New System.Drawing.Size(112, 19)
        Me.LBL_OptimizationMethod.TabIndex = 2
        Me.LBL_OptimizationMethod.Text = "&Search Method:"
        '
        'FRM_Optimize
        '
        Me.FRM_Optimize.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Optimize.Controls.Add(Me.OPT_Optimize_DoNotOptimize)
        Me.FRM_Optimize.Controls.Add(Me.OPT_Optimize_Discrete)
        Me.FRM_Optimize.Controls.Add(Me.OPT_Optimize_CalculateCosts)
        Me.FRM_Optimize.Controls.Add(Me.OPT_Optimize_Continuous)
        Me.FRM_Optimize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Optimize.Location = New System.Drawing.Point(9, 15)
        Me.FRM_Optimize.Name = "FRM_Optimize"
        Me.FRM_Optimize.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Optimize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Optimize.Size = New System.Drawing.Size(291, 106)
        Me.FRM_Optimize.TabIndex = 0
        Me.FRM_Optimize.TabStop = False
        Me.FRM_Optimize.Text = "Automated Sizing Type"
        '
        'OPT_Optimize_DoNotOptimize
        '
        Me.OPT_Optimize_DoNotOptimize.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Optimize_DoNotOptimize.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Optimize_DoNotOptimize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Optimize_DoNotOptimize.Location = New System.Drawing.Point(13, 19)
        Me.OPT_Optimize_DoNotOptimize.Name = "OPT_Optimize_DoNotOptimize"
        Me.OPT_Optimize_DoNotOptimize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Optimize_DoNotOptimize.Size = New System.Drawing.Size(248, 19)
        Me.OPT_Optimize_DoNotOptimize.TabIndex = 0
        Me.OPT_Optimize_DoNotOptimize.TabStop = True
        Me.OPT_Optimize_DoNotOptimize.Tag = "0"
        Me.OPT_Optimize_DoNotOptimize.Text = "Do &Not Size"
        Me.OPT_Optimize_DoNotOptimize.UseVisualStyleBackColor = False
        '
        'OPT_Optimize_Discrete
        '
        Me.OPT_Optimize_Discrete.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Optimize_Discrete.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Optimize_Discrete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Optimize_Discrete.Location = New System.Drawing.Point(13, 79)
        Me.OPT_Optimize_Discrete.Name = "OPT_Optimize_Discrete"
        Me.OPT_Optimize_Discrete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Optimize_Discrete.Size = New System.Drawing.Size(248, 19)
        Me.OPT_Optimize_Discrete.TabIndex = 3
        Me.OPT_Optimize_Discrete.TabStop = True
        Me.OPT_Optimize_Discrete.Tag = "3"
        Me.OPT_Optimize_Discrete.Text = "Perform &Discrete Sizing"
        Me.OPT_Optimize_Discrete.UseVisualStyleBackColor = False
        '
        'OPT_Optimize_CalculateCosts
        '
        Me.OPT_Optimize_CalculateCosts.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Optimize_CalculateCosts.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Optimize_CalculateCosts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Optimize_CalculateCosts.Location = New System.Drawing.Point(13, 39)
        Me.OPT_Optimize_CalculateCosts.Name = "OPT_Optimize_CalculateCosts"
        Me.OPT_Optimize_CalculateCosts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Optimize_CalculateCosts.Size = New System.Drawing.Size(248, 19)
        Me.OPT_Optimize_CalculateCosts.TabIndex = 1
        Me.OPT_Optimize_CalculateCosts.TabStop = True
        Me.OPT_Optimize_CalculateCosts.Tag = "1"
        Me.OPT_Optimize_CalculateCosts.Text = "C&alculate Costs, Do Not Size"
        Me.OPT_Optimize_CalculateCosts.UseVisualStyleBackColor = False
        '
        'OPT_Optimize_Continuous
        '
        Me.OPT_Optimize_Continuous.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Optimize_Continuous.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Optimize_Continuous.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Optimize_Continuous.Location = New System.Drawing.Point(13, 59)
        Me.OPT_Optimize_Continuous.Name = "OPT_Optimize_Continuous"
        Me.OPT_Optimize_Continuous.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Optimize_Continuous.Size = New System.Drawing.Size(248, 19)
        Me.OPT_Optimize_Continuous.TabIndex = 2
        Me.OPT_Optimize_Continuous.TabStop = True
        Me.OPT_Optimize_Continuous.Tag = "2"
        Me.OPT_Optimize_Continuous.Text = "Perform &Continuous Sizing"
        Me.OPT_Optimize_Continuous.UseVisualStyleBackColor = False
        '
        'CHK_DependentDesignCase
        '
        Me.CHK_DependentDesignCase.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_DependentDesignCase.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_DependentDesignCase.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_DependentDesignCase.Location = New System.Drawing.Point(311, 352)
        Me.CHK_DependentDesignCase.Name = "CHK_DependentDesignCase"
        Me.CHK_DependentDesignCase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_DependentDesignCase.Size = New System.Drawing.Size(288, 20)
        Me.CHK_DependentDesignCase.TabIndex = 6
        Me.CHK_DependentDesignCase.Text = "&Enable Dependent Design Cases"
        Me.CHK_DependentDesignCase.UseVisualStyleBackColor = False
        '
        'FRM_Objective
        '
        Me.FRM_Objective.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Objective.Controls.Add(Me.LST_ObjectivesExclusive)
        Me.FRM_Objective.Controls.Add(Me.OPT_Objective_Maximize)
        Me.FRM_Objective.Controls.Add(Me.OPT_Objective_Minimize)
        Me.FRM_Objective.Controls.Add(Me.LST_Objectives)
        Me.FRM_Objective.Controls.Add(Me.CMB_ObjectiveType)
        Me.FRM_Objective.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Objective.Location = New System.Drawing.Point(310, 15)
        Me.FRM_Objective.Name = "FRM_Objective"
        Me.FRM_Objective.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Objective.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Objective.Size = New System.Drawing.Size(303, 195)
        Me.FRM_Objective.TabIndex = 3
        Me.FRM_Objective.TabStop = False
        Me.FRM_Objective.Text = "O&bjective"
        '
        'OPT_Objective_Maximize
        '
        Me.OPT_Objective_Maximize.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Objective_Maximize.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Objective_Maximize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Objective_Maximize.Location = New System.Drawing.Point(110, 58)
        Me.OPT_Objective_Maximize.Name = "OPT_Objective_Maximize"
        Me.OPT_Objective_Maximize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Objective_Maximize.Size = New System.Drawing.Size(78, 19)
        Me.OPT_Objective_Maximize.TabIndex = 2
        Me.OPT_Objective_Maximize.TabStop = True
        Me.OPT_Objective_Maximize.Tag = "1"
        Me.OPT_Objective_Maximize.Text = "Ma&ximize"
        Me.OPT_Objective_Maximize.UseVisualStyleBackColor = False
        '
        'OPT_Objective_Minimize
        '
        Me.OPT_Objective_Minimize.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Objective_Minimize.Checked = True
        Me.OPT_Objective_Minimize.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Objective_Minimize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Objective_Minimize.Location = New System.Drawing.Point(20, 58)
        Me.OPT_Objective_Minimize.Name = "OPT_Objective_Minimize"
        Me.OPT_Objective_Minimize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Objective_Minimize.Size = New System.Drawing.Size(78, 19)
        Me.OPT_Objective_Minimize.TabIndex = 1
        Me.OPT_Objective_Minimize.TabStop = True
        Me.OPT_Objective_Minimize.Tag = "0"
        Me.OPT_Objective_Minimize.Text = "Minimi&ze"
        Me.OPT_Objective_Minimize.UseVisualStyleBackColor = False
        '
        'BTN_OK
        '
        Me.BTN_OK.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_OK.Image = My.Resources.Resources.aft16_check
        Me.BTN_OK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_OK.Location = New System.Drawing.Point(317, 448)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_OK.Size = New System.Drawing.Size(90, 27)
        Me.BTN_OK.TabIndex = 8
        Me.BTN_OK.Text = " &OK"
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
        Me.BTN_Cancel.Location = New System.Drawing.Point(415, 448)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Cancel.Size = New System.Drawing.Size(90, 27)
        Me.BTN_Cancel.TabIndex = 10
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
        Me.BTN_Help.Location = New System.Drawing.Point(517, 448)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Help.Size = New System.Drawing.Size(90, 27)
        Me.BTN_Help.TabIndex = 11
        Me.BTN_Help.Text = "   &Help"
        Me.BTN_Help.UseVisualStyleBackColor = False
        '
        'LBL_ReadOnly
        '
        Me.LBL_ReadOnly.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ReadOnly.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ReadOnly.ForeColor = System.Drawing.Color.Red
        Me.LBL_ReadOnly.Location = New System.Drawing.Point(321, 448)
        Me.LBL_ReadOnly.Name = "LBL_ReadOnly"
        Me.LBL_ReadOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ReadOnly.Size = New System.Drawing.Size(86, 27)
        Me.LBL_ReadOnly.TabIndex = 9
        Me.LBL_ReadOnly.Text = "READ-ONLY INFORMATION"
        Me.LBL_ReadOnly.Visible = False
        '
        'cmSameAsParent
        '
        Me.cmSameAsParent.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mOptimizationType, Me.mMethodsAndLimits, Me.mObjectiveData, Me.mEnergyCosts, Me.ToolStripSeparator1, Me.mSystemLife, Me.mInterestInflationRate, Me.mMaximumInitialCost, Me.ToolStripSeparator2, Me.mAllData})
        Me.cmSameAsParent.Name = "cmSameAsParent"
        Me.cmSameAsParent.Size = New System.Drawing.Size(189, 192)
        '
        'mOptimizationType
        '
        Me.mOptimizationType.Name = "mOptimizationType"
        Me.mOptimizationType.Size = New System.Drawing.Size(188, 22)
        Me.mOptimizationType.Text = "Sizing Type"
        '
        'mMethodsAndLimits
        '
        Me.mMethodsAndLimits.Name = "mMethodsAndLimits"
        Me.mMethodsAndLimits.Size = New System.Drawing.Size(188, 22)
        Me.mMethodsAndLimits.Text = "Methods and Limits"
        '
        'mObjectiveData
        '
        Me.mObjectiveData.Name = "mObjectiveData"
        Me.mObjectiveData.Size = New System.Drawing.Size(188, 22)
        Me.mObjectiveData.Text = "Sizing Data"
        '
        'mEnergyCosts
        '
        Me.mEnergyCosts.Name = "mEnergyCosts"
        Me.mEnergyCosts.Size = New System.Drawing.Size(188, 22)
        Me.mEnergyCosts.Text = "Energy Costs"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(185, 6)
        '
        'mSystemLife
        '
        Me.mSystemLife.Name = "mSystemLife"
        Me.mSystemLife.Size = New System.Drawing.Size(188, 22)
        Me.mSystemLife.Text = "System Life"
        '
        'mInterestInflationRate
        '
        Me.mInterestInflationRate.Name = "mInterestInflationRate"
        Me.mInterestInflationRate.Size = New System.Drawing.Size(188, 22)
        Me.mInterestInflationRate.Text = "Interest/Inflation Rate"
        '
        'mMaximumInitialCost
        '
        Me.mMaximumInitialCost.Name = "mMaximumInitialCost"
        Me.mMaximumInitialCost.Size = New System.Drawing.Size(188, 22)
        Me.mMaximumInitialCost.Text = "Maximum Initial Cost"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(185, 6)
        '
        'mAllData
        '
        Me.mAllData.Name = "mAllData"
        Me.mAllData.Size = New System.Drawing.Size(188, 22)
        Me.mAllData.Text = "All Data"
        '
        'BTN_SameAsParent
        '
        Me.BTN_SameAsParent.ContextMenuStrip = Me.cmSameAsParent
        Me.BTN_SameAsParent.Image = My.Resources.Resources.aft16_Table_Draw
        Me.BTN_SameAsParent.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_SameAsParent.Location = New System.Drawing.Point(12, 456)
        Me.BTN_SameAsParent.Name = "BTN_SameAsParent"
        Me.BTN_SameAsParent.Size = New System.Drawing.Size(138, 23)
        Me.BTN_SameAsParent.SplitMenu = Nothing
        Me.BTN_SameAsParent.SplitMenuStrip = Me.cmSameAsParent
        Me.BTN_SameAsParent.TabIndex = 132
        Me.BTN_SameAsParent.Text = "         Same As Parent"
        Me.BTN_SameAsParent.UseVisualStyleBackColor = True
        '
        'CMB_EnergyMonetaryUnit
        '
        Me.CMB_EnergyMonetaryUnit.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_EnergyMonetaryUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_EnergyMonetaryUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_EnergyMonetaryUnit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_EnergyMonetaryUnit.Location = New System.Drawing.Point(124, 59)
        Me.CMB_EnergyMonetaryUnit.Name = "CMB_EnergyMonetaryUnit"
        Me.CMB_EnergyMonetaryUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_EnergyMonetaryUnit.Size = New System.Drawing.Size(153, 21)
        Me.CMB_EnergyMonetaryUnit.TabIndex = 4
        '
        'CMB_EnergyCostPerUnits
        '
        Me.CMB_EnergyCostPerUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_EnergyCostPerUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_EnergyCostPerUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_EnergyCostPerUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_EnergyCostPerUnits.Location = New System.Drawing.Point(64, 84)
        Me.CMB_EnergyCostPerUnits.Name = "CMB_EnergyCostPerUnits"
        Me.CMB_EnergyCostPerUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_EnergyCostPerUnits.Size = New System.Drawing.Size(115, 21)
        Me.CMB_EnergyCostPerUnits.TabIndex = 6
        '
        'CMB_MaxInitialCostUnits
        '
        Me.CMB_MaxInitialCostUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_MaxInitialCostUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_MaxInitialCostUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_MaxInitialCostUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_MaxInitialCostUnits.Location = New System.Drawing.Point(170, 85)
        Me.CMB_MaxInitialCostUnits.Name = "CMB_MaxInitialCostUnits"
        Me.CMB_MaxInitialCostUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_MaxInitialCostUnits.Size = New System.Drawing.Size(101, 21)
        Me.CMB_MaxInitialCostUnits.TabIndex = 11
        '
        'CMB_RatePerPeriod
        '
        Me.CMB_RatePerPeriod.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_RatePerPeriod.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_RatePerPeriod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_RatePerPeriod.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_RatePerPeriod.Location = New System.Drawing.Point(207, 53)
        Me.CMB_RatePerPeriod.Name = "CMB_RatePerPeriod"
        Me.CMB_RatePerPeriod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_RatePerPeriod.Size = New System.Drawing.Size(87, 21)
        Me.CMB_RatePerPeriod.TabIndex = 13
        '
        'CMB_SystemLifeUnits
        '
        Me.CMB_SystemLifeUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_SystemLifeUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_SystemLifeUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_SystemLifeUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_SystemLifeUnits.Location = New System.Drawing.Point(170, 18)
        Me.CMB_SystemLifeUnits.Name = "CMB_SystemLifeUnits"
        Me.CMB_SystemLifeUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_SystemLifeUnits.Size = New System.Drawing.Size(101, 21)
        Me.CMB_SystemLifeUnits.TabIndex = 2
        '
        'CMB_OptimizationMethod
        '
        Me.CMB_OptimizationMethod.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_OptimizationMethod.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_OptimizationMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_OptimizationMethod.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_OptimizationMethod.Location = New System.Drawing.Point(12, 75)
        Me.CMB_OptimizationMethod.Name = "CMB_OptimizationMethod"
        Me.CMB_OptimizationMethod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_OptimizationMethod.Size = New System.Drawing.Size(243, 21)
        Me.CMB_OptimizationMethod.Sorted = True
        Me.CMB_OptimizationMethod.TabIndex = 3
        '
        'LST_ObjectivesExclusive
        '
        Me.LST_ObjectivesExclusive.BackColor = System.Drawing.SystemColors.Window
        Me.LST_ObjectivesExclusive.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_ObjectivesExclusive.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_ObjectivesExclusive.Location = New System.Drawing.Point(214, 84)
        Me.LST_ObjectivesExclusive.Name = "LST_ObjectivesExclusive"
        Me.LST_ObjectivesExclusive.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_ObjectivesExclusive.SelectedIndexLast = 0
        Me.LST_ObjectivesExclusive.Size = New System.Drawing.Size(267, 95)
        Me.LST_ObjectivesExclusive.TabIndex = 4
        '
        'LST_Objectives
        '
        Me.LST_Objectives.BackColor = System.Drawing.SystemColors.Window
        Me.LST_Objectives.CheckOnClick = True
        Me.LST_Objectives.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_Objectives.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_Objectives.Location = New System.Drawing.Point(17, 84)
        Me.LST_Objectives.Name = "LST_Objectives"
        Me.LST_Objectives.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_Objectives.SelectedIndexLast = 0
        Me.LST_Objectives.Size = New System.Drawing.Size(267, 94)
        Me.LST_Objectives.TabIndex = 3
        '
        'CMB_ObjectiveType
        '
        Me.CMB_ObjectiveType.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_ObjectiveType.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_ObjectiveType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_ObjectiveType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_ObjectiveType.Location = New System.Drawing.Point(16, 30)
        Me.CMB_ObjectiveType.Name = "CMB_ObjectiveType"
        Me.CMB_ObjectiveType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_ObjectiveType.Size = New System.Drawing.Size(265, 21)
        Me.CMB_ObjectiveType.TabIndex = 0
        '
        'OptimizationControlForm
        '
        Me.AcceptButton = Me.BTN_OK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(621, 485)
        Me.ControlBox = False
        Me.Controls.Add(Me.BTN_SameAsParent)
        Me.Controls.Add(Me.FRM_EnergyCost)
        Me.Controls.Add(Me.FRM_SystemLife)
        Me.Controls.Add(Me.CHK_AlwaysWarn)
        Me.Controls.Add(Me.FRM_Parameters)
        Me.Controls.Add(Me.FRM_Optimize)
        Me.Controls.Add(Me.CHK_DependentDesignCase)
        Me.Controls.Add(Me.FRM_Objective)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_Help)
        Me.Controls.Add(Me.LBL_ReadOnly)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "OptimizationControlForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Automated Sizing Control"
        Me.FRM_EnergyCost.ResumeLayout(False)
        Me.FRM_EnergyCost.PerformLayout()
        Me.FRM_SystemLife.ResumeLayout(False)
        Me.FRM_SystemLife.PerformLayout()
        Me.FRM_Parameters.ResumeLayout(False)
        Me.FRM_Optimize.ResumeLayout(False)
        Me.FRM_Objective.ResumeLayout(False)
        Me.cmSameAsParent.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmSameAsParent As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mOptimizationType As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mMethodsAndLimits As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mObjectiveData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSystemLife As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mInterestInflationRate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mMaximumInitialCost As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mAllData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mEnergyCosts As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents CMB_MaxInitialCostUnits As CodeBase.AFTComboBox
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BTN_SameAsParent As CodeBase.AFTButtonSplit
#End Region
End Class
