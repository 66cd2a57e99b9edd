Partial Class SizingMethodAdvancedOptionsUC
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SizingMethodAdvancedOptionsUC))
        Me.CHK_TextDebug = New System.Windows.Forms.CheckBox()
        Me.CMB_DebugSeparator = New CodeBase.AFTComboBox()
        Me.LBL_Description = New System.Windows.Forms.Label()
        Me.FRM_Constraints = New System.Windows.Forms.GroupBox()
        Me.TXT_ActiveConstraintTol = New System.Windows.Forms.TextBox()
        Me.LBL_ActiveConstraintTol = New System.Windows.Forms.Label()
        Me.TXT_ViolatedConstraintTol = New System.Windows.Forms.TextBox()
        Me.LBL_ViolatedConstraintTol = New System.Windows.Forms.Label()
        Me.CHK_IPRINT = New System.Windows.Forms.CheckBox()
        Me.CMB_IPRINT = New CodeBase.AFTComboBox()
        Me.FRM_GAConvergence = New System.Windows.Forms.GroupBox()
        Me.OPT_GAGenerations1 = New System.Windows.Forms.RadioButton()
        Me.OPT_GAGenerations0 = New System.Windows.Forms.RadioButton()
        Me.TXT_Generations = New System.Windows.Forms.TextBox()
        Me.TXT_GenerationsConsecutive = New System.Windows.Forms.TextBox()
        Me.FRM_Population = New System.Windows.Forms.GroupBox()
        Me.OPT_GAPopulation2 = New System.Windows.Forms.RadioButton()
        Me.OPT_GAPopulation1 = New System.Windows.Forms.RadioButton()
        Me.OPT_GAPopulation0 = New System.Windows.Forms.RadioButton()
        Me.TXT_GAPopulation = New System.Windows.Forms.TextBox()
        Me.CMB_GANumDiscreteAboveOptimum = New CodeBase.AFTComboBox()
        Me.TXT_GAPopulationMultiplier = New System.Windows.Forms.TextBox()
        Me.LBL_GANumDiscreteAboveOptimum = New System.Windows.Forms.Label()
        Me.FRM_GAControl = New System.Windows.Forms.GroupBox()
        Me.TXT_GAMutationRate = New System.Windows.Forms.TextBox()
        Me.LBL_GAMutationRate = New System.Windows.Forms.Label()
        Me.TXT_GACrossoverRate = New System.Windows.Forms.TextBox()
        Me.LBL_GACrossoverRate = New System.Windows.Forms.Label()
        Me.TXT_GAMutationDistribution = New System.Windows.Forms.TextBox()
        Me.LBL_GAMutationDistribution = New System.Windows.Forms.Label()
        Me.TXT_GACrossoverDistribution = New System.Windows.Forms.TextBox()
        Me.LBL_GACrossoverDistribution = New System.Windows.Forms.Label()
        Me.TXT_GARandomNumberSeed = New System.Windows.Forms.TextBox()
        Me.LBL_GARandomNumberSeed = New System.Windows.Forms.Label()
        Me.FRM_SequentialUnconstrainedParameters = New System.Windows.Forms.GroupBox()
        Me.FRM_SUContinuousPenalties = New System.Windows.Forms.GroupBox()
        Me.LBL_ContinuousPenaltiesInitialMultiplier = New System.Windows.Forms.Label()
        Me.TXT_InitialPenaltyMultiplier = New System.Windows.Forms.TextBox()
        Me.LBL_ContinuousPenaltiesAddlMultiplier = New System.Windows.Forms.Label()
        Me.TXT_PenaltyParameterMultiplier = New System.Windows.Forms.TextBox()
        Me.FRM_SUDiscretePenalties = New System.Windows.Forms.GroupBox()
        Me.LBL_DiscretePenaltiesIntialMultiplier = New System.Windows.Forms.Label()
        Me.TXT_DiscInitialMultiplier = New System.Windows.Forms.TextBox()
        Me.LBL_DiscretePenaltiesAddlMultiplier = New System.Windows.Forms.Label()
        Me.TXT_SUMultAdditional = New System.Windows.Forms.TextBox()
        Me.CMB_DiscretesAroundPenalty = New CodeBase.AFTComboBox()
        Me.LBL_DiscretesAroundPenalty = New System.Windows.Forms.Label()
        Me.LBL_MaxBranchAndBoundDesignVars = New System.Windows.Forms.Label()
        Me.TXT_MaxBranchAndBoundDesignVars = New System.Windows.Forms.TextBox()
        Me.FRM_GradientCalculation = New System.Windows.Forms.GroupBox()
        Me.FRM_GradientStepSize = New System.Windows.Forms.GroupBox()
        Me.TXT_RelativeFiniteDifference = New System.Windows.Forms.TextBox()
        Me.lbl_RelativeFiniteDifference = New System.Windows.Forms.Label()
        Me.TXT_AbsoluteFiniteDifference = New System.Windows.Forms.TextBox()
        Me.lbl_AbsoluteFiniteDifference = New System.Windows.Forms.Label()
        Me.FRM_GradientMethod = New System.Windows.Forms.GroupBox()
        Me.OPT_GradientMethodCentral = New System.Windows.Forms.RadioButton()
        Me.OPT_GradientMethodForward = New System.Windows.Forms.RadioButton()
        Me.FRM_Iterations = New System.Windows.Forms.GroupBox()
        Me.TXT_ConsecutiveSubIterations = New System.Windows.Forms.TextBox()
        Me.LBL_ConsecutiveSubIterations = New System.Windows.Forms.Label()
        Me.TXT_MaxSubIterations = New System.Windows.Forms.TextBox()
        Me.LBL_MaxSubIterations = New System.Windows.Forms.Label()
        Me.TXT_ConsecutiveIterations = New System.Windows.Forms.TextBox()
        Me.LBL_ConsecutiveIterations = New System.Windows.Forms.Label()
        Me.TXT_MaxIterations = New System.Windows.Forms.TextBox()
        Me.LBL_MaxIterations = New System.Windows.Forms.Label()
        Me.FRM_Scaling = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.LBL_ConstraintTolScaleFactor = New System.Windows.Forms.Label()
        Me.TXT_ConstraintTolScaleFactor = New System.Windows.Forms.TextBox()
        Me.TXT_ConstraintScaleFactor = New System.Windows.Forms.TextBox()
        Me.LBL_ConstraintScaleFactor = New System.Windows.Forms.Label()
        Me.TXT_ObjScaledValue = New System.Windows.Forms.TextBox()
        Me.LBL_ObjScaledValue = New System.Windows.Forms.Label()
        Me.BTN_Sizing_Defaults = New System.Windows.Forms.Button()
        Me.FRM_SizingLevelConvergence = New System.Windows.Forms.GroupBox()
        Me.TXT_AbsoluteObjConvergence = New System.Windows.Forms.TextBox()
        Me.lbl_AbsoluteObjConvergence = New System.Windows.Forms.Label()
        Me.TXT_RelativeObjConvergence = New System.Windows.Forms.TextBox()
        Me.lbl_RelativeObjConvergence = New System.Windows.Forms.Label()
        Me.AdvancedControlParametersControl = New DevExpress.XtraNavBar.NavBarControl()
        Me.AdvancedControlParametersGroup = New DevExpress.XtraNavBar.NavBarGroup()
        Me.AdvancedControlParametersControlContainer = New DevExpress.XtraNavBar.NavBarGroupControlContainer()
        Me.LBL_NumericalInfo = New System.Windows.Forms.Label()
        Me.LBL_AdvancedDescription = New System.Windows.Forms.Label()
        Me.FRM_PSParameters = New System.Windows.Forms.GroupBox()
        Me.TXT_PSTrustInSelf = New System.Windows.Forms.TextBox()
        Me.LBL_PSTrustInSelf = New System.Windows.Forms.Label()
        Me.TXT_PSTrustInSwarm = New System.Windows.Forms.TextBox()
        Me.LBL_PSTrustInSwarm = New System.Windows.Forms.Label()
        Me.TXT_PSInertia = New System.Windows.Forms.TextBox()
        Me.LBL_PSInertia = New System.Windows.Forms.Label()
        Me.BTN_Advanced_Defaults = New System.Windows.Forms.Button()
        Me.FRM_PSConvergence = New System.Windows.Forms.GroupBox()
        Me.LBL_PSConvMaxIters = New System.Windows.Forms.Label()
        Me.TXT_PSConvConsecIter = New System.Windows.Forms.TextBox()
        Me.TXT_PSConvMaxIters = New System.Windows.Forms.TextBox()
        Me.LBL_PSConvConsecIters = New System.Windows.Forms.Label()
        Me.LBL_PSConvMinIters = New System.Windows.Forms.Label()
        Me.TXT_PSConvMinIters = New System.Windows.Forms.TextBox()
        Me.TXT_PSConvAbsTol = New System.Windows.Forms.TextBox()
        Me.LBL_PSConvAbsTol = New System.Windows.Forms.Label()
        Me.LBL_PSConvRelTol = New System.Windows.Forms.Label()
        Me.TXT_PSConvRelTol = New System.Windows.Forms.TextBox()
        Me.GRP_MethodFilter = New System.Windows.Forms.GroupBox()
        Me.OPT_ShowCommon = New System.Windows.Forms.RadioButton()
        Me.OPT_ShowAll = New System.Windows.Forms.RadioButton()
        Me.FRM_Constraints.SuspendLayout()
        Me.FRM_GAConvergence.SuspendLayout()
        Me.FRM_Population.SuspendLayout()
        Me.FRM_GAControl.SuspendLayout()
        Me.FRM_SequentialUnconstrainedParameters.SuspendLayout()
        Me.FRM_SUContinuousPenalties.SuspendLayout()
        Me.FRM_SUDiscretePenalties.SuspendLayout()
        Me.FRM_GradientCalculation.SuspendLayout()
        Me.FRM_GradientStepSize.SuspendLayout()
        Me.FRM_GradientMethod.SuspendLayout()
        Me.FRM_Iterations.SuspendLayout()
        Me.FRM_Scaling.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.FRM_SizingLevelConvergence.SuspendLayout()
        CType(Me.AdvancedControlParametersControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.AdvancedControlParametersControl.SuspendLayout()
        Me.AdvancedControlParametersControlContainer.SuspendLayout()
        Me.FRM_PSParameters.SuspendLayout()
        Me.FRM_PSConvergence.SuspendLayout()
        Me.GRP_MethodFilter.SuspendLayout()
        Me.SuspendLayout()
        '
        'CHK_TextDebug
        '
        Me.CHK_TextDebug.AutoSize = True
        Me.CHK_TextDebug.Location = New System.Drawing.Point(13, 106)
        Me.CHK_TextDebug.Name = "CHK_TextDebug"
        Me.CHK_TextDebug.Size = New System.Drawing.Size(125, 17)
        Me.CHK_TextDebug.TabIndex = 2
        Me.CHK_TextDebug.Text = "Print Te&xt Debug File"
        Me.CHK_TextDebug.UseVisualStyleBackColor = True
        '
        'CMB_DebugSeparator
        '
        Me.CMB_DebugSeparator.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_DebugSeparator.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_DebugSeparator.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_DebugSeparator.Enabled = False
        Me.CMB_DebugSeparator.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_DebugSeparator.Location = New System.Drawing.Point(175, 102)
        Me.CMB_DebugSeparator.Name = "CMB_DebugSeparator"
        Me.CMB_DebugSeparator.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_DebugSeparator.Size = New System.Drawing.Size(119, 21)
        Me.CMB_DebugSeparator.TabIndex = 3
        '
        'LBL_Description
        '
        Me.LBL_Description.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Description.ForeColor = System.Drawing.Color.Blue
        Me.LBL_Description.Location = New System.Drawing.Point(0, 134)
        Me.LBL_Description.Name = "LBL_Description"
        Me.LBL_Description.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Description.Size = New System.Drawing.Size(682, 31)
        Me.LBL_Description.TabIndex = 2
        Me.LBL_Description.Text = "Description:"
        '
        'FRM_Constraints
        '
        Me.FRM_Constraints.Controls.Add(Me.TXT_ActiveConstraintTol)
        Me.FRM_Constraints.Controls.Add(Me.LBL_ActiveConstraintTol)
        Me.FRM_Constraints.Controls.Add(Me.TXT_ViolatedConstraintTol)
        Me.FRM_Constraints.Controls.Add(Me.LBL_ViolatedConstraintTol)
        Me.FRM_Constraints.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Constraints.Location = New System.Drawing.Point(3, 495)
        Me.FRM_Constraints.Name = "FRM_Constraints"
        Me.FRM_Constraints.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Constraints.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Constraints.Size = New System.Drawing.Size(290, 78)
        Me.FRM_Constraints.TabIndex = 0
        Me.FRM_Constraints.TabStop = False
        Me.FRM_Constraints.Text = "Design Requirement Tolerances"
        '
        'TXT_ActiveConstraintTol
        '
        Me.TXT_ActiveConstraintTol.AcceptsReturn = True
        Me.TXT_ActiveConstraintTol.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_ActiveConstraintTol.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_ActiveConstraintTol.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_ActiveConstraintTol.Location = New System.Drawing.Point(207, 48)
        Me.TXT_ActiveConstraintTol.MaxLength = 0
        Me.TXT_ActiveConstraintTol.Name = "TXT_ActiveConstraintTol"
        Me.TXT_ActiveConstraintTol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_ActiveConstraintTol.Size = New System.Drawing.Size(67, 20)
        Me.TXT_ActiveConstraintTol.TabIndex = 3
        '
        'LBL_ActiveConstraintTol
        '
        Me.LBL_ActiveConstraintTol.AutoSize = True
        Me.LBL_ActiveConstraintTol.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ActiveConstraintTol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ActiveConstraintTol.Location = New System.Drawing.Point(15, 51)
        Me.LBL_ActiveConstraintTol.Name = "LBL_ActiveConstraintTol"
        Me.LBL_ActiveConstraintTol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ActiveConstraintTol.Size = New System.Drawing.Size(40, 13)
        Me.LBL_ActiveConstraintTol.TabIndex = 2
        Me.LBL_ActiveConstraintTol.Text = "Active:"
        '
        'TXT_ViolatedConstraintTol
        '
        Me.TXT_ViolatedConstraintTol.AcceptsReturn = True
        Me.TXT_ViolatedConstraintTol.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_ViolatedConstraintTol.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_ViolatedConstraintTol.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_ViolatedConstraintTol.Location = New System.Drawing.Point(207, 24)
        Me.TXT_ViolatedConstraintTol.MaxLength = 0
        Me.TXT_ViolatedConstraintTol.Name = "TXT_ViolatedConstraintTol"
        Me.TXT_ViolatedConstraintTol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_ViolatedConstraintTol.Size = New System.Drawing.Size(67, 20)
        Me.TXT_ViolatedConstraintTol.TabIndex = 1
        '
        'LBL_ViolatedConstraintTol
        '
        Me.LBL_ViolatedConstraintTol.AutoSize = True
        Me.LBL_ViolatedConstraintTol.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ViolatedConstraintTol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ViolatedConstraintTol.Location = New System.Drawing.Point(15, 27)
        Me.LBL_ViolatedConstraintTol.Name = "LBL_ViolatedConstraintTol"
        Me.LBL_ViolatedConstraintTol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ViolatedConstraintTol.Size = New System.Drawing.Size(48, 13)
        Me.LBL_ViolatedConstraintTol.TabIndex = 0
        Me.LBL_ViolatedConstraintTol.Text = "&Violated:"
        '
        'CHK_IPRINT
        '
        Me.CHK_IPRINT.AutoSize = True
        Me.CHK_IPRINT.Location = New System.Drawing.Point(2, 725)
        Me.CHK_IPRINT.Name = "CHK_IPRINT"
        Me.CHK_IPRINT.Size = New System.Drawing.Size(147, 17)
        Me.CHK_IPRINT.TabIndex = 0
        Me.CHK_IPRINT.Text = "Print Optimi&zer Debug File"
        Me.CHK_IPRINT.UseVisualStyleBackColor = True
        '
        'CMB_IPRINT
        '
        Me.CMB_IPRINT.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_IPRINT.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_IPRINT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_IPRINT.Enabled = False
        Me.CMB_IPRINT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_IPRINT.Location = New System.Drawing.Point(204, 723)
        Me.CMB_IPRINT.Name = "CMB_IPRINT"
        Me.CMB_IPRINT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_IPRINT.Size = New System.Drawing.Size(67, 21)
        Me.CMB_IPRINT.TabIndex = 1
        '
        'FRM_GAConvergence
        '
        Me.FRM_GAConvergence.Controls.Add(Me.OPT_GAGenerations1)
        Me.FRM_GAConvergence.Controls.Add(Me.OPT_GAGenerations0)
        Me.FRM_GAConvergence.Controls.Add(Me.TXT_Generations)
        Me.FRM_GAConvergence.Controls.Add(Me.TXT_GenerationsConsecutive)
        Me.FRM_GAConvergence.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_GAConvergence.Location = New System.Drawing.Point(308, 144)
        Me.FRM_GAConvergence.Name = "FRM_GAConvergence"
        Me.FRM_GAConvergence.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_GAConvergence.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_GAConvergence.Size = New System.Drawing.Size(367, 80)
        Me.FRM_GAConvergence.TabIndex = 1
        Me.FRM_GAConvergence.TabStop = False
        Me.FRM_GAConvergence.Text = "Genetic Algorithm Convergence"
        '
        'OPT_GAGenerations1
        '
        Me.OPT_GAGenerations1.AutoSize = True
        Me.OPT_GAGenerations1.Location = New System.Drawing.Point(18, 47)
        Me.OPT_GAGenerations1.Name = "OPT_GAGenerations1"
        Me.OPT_GAGenerations1.Size = New System.Drawing.Size(162, 17)
        Me.OPT_GAGenerations1.TabIndex = 2
        Me.OPT_GAGenerations1.TabStop = True
        Me.OPT_GAGenerations1.Tag = "1"
        Me.OPT_GAGenerations1.Text = "F&ixed Number of Generations"
        Me.OPT_GAGenerations1.UseVisualStyleBackColor = True
        '
        'OPT_GAGenerations0
        '
        Me.OPT_GAGenerations0.AutoSize = True
        Me.OPT_GAGenerations0.Location = New System.Drawing.Point(18, 23)
        Me.OPT_GAGenerations0.Name = "OPT_GAGenerations0"
        Me.OPT_GAGenerations0.Size = New System.Drawing.Size(204, 17)
        Me.OPT_GAGenerations0.TabIndex = 0
        Me.OPT_GAGenerations0.TabStop = True
        Me.OPT_GAGenerations0.Tag = "0"
        Me.OPT_GAGenerations0.Text = "Con&secutive Unimproved Generations"
        Me.OPT_GAGenerations0.UseVisualStyleBackColor = True
        '
        'TXT_Generations
        '
        Me.TXT_Generations.AcceptsReturn = True
        Me.TXT_Generations.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Generations.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Generations.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Generations.Location = New System.Drawing.Point(281, 46)
        Me.TXT_Generations.MaxLength = 0
        Me.TXT_Generations.Name = "TXT_Generations"
        Me.TXT_Generations.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Generations.Size = New System.Drawing.Size(67, 20)
        Me.TXT_Generations.TabIndex = 3
        '
        'TXT_GenerationsConsecutive
        '
        Me.TXT_GenerationsConsecutive.AcceptsReturn = True
        Me.TXT_GenerationsConsecutive.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_GenerationsConsecutive.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_GenerationsConsecutive.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_GenerationsConsecutive.Location = New System.Drawing.Point(281, 22)
        Me.TXT_GenerationsConsecutive.MaxLength = 0
        Me.TXT_GenerationsConsecutive.Name = "TXT_GenerationsConsecutive"
        Me.TXT_GenerationsConsecutive.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_GenerationsConsecutive.Size = New System.Drawing.Size(67, 20)
        Me.TXT_GenerationsConsecutive.TabIndex = 1
        '
        'FRM_Population
        '
        Me.FRM_Population.Controls.Add(Me.OPT_GAPopulation2)
        Me.FRM_Population.Controls.Add(Me.OPT_GAPopulation1)
        Me.FRM_Population.Controls.Add(Me.OPT_GAPopulation0)
        Me.FRM_Population.Controls.Add(Me.TXT_GAPopulation)
        Me.FRM_Population.Controls.Add(Me.CMB_GANumDiscreteAboveOptimum)
        Me.FRM_Population.Controls.Add(Me.TXT_GAPopulationMultiplier)
        Me.FRM_Population.Controls.Add(Me.LBL_GANumDiscreteAboveOptimum)
        Me.FRM_Population.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Population.Location = New System.Drawing.Point(315, 3)
        Me.FRM_Population.Name = "FRM_Population"
        Me.FRM_Population.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Population.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Population.Size = New System.Drawing.Size(367, 128)
        Me.FRM_Population.TabIndex = 0
        Me.FRM_Population.TabStop = False
        Me.FRM_Population.Text = "Genetic Algorithm Population Size"
        '
        'OPT_GAPopulation2
        '
        Me.OPT_GAPopulation2.AutoSize = True
        Me.OPT_GAPopulation2.Location = New System.Drawing.Point(18, 47)
        Me.OPT_GAPopulation2.Name = "OPT_GAPopulation2"
        Me.OPT_GAPopulation2.Size = New System.Drawing.Size(72, 17)
        Me.OPT_GAPopulation2.TabIndex = 6
        Me.OPT_GAPopulation2.TabStop = True
        Me.OPT_GAPopulation2.Tag = "2"
        Me.OPT_GAPopulation2.Text = "&Automatic"
        Me.OPT_GAPopulation2.UseVisualStyleBackColor = True
        '
        'OPT_GAPopulation1
        '
        Me.OPT_GAPopulation1.AutoSize = True
        Me.OPT_GAPopulation1.Location = New System.Drawing.Point(18, 95)
        Me.OPT_GAPopulation1.Name = "OPT_GAPopulation1"
        Me.OPT_GAPopulation1.Size = New System.Drawing.Size(147, 17)
        Me.OPT_GAPopulation1.TabIndex = 4
        Me.OPT_GAPopulation1.TabStop = True
        Me.OPT_GAPopulation1.Tag = "1"
        Me.OPT_GAPopulation1.Text = "User Specified &Population"
        Me.OPT_GAPopulation1.UseVisualStyleBackColor = True
        '
        'OPT_GAPopulation0
        '
        Me.OPT_GAPopulation0.AutoSize = True
        Me.OPT_GAPopulation0.Location = New System.Drawing.Point(18, 71)
        Me.OPT_GAPopulation0.Name = "OPT_GAPopulation0"
        Me.OPT_GAPopulation0.Size = New System.Drawing.Size(138, 17)
        Me.OPT_GAPopulation0.TabIndex = 2
        Me.OPT_GAPopulation0.TabStop = True
        Me.OPT_GAPopulation0.Text = "User Speci&fied Multiplier"
        Me.OPT_GAPopulation0.UseVisualStyleBackColor = True
        '
        'TXT_GAPopulation
        '
        Me.TXT_GAPopulation.AcceptsReturn = True
        Me.TXT_GAPopulation.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_GAPopulation.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_GAPopulation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_GAPopulation.Location = New System.Drawing.Point(281, 94)
        Me.TXT_GAPopulation.MaxLength = 0
        Me.TXT_GAPopulation.Name = "TXT_GAPopulation"
        Me.TXT_GAPopulation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_GAPopulation.Size = New System.Drawing.Size(67, 20)
        Me.TXT_GAPopulation.TabIndex = 5
        '
        'CMB_GANumDiscreteAboveOptimum
        '
        Me.CMB_GANumDiscreteAboveOptimum.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_GANumDiscreteAboveOptimum.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_GANumDiscreteAboveOptimum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_GANumDiscreteAboveOptimum.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_GANumDiscreteAboveOptimum.Location = New System.Drawing.Point(281, 20)
        Me.CMB_GANumDiscreteAboveOptimum.Name = "CMB_GANumDiscreteAboveOptimum"
        Me.CMB_GANumDiscreteAboveOptimum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_GANumDiscreteAboveOptimum.Size = New System.Drawing.Size(67, 21)
        Me.CMB_GANumDiscreteAboveOptimum.TabIndex = 1
        '
        'TXT_GAPopulationMultiplier
        '
        Me.TXT_GAPopulationMultiplier.AcceptsReturn = True
        Me.TXT_GAPopulationMultiplier.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_GAPopulationMultiplier.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_GAPopulationMultiplier.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_GAPopulationMultiplier.Location = New System.Drawing.Point(281, 68)
        Me.TXT_GAPopulationMultiplier.MaxLength = 0
        Me.TXT_GAPopulationMultiplier.Name = "TXT_GAPopulationMultiplier"
        Me.TXT_GAPopulationMultiplier.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_GAPopulationMultiplier.Size = New System.Drawing.Size(67, 20)
        Me.TXT_GAPopulationMultiplier.TabIndex = 3
        '
        'LBL_GANumDiscreteAboveOptimum
        '
        Me.LBL_GANumDiscreteAboveOptimum.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_GANumDiscreteAboveOptimum.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_GANumDiscreteAboveOptimum.Location = New System.Drawing.Point(15, 24)
        Me.LBL_GANumDiscreteAboveOptimum.Name = "LBL_GANumDiscreteAboveOptimum"
        Me.LBL_GANumDiscreteAboveOptimum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_GANumDiscreteAboveOptimum.Size = New System.Drawing.Size(270, 21)
        Me.LBL_GANumDiscreteAboveOptimum.TabIndex = 0
        Me.LBL_GANumDiscreteAboveOptimum.Text = "Number of Discrete Sizes Around Continuous Solution:"
        '
        'FRM_GAControl
        '
        Me.FRM_GAControl.Controls.Add(Me.TXT_GAMutationRate)
        Me.FRM_GAControl.Controls.Add(Me.LBL_GAMutationRate)
        Me.FRM_GAControl.Controls.Add(Me.TXT_GACrossoverRate)
        Me.FRM_GAControl.Controls.Add(Me.LBL_GACrossoverRate)
        Me.FRM_GAControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_GAControl.Location = New System.Drawing.Point(308, 64)
        Me.FRM_GAControl.Name = "FRM_GAControl"
        Me.FRM_GAControl.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_GAControl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_GAControl.Size = New System.Drawing.Size(367, 74)
        Me.FRM_GAControl.TabIndex = 2
        Me.FRM_GAControl.TabStop = False
        Me.FRM_GAControl.Text = "Genetic Algorithm Parameters"
        '
        'TXT_GAMutationRate
        '
        Me.TXT_GAMutationRate.AcceptsReturn = True
        Me.TXT_GAMutationRate.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_GAMutationRate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_GAMutationRate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_GAMutationRate.Location = New System.Drawing.Point(281, 42)
        Me.TXT_GAMutationRate.MaxLength = 0
        Me.TXT_GAMutationRate.Name = "TXT_GAMutationRate"
        Me.TXT_GAMutationRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_GAMutationRate.Size = New System.Drawing.Size(67, 20)
        Me.TXT_GAMutationRate.TabIndex = 5
        '
        'LBL_GAMutationRate
        '
        Me.LBL_GAMutationRate.AutoSize = True
        Me.LBL_GAMutationRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_GAMutationRate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_GAMutationRate.Location = New System.Drawing.Point(15, 45)
        Me.LBL_GAMutationRate.Name = "LBL_GAMutationRate"
        Me.LBL_GAMutationRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_GAMutationRate.Size = New System.Drawing.Size(102, 13)
        Me.LBL_GAMutationRate.TabIndex = 4
        Me.LBL_GAMutationRate.Text = "Mutation Probability:"
        '
        'TXT_GACrossoverRate
        '
        Me.TXT_GACrossoverRate.AcceptsReturn = True
        Me.TXT_GACrossoverRate.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_GACrossoverRate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_GACrossoverRate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_GACrossoverRate.Location = New System.Drawing.Point(281, 16)
        Me.TXT_GACrossoverRate.MaxLength = 0
        Me.TXT_GACrossoverRate.Name = "TXT_GACrossoverRate"
        Me.TXT_GACrossoverRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_GACrossoverRate.Size = New System.Drawing.Size(67, 20)
        Me.TXT_GACrossoverRate.TabIndex = 3
        '
        'LBL_GACrossoverRate
        '
        Me.LBL_GACrossoverRate.AutoSize = True
        Me.LBL_GACrossoverRate.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_GACrossoverRate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_GACrossoverRate.Location = New System.Drawing.Point(15, 19)
        Me.LBL_GACrossoverRate.Name = "LBL_GACrossoverRate"
        Me.LBL_GACrossoverRate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_GACrossoverRate.Size = New System.Drawing.Size(108, 13)
        Me.LBL_GACrossoverRate.TabIndex = 2
        Me.LBL_GACrossoverRate.Text = "&Crossover Probability:"
        '
        'TXT_GAMutationDistribution
        '
        Me.TXT_GAMutationDistribution.AcceptsReturn = True
        Me.TXT_GAMutationDistribution.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_GAMutationDistribution.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_GAMutationDistribution.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_GAMutationDistribution.Location = New System.Drawing.Point(589, 605)
        Me.TXT_GAMutationDistribution.MaxLength = 0
        Me.TXT_GAMutationDistribution.Name = "TXT_GAMutationDistribution"
        Me.TXT_GAMutationDistribution.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_GAMutationDistribution.Size = New System.Drawing.Size(67, 20)
        Me.TXT_GAMutationDistribution.TabIndex = 17
        '
        'LBL_GAMutationDistribution
        '
        Me.LBL_GAMutationDistribution.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_GAMutationDistribution.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_GAMutationDistribution.Location = New System.Drawing.Point(323, 608)
        Me.LBL_GAMutationDistribution.Name = "LBL_GAMutationDistribution"
        Me.LBL_GAMutationDistribution.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_GAMutationDistribution.Size = New System.Drawing.Size(143, 17)
        Me.LBL_GAMutationDistribution.TabIndex = 16
        Me.LBL_GAMutationDistribution.Text = "Mutation Distribution Index:"
        '
        'TXT_GACrossoverDistribution
        '
        Me.TXT_GACrossoverDistribution.AcceptsReturn = True
        Me.TXT_GACrossoverDistribution.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_GACrossoverDistribution.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_GACrossoverDistribution.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_GACrossoverDistribution.Location = New System.Drawing.Point(589, 553)
        Me.TXT_GACrossoverDistribution.MaxLength = 0
        Me.TXT_GACrossoverDistribution.Name = "TXT_GACrossoverDistribution"
        Me.TXT_GACrossoverDistribution.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_GACrossoverDistribution.Size = New System.Drawing.Size(67, 20)
        Me.TXT_GACrossoverDistribution.TabIndex = 15
        '
        'LBL_GACrossoverDistribution
        '
        Me.LBL_GACrossoverDistribution.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_GACrossoverDistribution.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_GACrossoverDistribution.Location = New System.Drawing.Point(323, 556)
        Me.LBL_GACrossoverDistribution.Name = "LBL_GACrossoverDistribution"
        Me.LBL_GACrossoverDistribution.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_GACrossoverDistribution.Size = New System.Drawing.Size(143, 17)
        Me.LBL_GACrossoverDistribution.TabIndex = 14
        Me.LBL_GACrossoverDistribution.Text = "Crossover Distribution Index:"
        '
        'TXT_GARandomNumberSeed
        '
        Me.TXT_GARandomNumberSeed.AcceptsReturn = True
        Me.TXT_GARandomNumberSeed.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_GARandomNumberSeed.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_GARandomNumberSeed.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_GARandomNumberSeed.Location = New System.Drawing.Point(589, 38)
        Me.TXT_GARandomNumberSeed.MaxLength = 0
        Me.TXT_GARandomNumberSeed.Name = "TXT_GARandomNumberSeed"
        Me.TXT_GARandomNumberSeed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_GARandomNumberSeed.Size = New System.Drawing.Size(67, 20)
        Me.TXT_GARandomNumberSeed.TabIndex = 1
        '
        'LBL_GARandomNumberSeed
        '
        Me.LBL_GARandomNumberSeed.AutoSize = True
        Me.LBL_GARandomNumberSeed.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_GARandomNumberSeed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_GARandomNumberSeed.Location = New System.Drawing.Point(305, 41)
        Me.LBL_GARandomNumberSeed.Name = "LBL_GARandomNumberSeed"
        Me.LBL_GARandomNumberSeed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_GARandomNumberSeed.Size = New System.Drawing.Size(151, 13)
        Me.LBL_GARandomNumberSeed.TabIndex = 0
        Me.LBL_GARandomNumberSeed.Text = "Genetic Algorithm Seed Value:"
        '
        'FRM_SequentialUnconstrainedParameters
        '
        Me.FRM_SequentialUnconstrainedParameters.Controls.Add(Me.FRM_SUContinuousPenalties)
        Me.FRM_SequentialUnconstrainedParameters.Controls.Add(Me.FRM_SUDiscretePenalties)
        Me.FRM_SequentialUnconstrainedParameters.Controls.Add(Me.CMB_DiscretesAroundPenalty)
        Me.FRM_SequentialUnconstrainedParameters.Controls.Add(Me.LBL_DiscretesAroundPenalty)
        Me.FRM_SequentialUnconstrainedParameters.Controls.Add(Me.LBL_MaxBranchAndBoundDesignVars)
        Me.FRM_SequentialUnconstrainedParameters.Controls.Add(Me.TXT_MaxBranchAndBoundDesignVars)
        Me.FRM_SequentialUnconstrainedParameters.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_SequentialUnconstrainedParameters.Location = New System.Drawing.Point(3, 245)
        Me.FRM_SequentialUnconstrainedParameters.Name = "FRM_SequentialUnconstrainedParameters"
        Me.FRM_SequentialUnconstrainedParameters.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_SequentialUnconstrainedParameters.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_SequentialUnconstrainedParameters.Size = New System.Drawing.Size(290, 244)
        Me.FRM_SequentialUnconstrainedParameters.TabIndex = 2
        Me.FRM_SequentialUnconstrainedParameters.TabStop = False
        Me.FRM_SequentialUnconstrainedParameters.Text = "Sequential Unconstrained Parameters"
        '
        'FRM_SUContinuousPenalties
        '
        Me.FRM_SUContinuousPenalties.Controls.Add(Me.LBL_ContinuousPenaltiesInitialMultiplier)
        Me.FRM_SUContinuousPenalties.Controls.Add(Me.TXT_InitialPenaltyMultiplier)
        Me.FRM_SUContinuousPenalties.Controls.Add(Me.LBL_ContinuousPenaltiesAddlMultiplier)
        Me.FRM_SUContinuousPenalties.Controls.Add(Me.TXT_PenaltyParameterMultiplier)
        Me.FRM_SUContinuousPenalties.Location = New System.Drawing.Point(18, 83)
        Me.FRM_SUContinuousPenalties.Name = "FRM_SUContinuousPenalties"
        Me.FRM_SUContinuousPenalties.Size = New System.Drawing.Size(262, 73)
        Me.FRM_SUContinuousPenalties.TabIndex = 6
        Me.FRM_SUContinuousPenalties.TabStop = False
        Me.FRM_SUContinuousPenalties.Text = "Continuous Penalties"
        '
        'LBL_ContinuousPenaltiesInitialMultiplier
        '
        Me.LBL_ContinuousPenaltiesInitialMultiplier.AutoSize = True
        Me.LBL_ContinuousPenaltiesInitialMultiplier.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ContinuousPenaltiesInitialMultiplier.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ContinuousPenaltiesInitialMultiplier.Location = New System.Drawing.Point(15, 20)
        Me.LBL_ContinuousPenaltiesInitialMultiplier.Name = "LBL_ContinuousPenaltiesInitialMultiplier"
        Me.LBL_ContinuousPenaltiesInitialMultiplier.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ContinuousPenaltiesInitialMultiplier.Size = New System.Drawing.Size(78, 13)
        Me.LBL_ContinuousPenaltiesInitialMultiplier.TabIndex = 0
        Me.LBL_ContinuousPenaltiesInitialMultiplier.Text = "Initial Multiplier:"
        '
        'TXT_InitialPenaltyMultiplier
        '
        Me.TXT_InitialPenaltyMultiplier.AcceptsReturn = True
        Me.TXT_InitialPenaltyMultiplier.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_InitialPenaltyMultiplier.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_InitialPenaltyMultiplier.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_InitialPenaltyMultiplier.Location = New System.Drawing.Point(189, 17)
        Me.TXT_InitialPenaltyMultiplier.MaxLength = 0
        Me.TXT_InitialPenaltyMultiplier.Name = "TXT_InitialPenaltyMultiplier"
        Me.TXT_InitialPenaltyMultiplier.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_InitialPenaltyMultiplier.Size = New System.Drawing.Size(67, 20)
        Me.TXT_InitialPenaltyMultiplier.TabIndex = 1
        '
        'LBL_ContinuousPenaltiesAddlMultiplier
        '
        Me.LBL_ContinuousPenaltiesAddlMultiplier.AutoSize = True
        Me.LBL_ContinuousPenaltiesAddlMultiplier.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ContinuousPenaltiesAddlMultiplier.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ContinuousPenaltiesAddlMultiplier.Location = New System.Drawing.Point(15, 46)
        Me.LBL_ContinuousPenaltiesAddlMultiplier.Name = "LBL_ContinuousPenaltiesAddlMultiplier"
        Me.LBL_ContinuousPenaltiesAddlMultiplier.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ContinuousPenaltiesAddlMultiplier.Size = New System.Drawing.Size(161, 13)
        Me.LBL_ContinuousPenaltiesAddlMultiplier.TabIndex = 2
        Me.LBL_ContinuousPenaltiesAddlMultiplier.Text = "Multiplier on Additional Iterations:"
        '
        'TXT_PenaltyParameterMultiplier
        '
        Me.TXT_PenaltyParameterMultiplier.AcceptsReturn = True
        Me.TXT_PenaltyParameterMultiplier.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_PenaltyParameterMultiplier.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_PenaltyParameterMultiplier.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_PenaltyParameterMultiplier.Location = New System.Drawing.Point(189, 43)
        Me.TXT_PenaltyParameterMultiplier.MaxLength = 0
        Me.TXT_PenaltyParameterMultiplier.Name = "TXT_PenaltyParameterMultiplier"
        Me.TXT_PenaltyParameterMultiplier.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_PenaltyParameterMultiplier.Size = New System.Drawing.Size(67, 20)
        Me.TXT_PenaltyParameterMultiplier.TabIndex = 3
        '
        'FRM_SUDiscretePenalties
        '
        Me.FRM_SUDiscretePenalties.Controls.Add(Me.LBL_DiscretePenaltiesIntialMultiplier)
        Me.FRM_SUDiscretePenalties.Controls.Add(Me.TXT_DiscInitialMultiplier)
        Me.FRM_SUDiscretePenalties.Controls.Add(Me.LBL_DiscretePenaltiesAddlMultiplier)
        Me.FRM_SUDiscretePenalties.Controls.Add(Me.TXT_SUMultAdditional)
        Me.FRM_SUDiscretePenalties.Location = New System.Drawing.Point(18, 162)
        Me.FRM_SUDiscretePenalties.Name = "FRM_SUDiscretePenalties"
        Me.FRM_SUDiscretePenalties.Size = New System.Drawing.Size(262, 73)
        Me.FRM_SUDiscretePenalties.TabIndex = 7
        Me.FRM_SUDiscretePenalties.TabStop = False
        Me.FRM_SUDiscretePenalties.Text = "Discrete Penalties"
        '
        'LBL_DiscretePenaltiesIntialMultiplier
        '
        Me.LBL_DiscretePenaltiesIntialMultiplier.AutoSize = True
        Me.LBL_DiscretePenaltiesIntialMultiplier.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_DiscretePenaltiesIntialMultiplier.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_DiscretePenaltiesIntialMultiplier.Location = New System.Drawing.Point(15, 19)
        Me.LBL_DiscretePenaltiesIntialMultiplier.Name = "LBL_DiscretePenaltiesIntialMultiplier"
        Me.LBL_DiscretePenaltiesIntialMultiplier.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_DiscretePenaltiesIntialMultiplier.Size = New System.Drawing.Size(78, 13)
        Me.LBL_DiscretePenaltiesIntialMultiplier.TabIndex = 4
        Me.LBL_DiscretePenaltiesIntialMultiplier.Text = "Initial Multiplier:"
        '
        'TXT_DiscInitialMultiplier
        '
        Me.TXT_DiscInitialMultiplier.AcceptsReturn = True
        Me.TXT_DiscInitialMultiplier.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_DiscInitialMultiplier.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_DiscInitialMultiplier.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_DiscInitialMultiplier.Location = New System.Drawing.Point(189, 16)
        Me.TXT_DiscInitialMultiplier.MaxLength = 0
        Me.TXT_DiscInitialMultiplier.Name = "TXT_DiscInitialMultiplier"
        Me.TXT_DiscInitialMultiplier.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_DiscInitialMultiplier.Size = New System.Drawing.Size(67, 20)
        Me.TXT_DiscInitialMultiplier.TabIndex = 5
        '
        'LBL_DiscretePenaltiesAddlMultiplier
        '
        Me.LBL_DiscretePenaltiesAddlMultiplier.AutoSize = True
        Me.LBL_DiscretePenaltiesAddlMultiplier.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_DiscretePenaltiesAddlMultiplier.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_DiscretePenaltiesAddlMultiplier.Location = New System.Drawing.Point(15, 44)
        Me.LBL_DiscretePenaltiesAddlMultiplier.Name = "LBL_DiscretePenaltiesAddlMultiplier"
        Me.LBL_DiscretePenaltiesAddlMultiplier.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_DiscretePenaltiesAddlMultiplier.Size = New System.Drawing.Size(161, 13)
        Me.LBL_DiscretePenaltiesAddlMultiplier.TabIndex = 6
        Me.LBL_DiscretePenaltiesAddlMultiplier.Text = "Multiplier on Additional Iterations:"
        '
        'TXT_SUMultAdditional
        '
        Me.TXT_SUMultAdditional.AcceptsReturn = True
        Me.TXT_SUMultAdditional.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_SUMultAdditional.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_SUMultAdditional.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_SUMultAdditional.Location = New System.Drawing.Point(189, 41)
        Me.TXT_SUMultAdditional.MaxLength = 0
        Me.TXT_SUMultAdditional.Name = "TXT_SUMultAdditional"
        Me.TXT_SUMultAdditional.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_SUMultAdditional.Size = New System.Drawing.Size(67, 20)
        Me.TXT_SUMultAdditional.TabIndex = 7
        '
        'CMB_DiscretesAroundPenalty
        '
        Me.CMB_DiscretesAroundPenalty.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_DiscretesAroundPenalty.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_DiscretesAroundPenalty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_DiscretesAroundPenalty.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_DiscretesAroundPenalty.Location = New System.Drawing.Point(207, 56)
        Me.CMB_DiscretesAroundPenalty.Name = "CMB_DiscretesAroundPenalty"
        Me.CMB_DiscretesAroundPenalty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_DiscretesAroundPenalty.Size = New System.Drawing.Size(67, 21)
        Me.CMB_DiscretesAroundPenalty.TabIndex = 5
        '
        'LBL_DiscretesAroundPenalty
        '
        Me.LBL_DiscretesAroundPenalty.AutoSize = True
        Me.LBL_DiscretesAroundPenalty.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_DiscretesAroundPenalty.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_DiscretesAroundPenalty.Location = New System.Drawing.Point(15, 59)
        Me.LBL_DiscretesAroundPenalty.Name = "LBL_DiscretesAroundPenalty"
        Me.LBL_DiscretesAroundPenalty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_DiscretesAroundPenalty.Size = New System.Drawing.Size(147, 13)
        Me.LBL_DiscretesAroundPenalty.TabIndex = 4
        Me.LBL_DiscretesAroundPenalty.Text = "Number of Discrete Iterations:"
        '
        'LBL_MaxBranchAndBoundDesignVars
        '
        Me.LBL_MaxBranchAndBoundDesignVars.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_MaxBranchAndBoundDesignVars.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_MaxBranchAndBoundDesignVars.Location = New System.Drawing.Point(15, 19)
        Me.LBL_MaxBranchAndBoundDesignVars.Name = "LBL_MaxBranchAndBoundDesignVars"
        Me.LBL_MaxBranchAndBoundDesignVars.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_MaxBranchAndBoundDesignVars.Size = New System.Drawing.Size(169, 27)
        Me.LBL_MaxBranchAndBoundDesignVars.TabIndex = 0
        Me.LBL_MaxBranchAndBoundDesignVars.Text = "M&aximum Number of Independent Pipe Sizes for Branch and Bound:"
        '
        'TXT_MaxBranchAndBoundDesignVars
        '
        Me.TXT_MaxBranchAndBoundDesignVars.AcceptsReturn = True
        Me.TXT_MaxBranchAndBoundDesignVars.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_MaxBranchAndBoundDesignVars.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_MaxBranchAndBoundDesignVars.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_MaxBranchAndBoundDesignVars.Location = New System.Drawing.Point(207, 20)
        Me.TXT_MaxBranchAndBoundDesignVars.MaxLength = 0
        Me.TXT_MaxBranchAndBoundDesignVars.Name = "TXT_MaxBranchAndBoundDesignVars"
        Me.TXT_MaxBranchAndBoundDesignVars.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_MaxBranchAndBoundDesignVars.Size = New System.Drawing.Size(67, 20)
        Me.TXT_MaxBranchAndBoundDesignVars.TabIndex = 1
        '
        'FRM_GradientCalculation
        '
        Me.FRM_GradientCalculation.Controls.Add(Me.FRM_GradientStepSize)
        Me.FRM_GradientCalculation.Controls.Add(Me.FRM_GradientMethod)
        Me.FRM_GradientCalculation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_GradientCalculation.Location = New System.Drawing.Point(6, 3)
        Me.FRM_GradientCalculation.Name = "FRM_GradientCalculation"
        Me.FRM_GradientCalculation.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_GradientCalculation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_GradientCalculation.Size = New System.Drawing.Size(294, 97)
        Me.FRM_GradientCalculation.TabIndex = 0
        Me.FRM_GradientCalculation.TabStop = False
        Me.FRM_GradientCalculation.Text = "Finite Difference Gradient Calculation"
        '
        'FRM_GradientStepSize
        '
        Me.FRM_GradientStepSize.Controls.Add(Me.TXT_RelativeFiniteDifference)
        Me.FRM_GradientStepSize.Controls.Add(Me.lbl_RelativeFiniteDifference)
        Me.FRM_GradientStepSize.Controls.Add(Me.TXT_AbsoluteFiniteDifference)
        Me.FRM_GradientStepSize.Controls.Add(Me.lbl_AbsoluteFiniteDifference)
        Me.FRM_GradientStepSize.Location = New System.Drawing.Point(119, 20)
        Me.FRM_GradientStepSize.Name = "FRM_GradientStepSize"
        Me.FRM_GradientStepSize.Size = New System.Drawing.Size(165, 71)
        Me.FRM_GradientStepSize.TabIndex = 7
        Me.FRM_GradientStepSize.TabStop = False
        Me.FRM_GradientStepSize.Text = "Step Size"
        '
        'TXT_RelativeFiniteDifference
        '
        Me.TXT_RelativeFiniteDifference.AcceptsReturn = True
        Me.TXT_RelativeFiniteDifference.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_RelativeFiniteDifference.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_RelativeFiniteDifference.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_RelativeFiniteDifference.Location = New System.Drawing.Point(92, 18)
        Me.TXT_RelativeFiniteDifference.MaxLength = 0
        Me.TXT_RelativeFiniteDifference.Name = "TXT_RelativeFiniteDifference"
        Me.TXT_RelativeFiniteDifference.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_RelativeFiniteDifference.Size = New System.Drawing.Size(67, 20)
        Me.TXT_RelativeFiniteDifference.TabIndex = 3
        '
        'lbl_RelativeFiniteDifference
        '
        Me.lbl_RelativeFiniteDifference.AutoSize = True
        Me.lbl_RelativeFiniteDifference.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_RelativeFiniteDifference.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_RelativeFiniteDifference.Location = New System.Drawing.Point(11, 21)
        Me.lbl_RelativeFiniteDifference.Name = "lbl_RelativeFiniteDifference"
        Me.lbl_RelativeFiniteDifference.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_RelativeFiniteDifference.Size = New System.Drawing.Size(49, 13)
        Me.lbl_RelativeFiniteDifference.TabIndex = 2
        Me.lbl_RelativeFiniteDifference.Text = "Rela&tive:"
        '
        'TXT_AbsoluteFiniteDifference
        '
        Me.TXT_AbsoluteFiniteDifference.AcceptsReturn = True
        Me.TXT_AbsoluteFiniteDifference.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_AbsoluteFiniteDifference.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_AbsoluteFiniteDifference.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_AbsoluteFiniteDifference.Location = New System.Drawing.Point(92, 43)
        Me.TXT_AbsoluteFiniteDifference.MaxLength = 0
        Me.TXT_AbsoluteFiniteDifference.Name = "TXT_AbsoluteFiniteDifference"
        Me.TXT_AbsoluteFiniteDifference.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_AbsoluteFiniteDifference.Size = New System.Drawing.Size(67, 20)
        Me.TXT_AbsoluteFiniteDifference.TabIndex = 5
        '
        'lbl_AbsoluteFiniteDifference
        '
        Me.lbl_AbsoluteFiniteDifference.AutoSize = True
        Me.lbl_AbsoluteFiniteDifference.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_AbsoluteFiniteDifference.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_AbsoluteFiniteDifference.Location = New System.Drawing.Point(11, 46)
        Me.lbl_AbsoluteFiniteDifference.Name = "lbl_AbsoluteFiniteDifference"
        Me.lbl_AbsoluteFiniteDifference.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_AbsoluteFiniteDifference.Size = New System.Drawing.Size(51, 13)
        Me.lbl_AbsoluteFiniteDifference.TabIndex = 4
        Me.lbl_AbsoluteFiniteDifference.Text = "A&bsolute:"
        '
        'FRM_GradientMethod
        '
        Me.FRM_GradientMethod.Controls.Add(Me.OPT_GradientMethodCentral)
        Me.FRM_GradientMethod.Controls.Add(Me.OPT_GradientMethodForward)
        Me.FRM_GradientMethod.Location = New System.Drawing.Point(7, 20)
        Me.FRM_GradientMethod.Name = "FRM_GradientMethod"
        Me.FRM_GradientMethod.Size = New System.Drawing.Size(106, 71)
        Me.FRM_GradientMethod.TabIndex = 6
        Me.FRM_GradientMethod.TabStop = False
        Me.FRM_GradientMethod.Text = "Method"
        '
        'OPT_GradientMethodCentral
        '
        Me.OPT_GradientMethodCentral.AutoSize = True
        Me.OPT_GradientMethodCentral.Location = New System.Drawing.Point(14, 42)
        Me.OPT_GradientMethodCentral.Name = "OPT_GradientMethodCentral"
        Me.OPT_GradientMethodCentral.Size = New System.Drawing.Size(58, 17)
        Me.OPT_GradientMethodCentral.TabIndex = 8
        Me.OPT_GradientMethodCentral.TabStop = True
        Me.OPT_GradientMethodCentral.Tag = "2"
        Me.OPT_GradientMethodCentral.Text = "Central"
        Me.OPT_GradientMethodCentral.UseVisualStyleBackColor = True
        '
        'OPT_GradientMethodForward
        '
        Me.OPT_GradientMethodForward.AutoSize = True
        Me.OPT_GradientMethodForward.Location = New System.Drawing.Point(14, 19)
        Me.OPT_GradientMethodForward.Name = "OPT_GradientMethodForward"
        Me.OPT_GradientMethodForward.Size = New System.Drawing.Size(63, 17)
        Me.OPT_GradientMethodForward.TabIndex = 7
        Me.OPT_GradientMethodForward.TabStop = True
        Me.OPT_GradientMethodForward.Tag = "2"
        Me.OPT_GradientMethodForward.Text = "Forward"
        Me.OPT_GradientMethodForward.UseVisualStyleBackColor = True
        '
        'FRM_Iterations
        '
        Me.FRM_Iterations.Controls.Add(Me.TXT_ConsecutiveSubIterations)
        Me.FRM_Iterations.Controls.Add(Me.LBL_ConsecutiveSubIterations)
        Me.FRM_Iterations.Controls.Add(Me.TXT_MaxSubIterations)
        Me.FRM_Iterations.Controls.Add(Me.LBL_MaxSubIterations)
        Me.FRM_Iterations.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Iterations.Location = New System.Drawing.Point(3, 168)
        Me.FRM_Iterations.Name = "FRM_Iterations"
        Me.FRM_Iterations.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Iterations.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Iterations.Size = New System.Drawing.Size(290, 71)
        Me.FRM_Iterations.TabIndex = 2
        Me.FRM_Iterations.TabStop = False
        Me.FRM_Iterations.Text = "Sub-Problem Iterations"
        '
        'TXT_ConsecutiveSubIterations
        '
        Me.TXT_ConsecutiveSubIterations.AcceptsReturn = True
        Me.TXT_ConsecutiveSubIterations.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_ConsecutiveSubIterations.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_ConsecutiveSubIterations.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_ConsecutiveSubIterations.Location = New System.Drawing.Point(207, 40)
        Me.TXT_ConsecutiveSubIterations.MaxLength = 0
        Me.TXT_ConsecutiveSubIterations.Name = "TXT_ConsecutiveSubIterations"
        Me.TXT_ConsecutiveSubIterations.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_ConsecutiveSubIterations.Size = New System.Drawing.Size(67, 20)
        Me.TXT_ConsecutiveSubIterations.TabIndex = 7
        Me.TXT_ConsecutiveSubIterations.Tag = "4"
        '
        'LBL_ConsecutiveSubIterations
        '
        Me.LBL_ConsecutiveSubIterations.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ConsecutiveSubIterations.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ConsecutiveSubIterations.Location = New System.Drawing.Point(15, 43)
        Me.LBL_ConsecutiveSubIterations.Name = "LBL_ConsecutiveSubIterations"
        Me.LBL_ConsecutiveSubIterations.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ConsecutiveSubIterations.Size = New System.Drawing.Size(157, 17)
        Me.LBL_ConsecutiveSubIterations.TabIndex = 6
        Me.LBL_ConsecutiveSubIterations.Text = "Consecutive for Convergence:"
        '
        'TXT_MaxSubIterations
        '
        Me.TXT_MaxSubIterations.AcceptsReturn = True
        Me.TXT_MaxSubIterations.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_MaxSubIterations.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_MaxSubIterations.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_MaxSubIterations.Location = New System.Drawing.Point(207, 16)
        Me.TXT_MaxSubIterations.MaxLength = 0
        Me.TXT_MaxSubIterations.Name = "TXT_MaxSubIterations"
        Me.TXT_MaxSubIterations.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_MaxSubIterations.Size = New System.Drawing.Size(67, 20)
        Me.TXT_MaxSubIterations.TabIndex = 5
        '
        'LBL_MaxSubIterations
        '
        Me.LBL_MaxSubIterations.AutoSize = True
        Me.LBL_MaxSubIterations.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_MaxSubIterations.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_MaxSubIterations.Location = New System.Drawing.Point(15, 19)
        Me.LBL_MaxSubIterations.Name = "LBL_MaxSubIterations"
        Me.LBL_MaxSubIterations.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_MaxSubIterations.Size = New System.Drawing.Size(54, 13)
        Me.LBL_MaxSubIterations.TabIndex = 4
        Me.LBL_MaxSubIterations.Text = "Maxim&um:"
        '
        'TXT_ConsecutiveIterations
        '
        Me.TXT_ConsecutiveIterations.AcceptsReturn = True
        Me.TXT_ConsecutiveIterations.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_ConsecutiveIterations.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_ConsecutiveIterations.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_ConsecutiveIterations.Location = New System.Drawing.Point(207, 46)
        Me.TXT_ConsecutiveIterations.MaxLength = 0
        Me.TXT_ConsecutiveIterations.Name = "TXT_ConsecutiveIterations"
        Me.TXT_ConsecutiveIterations.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_ConsecutiveIterations.Size = New System.Drawing.Size(67, 20)
        Me.TXT_ConsecutiveIterations.TabIndex = 3
        '
        'LBL_ConsecutiveIterations
        '
        Me.LBL_ConsecutiveIterations.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ConsecutiveIterations.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ConsecutiveIterations.Location = New System.Drawing.Point(15, 42)
        Me.LBL_ConsecutiveIterations.Name = "LBL_ConsecutiveIterations"
        Me.LBL_ConsecutiveIterations.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ConsecutiveIterations.Size = New System.Drawing.Size(128, 33)
        Me.LBL_ConsecutiveIterations.TabIndex = 2
        Me.LBL_ConsecutiveIterations.Text = "&Consecutive Iterations for Convergence:"
        '
        'TXT_MaxIterations
        '
        Me.TXT_MaxIterations.AcceptsReturn = True
        Me.TXT_MaxIterations.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_MaxIterations.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_MaxIterations.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_MaxIterations.Location = New System.Drawing.Point(207, 20)
        Me.TXT_MaxIterations.MaxLength = 0
        Me.TXT_MaxIterations.Name = "TXT_MaxIterations"
        Me.TXT_MaxIterations.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_MaxIterations.Size = New System.Drawing.Size(67, 20)
        Me.TXT_MaxIterations.TabIndex = 1
        '
        'LBL_MaxIterations
        '
        Me.LBL_MaxIterations.AutoSize = True
        Me.LBL_MaxIterations.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_MaxIterations.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_MaxIterations.Location = New System.Drawing.Point(15, 23)
        Me.LBL_MaxIterations.Name = "LBL_MaxIterations"
        Me.LBL_MaxIterations.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_MaxIterations.Size = New System.Drawing.Size(100, 13)
        Me.LBL_MaxIterations.TabIndex = 0
        Me.LBL_MaxIterations.Text = "&Maximum Iterations:"
        '
        'FRM_Scaling
        '
        Me.FRM_Scaling.Controls.Add(Me.GroupBox3)
        Me.FRM_Scaling.Controls.Add(Me.TXT_ObjScaledValue)
        Me.FRM_Scaling.Controls.Add(Me.LBL_ObjScaledValue)
        Me.FRM_Scaling.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Scaling.Location = New System.Drawing.Point(3, 579)
        Me.FRM_Scaling.Name = "FRM_Scaling"
        Me.FRM_Scaling.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Scaling.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Scaling.Size = New System.Drawing.Size(290, 137)
        Me.FRM_Scaling.TabIndex = 3
        Me.FRM_Scaling.TabStop = False
        Me.FRM_Scaling.Text = "Scaling Parameters"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.LBL_ConstraintTolScaleFactor)
        Me.GroupBox3.Controls.Add(Me.TXT_ConstraintTolScaleFactor)
        Me.GroupBox3.Controls.Add(Me.TXT_ConstraintScaleFactor)
        Me.GroupBox3.Controls.Add(Me.LBL_ConstraintScaleFactor)
        Me.GroupBox3.Location = New System.Drawing.Point(18, 50)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(262, 78)
        Me.GroupBox3.TabIndex = 10
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Scale Factor for Design Requirements"
        '
        'LBL_ConstraintTolScaleFactor
        '
        Me.LBL_ConstraintTolScaleFactor.AutoSize = True
        Me.LBL_ConstraintTolScaleFactor.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ConstraintTolScaleFactor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ConstraintTolScaleFactor.Location = New System.Drawing.Point(11, 50)
        Me.LBL_ConstraintTolScaleFactor.Name = "LBL_ConstraintTolScaleFactor"
        Me.LBL_ConstraintTolScaleFactor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ConstraintTolScaleFactor.Size = New System.Drawing.Size(99, 13)
        Me.LBL_ConstraintTolScaleFactor.TabIndex = 4
        Me.LBL_ConstraintTolScaleFactor.Text = "Violated Tolerance:"
        '
        'TXT_ConstraintTolScaleFactor
        '
        Me.TXT_ConstraintTolScaleFactor.AcceptsReturn = True
        Me.TXT_ConstraintTolScaleFactor.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_ConstraintTolScaleFactor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_ConstraintTolScaleFactor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_ConstraintTolScaleFactor.Location = New System.Drawing.Point(189, 47)
        Me.TXT_ConstraintTolScaleFactor.MaxLength = 0
        Me.TXT_ConstraintTolScaleFactor.Name = "TXT_ConstraintTolScaleFactor"
        Me.TXT_ConstraintTolScaleFactor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_ConstraintTolScaleFactor.Size = New System.Drawing.Size(67, 20)
        Me.TXT_ConstraintTolScaleFactor.TabIndex = 5
        Me.TXT_ConstraintTolScaleFactor.Tag = "16"
        '
        'TXT_ConstraintScaleFactor
        '
        Me.TXT_ConstraintScaleFactor.AcceptsReturn = True
        Me.TXT_ConstraintScaleFactor.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_ConstraintScaleFactor.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_ConstraintScaleFactor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_ConstraintScaleFactor.Location = New System.Drawing.Point(189, 23)
        Me.TXT_ConstraintScaleFactor.MaxLength = 0
        Me.TXT_ConstraintScaleFactor.Name = "TXT_ConstraintScaleFactor"
        Me.TXT_ConstraintScaleFactor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_ConstraintScaleFactor.Size = New System.Drawing.Size(67, 20)
        Me.TXT_ConstraintScaleFactor.TabIndex = 3
        '
        'LBL_ConstraintScaleFactor
        '
        Me.LBL_ConstraintScaleFactor.AutoSize = True
        Me.LBL_ConstraintScaleFactor.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ConstraintScaleFactor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ConstraintScaleFactor.Location = New System.Drawing.Point(11, 26)
        Me.LBL_ConstraintScaleFactor.Name = "LBL_ConstraintScaleFactor"
        Me.LBL_ConstraintScaleFactor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ConstraintScaleFactor.Size = New System.Drawing.Size(51, 13)
        Me.LBL_ConstraintScaleFactor.TabIndex = 2
        Me.LBL_ConstraintScaleFactor.Text = "Common:"
        '
        'TXT_ObjScaledValue
        '
        Me.TXT_ObjScaledValue.AcceptsReturn = True
        Me.TXT_ObjScaledValue.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_ObjScaledValue.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_ObjScaledValue.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_ObjScaledValue.Location = New System.Drawing.Point(207, 24)
        Me.TXT_ObjScaledValue.MaxLength = 0
        Me.TXT_ObjScaledValue.Name = "TXT_ObjScaledValue"
        Me.TXT_ObjScaledValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_ObjScaledValue.Size = New System.Drawing.Size(67, 20)
        Me.TXT_ObjScaledValue.TabIndex = 1
        '
        'LBL_ObjScaledValue
        '
        Me.LBL_ObjScaledValue.AutoSize = True
        Me.LBL_ObjScaledValue.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ObjScaledValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ObjScaledValue.Location = New System.Drawing.Point(15, 27)
        Me.LBL_ObjScaledValue.Name = "LBL_ObjScaledValue"
        Me.LBL_ObjScaledValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ObjScaledValue.Size = New System.Drawing.Size(160, 13)
        Me.LBL_ObjScaledValue.TabIndex = 0
        Me.LBL_ObjScaledValue.Text = "Desi&red Objective Scaled Value:"
        '
        'BTN_Sizing_Defaults
        '
        Me.BTN_Sizing_Defaults.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Sizing_Defaults.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Sizing_Defaults.Location = New System.Drawing.Point(579, 168)
        Me.BTN_Sizing_Defaults.Name = "BTN_Sizing_Defaults"
        Me.BTN_Sizing_Defaults.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Sizing_Defaults.Size = New System.Drawing.Size(103, 21)
        Me.BTN_Sizing_Defaults.TabIndex = 4
        Me.BTN_Sizing_Defaults.Text = "Reset to De&faults"
        Me.BTN_Sizing_Defaults.UseVisualStyleBackColor = False
        '
        'FRM_SizingLevelConvergence
        '
        Me.FRM_SizingLevelConvergence.Controls.Add(Me.TXT_AbsoluteObjConvergence)
        Me.FRM_SizingLevelConvergence.Controls.Add(Me.lbl_AbsoluteObjConvergence)
        Me.FRM_SizingLevelConvergence.Controls.Add(Me.TXT_RelativeObjConvergence)
        Me.FRM_SizingLevelConvergence.Controls.Add(Me.lbl_RelativeObjConvergence)
        Me.FRM_SizingLevelConvergence.Controls.Add(Me.TXT_ConsecutiveIterations)
        Me.FRM_SizingLevelConvergence.Controls.Add(Me.LBL_MaxIterations)
        Me.FRM_SizingLevelConvergence.Controls.Add(Me.TXT_MaxIterations)
        Me.FRM_SizingLevelConvergence.Controls.Add(Me.LBL_ConsecutiveIterations)
        Me.FRM_SizingLevelConvergence.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_SizingLevelConvergence.Location = New System.Drawing.Point(3, 38)
        Me.FRM_SizingLevelConvergence.Name = "FRM_SizingLevelConvergence"
        Me.FRM_SizingLevelConvergence.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_SizingLevelConvergence.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_SizingLevelConvergence.Size = New System.Drawing.Size(290, 127)
        Me.FRM_SizingLevelConvergence.TabIndex = 1
        Me.FRM_SizingLevelConvergence.TabStop = False
        Me.FRM_SizingLevelConvergence.Text = "Sizing Level Convergence"
        '
        'TXT_AbsoluteObjConvergence
        '
        Me.TXT_AbsoluteObjConvergence.AcceptsReturn = True
        Me.TXT_AbsoluteObjConvergence.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_AbsoluteObjConvergence.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_AbsoluteObjConvergence.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_AbsoluteObjConvergence.Location = New System.Drawing.Point(207, 98)
        Me.TXT_AbsoluteObjConvergence.MaxLength = 0
        Me.TXT_AbsoluteObjConvergence.Name = "TXT_AbsoluteObjConvergence"
        Me.TXT_AbsoluteObjConvergence.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_AbsoluteObjConvergence.Size = New System.Drawing.Size(67, 20)
        Me.TXT_AbsoluteObjConvergence.TabIndex = 3
        '
        'lbl_AbsoluteObjConvergence
        '
        Me.lbl_AbsoluteObjConvergence.AutoSize = True
        Me.lbl_AbsoluteObjConvergence.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_AbsoluteObjConvergence.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_AbsoluteObjConvergence.Location = New System.Drawing.Point(15, 101)
        Me.lbl_AbsoluteObjConvergence.Name = "lbl_AbsoluteObjConvergence"
        Me.lbl_AbsoluteObjConvergence.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_AbsoluteObjConvergence.Size = New System.Drawing.Size(102, 13)
        Me.lbl_AbsoluteObjConvergence.TabIndex = 2
        Me.lbl_AbsoluteObjConvergence.Text = "Absolute Tolerance:"
        '
        'TXT_RelativeObjConvergence
        '
        Me.TXT_RelativeObjConvergence.AcceptsReturn = True
        Me.TXT_RelativeObjConvergence.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_RelativeObjConvergence.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_RelativeObjConvergence.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_RelativeObjConvergence.Location = New System.Drawing.Point(207, 72)
        Me.TXT_RelativeObjConvergence.MaxLength = 0
        Me.TXT_RelativeObjConvergence.Name = "TXT_RelativeObjConvergence"
        Me.TXT_RelativeObjConvergence.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_RelativeObjConvergence.Size = New System.Drawing.Size(67, 20)
        Me.TXT_RelativeObjConvergence.TabIndex = 1
        '
        'lbl_RelativeObjConvergence
        '
        Me.lbl_RelativeObjConvergence.AutoSize = True
        Me.lbl_RelativeObjConvergence.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_RelativeObjConvergence.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_RelativeObjConvergence.Location = New System.Drawing.Point(15, 75)
        Me.lbl_RelativeObjConvergence.Name = "lbl_RelativeObjConvergence"
        Me.lbl_RelativeObjConvergence.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_RelativeObjConvergence.Size = New System.Drawing.Size(100, 13)
        Me.lbl_RelativeObjConvergence.TabIndex = 0
        Me.lbl_RelativeObjConvergence.Text = "Relative Tolerance:"
        '
        'AdvancedControlParametersControl
        '
        Me.AdvancedControlParametersControl.ActiveGroup = Me.AdvancedControlParametersGroup
        Me.AdvancedControlParametersControl.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.AdvancedControlParametersControl.Controls.Add(Me.AdvancedControlParametersControlContainer)
        Me.AdvancedControlParametersControl.Groups.AddRange(New DevExpress.XtraNavBar.NavBarGroup() {Me.AdvancedControlParametersGroup})
        Me.AdvancedControlParametersControl.Location = New System.Drawing.Point(3, 217)
        Me.AdvancedControlParametersControl.Name = "AdvancedControlParametersControl"
        Me.AdvancedControlParametersControl.OptionsNavPane.ExpandedWidth = 689
        Me.AdvancedControlParametersControl.Size = New System.Drawing.Size(689, 859)
        Me.AdvancedControlParametersControl.TabIndex = 6
        Me.AdvancedControlParametersControl.Text = "NavBarControl1"
        '
        'AdvancedControlParametersGroup
        '
        Me.AdvancedControlParametersGroup.Caption = "Advanced Control Parameters"
        Me.AdvancedControlParametersGroup.ControlContainer = Me.AdvancedControlParametersControlContainer
        Me.AdvancedControlParametersGroup.Expanded = True
        Me.AdvancedControlParametersGroup.GroupClientHeight = 828
        Me.AdvancedControlParametersGroup.GroupStyle = DevExpress.XtraNavBar.NavBarGroupStyle.ControlContainer
        Me.AdvancedControlParametersGroup.Name = "AdvancedControlParametersGroup"
        '
        'AdvancedControlParametersControlContainer
        '
        Me.AdvancedControlParametersControlContainer.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.AdvancedControlParametersControlContainer.Appearance.Options.UseBackColor = True
        Me.AdvancedControlParametersControlContainer.Controls.Add(Me.TXT_GAMutationDistribution)
        Me.AdvancedControlParametersControlContainer.Controls.Add(Me.LBL_NumericalInfo)
        Me.AdvancedControlParametersControlContainer.Controls.Add(Me.LBL_GAMutationDistribution)
        Me.AdvancedControlParametersControlContainer.Controls.Add(Me.LBL_AdvancedDescription)
        Me.AdvancedControlParametersControlContainer.Controls.Add(Me.TXT_GACrossoverDistribution)
        Me.AdvancedControlParametersControlContainer.Controls.Add(Me.FRM_PSParameters)
        Me.AdvancedControlParametersControlContainer.Controls.Add(Me.LBL_GACrossoverDistribution)
        Me.AdvancedControlParametersControlContainer.Controls.Add(Me.BTN_Advanced_Defaults)
        Me.AdvancedControlParametersControlContainer.Controls.Add(Me.FRM_Scaling)
        Me.AdvancedControlParametersControlContainer.Controls.Add(Me.CHK_IPRINT)
        Me.AdvancedControlParametersControlContainer.Controls.Add(Me.FRM_PSConvergence)
        Me.AdvancedControlParametersControlContainer.Controls.Add(Me.FRM_Constraints)
        Me.AdvancedControlParametersControlContainer.Controls.Add(Me.TXT_GARandomNumberSeed)
        Me.AdvancedControlParametersControlContainer.Controls.Add(Me.LBL_GARandomNumberSeed)
        Me.AdvancedControlParametersControlContainer.Controls.Add(Me.FRM_GAControl)
        Me.AdvancedControlParametersControlContainer.Controls.Add(Me.CMB_IPRINT)
        Me.AdvancedControlParametersControlContainer.Controls.Add(Me.FRM_Iterations)
        Me.AdvancedControlParametersControlContainer.Controls.Add(Me.FRM_SequentialUnconstrainedParameters)
        Me.AdvancedControlParametersControlContainer.Controls.Add(Me.FRM_SizingLevelConvergence)
        Me.AdvancedControlParametersControlContainer.Controls.Add(Me.FRM_GAConvergence)
        Me.AdvancedControlParametersControlContainer.Name = "AdvancedControlParametersControlContainer"
        Me.AdvancedControlParametersControlContainer.Size = New System.Drawing.Size(689, 828)
        Me.AdvancedControlParametersControlContainer.TabIndex = 0
        '
        'LBL_NumericalInfo
        '
        Me.LBL_NumericalInfo.BackColor = System.Drawing.Color.Transparent
        Me.LBL_NumericalInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LBL_NumericalInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_NumericalInfo.ForeColor = System.Drawing.Color.Red
        Me.LBL_NumericalInfo.Location = New System.Drawing.Point(1, 0)
        Me.LBL_NumericalInfo.Name = "LBL_NumericalInfo"
        Me.LBL_NumericalInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_NumericalInfo.Size = New System.Drawing.Size(679, 30)
        Me.LBL_NumericalInfo.TabIndex = 12
        Me.LBL_NumericalInfo.Text = resources.GetString("LBL_NumericalInfo.Text")
        '
        'LBL_AdvancedDescription
        '
        Me.LBL_AdvancedDescription.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_AdvancedDescription.ForeColor = System.Drawing.Color.Blue
        Me.LBL_AdvancedDescription.Location = New System.Drawing.Point(3, 746)
        Me.LBL_AdvancedDescription.Name = "LBL_AdvancedDescription"
        Me.LBL_AdvancedDescription.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_AdvancedDescription.Size = New System.Drawing.Size(672, 31)
        Me.LBL_AdvancedDescription.TabIndex = 11
        Me.LBL_AdvancedDescription.Text = "Description:"
        '
        'FRM_PSParameters
        '
        Me.FRM_PSParameters.Controls.Add(Me.TXT_PSTrustInSelf)
        Me.FRM_PSParameters.Controls.Add(Me.LBL_PSTrustInSelf)
        Me.FRM_PSParameters.Controls.Add(Me.TXT_PSTrustInSwarm)
        Me.FRM_PSParameters.Controls.Add(Me.LBL_PSTrustInSwarm)
        Me.FRM_PSParameters.Controls.Add(Me.TXT_PSInertia)
        Me.FRM_PSParameters.Controls.Add(Me.LBL_PSInertia)
        Me.FRM_PSParameters.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_PSParameters.Location = New System.Drawing.Point(308, 288)
        Me.FRM_PSParameters.Name = "FRM_PSParameters"
        Me.FRM_PSParameters.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_PSParameters.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_PSParameters.Size = New System.Drawing.Size(367, 97)
        Me.FRM_PSParameters.TabIndex = 10
        Me.FRM_PSParameters.TabStop = False
        Me.FRM_PSParameters.Text = "Particle Swarm Parameters"
        '
        'TXT_PSTrustInSelf
        '
        Me.TXT_PSTrustInSelf.AcceptsReturn = True
        Me.TXT_PSTrustInSelf.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_PSTrustInSelf.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_PSTrustInSelf.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_PSTrustInSelf.Location = New System.Drawing.Point(281, 41)
        Me.TXT_PSTrustInSelf.MaxLength = 0
        Me.TXT_PSTrustInSelf.Name = "TXT_PSTrustInSelf"
        Me.TXT_PSTrustInSelf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_PSTrustInSelf.Size = New System.Drawing.Size(67, 20)
        Me.TXT_PSTrustInSelf.TabIndex = 15
        '
        'LBL_PSTrustInSelf
        '
        Me.LBL_PSTrustInSelf.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_PSTrustInSelf.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_PSTrustInSelf.Location = New System.Drawing.Point(15, 44)
        Me.LBL_PSTrustInSelf.Name = "LBL_PSTrustInSelf"
        Me.LBL_PSTrustInSelf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_PSTrustInSelf.Size = New System.Drawing.Size(143, 17)
        Me.LBL_PSTrustInSelf.TabIndex = 14
        Me.LBL_PSTrustInSelf.Text = "Trust In Self:"
        '
        'TXT_PSTrustInSwarm
        '
        Me.TXT_PSTrustInSwarm.AcceptsReturn = True
        Me.TXT_PSTrustInSwarm.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_PSTrustInSwarm.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_PSTrustInSwarm.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_PSTrustInSwarm.Location = New System.Drawing.Point(281, 67)
        Me.TXT_PSTrustInSwarm.MaxLength = 0
        Me.TXT_PSTrustInSwarm.Name = "TXT_PSTrustInSwarm"
        Me.TXT_PSTrustInSwarm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_PSTrustInSwarm.Size = New System.Drawing.Size(67, 20)
        Me.TXT_PSTrustInSwarm.TabIndex = 5
        '
        'LBL_PSTrustInSwarm
        '
        Me.LBL_PSTrustInSwarm.AutoSize = True
        Me.LBL_PSTrustInSwarm.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_PSTrustInSwarm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_PSTrustInSwarm.Location = New System.Drawing.Point(15, 70)
        Me.LBL_PSTrustInSwarm.Name = "LBL_PSTrustInSwarm"
        Me.LBL_PSTrustInSwarm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_PSTrustInSwarm.Size = New System.Drawing.Size(80, 13)
        Me.LBL_PSTrustInSwarm.TabIndex = 4
        Me.LBL_PSTrustInSwarm.Text = "Trust in Swarm:"
        '
        'TXT_PSInertia
        '
        Me.TXT_PSInertia.AcceptsReturn = True
        Me.TXT_PSInertia.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_PSInertia.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_PSInertia.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_PSInertia.Location = New System.Drawing.Point(281, 15)
        Me.TXT_PSInertia.MaxLength = 0
        Me.TXT_PSInertia.Name = "TXT_PSInertia"
        Me.TXT_PSInertia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_PSInertia.Size = New System.Drawing.Size(67, 20)
        Me.TXT_PSInertia.TabIndex = 3
        '
        'LBL_PSInertia
        '
        Me.LBL_PSInertia.AutoSize = True
        Me.LBL_PSInertia.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_PSInertia.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_PSInertia.Location = New System.Drawing.Point(15, 18)
        Me.LBL_PSInertia.Name = "LBL_PSInertia"
        Me.LBL_PSInertia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_PSInertia.Size = New System.Drawing.Size(39, 13)
        Me.LBL_PSInertia.TabIndex = 2
        Me.LBL_PSInertia.Text = "Inertia:"
        '
        'BTN_Advanced_Defaults
        '
        Me.BTN_Advanced_Defaults.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Advanced_Defaults.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Advanced_Defaults.Location = New System.Drawing.Point(572, 780)
        Me.BTN_Advanced_Defaults.Name = "BTN_Advanced_Defaults"
        Me.BTN_Advanced_Defaults.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Advanced_Defaults.Size = New System.Drawing.Size(103, 21)
        Me.BTN_Advanced_Defaults.TabIndex = 5
        Me.BTN_Advanced_Defaults.Text = "Reset to De&faults"
        Me.BTN_Advanced_Defaults.UseVisualStyleBackColor = False
        '
        'FRM_PSConvergence
        '
        Me.FRM_PSConvergence.Controls.Add(Me.LBL_PSConvMaxIters)
        Me.FRM_PSConvergence.Controls.Add(Me.TXT_PSConvConsecIter)
        Me.FRM_PSConvergence.Controls.Add(Me.TXT_PSConvMaxIters)
        Me.FRM_PSConvergence.Controls.Add(Me.LBL_PSConvConsecIters)
        Me.FRM_PSConvergence.Controls.Add(Me.LBL_PSConvMinIters)
        Me.FRM_PSConvergence.Controls.Add(Me.TXT_PSConvMinIters)
        Me.FRM_PSConvergence.Controls.Add(Me.TXT_PSConvAbsTol)
        Me.FRM_PSConvergence.Controls.Add(Me.LBL_PSConvAbsTol)
        Me.FRM_PSConvergence.Controls.Add(Me.LBL_PSConvRelTol)
        Me.FRM_PSConvergence.Controls.Add(Me.TXT_PSConvRelTol)
        Me.FRM_PSConvergence.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_PSConvergence.Location = New System.Drawing.Point(308, 391)
        Me.FRM_PSConvergence.Name = "FRM_PSConvergence"
        Me.FRM_PSConvergence.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_PSConvergence.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_PSConvergence.Size = New System.Drawing.Size(367, 155)
        Me.FRM_PSConvergence.TabIndex = 4
        Me.FRM_PSConvergence.TabStop = False
        Me.FRM_PSConvergence.Text = "Particle Swarm Convergence"
        '
        'LBL_PSConvMaxIters
        '
        Me.LBL_PSConvMaxIters.AutoSize = True
        Me.LBL_PSConvMaxIters.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_PSConvMaxIters.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_PSConvMaxIters.Location = New System.Drawing.Point(15, 19)
        Me.LBL_PSConvMaxIters.Name = "LBL_PSConvMaxIters"
        Me.LBL_PSConvMaxIters.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_PSConvMaxIters.Size = New System.Drawing.Size(100, 13)
        Me.LBL_PSConvMaxIters.TabIndex = 12
        Me.LBL_PSConvMaxIters.Text = "&Maximum Iterations:"
        '
        'TXT_PSConvConsecIter
        '
        Me.TXT_PSConvConsecIter.AcceptsReturn = True
        Me.TXT_PSConvConsecIter.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_PSConvConsecIter.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_PSConvConsecIter.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_PSConvConsecIter.Location = New System.Drawing.Point(281, 68)
        Me.TXT_PSConvConsecIter.MaxLength = 0
        Me.TXT_PSConvConsecIter.Name = "TXT_PSConvConsecIter"
        Me.TXT_PSConvConsecIter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_PSConvConsecIter.Size = New System.Drawing.Size(67, 20)
        Me.TXT_PSConvConsecIter.TabIndex = 11
        '
        'TXT_PSConvMaxIters
        '
        Me.TXT_PSConvMaxIters.AcceptsReturn = True
        Me.TXT_PSConvMaxIters.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_PSConvMaxIters.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_PSConvMaxIters.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_PSConvMaxIters.Location = New System.Drawing.Point(281, 16)
        Me.TXT_PSConvMaxIters.MaxLength = 0
        Me.TXT_PSConvMaxIters.Name = "TXT_PSConvMaxIters"
        Me.TXT_PSConvMaxIters.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_PSConvMaxIters.Size = New System.Drawing.Size(67, 20)
        Me.TXT_PSConvMaxIters.TabIndex = 13
        '
        'LBL_PSConvConsecIters
        '
        Me.LBL_PSConvConsecIters.AutoSize = True
        Me.LBL_PSConvConsecIters.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_PSConvConsecIters.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_PSConvConsecIters.Location = New System.Drawing.Point(15, 71)
        Me.LBL_PSConvConsecIters.Name = "LBL_PSConvConsecIters"
        Me.LBL_PSConvConsecIters.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_PSConvConsecIters.Size = New System.Drawing.Size(197, 13)
        Me.LBL_PSConvConsecIters.TabIndex = 10
        Me.LBL_PSConvConsecIters.Text = "&Consecutive Iterations for Convergence:"
        '
        'LBL_PSConvMinIters
        '
        Me.LBL_PSConvMinIters.AutoSize = True
        Me.LBL_PSConvMinIters.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_PSConvMinIters.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_PSConvMinIters.Location = New System.Drawing.Point(15, 45)
        Me.LBL_PSConvMinIters.Name = "LBL_PSConvMinIters"
        Me.LBL_PSConvMinIters.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_PSConvMinIters.Size = New System.Drawing.Size(97, 13)
        Me.LBL_PSConvMinIters.TabIndex = 9
        Me.LBL_PSConvMinIters.Text = "Minimum Iterations:"
        '
        'TXT_PSConvMinIters
        '
        Me.TXT_PSConvMinIters.AcceptsReturn = True
        Me.TXT_PSConvMinIters.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_PSConvMinIters.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_PSConvMinIters.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_PSConvMinIters.Location = New System.Drawing.Point(281, 42)
        Me.TXT_PSConvMinIters.MaxLength = 0
        Me.TXT_PSConvMinIters.Name = "TXT_PSConvMinIters"
        Me.TXT_PSConvMinIters.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_PSConvMinIters.Size = New System.Drawing.Size(67, 20)
        Me.TXT_PSConvMinIters.TabIndex = 8
        '
        'TXT_PSConvAbsTol
        '
        Me.TXT_PSConvAbsTol.AcceptsReturn = True
        Me.TXT_PSConvAbsTol.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_PSConvAbsTol.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_PSConvAbsTol.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_PSConvAbsTol.Location = New System.Drawing.Point(281, 120)
        Me.TXT_PSConvAbsTol.MaxLength = 0
        Me.TXT_PSConvAbsTol.Name = "TXT_PSConvAbsTol"
        Me.TXT_PSConvAbsTol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_PSConvAbsTol.Size = New System.Drawing.Size(67, 20)
        Me.TXT_PSConvAbsTol.TabIndex = 7
        '
        'LBL_PSConvAbsTol
        '
        Me.LBL_PSConvAbsTol.AutoSize = True
        Me.LBL_PSConvAbsTol.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_PSConvAbsTol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_PSConvAbsTol.Location = New System.Drawing.Point(15, 123)
        Me.LBL_PSConvAbsTol.Name = "LBL_PSConvAbsTol"
        Me.LBL_PSConvAbsTol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_PSConvAbsTol.Size = New System.Drawing.Size(102, 13)
        Me.LBL_PSConvAbsTol.TabIndex = 6
        Me.LBL_PSConvAbsTol.Text = "Absolute Tolerance:"
        '
        'LBL_PSConvRelTol
        '
        Me.LBL_PSConvRelTol.AutoSize = True
        Me.LBL_PSConvRelTol.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_PSConvRelTol.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_PSConvRelTol.Location = New System.Drawing.Point(15, 97)
        Me.LBL_PSConvRelTol.Name = "LBL_PSConvRelTol"
        Me.LBL_PSConvRelTol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_PSConvRelTol.Size = New System.Drawing.Size(100, 13)
        Me.LBL_PSConvRelTol.TabIndex = 5
        Me.LBL_PSConvRelTol.Text = "Relative Tolerance:"
        '
        'TXT_PSConvRelTol
        '
        Me.TXT_PSConvRelTol.AcceptsReturn = True
        Me.TXT_PSConvRelTol.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_PSConvRelTol.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_PSConvRelTol.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_PSConvRelTol.Location = New System.Drawing.Point(281, 94)
        Me.TXT_PSConvRelTol.MaxLength = 0
        Me.TXT_PSConvRelTol.Name = "TXT_PSConvRelTol"
        Me.TXT_PSConvRelTol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_PSConvRelTol.Size = New System.Drawing.Size(67, 20)
        Me.TXT_PSConvRelTol.TabIndex = 3
        '
        'GRP_MethodFilter
        '
        Me.GRP_MethodFilter.Controls.Add(Me.OPT_ShowCommon)
        Me.GRP_MethodFilter.Controls.Add(Me.OPT_ShowAll)
        Me.GRP_MethodFilter.Location = New System.Drawing.Point(6, 168)
        Me.GRP_MethodFilter.Name = "GRP_MethodFilter"
        Me.GRP_MethodFilter.Size = New System.Drawing.Size(294, 43)
        Me.GRP_MethodFilter.TabIndex = 7
        Me.GRP_MethodFilter.TabStop = False
        Me.GRP_MethodFilter.Text = "Sizing Method Filter"
        '
        'OPT_ShowCommon
        '
        Me.OPT_ShowCommon.AutoSize = True
        Me.OPT_ShowCommon.Location = New System.Drawing.Point(124, 20)
        Me.OPT_ShowCommon.Name = "OPT_ShowCommon"
        Me.OPT_ShowCommon.Size = New System.Drawing.Size(164, 17)
        Me.OPT_ShowCommon.TabIndex = 1
        Me.OPT_ShowCommon.TabStop = True
        Me.OPT_ShowCommon.Text = "Show Only Common Methods"
        Me.OPT_ShowCommon.UseVisualStyleBackColor = True
        '
        'OPT_ShowAll
        '
        Me.OPT_ShowAll.AutoSize = True
        Me.OPT_ShowAll.Location = New System.Drawing.Point(7, 20)
        Me.OPT_ShowAll.Name = "OPT_ShowAll"
        Me.OPT_ShowAll.Size = New System.Drawing.Size(110, 17)
        Me.OPT_ShowAll.TabIndex = 0
        Me.OPT_ShowAll.TabStop = True
        Me.OPT_ShowAll.Text = "Show All Methods"
        Me.OPT_ShowAll.UseVisualStyleBackColor = True
        '
        'SizingMethodAdvancedOptionsUC
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.GRP_MethodFilter)
        Me.Controls.Add(Me.FRM_Population)
        Me.Controls.Add(Me.CHK_TextDebug)
        Me.Controls.Add(Me.FRM_GradientCalculation)
        Me.Controls.Add(Me.CMB_DebugSeparator)
        Me.Controls.Add(Me.LBL_Description)
        Me.Controls.Add(Me.AdvancedControlParametersControl)
        Me.Controls.Add(Me.BTN_Sizing_Defaults)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "SizingMethodAdvancedOptionsUC"
        Me.Size = New System.Drawing.Size(695, 1079)
        Me.FRM_Constraints.ResumeLayout(False)
        Me.FRM_Constraints.PerformLayout()
        Me.FRM_GAConvergence.ResumeLayout(False)
        Me.FRM_GAConvergence.PerformLayout()
        Me.FRM_Population.ResumeLayout(False)
        Me.FRM_Population.PerformLayout()
        Me.FRM_GAControl.ResumeLayout(False)
        Me.FRM_GAControl.PerformLayout()
        Me.FRM_SequentialUnconstrainedParameters.ResumeLayout(False)
        Me.FRM_SequentialUnconstrainedParameters.PerformLayout()
        Me.FRM_SUContinuousPenalties.ResumeLayout(False)
        Me.FRM_SUContinuousPenalties.PerformLayout()
        Me.FRM_SUDiscretePenalties.ResumeLayout(False)
        Me.FRM_SUDiscretePenalties.PerformLayout()
        Me.FRM_GradientCalculation.ResumeLayout(False)
        Me.FRM_GradientStepSize.ResumeLayout(False)
        Me.FRM_GradientStepSize.PerformLayout()
        Me.FRM_GradientMethod.ResumeLayout(False)
        Me.FRM_GradientMethod.PerformLayout()
        Me.FRM_Iterations.ResumeLayout(False)
        Me.FRM_Iterations.PerformLayout()
        Me.FRM_Scaling.ResumeLayout(False)
        Me.FRM_Scaling.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.FRM_SizingLevelConvergence.ResumeLayout(False)
        Me.FRM_SizingLevelConvergence.PerformLayout()
        CType(Me.AdvancedControlParametersControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.AdvancedControlParametersControl.ResumeLayout(False)
        Me.AdvancedControlParametersControlContainer.ResumeLayout(False)
        Me.AdvancedControlParametersControlContainer.PerformLayout()
        Me.FRM_PSParameters.ResumeLayout(False)
        Me.FRM_PSParameters.PerformLayout()
        Me.FRM_PSConvergence.ResumeLayout(False)
        Me.FRM_PSConvergence.PerformLayout()
        Me.GRP_MethodFilter.ResumeLayout(False)
        Me.GRP_MethodFilter.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
