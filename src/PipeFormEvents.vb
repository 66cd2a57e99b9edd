Partial Friend Class PipeForm
	Inherits System.Windows.Forms.Form

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart4()
		Me.LBL_ParallelPipes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_ParallelPipes.Size = New System.Drawing.Size(53, 14)
		Me.LBL_ParallelPipes.TabIndex = 0
		Me.LBL_ParallelPipes.Text = "&Number:"
		Me.FRM_SizeColor.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_SizeColor.Controls.Add(Me.FRM_PipeLineSize)
		Me.FRM_SizeColor.Controls.Add(Me.OPT_SizeDefaults_Customize)
		Me.FRM_SizeColor.Controls.Add(Me.OPT_SizeDefaults_Workspace)
		Me.FRM_SizeColor.Controls.Add(Me.FRM_Color)
		Me.FRM_SizeColor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_SizeColor.Location = New System.Drawing.Point(14, 143)
		Me.FRM_SizeColor.Name = "FRM_SizeColor"
		Me.FRM_SizeColor.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_SizeColor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_SizeColor.Size = New System.Drawing.Size(274, 240)
		Me.FRM_SizeColor.TabIndex = 2
		Me.FRM_SizeColor.TabStop = False
		Me.FRM_SizeColor.Text = "Pipe Line Size and Color"
		Me.FRM_PipeLineSize.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_PipeLineSize.Controls.Add(Me.Lin_Sample)
		Me.FRM_PipeLineSize.Controls.Add(Me.CMB_PipeThickness)
		Me.FRM_PipeLineSize.Controls.Add(Me.LBL_Sample)
		Me.FRM_PipeLineSize.Controls.Add(Me.LBL_PipeThickness)
		Me.FRM_PipeLineSize.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_PipeLineSize.Location = New System.Drawing.Point(12, 60)
		Me.FRM_PipeLineSize.Name = "FRM_PipeLineSize"
		Me.FRM_PipeLineSize.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_PipeLineSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_PipeLineSize.Size = New System.Drawing.Size(251, 52)
		Me.FRM_PipeLineSize.TabIndex = 2
		Me.FRM_PipeLineSize.TabStop = False
		Me.Lin_Sample.BackColor = System.Drawing.Color.Black
		Me.Lin_Sample.Location = New System.Drawing.Point(89, 37)
		Me.Lin_Sample.Name = "Lin_Sample"
		Me.Lin_Sample.Size = New System.Drawing.Size(149, 1)
		Me.Lin_Sample.TabIndex = 3
		Me.CMB_PipeThickness.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_PipeThickness.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_PipeThickness.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_PipeThickness.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_PipeThickness.Location = New System.Drawing.Point(190, 11)
		Me.CMB_PipeThickness.Name = "CMB_PipeThickness"
		Me.CMB_PipeThickness.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_PipeThickness.Size = New System.Drawing.Size(49, 21)
		Me.CMB_PipeThickness.TabIndex = 1
		Me.LBL_Sample.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_Sample.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Sample.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Sample.Location = New System.Drawing.Point(33, 32)
		Me.LBL_Sample.Name = "LBL_Sample"
		Me.LBL_Sample.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Sample.Size = New System.Drawing.Size(57, 14)
		Me.LBL_Sample.TabIndex = 2
		Me.LBL_Sample.Text = "Sample:"
		Me.LBL_PipeThickness.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_PipeThickness.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_PipeThickness.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_PipeThickness.Location = New System.Drawing.Point(11, 14)
		Me.LBL_PipeThickness.Name = "LBL_PipeThickness"
		Me.LBL_PipeThickness.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_PipeThickness.Size = New System.Drawing.Size(164, 14)
		Me.LBL_PipeThickness.TabIndex = 0
		Me.LBL_PipeThickness.Text = "Pipe Line Thickness (pi&xels):"
		Me.OPT_SizeDefaults_Customize.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_SizeDefaults_Customize.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_SizeDefaults_Customize.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_SizeDefaults_Customize.Location = New System.Drawing.Point(20, 39)
		Me.OPT_SizeDefaults_Customize.Name = "OPT_SizeDefaults_Customize"
		Me.OPT_SizeDefaults_Customize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_SizeDefaults_Customize.Size = New System.Drawing.Size(144, 19)
		Me.OPT_SizeDefaults_Customize.TabIndex = 1
		Me.OPT_SizeDefaults_Customize.TabStop = True
		Me.OPT_SizeDefaults_Customize.Tag = "1"
		Me.OPT_SizeDefaults_Customize.Text = "Customize Pipe Line Size"
		Me.OPT_SizeDefaults_Customize.UseVisualStyleBackColor = False
		Me.OPT_SizeDefaults_Workspace.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_SizeDefaults_Workspace.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_SizeDefaults_Workspace.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_SizeDefaults_Workspace.Location = New System.Drawing.Point(20, 18)
		Me.OPT_SizeDefaults_Workspace.Name = "OPT_SizeDefaults_Workspace"
		Me.OPT_SizeDefaults_Workspace.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_SizeDefaults_Workspace.Size = New System.Drawing.Size(246, 19)
		Me.OPT_SizeDefaults_Workspace.TabIndex = 0
		Me.OPT_SizeDefaults_Workspace.TabStop = True
		Me.OPT_SizeDefaults_Workspace.Tag = "0"
		Me.OPT_SizeDefaults_Workspace.Text = "Use Workspace Default for Pipe Line Size"
		Me.OPT_SizeDefaults_Workspace.UseVisualStyleBackColor = False
		Me.FRM_Color.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Color.Controls.Add(Me.FRM_PipeLineColor)
		Me.FRM_Color.Controls.Add(Me.OPT_ColorDefaults_Workspace)
		Me.FRM_Color.Controls.Add(Me.OPT_ColorDefaults_Customize)
		Me.FRM_Color.Cursor = System.Windows.Forms.Cursors.Default
		Me.FRM_Color.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Color.Location = New System.Drawing.Point(10, 124)
		Me.FRM_Color.Name = "FRM_Color"
		Me.FRM_Color.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_Color.Size = New System.Drawing.Size(257, 98)
		Me.FRM_Color.TabIndex = 3
		Me.FRM_PipeLineColor.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_PipeLineColor.Controls.Add(Me.BTN_SetColors)
		Me.FRM_PipeLineColor.Controls.Add(Me.LBL_PipeLineColor)
		Me.FRM_PipeLineColor.Controls.Add(Me.LBL_PipeColor)
		Me.FRM_PipeLineColor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_PipeLineColor.Location = New System.Drawing.Point(3, 47)
		Me.FRM_PipeLineColor.Name = "FRM_PipeLineColor"
		Me.FRM_PipeLineColor.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_PipeLineColor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_PipeLineColor.Size = New System.Drawing.Size(250, 45)
		Me.FRM_PipeLineColor.TabIndex = 2
		Me.FRM_PipeLineColor.TabStop = False
		Me.LBL_PipeLineColor.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_PipeLineColor.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_PipeLineColor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_PipeLineColor.Location = New System.Drawing.Point(11, 19)
		Me.LBL_PipeLineColor.Name = "LBL_PipeLineColor"
		Me.LBL_PipeLineColor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_PipeLineColor.Size = New System.Drawing.Size(82, 14)
		Me.LBL_PipeLineColor.TabIndex = 0
		Me.LBL_PipeLineColor.Text = "Pipe Line Color:"
		Me.LBL_PipeColor.BackColor = System.Drawing.SystemColors.Window
		Me.LBL_PipeColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.LBL_PipeColor.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_PipeColor.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LBL_PipeColor.Location = New System.Drawing.Point(95, 16)
		Me.LBL_PipeColor.Name = "LBL_PipeColor"
		Me.LBL_PipeColor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_PipeColor.Size = New System.Drawing.Size(61, 18)
		Me.LBL_PipeColor.TabIndex = 1
		Me.OPT_ColorDefaults_Workspace.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_ColorDefaults_Workspace.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_ColorDefaults_Workspace.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_ColorDefaults_Workspace.Location = New System.Drawing.Point(10, 7)
		Me.OPT_ColorDefaults_Workspace.Name = "OPT_ColorDefaults_Workspace"
		Me.OPT_ColorDefaults_Workspace.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_ColorDefaults_Workspace.Size = New System.Drawing.Size(246, 19)
		Me.OPT_ColorDefaults_Workspace.TabIndex = 0
		Me.OPT_ColorDefaults_Workspace.TabStop = True
		Me.OPT_ColorDefaults_Workspace.Tag = "0"
		Me.OPT_ColorDefaults_Workspace.Text = "Use Workspace Default for Pipe Line Color"
		Me.OPT_ColorDefaults_Workspace.UseVisualStyleBackColor = False
		Me.OPT_ColorDefaults_Customize.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_ColorDefaults_Customize.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_ColorDefaults_Customize.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_ColorDefaults_Customize.Location = New System.Drawing.Point(10, 28)
		Me.OPT_ColorDefaults_Customize.Name = "OPT_ColorDefaults_Customize"
		Me.OPT_ColorDefaults_Customize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_ColorDefaults_Customize.Size = New System.Drawing.Size(155, 19)
		Me.OPT_ColorDefaults_Customize.TabIndex = 1
		Me.OPT_ColorDefaults_Customize.TabStop = True
		Me.OPT_ColorDefaults_Customize.Tag = "1"
		Me.OPT_ColorDefaults_Customize.Text = "Customize Pipe Line Color"
		Me.OPT_ColorDefaults_Customize.UseVisualStyleBackColor = False
		Me.FRM_InitialFlow.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_InitialFlow.Controls.Add(Me.CMB_InitialFlowUnits)
		Me.FRM_InitialFlow.Controls.Add(Me.TXT_InitialFlow)
		Me.FRM_InitialFlow.Controls.Add(Me.CMB_FlowParameterType)
		Me.FRM_InitialFlow.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_InitialFlow.Location = New System.Drawing.Point(14, 14)
		Me.FRM_InitialFlow.Name = "FRM_InitialFlow"
		Me.FRM_InitialFlow.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_InitialFlow.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_InitialFlow.Size = New System.Drawing.Size(204, 72)
		Me.FRM_InitialFlow.TabIndex = 0
		Me.FRM_InitialFlow.TabStop = False
		Me.FRM_InitialFlow.Text = "&Initial Flow Guess"
		Me.CMB_InitialFlowUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_InitialFlowUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_InitialFlowUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_InitialFlowUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_InitialFlowUnits.Location = New System.Drawing.Point(91, 45)
		Me.CMB_InitialFlowUnits.Name = "CMB_InitialFlowUnits"
		Me.CMB_InitialFlowUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_InitialFlowUnits.Size = New System.Drawing.Size(97, 21)
		Me.CMB_InitialFlowUnits.TabIndex = 2
		Me.TXT_InitialFlow.AcceptsReturn = True
		Me.TXT_InitialFlow.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_InitialFlow.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_InitialFlow.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_InitialFlow.Location = New System.Drawing.Point(16, 45)
		Me.TXT_InitialFlow.MaxLength = 0
		Me.TXT_InitialFlow.Name = "TXT_InitialFlow"
		Me.TXT_InitialFlow.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_InitialFlow.Size = New System.Drawing.Size(67, 21)
		Me.TXT_InitialFlow.TabIndex = 1
		Me.CMB_FlowParameterType.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_FlowParameterType.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_FlowParameterType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_FlowParameterType.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_FlowParameterType.Location = New System.Drawing.Point(16, 19)
		Me.CMB_FlowParameterType.Name = "CMB_FlowParameterType"
		Me.CMB_FlowParameterType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_FlowParameterType.Size = New System.Drawing.Size(172, 21)
		Me.CMB_FlowParameterType.TabIndex = 0
		Me.FRM_SpecialCondition.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_SpecialCondition.Controls.Add(Me.OPT_SpecialCondition_Closed)
		Me.FRM_SpecialCondition.Controls.Add(Me.OPT_SpecialCondition_None)
		Me.FRM_SpecialCondition.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_SpecialCondition.Location = New System.Drawing.Point(601, 14)
		Me.FRM_SpecialCondition.Name = "FRM_SpecialCondition"
		Me.FRM_SpecialCondition.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_SpecialCondition.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_SpecialCondition.Size = New System.Drawing.Size(159, 69)
		Me.FRM_SpecialCondition.TabIndex = 9
		Me.FRM_SpecialCondition.TabStop = False
		Me.FRM_SpecialCondition.Text = "Special Condition"
		Me.OPT_SpecialCondition_Closed.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_SpecialCondition_Closed.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_SpecialCondition_Closed.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_SpecialCondition_Closed.Location = New System.Drawing.Point(10, 39)
		Me.OPT_SpecialCondition_Closed.Name = "OPT_SpecialCondition_Closed"
		Me.OPT_SpecialCondition_Closed.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_SpecialCondition_Closed.Size = New System.Drawing.Size(79, 19)
		Me.OPT_SpecialCondition_Closed.TabIndex = 1
		Me.OPT_SpecialCondition_Closed.TabStop = True
		Me.OPT_SpecialCondition_Closed.Tag = "1"
		Me.OPT_SpecialCondition_Closed.Text = "&Closed"
		Me.OPT_SpecialCondition_Closed.UseVisualStyleBackColor = False
		Me.OPT_SpecialCondition_None.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_SpecialCondition_None.Checked = True
		Me.OPT_SpecialCondition_None.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_SpecialCondition_None.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_SpecialCondition_None.Location = New System.Drawing.Point(10, 19)
		Me.OPT_SpecialCondition_None.Name = "OPT_SpecialCondition_None"
		Me.OPT_SpecialCondition_None.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_SpecialCondition_None.Size = New System.Drawing.Size(71, 19)
		Me.OPT_SpecialCondition_None.TabIndex = 0
		Me.OPT_SpecialCondition_None.TabStop = True
		Me.OPT_SpecialCondition_None.Tag = "0"
		Me.OPT_SpecialCondition_None.Text = "&None"
		Me.OPT_SpecialCondition_None.UseVisualStyleBackColor = False
		Me.FRM_Design.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Design.Controls.Add(Me.TXT_DesignFactorHeatTransfer)
		Me.FRM_Design.Controls.Add(Me.TXT_DesignFactorPipeLosses)
		Me.FRM_Design.Controls.Add(Me.TXT_DesignFactorPipe)
		Me.FRM_Design.Controls.Add(Me.LBL_DesignFactorHeatTransfer)
		Me.FRM_Design.Controls.Add(Me.LBL_DesignFactorPipeLosses)
		Me.FRM_Design.Controls.Add(Me.LBL_DesignFactorPipe)
		Me.FRM_Design.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Design.Location = New System.Drawing.Point(387, 14)
		Me.FRM_Design.Name = "FRM_Design"
		Me.FRM_Design.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_Design.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_Design.Size = New System.Drawing.Size(204, 121)
		Me.FRM_Design.TabIndex = 4
		Me.FRM_Design.TabStop = False
		Me.FRM_Design.Text = "Design Factors"
		Me.TXT_DesignFactorHeatTransfer.AcceptsReturn = True
		Me.TXT_DesignFactorHeatTransfer.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_DesignFactorHeatTransfer.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_DesignFactorHeatTransfer.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_DesignFactorHeatTransfer.Location = New System.Drawing.Point(152, 65)
		Me.TXT_DesignFactorHeatTransfer.MaxLength = 0
		Me.TXT_DesignFactorHeatTransfer.Name = "TXT_DesignFactorHeatTransfer"
		Me.TXT_DesignFactorHeatTransfer.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_DesignFactorHeatTransfer.Size = New System.Drawing.Size(33, 21)
		Me.TXT_DesignFactorHeatTransfer.TabIndex = 5
		Me.TXT_DesignFactorHeatTransfer.Text = "1"
		Me.TXT_DesignFactorPipeLosses.AcceptsReturn = True
		Me.TXT_DesignFactorPipeLosses.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_DesignFactorPipeLosses.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_DesignFactorPipeLosses.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_DesignFactorPipeLosses.Location = New System.Drawing.Point(152, 42)
		Me.TXT_DesignFactorPipeLosses.MaxLength = 0
		Me.TXT_DesignFactorPipeLosses.Name = "TXT_DesignFactorPipeLosses"
		Me.TXT_DesignFactorPipeLosses.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_DesignFactorPipeLosses.Size = New System.Drawing.Size(33, 21)
		Me.TXT_DesignFactorPipeLosses.TabIndex = 3
		Me.TXT_DesignFactorPipeLosses.Text = "1"
		Me.TXT_DesignFactorPipe.AcceptsReturn = True
		Me.TXT_DesignFactorPipe.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_DesignFactorPipe.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_DesignFactorPipe.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_DesignFactorPipe.Location = New System.Drawing.Point(152, 19)
		Me.TXT_DesignFactorPipe.MaxLength = 0
		Me.TXT_DesignFactorPipe.Name = "TXT_DesignFactorPipe"
		Me.TXT_DesignFactorPipe.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_DesignFactorPipe.Size = New System.Drawing.Size(33, 21)
		Me.TXT_DesignFactorPipe.TabIndex = 1
		Me.TXT_DesignFactorPipe.Text = "1"
		Me.LBL_DesignFactorHeatTransfer.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_DesignFactorHeatTransfer.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_DesignFactorHeatTransfer.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_DesignFactorHeatTransfer.Location = New System.Drawing.Point(16, 68)
		Me.LBL_DesignFactorHeatTransfer.Name = "LBL_DesignFactorHeatTransfer"
		Me.LBL_DesignFactorHeatTransfer.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_DesignFactorHeatTransfer.Size = New System.Drawing.Size(114, 14)
		Me.LBL_DesignFactorHeatTransfer.TabIndex = 4
		Me.LBL_DesignFactorHeatTransfer.Text = "P&ipe Heat Transfer:"
		Me.LBL_DesignFactorPipeLosses.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_DesignFactorPipeLosses.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_DesignFactorPipeLosses.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_DesignFactorPipeLosses.Location = New System.Drawing.Point(16, 45)
		Me.LBL_DesignFactorPipeLosses.Name = "LBL_DesignFactorPipeLosses"
		Me.LBL_DesignFactorPipeLosses.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_DesignFactorPipeLosses.Size = New System.Drawing.Size(114, 14)
		Me.LBL_DesignFactorPipeLosses.TabIndex = 2
		Me.LBL_DesignFactorPipeLosses.Text = "Pipe Fittings && Losses:"
		Me.LBL_DesignFactorPipe.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_DesignFactorPipe.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_DesignFactorPipe.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_DesignFactorPipe.Location = New System.Drawing.Point(16, 21)
		Me.LBL_DesignFactorPipe.Name = "LBL_DesignFactorPipe"
		Me.LBL_DesignFactorPipe.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_DesignFactorPipe.Size = New System.Drawing.Size(114, 14)
		Me.LBL_DesignFactorPipe.TabIndex = 0
		Me.LBL_DesignFactorPipe.Text = "Pipe F&riction:"
		Me.FRM_Display.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Display.Controls.Add(Me.CHK_DisplaySize)
		Me.FRM_Display.Controls.Add(Me.CHK_DisplaySchedule)
		Me.FRM_Display.Controls.Add(Me.CHK_DisplayNumber)
		Me.FRM_Display.Controls.Add(Me.CHK_DisplayName)
		Me.FRM_Display.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Display.Location = New System.Drawing.Point(228, 14)
		Me.FRM_Display.Name = "FRM_Display"
		Me.FRM_Display.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_Display.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_Display.Size = New System.Drawing.Size(149, 121)
		Me.FRM_Display.TabIndex = 3
		Me.FRM_Display.TabStop = False
		Me.FRM_Display.Text = "Display on Workspace"
		Me.CHK_DisplaySize.BackColor = System.Drawing.SystemColors.Control
		Me.CHK_DisplaySize.Cursor = System.Windows.Forms.Cursors.Default
		Me.CHK_DisplaySize.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CHK_DisplaySize.Location = New System.Drawing.Point(11, 63)
		Me.CHK_DisplaySize.Name = "CHK_DisplaySize"
		Me.CHK_DisplaySize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CHK_DisplaySize.Size = New System.Drawing.Size(95, 19)
		Me.CHK_DisplaySize.TabIndex = 2
		Me.CHK_DisplaySize.Text = "Nominal Size"
		Me.CHK_DisplaySize.UseVisualStyleBackColor = False
		Me.CHK_DisplaySchedule.BackColor = System.Drawing.SystemColors.Control
		Me.CHK_DisplaySchedule.Cursor = System.Windows.Forms.Cursors.Default
		Me.CHK_DisplaySchedule.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CHK_DisplaySchedule.Location = New System.Drawing.Point(11, 84)
		Me.CHK_DisplaySchedule.Name = "CHK_DisplaySchedule"
		Me.CHK_DisplaySchedule.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CHK_DisplaySchedule.Size = New System.Drawing.Size(106, 20)
		Me.CHK_DisplaySchedule.TabIndex = 3
		Me.CHK_DisplaySchedule.Text = "Type/Schedule"
		Me.CHK_DisplaySchedule.UseVisualStyleBackColor = False
		Me.CHK_DisplayNumber.BackColor = System.Drawing.SystemColors.Control
		Me.CHK_DisplayNumber.Cursor = System.Windows.Forms.Cursors.Default
		Me.CHK_DisplayNumber.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CHK_DisplayNumber.Location = New System.Drawing.Point(11, 19)
		Me.CHK_DisplayNumber.Name = "CHK_DisplayNumber"
		Me.CHK_DisplayNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CHK_DisplayNumber.Size = New System.Drawing.Size(95, 19)
		Me.CHK_DisplayNumber.TabIndex = 0
		Me.CHK_DisplayNumber.Text = "Pipe N&umber"
		Me.CHK_DisplayNumber.UseVisualStyleBackColor = False
		Me.CHK_DisplayName.BackColor = System.Drawing.SystemColors.Control
		Me.CHK_DisplayName.Cursor = System.Windows.Forms.Cursors.Default
		Me.CHK_DisplayName.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CHK_DisplayName.Location = New System.Drawing.Point(11, 41)
		Me.CHK_DisplayName.Name = "CHK_DisplayName"
		Me.CHK_DisplayName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CHK_DisplayName.Size = New System.Drawing.Size(79, 19)
		Me.CHK_DisplayName.TabIndex = 1
		Me.CHK_DisplayName.Text = "Pip&e Name"
		Me.CHK_DisplayName.UseVisualStyleBackColor = False
		Me.FRM_SpecialLoss.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_SpecialLoss.Controls.Add(Me.Label2)
		Me.FRM_SpecialLoss.Controls.Add(Me.Label1)
		Me.FRM_SpecialLoss.Controls.Add(Me.TXT_AngleUpstream)
		Me.FRM_SpecialLoss.Controls.Add(Me.CHK_UseStaticDownstream)
		Me.FRM_SpecialLoss.Controls.Add(Me.TXT_AngleDownstream)
		Me.FRM_SpecialLoss.Controls.Add(Me.OPT_UpstreamSpecialLoss_None)
		Me.FRM_SpecialLoss.Controls.Add(Me.OPT_UpstreamSpecialLoss_UseStaticPress)
		Me.FRM_SpecialLoss.Controls.Add(Me.OPT_UpstreamSpecialLoss_UseMomentumMix)
		Me.FRM_SpecialLoss.Controls.Add(Me.LBL_AngleUpstream)
		Me.FRM_SpecialLoss.Controls.Add(Me.LBL_AngleDownstream)
		Me.FRM_SpecialLoss.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_SpecialLoss.Location = New System.Drawing.Point(601, 87)
		Me.FRM_SpecialLoss.Name = "FRM_SpecialLoss"
		Me.FRM_SpecialLoss.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_SpecialLoss.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_SpecialLoss.Size = New System.Drawing.Size(161, 261)
		Me.FRM_SpecialLoss.TabIndex = 11
		Me.FRM_SpecialLoss.TabStop = False
		Me.FRM_SpecialLoss.Text = "Special Loss"
		Me.FRM_SpecialLoss.Visible = False
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Enabled = False
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(95, 209)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(55, 19)
		Me.Label2.TabIndex = 0
		Me.Label2.Text = "(degrees)"
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Enabled = False
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(92, 136)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(55, 19)
		Me.Label1.TabIndex = 6
		Me.Label1.Text = "(degrees)"
		Me.TXT_AngleUpstream.AcceptsReturn = True
		Me.TXT_AngleUpstream.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_AngleUpstream.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_AngleUpstream.Enabled = False
		Me.TXT_AngleUpstream.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_AngleUpstream.Location = New System.Drawing.Point(29, 134)
		Me.TXT_AngleUpstream.MaxLength = 0
		Me.TXT_AngleUpstream.Name = "TXT_AngleUpstream"
		Me.TXT_AngleUpstream.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_AngleUpstream.Size = New System.Drawing.Size(60, 21)
		Me.TXT_AngleUpstream.TabIndex = 5
		Me.CHK_UseStaticDownstream.BackColor = System.Drawing.SystemColors.Control
		Me.CHK_UseStaticDownstream.Cursor = System.Windows.Forms.Cursors.Default
		Me.CHK_UseStaticDownstream.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CHK_UseStaticDownstream.Location = New System.Drawing.Point(10, 158)
		Me.CHK_UseStaticDownstream.Name = "CHK_UseStaticDownstream"
		Me.CHK_UseStaticDownstream.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CHK_UseStaticDownstream.Size = New System.Drawing.Size(145, 34)
		Me.CHK_UseStaticDownstream.TabIndex = 7
		Me.CHK_UseStaticDownstream.Text = "Use Static Pressure for Downstream &Boundary"
		Me.CHK_UseStaticDownstream.UseVisualStyleBackColor = False
		Me.TXT_AngleDownstream.AcceptsReturn = True
		Me.TXT_AngleDownstream.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_AngleDownstream.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_AngleDownstream.Enabled = False
		Me.TXT_AngleDownstream.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_AngleDownstream.Location = New System.Drawing.Point(29, 208)
		Me.TXT_AngleDownstream.MaxLength = 0
		Me.TXT_AngleDownstream.Name = "TXT_AngleDownstream"
		Me.TXT_AngleDownstream.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_AngleDownstream.Size = New System.Drawing.Size(60, 21)
		Me.TXT_AngleDownstream.TabIndex = 9
		Me.OPT_UpstreamSpecialLoss_None.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_UpstreamSpecialLoss_None.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_UpstreamSpecialLoss_None.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_UpstreamSpecialLoss_None.Location = New System.Drawing.Point(10, 16)
		Me.OPT_UpstreamSpecialLoss_None.Name = "OPT_UpstreamSpecialLoss_None"
		Me.OPT_UpstreamSpecialLoss_None.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_UpstreamSpecialLoss_None.Size = New System.Drawing.Size(151, 32)
		Me.OPT_UpstreamSpecialLoss_None.TabIndex = 1
		Me.OPT_UpstreamSpecialLoss_None.TabStop = True
		Me.OPT_UpstreamSpecialLoss_None.Tag = "0"
		Me.OPT_UpstreamSpecialLoss_None.Text = "No Special &Losses Upstream"
		Me.OPT_UpstreamSpecialLoss_None.UseVisualStyleBackColor = False
		Me.OPT_UpstreamSpecialLoss_UseStaticPress.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_UpstreamSpecialLoss_UseStaticPress.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_UpstreamSpecialLoss_UseStaticPress.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_UpstreamSpecialLoss_UseStaticPress.Location = New System.Drawing.Point(10, 50)
		Me.OPT_UpstreamSpecialLoss_UseStaticPress.Name = "OPT_UpstreamSpecialLoss_UseStaticPress"
		Me.OPT_UpstreamSpecialLoss_UseStaticPress.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_UpstreamSpecialLoss_UseStaticPress.Size = New System.Drawing.Size(145, 36)
		Me.OPT_UpstreamSpecialLoss_UseStaticPress.TabIndex = 2
		Me.OPT_UpstreamSpecialLoss_UseStaticPress.TabStop = True
		Me.OPT_UpstreamSpecialLoss_UseStaticPress.Tag = "1"
		Me.OPT_UpstreamSpecialLoss_UseStaticPress.Text = "&Use Static Pressure for Upstream Boundary"
		Me.OPT_UpstreamSpecialLoss_UseStaticPress.UseVisualStyleBackColor = False
		Me.OPT_UpstreamSpecialLoss_UseMomentumMix.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_UpstreamSpecialLoss_UseMomentumMix.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_UpstreamSpecialLoss_UseMomentumMix.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_UpstreamSpecialLoss_UseMomentumMix.Location = New System.Drawing.Point(10, 84)
		Me.OPT_UpstreamSpecialLoss_UseMomentumMix.Name = "OPT_UpstreamSpecialLoss_UseMomentumMix"
		Me.OPT_UpstreamSpecialLoss_UseMomentumMix.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_UpstreamSpecialLoss_UseMomentumMix.Size = New System.Drawing.Size(148, 34)
		Me.OPT_UpstreamSpecialLoss_UseMomentumMix.TabIndex = 3
		Me.OPT_UpstreamSpecialLoss_UseMomentumMix.TabStop = True
		Me.OPT_UpstreamSpecialLoss_UseMomentumMix.Tag = "2"
		Me.OPT_UpstreamSpecialLoss_UseMomentumMix.Text = "Use &Momentum Mixing Loss Upstream"
		Me.OPT_UpstreamSpecialLoss_UseMomentumMix.UseVisualStyleBackColor = False
		Me.LBL_AngleUpstream.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_AngleUpstream.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_AngleUpstream.Enabled = False
		Me.LBL_AngleUpstream.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_AngleUpstream.Location = New System.Drawing.Point(26, 118)
		Me.LBL_AngleUpstream.Name = "LBL_AngleUpstream"
		Me.LBL_AngleUpstream.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_AngleUpstream.Size = New System.Drawing.Size(132, 19)
		Me.LBL_AngleUpstream.TabIndex = 4
		Me.LBL_AngleUpstream.Text = "Upstream &Angle:"
		Me.LBL_AngleDownstream.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_AngleDownstream.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_AngleDownstream.Enabled = False
		Me.LBL_AngleDownstream.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_AngleDownstream.Location = New System.Drawing.Point(26, 191)
		Me.LBL_AngleDownstream.Name = "LBL_AngleDownstream"
		Me.LBL_AngleDownstream.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_AngleDownstream.Size = New System.Drawing.Size(116, 29)
		Me.LBL_AngleDownstream.TabIndex = 8
		Me.LBL_AngleDownstream.Text = "&Downstream Angle:"
		Me.TAB_Sizing.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
		Me.TAB_Sizing.Appearance.PageClient.Options.UseBackColor = True
		Me.TAB_Sizing.Controls.Add(Me._FRM_TabFolder_6)
		Me.TAB_Sizing.Name = "TAB_Sizing"
		Me.TAB_Sizing.PageVisible = False
		Me.TAB_Sizing.Size = New System.Drawing.Size(848, 397)
		Me.TAB_Sizing.TabVisible = False
		Me.TAB_Sizing.Text = "Si&zing"
		Me._FRM_TabFolder_6.BackColor = System.Drawing.SystemColors.Control
		Me._FRM_TabFolder_6.Controls.Add(Me.BTN_SelectConstraint_Invert)
		Me._FRM_TabFolder_6.Controls.Add(Me.BTN_SelectConstraint_All)
		Me._FRM_TabFolder_6.Controls.Add(Me.BTN_SelectConstraint_None)
		Me._FRM_TabFolder_6.Controls.Add(Me.LST_CostsInfo)
		Me._FRM_TabFolder_6.Controls.Add(Me.BTN_SetPipeCost)
		Me._FRM_TabFolder_6.Controls.Add(Me.FRM_Linking)
		Me._FRM_TabFolder_6.Controls.Add(Me.BTN_SizingSummary)
		Me._FRM_TabFolder_6.Controls.Add(Me.BTN_Constraints)
		Me._FRM_TabFolder_6.Controls.Add(Me.FRM_Sizing)
		Me._FRM_TabFolder_6.Controls.Add(Me.LST_Constraints)
		Me._FRM_TabFolder_6.Controls.Add(Me.LST_SizeRanges)
		Me._FRM_TabFolder_6.Controls.Add(Me.LBL_Constraints)
		Me._FRM_TabFolder_6.Controls.Add(Me.LBL_CostDBDesc)
		Me._FRM_TabFolder_6.Controls.Add(Me.LBL_SizeRange)
		Me._FRM_TabFolder_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._FRM_TabFolder_6.Dock = System.Windows.Forms.DockStyle.Fill
		Me._FRM_TabFolder_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me._FRM_TabFolder_6.Location = New System.Drawing.Point(0, 0)
		Me._FRM_TabFolder_6.Name = "_FRM_TabFolder_6"
		Me._FRM_TabFolder_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FRM_TabFolder_6.Size = New System.Drawing.Size(848, 397)
		Me._FRM_TabFolder_6.TabIndex = 0
		Me._FRM_TabFolder_6.Text = "Frame1"
		Me.BTN_SelectConstraint_Invert.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_SelectConstraint_Invert.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_SelectConstraint_Invert.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_SelectConstraint_Invert.Location = New System.Drawing.Point(401, 320)
		Me.BTN_SelectConstraint_Invert.Name = "BTN_SelectConstraint_Invert"
		Me.BTN_SelectConstraint_Invert.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_SelectConstraint_Invert.Size = New System.Drawing.Size(48, 21)
		Me.BTN_SelectConstraint_Invert.TabIndex = 11
		Me.BTN_SelectConstraint_Invert.Text = "Invert"
		Me.BTN_SelectConstraint_Invert.UseVisualStyleBackColor = False
		Me.BTN_SelectConstraint_All.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_SelectConstraint_All.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_SelectConstraint_All.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_SelectConstraint_All.Location = New System.Drawing.Point(319, 320)
		Me.BTN_SelectConstraint_All.Name = "BTN_SelectConstraint_All"
		Me.BTN_SelectConstraint_All.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_SelectConstraint_All.Size = New System.Drawing.Size(41, 21)
		Me.BTN_SelectConstraint_All.TabIndex = 9
		Me.BTN_SelectConstraint_All.Text = "All"
		Me.BTN_SelectConstraint_All.UseVisualStyleBackColor = False
		Me.BTN_SelectConstraint_None.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_SelectConstraint_None.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_SelectConstraint_None.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_SelectConstraint_None.Location = New System.Drawing.Point(360, 320)
		Me.BTN_SelectConstraint_None.Name = "BTN_SelectConstraint_None"
		Me.BTN_SelectConstraint_None.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_SelectConstraint_None.Size = New System.Drawing.Size(41, 21)
		Me.BTN_SelectConstraint_None.TabIndex = 10
		Me.BTN_SelectConstraint_None.Text = "None"
		Me.BTN_SelectConstraint_None.UseVisualStyleBackColor = False
		Me.LST_CostsInfo.BackColor = System.Drawing.SystemColors.Window
		Me.LST_CostsInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.LST_CostsInfo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LST_CostsInfo.Location = New System.Drawing.Point(319, 26)
		Me.LST_CostsInfo.Name = "LST_CostsInfo"
		Me.LST_CostsInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LST_CostsInfo.SelectedIndexLast = 0
		Me.LST_CostsInfo.Size = New System.Drawing.Size(439, 95)
		Me.LST_CostsInfo.TabIndex = 3
		Me.BTN_SetPipeCost.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_SetPipeCost.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_SetPipeCost.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_SetPipeCost.Location = New System.Drawing.Point(319, 130)
		Me.BTN_SetPipeCost.Name = "BTN_SetPipeCost"
		Me.BTN_SetPipeCost.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_SetPipeCost.Size = New System.Drawing.Size(141, 21)
		Me.BTN_SetPipeCost.TabIndex = 4
		Me.BTN_SetPipeCost.Text = "Cost Application..."
		Me.BTN_SetPipeCost.UseVisualStyleBackColor = False
		Me.FRM_Linking.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Linking.Controls.Add(Me.CMB_LinkDependentToPipe)
		Me.FRM_Linking.Controls.Add(Me.OPT_Linking_DependentDesignCase)
		Me.FRM_Linking.Controls.Add(Me.OPT_Linking_LinkToPipe)
		Me.FRM_Linking.Controls.Add(Me.OPT_Linking_LinkBasis)
		Me.FRM_Linking.Controls.Add(Me.OPT_Linking_NoLink)
		Me.FRM_Linking.Controls.Add(Me.CMB_LinkToPipe)
		Me.FRM_Linking.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Linking.Location = New System.Drawing.Point(20, 194)
		Me.FRM_Linking.Name = "FRM_Linking"
		Me.FRM_Linking.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_Linking.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_Linking.Size = New System.Drawing.Size(278, 147)
		Me.FRM_Linking.TabIndex = 1
		Me.FRM_Linking.TabStop = False
		Me.FRM_Linking.Text = "Linking"
		Me.CMB_LinkDependentToPipe.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_LinkDependentToPipe.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_LinkDependentToPipe.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_LinkDependentToPipe.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_LinkDependentToPipe.Location = New System.Drawing.Point(39, 120)
		Me.CMB_LinkDependentToPipe.Name = "CMB_LinkDependentToPipe"
		Me.CMB_LinkDependentToPipe.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_LinkDependentToPipe.Size = New System.Drawing.Size(228, 21)
		Me.CMB_LinkDependentToPipe.TabIndex = 5
		Me.OPT_Linking_DependentDesignCase.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_Linking_DependentDesignCase.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_Linking_DependentDesignCase.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_Linking_DependentDesignCase.Location = New System.Drawing.Point(14, 103)
		Me.OPT_Linking_DependentDesignCase.Name = "OPT_Linking_DependentDesignCase"
		Me.OPT_Linking_DependentDesignCase.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_Linking_DependentDesignCase.Size = New System.Drawing.Size(231, 17)
		Me.OPT_Linking_DependentDesignCase.TabIndex = 4
		Me.OPT_Linking_DependentDesignCase.TabStop = True
		Me.OPT_Linking_DependentDesignCase.Tag = "3"
		Me.OPT_Linking_DependentDesignCase.Text = "Link to Pipe as Dependent Design Case:"
		Me.OPT_Linking_DependentDesignCase.UseVisualStyleBackColor = False
		Me.OPT_Linking_LinkToPipe.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_Linking_LinkToPipe.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_Linking_LinkToPipe.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_Linking_LinkToPipe.Location = New System.Drawing.Point(14, 59)
		Me.OPT_Linking_LinkToPipe.Name = "OPT_Linking_LinkToPipe"
		Me.OPT_Linking_LinkToPipe.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_Linking_LinkToPipe.Size = New System.Drawing.Size(110, 17)
		Me.OPT_Linking_LinkToPipe.TabIndex = 2
		Me.OPT_Linking_LinkToPipe.TabStop = True
		Me.OPT_Linking_LinkToPipe.Tag = "2"
		Me.OPT_Linking_LinkToPipe.Text = "Lin&k to Pipe:"
		Me.OPT_Linking_LinkToPipe.UseVisualStyleBackColor = False
		Me.OPT_Linking_LinkBasis.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_Linking_LinkBasis.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_Linking_LinkBasis.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_Linking_LinkBasis.Location = New System.Drawing.Point(14, 39)
		Me.OPT_Linking_LinkBasis.Name = "OPT_Linking_LinkBasis"
		Me.OPT_Linking_LinkBasis.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_Linking_LinkBasis.Size = New System.Drawing.Size(198, 17)
		Me.OPT_Linking_LinkBasis.TabIndex = 1
		Me.OPT_Linking_LinkBasis.TabStop = True
		Me.OPT_Linking_LinkBasis.Tag = "1"
		Me.OPT_Linking_LinkBasis.Text = "&Use as a Link Basis Pipe"
		Me.OPT_Linking_LinkBasis.UseVisualStyleBackColor = False
		Me.OPT_Linking_NoLink.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_Linking_NoLink.Checked = True
		Me.OPT_Linking_NoLink.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_Linking_NoLink.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_Linking_NoLink.Location = New System.Drawing.Point(14, 19)
		Me.OPT_Linking_NoLink.Name = "OPT_Linking_NoLink"
		Me.OPT_Linking_NoLink.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_Linking_NoLink.Size = New System.Drawing.Size(198, 17)
		Me.OPT_Linking_NoLink.TabIndex = 0
		Me.OPT_Linking_NoLink.TabStop = True
		Me.OPT_Linking_NoLink.Tag = "0"
		Me.OPT_Linking_NoLink.Text = "&No Link"
		Me.OPT_Linking_NoLink.UseVisualStyleBackColor = False
		Me.CMB_LinkToPipe.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_LinkToPipe.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_LinkToPipe.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_LinkToPipe.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_LinkToPipe.Location = New System.Drawing.Point(39, 77)
		Me.CMB_LinkToPipe.Name = "CMB_LinkToPipe"
		Me.CMB_LinkToPipe.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_LinkToPipe.Size = New System.Drawing.Size(228, 21)
		Me.CMB_LinkToPipe.TabIndex = 3
		Me.BTN_SizingSummary.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_SizingSummary.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_SizingSummary.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_SizingSummary.Location = New System.Drawing.Point(518, 330)
		Me.BTN_SizingSummary.Name = "BTN_SizingSummary"
		Me.BTN_SizingSummary.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_SizingSummary.Size = New System.Drawing.Size(116, 21)
		Me.BTN_SizingSummary.TabIndex = 12
		Me.BTN_SizingSummary.Text = "Sizing Summar&y..."
		Me.BTN_SizingSummary.UseVisualStyleBackColor = False
		Me.BTN_Constraints.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_Constraints.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_Constraints.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_Constraints.Location = New System.Drawing.Point(640, 330)
		Me.BTN_Constraints.Name = "BTN_Constraints"
		Me.BTN_Constraints.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_Constraints.Size = New System.Drawing.Size(118, 21)
		Me.BTN_Constraints.TabIndex = 13
		Me.BTN_Constraints.Text = "Sizing &Parameters..."
		Me.BTN_Constraints.UseVisualStyleBackColor = False
		Me.FRM_Sizing.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Sizing.Controls.Add(Me.CHK_ZeroInitialCost)
		Me.FRM_Sizing.Controls.Add(Me.BTN_ZeroCostInfo)
		Me.FRM_Sizing.Controls.Add(Me.FRM_Cost)
		Me.FRM_Sizing.Controls.Add(Me.OPT_Optimize_Optimize)
		Me.FRM_Sizing.Controls.Add(Me.OPT_Optimize_DoNotOptimize)
		Me.FRM_Sizing.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Sizing.Location = New System.Drawing.Point(20, 18)
		Me.FRM_Sizing.Name = "FRM_Sizing"
		Me.FRM_Sizing.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_Sizing.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_Sizing.Size = New System.Drawing.Size(278, 174)
		Me.FRM_Sizing.TabIndex = 0
		Me.FRM_Sizing.TabStop = False
		Me.FRM_Sizing.Text = "Sizing and Cost"
		Me.CHK_ZeroInitialCost.BackColor = System.Drawing.SystemColors.Control
		Me.CHK_ZeroInitialCost.Cursor = System.Windows.Forms.Cursors.Default
		Me.CHK_ZeroInitialCost.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CHK_ZeroInitialCost.Location = New System.Drawing.Point(23, 135)
		Me.CHK_ZeroInitialCost.Name = "CHK_ZeroInitialCost"
		Me.CHK_ZeroInitialCost.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CHK_ZeroInitialCost.Size = New System.Drawing.Size(189, 30)
		Me.CHK_ZeroInitialCost.TabIndex = 3
		Me.CHK_ZeroInitialCost.Text = "This is an existing pipe, zero first costs for specified size and type"
		Me.CHK_ZeroInitialCost.UseVisualStyleBackColor = False
		Me.BTN_ZeroCostInfo.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_ZeroCostInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_ZeroCostInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.BTN_ZeroCostInfo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_ZeroCostInfo.Location = New System.Drawing.Point(215, 141)
		Me.BTN_ZeroCostInfo.Name = "BTN_ZeroCostInfo"
		Me.BTN_ZeroCostInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
	End Sub

End Class
