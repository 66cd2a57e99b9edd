Partial Class GraphDataForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        'pnl_ProfileParameterY1
        '
        Me.pnl_ProfileParameterY1.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnl_ProfileParameterY1.MaximumSize = New System.Drawing.Size(0, 21)
        Me.pnl_ProfileParameterY1.Name = "pnl_ProfileParameterY1"
        Me.pnl_ProfileParameterY1.Size = New System.Drawing.Size(277, 21)
        Me.pnl_ProfileParameterY1.TabIndex = 305
        '
        'cmb_ProfileParameters
        '
        Me.cmb_ProfileParameters.BackColor = System.Drawing.Color.White
        Me.cmb_ProfileParameters.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_ProfileParameters.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_ProfileParameters.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_ProfileParameters.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_ProfileParameters.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_ProfileParameters.Items.AddRange(New Object() {"Multiple Paths (Groups)", "Single Path"})
        Me.cmb_ProfileParameters.Location = New System.Drawing.Point(0, 0)
        Me.cmb_ProfileParameters.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_ProfileParameters.Name = "cmb_ProfileParameters"
        Me.cmb_ProfileParameters.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_ProfileParameters.Size = New System.Drawing.Size(197, 21)
        Me.cmb_ProfileParameters.Sorted = True
        Me.cmb_ProfileParameters.TabIndex = 0
        '
        'cmb_ProfileYUnits
        '
        Me.cmb_ProfileYUnits.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_ProfileYUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_ProfileYUnits.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmb_ProfileYUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_ProfileYUnits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_ProfileYUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_ProfileYUnits.Location = New System.Drawing.Point(197, 0)
        Me.cmb_ProfileYUnits.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_ProfileYUnits.Name = "cmb_ProfileYUnits"
        Me.cmb_ProfileYUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_ProfileYUnits.Size = New System.Drawing.Size(80, 21)
        Me.cmb_ProfileYUnits.Sorted = True
        Me.cmb_ProfileYUnits.TabIndex = 1
        '
        'cmb_ProfilePathType
        '
        Me.cmb_ProfilePathType.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.cmb_ProfilePathType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_ProfilePathType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_ProfilePathType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_ProfilePathType.FormattingEnabled = True
        Me.cmb_ProfilePathType.Items.AddRange(New Object() {"Plot Single Path", "Plot Multiple Paths Using Groups"})
        Me.cmb_ProfilePathType.Location = New System.Drawing.Point(157, 23)
        Me.cmb_ProfilePathType.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_ProfilePathType.Name = "cmb_ProfilePathType"
        Me.cmb_ProfilePathType.Size = New System.Drawing.Size(277, 21)
        Me.cmb_ProfilePathType.TabIndex = 3
        '
        'lbl_ProfileXUnits
        '
        Me.lbl_ProfileXUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_ProfileXUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_ProfileXUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_ProfileXUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_ProfileXUnits.Location = New System.Drawing.Point(1, 202)
        Me.lbl_ProfileXUnits.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_ProfileXUnits.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ProfileXUnits.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ProfileXUnits.Name = "lbl_ProfileXUnits"
        Me.lbl_ProfileXUnits.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_ProfileXUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_ProfileXUnits.Size = New System.Drawing.Size(155, 21)
        Me.lbl_ProfileXUnits.TabIndex = 6
        Me.lbl_ProfileXUnits.Text = "X Axis Units:"
        Me.lbl_ProfileXUnits.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmb_ProfileXUnits
        '
        Me.cmb_ProfileXUnits.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_ProfileXUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_ProfileXUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_ProfileXUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_ProfileXUnits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_ProfileXUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_ProfileXUnits.Location = New System.Drawing.Point(157, 202)
        Me.cmb_ProfileXUnits.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_ProfileXUnits.Name = "cmb_ProfileXUnits"
        Me.cmb_ProfileXUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_ProfileXUnits.Size = New System.Drawing.Size(277, 21)
        Me.cmb_ProfileXUnits.TabIndex = 7
        '
        'lbl_ProfileAnimate
        '
        Me.lbl_ProfileAnimate.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_ProfileAnimate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_ProfileAnimate.Location = New System.Drawing.Point(1, 224)
        Me.lbl_ProfileAnimate.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_ProfileAnimate.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ProfileAnimate.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ProfileAnimate.Name = "lbl_ProfileAnimate"
        Me.lbl_ProfileAnimate.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_ProfileAnimate.Size = New System.Drawing.Size(155, 21)
        Me.lbl_ProfileAnimate.TabIndex = 8
        Me.lbl_ProfileAnimate.Text = "Animate Using:"
        Me.lbl_ProfileAnimate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnl_ProfileAnimate
        '
        Me.pnl_ProfileAnimate.BackColor = System.Drawing.Color.White
        Me.pnl_ProfileAnimate.Controls.Add(Me.Opt_ProfileAnimateSolver)
        Me.pnl_ProfileAnimate.Controls.Add(Me.Opt_ProfileAnimateOutput)
        Me.pnl_ProfileAnimate.Controls.Add(Me.opt_ProfileAnimateNone)
        Me.pnl_ProfileAnimate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_ProfileAnimate.Location = New System.Drawing.Point(157, 224)
        Me.pnl_ProfileAnimate.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnl_ProfileAnimate.MaximumSize = New System.Drawing.Size(0, 21)
        Me.pnl_ProfileAnimate.MinimumSize = New System.Drawing.Size(21, 0)
        Me.pnl_ProfileAnimate.Name = "pnl_ProfileAnimate"
        Me.pnl_ProfileAnimate.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.pnl_ProfileAnimate.Size = New System.Drawing.Size(277, 21)
        Me.pnl_ProfileAnimate.TabIndex = 9
        '
        'Opt_ProfileAnimateSolver
        '
        Me.Opt_ProfileAnimateSolver.AutoSize = True
        Me.Opt_ProfileAnimateSolver.Dock = System.Windows.Forms.DockStyle.Left
        Me.Opt_ProfileAnimateSolver.Location = New System.Drawing.Point(112, 0)
        Me.Opt_ProfileAnimateSolver.Name = "Opt_ProfileAnimateSolver"
        Me.Opt_ProfileAnimateSolver.Size = New System.Drawing.Size(55, 21)
        Me.Opt_ProfileAnimateSolver.TabIndex = 2
        Me.Opt_ProfileAnimateSolver.Text = "Solver"
        Me.Opt_ProfileAnimateSolver.UseVisualStyleBackColor = True
        '
        'Opt_ProfileAnimateOutput
        '
        Me.Opt_ProfileAnimateOutput.AutoSize = True
        Me.Opt_ProfileAnimateOutput.Dock = System.Windows.Forms.DockStyle.Left
        Me.Opt_ProfileAnimateOutput.Location = New System.Drawing.Point(55, 0)
        Me.Opt_ProfileAnimateOutput.Name = "Opt_ProfileAnimateOutput"
        Me.Opt_ProfileAnimateOutput.Size = New System.Drawing.Size(57, 21)
        Me.Opt_ProfileAnimateOutput.TabIndex = 1
        Me.Opt_ProfileAnimateOutput.Text = "Output"
        Me.Opt_ProfileAnimateOutput.UseVisualStyleBackColor = True
        '
        'opt_ProfileAnimateNone
        '
        Me.opt_ProfileAnimateNone.AutoSize = True
        Me.opt_ProfileAnimateNone.Checked = True
        Me.opt_ProfileAnimateNone.Dock = System.Windows.Forms.DockStyle.Left
        Me.opt_ProfileAnimateNone.Location = New System.Drawing.Point(4, 0)
        Me.opt_ProfileAnimateNone.Name = "opt_ProfileAnimateNone"
        Me.opt_ProfileAnimateNone.Size = New System.Drawing.Size(51, 21)
        Me.opt_ProfileAnimateNone.TabIndex = 0
        Me.opt_ProfileAnimateNone.TabStop = True
        Me.opt_ProfileAnimateNone.Text = "None"
        Me.opt_ProfileAnimateNone.UseVisualStyleBackColor = True
        '
        'lbl_ProfileAnimationTimeUnits
        '
        Me.lbl_ProfileAnimationTimeUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_ProfileAnimationTimeUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_ProfileAnimationTimeUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_ProfileAnimationTimeUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_ProfileAnimationTimeUnits.Location = New System.Drawing.Point(1, 246)
        Me.lbl_ProfileAnimationTimeUnits.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_ProfileAnimationTimeUnits.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ProfileAnimationTimeUnits.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ProfileAnimationTimeUnits.Name = "lbl_ProfileAnimationTimeUnits"
        Me.lbl_ProfileAnimationTimeUnits.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_ProfileAnimationTimeUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_ProfileAnimationTimeUnits.Size = New System.Drawing.Size(155, 21)
        Me.lbl_ProfileAnimationTimeUnits.TabIndex = 10
        Me.lbl_ProfileAnimationTimeUnits.Text = "Animation Time Units:"
        Me.lbl_ProfileAnimationTimeUnits.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmb_ProfileAnimationTimeUnits
        '
        Me.cmb_ProfileAnimationTimeUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_ProfileAnimationTimeUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_ProfileAnimationTimeUnits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_ProfileAnimationTimeUnits.FormattingEnabled = True
        Me.cmb_ProfileAnimationTimeUnits.Items.AddRange(New Object() {"None", "Maximum and Minimum", "Maximum", "Minimum"})
        Me.cmb_ProfileAnimationTimeUnits.Location = New System.Drawing.Point(157, 246)
        Me.cmb_ProfileAnimationTimeUnits.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_ProfileAnimationTimeUnits.Name = "cmb_ProfileAnimationTimeUnits"
        Me.cmb_ProfileAnimationTimeUnits.Size = New System.Drawing.Size(277, 21)
        Me.cmb_ProfileAnimationTimeUnits.TabIndex = 11
        '
        'lbl_ProfileMaxMin
        '
        Me.lbl_ProfileMaxMin.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_ProfileMaxMin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_ProfileMaxMin.Location = New System.Drawing.Point(1, 312)
        Me.lbl_ProfileMaxMin.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_ProfileMaxMin.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ProfileMaxMin.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ProfileMaxMin.Name = "lbl_ProfileMaxMin"
        Me.lbl_ProfileMaxMin.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_ProfileMaxMin.Size = New System.Drawing.Size(155, 21)
        Me.lbl_ProfileMaxMin.TabIndex = 14
        Me.lbl_ProfileMaxMin.Text = "Show Max/Min:"
        Me.lbl_ProfileMaxMin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_ProfileMaxMin.Visible = False
        '
        'cmb_ProfileMaxMin
        '
        Me.cmb_ProfileMaxMin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_ProfileMaxMin.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_ProfileMaxMin.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_ProfileMaxMin.FormattingEnabled = True
        Me.cmb_ProfileMaxMin.Items.AddRange(New Object() {"None", "Maximum and Minimum", "Maximum", "Minimum"})
        Me.cmb_ProfileMaxMin.Location = New System.Drawing.Point(157, 312)
        Me.cmb_ProfileMaxMin.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_ProfileMaxMin.Name = "cmb_ProfileMaxMin"
        Me.cmb_ProfileMaxMin.Size = New System.Drawing.Size(277, 21)
        Me.cmb_ProfileMaxMin.TabIndex = 15
        Me.cmb_ProfileMaxMin.Visible = False
        '
        'lbl_ProfileSteadyState
        '
        Me.lbl_ProfileSteadyState.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_ProfileSteadyState.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_ProfileSteadyState.Location = New System.Drawing.Point(1, 334)
        Me.lbl_ProfileSteadyState.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_ProfileSteadyState.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ProfileSteadyState.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ProfileSteadyState.Name = "lbl_ProfileSteadyState"
        Me.lbl_ProfileSteadyState.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_ProfileSteadyState.Size = New System.Drawing.Size(155, 21)
        Me.lbl_ProfileSteadyState.TabIndex = 16
        Me.lbl_ProfileSteadyState.Text = "Steady State:"
        Me.lbl_ProfileSteadyState.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_ProfileSteadyState.Visible = False
        '
        'chk_ProfileSteadyState
        '
        Me.chk_ProfileSteadyState.BackColor = System.Drawing.Color.White
        Me.chk_ProfileSteadyState.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_ProfileSteadyState.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chk_ProfileSteadyState.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_ProfileSteadyState.Location = New System.Drawing.Point(157, 334)
        Me.chk_ProfileSteadyState.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.chk_ProfileSteadyState.MaximumSize = New System.Drawing.Size(0, 21)
        Me.chk_ProfileSteadyState.Name = "chk_ProfileSteadyState"
        Me.chk_ProfileSteadyState.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.chk_ProfileSteadyState.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_ProfileSteadyState.Size = New System.Drawing.Size(277, 21)
        Me.chk_ProfileSteadyState.TabIndex = 17
        Me.chk_ProfileSteadyState.Text = "Cross-Plot"
        Me.chk_ProfileSteadyState.UseVisualStyleBackColor = False
        Me.chk_ProfileSteadyState.Visible = False
        '
        'lbl_ProfileDesignAlert
        '
        Me.lbl_ProfileDesignAlert.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_ProfileDesignAlert.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_ProfileDesignAlert.Location = New System.Drawing.Point(1, 356)
        Me.lbl_ProfileDesignAlert.Margin = New System.Windows.Forms.Padding(1, 1, 0, 1)
        Me.lbl_ProfileDesignAlert.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ProfileDesignAlert.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ProfileDesignAlert.Name = "lbl_ProfileDesignAlert"
        Me.lbl_ProfileDesignAlert.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_ProfileDesignAlert.Size = New System.Drawing.Size(155, 21)
        Me.lbl_ProfileDesignAlert.TabIndex = 18
        Me.lbl_ProfileDesignAlert.Text = "Design Alert:"
        Me.lbl_ProfileDesignAlert.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_ProfileDesignAlert.Visible = False
        '
        'chk_ProfileDesignAlerts
        '
        Me.chk_ProfileDesignAlerts.BackColor = System.Drawing.Color.White
        Me.chk_ProfileDesignAlerts.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_ProfileDesignAlerts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chk_ProfileDesignAlerts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_ProfileDesignAlerts.Location = New System.Drawing.Point(157, 356)
        Me.chk_ProfileDesignAlerts.Margin = New System.Windows.Forms.Padding(1)
        Me.chk_ProfileDesignAlerts.MaximumSize = New System.Drawing.Size(0, 21)
        Me.chk_ProfileDesignAlerts.Name = "chk_ProfileDesignAlerts"
        Me.chk_ProfileDesignAlerts.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.chk_ProfileDesignAlerts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_ProfileDesignAlerts.Size = New System.Drawing.Size(277, 21)
        Me.chk_ProfileDesignAlerts.TabIndex = 19
        Me.chk_ProfileDesignAlerts.Text = "Cross-Plot"
        Me.chk_ProfileDesignAlerts.UseVisualStyleBackColor = False
        Me.chk_ProfileDesignAlerts.Visible = False
        '
        'pnl_ProfileScenarios
        '
        Me.pnl_ProfileScenarios.BackColor = System.Drawing.SystemColors.Control
        Me.pnl_ProfileScenarios.Controls.Add(Me.btn_ProfileScenario)
        Me.pnl_ProfileScenarios.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_ProfileScenarios.Location = New System.Drawing.Point(1, 176)
        Me.pnl_ProfileScenarios.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.pnl_ProfileScenarios.MaximumSize = New System.Drawing.Size(0, 25)
        Me.pnl_ProfileScenarios.MinimumSize = New System.Drawing.Size(0, 25)
        Me.pnl_ProfileScenarios.Name = "pnl_ProfileScenarios"
        Me.pnl_ProfileScenarios.Padding = New System.Windows.Forms.Padding(4)
        Me.pnl_ProfileScenarios.Size = New System.Drawing.Size(155, 25)
        Me.pnl_ProfileScenarios.TabIndex = 307
        '
        'btn_ProfileScenario
        '
        Me.btn_ProfileScenario.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_ProfileScenario.AutoSize = True
        Me.btn_ProfileScenario.ContextMenuStrip = Me.mnuMultiScenario
        Me.btn_ProfileScenario.Location = New System.Drawing.Point(40, 1)
        Me.btn_ProfileScenario.Name = "btn_ProfileScenario"
        Me.btn_ProfileScenario.Size = New System.Drawing.Size(113, 23)
        Me.btn_ProfileScenario.SplitMenu = Nothing
        Me.btn_ProfileScenario.SplitMenuStrip = Me.mnuMultiScenario
        Me.btn_ProfileScenario.TabIndex = 1
        Me.btn_ProfileScenario.Text = "Multi-scenario..."
        Me.btn_ProfileScenario.UseVisualStyleBackColor = False
        '
        'pnl_ProfileScenario
        '
        Me.pnl_ProfileScenario.BackColor = System.Drawing.Color.White
        Me.pnl_ProfileScenario.Controls.Add(Me.lbl_ProfileScenario)
        Me.pnl_ProfileScenario.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_ProfileScenario.Location = New System.Drawing.Point(157, 176)
        Me.pnl_ProfileScenario.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnl_ProfileScenario.MaximumSize = New System.Drawing.Size(0, 25)
        Me.pnl_ProfileScenario.MinimumSize = New System.Drawing.Size(0, 25)
        Me.pnl_ProfileScenario.Name = "pnl_ProfileScenario"
        Me.pnl_ProfileScenario.Padding = New System.Windows.Forms.Padding(4)
        Me.pnl_ProfileScenario.Size = New System.Drawing.Size(277, 25)
        Me.pnl_ProfileScenario.TabIndex = 308
        '
        'lbl_ProfileScenario
        '
        Me.lbl_ProfileScenario.AutoSize = True
        Me.lbl_ProfileScenario.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_ProfileScenario.Location = New System.Drawing.Point(4, 4)
        Me.lbl_ProfileScenario.Name = "lbl_ProfileScenario"
        Me.lbl_ProfileScenario.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.lbl_ProfileScenario.Size = New System.Drawing.Size(65, 15)
        Me.lbl_ProfileScenario.TabIndex = 2
        Me.lbl_ProfileScenario.Text = "Current Only"
        '
        'tab_Gradeline
        '
        Me.tab_Gradeline.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Window
        Me.tab_Gradeline.Appearance.PageClient.Options.UseBackColor = True
        Me.tab_Gradeline.AutoScroll = True
        Me.tab_Gradeline.Controls.Add(Me.pnl_Gradeline)
        Me.tab_Gradeline.ImageOptions.Padding = New System.Windows.Forms.Padding(0, 0, 4, 0)
        Me.tab_Gradeline.Name = "tab_Gradeline"
        Me.tab_Gradeline.Padding = New System.Windows.Forms.Padding(5)
        Me.tab_Gradeline.Size = New System.Drawing.Size(451, 584)
        Me.tab_Gradeline.Text = "&Gradeline"
        '
        'pnl_Gradeline
        '
        Me.pnl_Gradeline.AutoSize = True
        Me.pnl_Gradeline.Controls.Add(Me.tl_Gradeline)
        Me.pnl_Gradeline.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl_Gradeline.Location = New System.Drawing.Point(5, 5)
        Me.pnl_Gradeline.Name = "pnl_Gradeline"
        Me.pnl_Gradeline.Padding = New System.Windows.Forms.Padding(3)
        Me.pnl_Gradeline.Size = New System.Drawing.Size(441, 7)
        Me.pnl_Gradeline.TabIndex = 0
        '
        'tl_Gradeline
        '
        Me.tl_Gradeline.AFTCellHeight = 20
        Me.tl_Gradeline.AFTColorLeft = System.Drawing.SystemColors.Control
        Me.tl_Gradeline.AFTColorRight = System.Drawing.Color.White
        Me.tl_Gradeline.AFTControlborder = 1
        Me.tl_Gradeline.AFTControlPadding = 4
        Me.tl_Gradeline.AFTHeightAdjust = 1
        Me.tl_Gradeline.AFTPerformLayout = True
        Me.tl_Gradeline.BackColor = System.Drawing.Color.DarkGray
        Me.tl_Gradeline.ColumnCount = 2
        Me.tl_Gradeline.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 152.0!))
        Me.tl_Gradeline.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 283.0!))
        Me.tl_Gradeline.Controls.Add(Me.cmb_GradelineAnimationTimeUnits, 1, 8)
        Me.tl_Gradeline.Controls.Add(Me.lbl_GradelineAnimationTimeUnits, 0, 8)
        Me.tl_Gradeline.Controls.Add(Me.pnl_GradelineMaxMin, 1, 6)
        Me.tl_Gradeline.Controls.Add(Me.pnl_GradelineAnimate, 1, 7)
        Me.tl_Gradeline.Controls.Add(Me.lbl_GradelineSteadyState, 0, 9)
        Me.tl_Gradeline.Controls.Add(Me.chk_GradelineSteadyState, 1, 9)
        Me.tl_Gradeline.Controls.Add(Me.pnl_GradelineParameters, 1, 3)
        Me.tl_Gradeline.Controls.Add(Me.lbl_GradelinePathType, 0, 0)
        Me.tl_Gradeline.Controls.Add(Me.pnl_GradelinePipesDDRight, 1, 1)
        Me.tl_Gradeline.Controls.Add(Me.lbl_GradelineMaxMin, 0, 6)
        Me.tl_Gradeline.Controls.Add(Me.lbl_GradelineAnimate, 0, 7)
        Me.tl_Gradeline.Controls.Add(Me.cmb_GradelinePathType, 1, 0)
        Me.tl_Gradeline.Controls.Add(Me.lbl_GradelineParametersDDLeft, 0, 3)
        Me.tl_Gradeline.Controls.Add(Me.lbl_GradelineDesignAlert, 0, 10)
        Me.tl_Gradeline.Controls.Add(Me.chk_GradelineDesignAlerts, 1, 10)
        Me.tl_Gradeline.Controls.Add(Me.pnl_GradelinePipes, 0, 1)
        Me.tl_Gradeline.Controls.Add(Me.lbl_GradelineXUnits, 0, 5)
        Me.tl_Gradeline.Controls.Add(Me.cmb_GradelineXUnits, 1, 5)
        Me.tl_Gradeline.Controls.Add(Me.lbl_GradelineYUnits, 0, 4)
        Me.tl_Gradeline.Controls.Add(Me.cmb_GradelineYUnits, 1, 4)
        Me.tl_Gradeline.Dock = System.Windows.Forms.DockStyle.Top
        Me.tl_Gradeline.Location = New System.Drawing.Point(3, 3)
        Me.tl_Gradeline.Name = "tl_Gradeline"
        Me.tl_Gradeline.RowCount = 11
        Me.tl_Gradeline.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Gradeline.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Gradeline.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Gradeline.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Gradeline.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Gradeline.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Gradeline.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Gradeline.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Gradeline.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Gradeline.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Gradeline.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Gradeline.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tl_Gradeline.Size = New System.Drawing.Size(435, 1)
        Me.tl_Gradeline.TabIndex = 0
        '
        'cmb_GradelineAnimationTimeUnits
        '
        Me.cmb_GradelineAnimationTimeUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_GradelineAnimationTimeUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_GradelineAnimationTimeUnits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_GradelineAnimationTimeUnits.FormattingEnabled = True
        Me.cmb_GradelineAnimationTimeUnits.Items.AddRange(New Object() {"None", "Maximum and Minimum", "Maximum", "Minimum"})
        Me.cmb_GradelineAnimationTimeUnits.Location = New System.Drawing.Point(153, 303)
        Me.cmb_GradelineAnimationTimeUnits.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_GradelineAnimationTimeUnits.Name = "cmb_GradelineAnimationTimeUnits"
        Me.cmb_GradelineAnimationTimeUnits.Size = New System.Drawing.Size(281, 21)
        Me.cmb_GradelineAnimationTimeUnits.TabIndex = 15
        '
        'lbl_GradelineAnimationTimeUnits
        '
        Me.lbl_GradelineAnimationTimeUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_GradelineAnimationTimeUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_GradelineAnimationTimeUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_GradelineAnimationTimeUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_GradelineAnimationTimeUnits.Location = New System.Drawing.Point(1, 303)
        Me.lbl_GradelineAnimationTimeUnits.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_GradelineAnimationTimeUnits.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_GradelineAnimationTimeUnits.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_GradelineAnimationTimeUnits.Name = "lbl_GradelineAnimationTimeUnits"
        Me.lbl_GradelineAnimationTimeUnits.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_GradelineAnimationTimeUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_GradelineAnimationTimeUnits.Size = New System.Drawing.Size(151, 21)
        Me.lbl_GradelineAnimationTimeUnits.TabIndex = 14
        Me.lbl_GradelineAnimationTimeUnits.Text = "Animation Time Units:"
        Me.lbl_GradelineAnimationTimeUnits.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnl_GradelineMaxMin
        '
        Me.pnl_GradelineMaxMin.BackColor = System.Drawing.Color.White
        Me.pnl_GradelineMaxMin.Controls.Add(Me.chk_GradelineMin)
        Me.pnl_GradelineMaxMin.Controls.Add(Me.chk_GradelineMax)
        Me.pnl_GradelineMaxMin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_GradelineMaxMin.Location = New System.Drawing.Point(153, 259)
        Me.pnl_GradelineMaxMin.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnl_GradelineMaxMin.MaximumSize = New System.Drawing.Size(0, 21)
        Me.pnl_GradelineMaxMin.MinimumSize = New System.Drawing.Size(21, 0)
        Me.pnl_GradelineMaxMin.Name = "pnl_GradelineMaxMin"
        Me.pnl_GradelineMaxMin.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.pnl_GradelineMaxMin.Size = New System.Drawing.Size(281, 21)
        Me.pnl_GradelineMaxMin.TabIndex = 11
        '
        'chk_GradelineMin
        '
        Me.chk_GradelineMin.BackColor = System.Drawing.Color.White
        Me.chk_GradelineMin.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_GradelineMin.Dock = System.Windows.Forms.DockStyle.Left
        Me.chk_GradelineMin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_GradelineMin.Location = New System.Drawing.Point(74, 0)
        Me.chk_GradelineMin.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.chk_GradelineMin.MaximumSize = New System.Drawing.Size(0, 21)
        Me.chk_GradelineMin.Name = "chk_GradelineMin"
        Me.chk_GradelineMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_GradelineMin.Size = New System.Drawing.Size(68, 21)
        Me.chk_GradelineMin.TabIndex = 1
        Me.chk_GradelineMin.Tag = ""
        Me.chk_GradelineMin.Text = "Minimum"
        Me.chk_GradelineMin.UseVisualStyleBackColor = False
        '
        'chk_GradelineMax
        '
        Me.chk_GradelineMax.AutoSize = True
        Me.chk_GradelineMax.BackColor = System.Drawing.Color.White
        Me.chk_GradelineMax.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_GradelineMax.Dock = System.Windows.Forms.DockStyle.Left
        Me.chk_GradelineMax.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_GradelineMax.Location = New System.Drawing.Point(4, 0)
        Me.chk_GradelineMax.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.chk_GradelineMax.MaximumSize = New System.Drawing.Size(0, 21)
        Me.chk_GradelineMax.Name = "chk_GradelineMax"
        Me.chk_GradelineMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_GradelineMax.Size = New System.Drawing.Size(70, 21)
        Me.chk_GradelineMax.TabIndex = 0
        Me.chk_GradelineMax.Tag = ""
        Me.chk_GradelineMax.Text = "Maximum"
        Me.chk_GradelineMax.UseVisualStyleBackColor = False
        '
        'pnl_GradelineAnimate
        '
        Me.pnl_GradelineAnimate.BackColor = System.Drawing.Color.White
        Me.pnl_GradelineAnimate.Controls.Add(Me.OPT_GradelineAnimateSolver)
        Me.pnl_GradelineAnimate.Controls.Add(Me.OPT_GradelineAnimateOutput)
        Me.pnl_GradelineAnimate.Controls.Add(Me.OPT_GradelineAnimateNone)
        Me.pnl_GradelineAnimate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_GradelineAnimate.Location = New System.Drawing.Point(153, 281)
        Me.pnl_GradelineAnimate.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnl_GradelineAnimate.MaximumSize = New System.Drawing.Size(0, 21)
        Me.pnl_GradelineAnimate.MinimumSize = New System.Drawing.Size(21, 0)
        Me.pnl_GradelineAnimate.Name = "pnl_GradelineAnimate"
        Me.pnl_GradelineAnimate.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.pnl_GradelineAnimate.Size = New System.Drawing.Size(281, 21)
        Me.pnl_GradelineAnimate.TabIndex = 13
        '
        'OPT_GradelineAnimateSolver
        '
        Me.OPT_GradelineAnimateSolver.AutoSize = True
        Me.OPT_GradelineAnimateSolver.Dock = System.Windows.Forms.DockStyle.Left
        Me.OPT_GradelineAnimateSolver.Location = New System.Drawing.Point(112, 0)
        Me.OPT_GradelineAnimateSolver.Name = "OPT_GradelineAnimateSolver"
        Me.OPT_GradelineAnimateSolver.Size = New System.Drawing.Size(55, 21)
        Me.OPT_GradelineAnimateSolver.TabIndex = 2
        Me.OPT_GradelineAnimateSolver.Text = "Solver"
        Me.OPT_GradelineAnimateSolver.UseVisualStyleBackColor = True
        '
        'OPT_GradelineAnimateOutput
        '
        Me.OPT_GradelineAnimateOutput.AutoSize = True
        Me.OPT_GradelineAnimateOutput.Dock = System.Windows.Forms.DockStyle.Left
        Me.OPT_GradelineAnimateOutput.Location = New System.Drawing.Point(55, 0)
        Me.OPT_GradelineAnimateOutput.Name = "OPT_GradelineAnimateOutput"
        Me.OPT_GradelineAnimateOutput.Size = New System.Drawing.Size(57, 21)
        Me.OPT_GradelineAnimateOutput.TabIndex = 1
        Me.OPT_GradelineAnimateOutput.Text = "Output"
        Me.OPT_GradelineAnimateOutput.UseVisualStyleBackColor = True
        '
        'OPT_GradelineAnimateNone
        '
        Me.OPT_GradelineAnimateNone.AutoSize = True
        Me.OPT_GradelineAnimateNone.Checked = True
        Me.OPT_GradelineAnimateNone.Dock = System.Windows.Forms.DockStyle.Left
        Me.OPT_GradelineAnimateNone.Location = New System.Drawing.Point(4, 0)
        Me.OPT_GradelineAnimateNone.Name = "OPT_GradelineAnimateNone"
        Me.OPT_GradelineAnimateNone.Size = New System.Drawing.Size(51, 21)
        Me.OPT_GradelineAnimateNone.TabIndex = 0
        Me.OPT_GradelineAnimateNone.TabStop = True
        Me.OPT_GradelineAnimateNone.Text = "None"
        Me.OPT_GradelineAnimateNone.UseVisualStyleBackColor = True
        '
        'lbl_GradelineSteadyState
        '
        Me.lbl_GradelineSteadyState.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_GradelineSteadyState.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_GradelineSteadyState.Location = New System.Drawing.Point(1, 325)
        Me.lbl_GradelineSteadyState.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_GradelineSteadyState.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_GradelineSteadyState.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_GradelineSteadyState.Name = "lbl_GradelineSteadyState"
        Me.lbl_GradelineSteadyState.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_GradelineSteadyState.Size = New System.Drawing.Size(151, 21)
        Me.lbl_GradelineSteadyState.TabIndex = 16
        Me.lbl_GradelineSteadyState.Text = "Steady-State:"
        Me.lbl_GradelineSteadyState.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chk_GradelineSteadyState
        '
        Me.chk_GradelineSteadyState.BackColor = System.Drawing.Color.White
        Me.chk_GradelineSteadyState.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_GradelineSteadyState.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chk_GradelineSteadyState.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_GradelineSteadyState.Location = New System.Drawing.Point(153, 325)
        Me.chk_GradelineSteadyState.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.chk_GradelineSteadyState.MaximumSize = New System.Drawing.Size(0, 21)
        Me.chk_GradelineSteadyState.Name = "chk_GradelineSteadyState"
        Me.chk_GradelineSteadyState.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.chk_GradelineSteadyState.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_GradelineSteadyState.Size = New System.Drawing.Size(281, 21)
        Me.chk_GradelineSteadyState.TabIndex = 17
        Me.chk_GradelineSteadyState.Tag = ""
        Me.chk_GradelineSteadyState.Text = "Cross-Plot"
        Me.chk_GradelineSteadyState.UseVisualStyleBackColor = False
        '
        'pnl_GradelineParameters
        '
        Me.pnl_GradelineParameters.BackColor = System.Drawing.Color.White
        Me.pnl_GradelineParameters.Controls.Add(Me.chklst_GradelineParameters)
        Me.pnl_GradelineParameters.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_GradelineParameters.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnl_GradelineParameters.Location = New System.Drawing.Point(153, 154)
        Me.pnl_GradelineParameters.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnl_GradelineParameters.Name = "pnl_GradelineParameters"
        Me.pnl_GradelineParameters.Padding = New System.Windows.Forms.Padding(4)
        Me.pnl_GradelineParameters.Size = New System.Drawing.Size(281, 60)
        Me.pnl_GradelineParameters.TabIndex = 5
        '
        'chklst_GradelineParameters
        '
        Me.chklst_GradelineParameters.BackColor = System.Drawing.SystemColors.Window
        Me.chklst_GradelineParameters.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chklst_GradelineParameters.CheckOnClick = True
        Me.chklst_GradelineParameters.Cursor = System.Windows.Forms.Cursors.Default
        Me.chklst_GradelineParameters.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chklst_GradelineParameters.ForeColor = System.Drawing.SystemColors.WindowText
        Me.chklst_GradelineParameters.IntegralHeight = False
        Me.chklst_GradelineParameters.Items.AddRange(New Object() {"lp[l", "lp[l[p", "lp[l[pl"})
        Me.chklst_GradelineParameters.Location = New System.Drawing.Point(4, 4)
        Me.chklst_GradelineParameters.Name = "chklst_GradelineParameters"
        Me.chklst_GradelineParameters.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chklst_GradelineParameters.SelectedIndexLast = 0
        Me.chklst_GradelineParameters.Size = New System.Drawing.Size(273, 52)
        Me.chklst_GradelineParameters.Sorted = True
        Me.chklst_GradelineParameters.TabIndex = 0
        '
        'lbl_GradelinePathType
        '
        Me.lbl_GradelinePathType.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.lbl_GradelinePathType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_GradelinePathType.Location = New System.Drawing.Point(1, 1)
        Me.lbl_GradelinePathType.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_GradelinePathType.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_GradelinePathType.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_GradelinePathType.Name = "lbl_GradelinePathType"
        Me.lbl_GradelinePathType.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_GradelinePathType.Size = New System.Drawing.Size(151, 21)
        Me.lbl_GradelinePathType.TabIndex = 0
        Me.lbl_GradelinePathType.Text = "Select Pipes:"
        Me.lbl_GradelinePathType.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pnl_GradelinePipesDDRight
        '
        Me.pnl_GradelinePipesDDRight.BackColor = System.Drawing.Color.White
        Me.pnl_GradelinePipesDDRight.Controls.Add(Me.GRD_GradelinePipes)
        Me.pnl_GradelinePipesDDRight.Controls.Add(Me.chklst_GradelinePipes)
        Me.pnl_GradelinePipesDDRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_GradelinePipesDDRight.Location = New System.Drawing.Point(153, 23)
        Me.pnl_GradelinePipesDDRight.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnl_GradelinePipesDDRight.Name = "pnl_GradelinePipesDDRight"
        Me.pnl_GradelinePipesDDRight.Padding = New System.Windows.Forms.Padding(4)
        Me.pnl_GradelinePipesDDRight.Size = New System.Drawing.Size(281, 130)
        Me.pnl_GradelinePipesDDRight.TabIndex = 3
        '
        'GRD_GradelinePipes
        '
        Me.GRD_GradelinePipes.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.GRD_GradelinePipes.ColumnInfo = "10,1,0,0,0,100,Columns:"
        Me.GRD_GradelinePipes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRD_GradelinePipes.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_GradelinePipes.EditOptions = CType((((((C1.Win.C1FlexGrid.EditFlags.AutoSearch Or C1.Win.C1FlexGrid.EditFlags.CycleOnDoubleClick) Or C1.Win.C1FlexGrid.EditFlags.MultiCheck) Or C1.Win.C1FlexGrid.EditFlags.ExitOnLeftRightKeys) Or C1.Win.C1FlexGrid.EditFlags.UseNumericEditor) Or C1.Win.C1FlexGrid.EditFlags.DelayedCommit), C1.Win.C1FlexGrid.EditFlags)
        Me.GRD_GradelinePipes.ExtendLastCol = True
        Me.GRD_GradelinePipes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GRD_GradelinePipes.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_GradelinePipes.Location = New System.Drawing.Point(4, 4)
        Me.GRD_GradelinePipes.Name = "GRD_GradelinePipes"
        Me.GRD_GradelinePipes.NodeClosedPicture = Nothing
        Me.GRD_GradelinePipes.NodeOpenPicture = Nothing
        Me.GRD_GradelinePipes.OutlineCol = -1
        Me.GRD_GradelinePipes.Size = New System.Drawing.Size(273, 122)
        Me.GRD_GradelinePipes.TabIndex = 0
        Me.GRD_GradelinePipes.TreeColor = System.Drawing.Color.DarkGray
        '
        'chklst_GradelinePipes
        '
        Me.chklst_GradelinePipes.BackColor = System.Drawing.SystemColors.Window
        Me.chklst_GradelinePipes.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chklst_GradelinePipes.CheckOnClick = True
        Me.chklst_GradelinePipes.Cursor = System.Windows.Forms.Cursors.Default
        Me.chklst_GradelinePipes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chklst_GradelinePipes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.chklst_GradelinePipes.HorizontalScrollbar = True
        Me.chklst_GradelinePipes.IntegralHeight = False
        Me.chklst_GradelinePipes.Location = New System.Drawing.Point(4, 4)
        Me.chklst_GradelinePipes.Margin = New System.Windows.Forms.Padding(1)
        Me.chklst_GradelinePipes.Name = "chklst_GradelinePipes"
        Me.chklst_GradelinePipes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chklst_GradelinePipes.SelectedIndexLast = 0
        Me.chklst_GradelinePipes.Size = New System.Drawing.Size(273, 122)
        Me.chklst_GradelinePipes.TabIndex = 0
        '
        'lbl_GradelineMaxMin
        '
        Me.lbl_GradelineMaxMin.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_GradelineMaxMin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_GradelineMaxMin.Location = New System.Drawing.Point(1, 259)
        Me.lbl_GradelineMaxMin.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_GradelineMaxMin.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_GradelineMaxMin.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_GradelineMaxMin.Name = "lbl_GradelineMaxMin"
        Me.lbl_GradelineMaxMin.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_GradelineMaxMin.Size = New System.Drawing.Size(151, 21)
        Me.lbl_GradelineMaxMin.TabIndex = 10
        Me.lbl_GradelineMaxMin.Text = "Maximum/Minimum:"
        Me.lbl_GradelineMaxMin.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_GradelineAnimate
        '
        Me.lbl_GradelineAnimate.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_GradelineAnimate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_GradelineAnimate.Location = New System.Drawing.Point(1, 281)
        Me.lbl_GradelineAnimate.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_GradelineAnimate.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_GradelineAnimate.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_GradelineAnimate.Name = "lbl_GradelineAnimate"
        Me.lbl_GradelineAnimate.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_GradelineAnimate.Size = New System.Drawing.Size(151, 21)
        Me.lbl_GradelineAnimate.TabIndex = 12
        Me.lbl_GradelineAnimate.Text = "Animate Using:"
        Me.lbl_GradelineAnimate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmb_GradelinePathType
        '
        Me.cmb_GradelinePathType.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.cmb_GradelinePathType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_GradelinePathType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_GradelinePathType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_GradelinePathType.FormattingEnabled = True
        Me.cmb_GradelinePathType.Items.AddRange(New Object() {"Plot Single Path", "Plot Multiple Paths Using Groups"})
        Me.cmb_GradelinePathType.Location = New System.Drawing.Point(153, 1)
        Me.cmb_GradelinePathType.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_GradelinePathType.Name = "cmb_GradelinePathType"
        Me.cmb_GradelinePathType.Size = New System.Drawing.Size(281, 21)
        Me.cmb_GradelinePathType.TabIndex = 1
        '
        'lbl_GradelineParametersDDLeft
        '
        Me.lbl_GradelineParametersDDLeft.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_GradelineParametersDDLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_GradelineParametersDDLeft.Location = New System.Drawing.Point(1, 154)
        Me.lbl_GradelineParametersDDLeft.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_GradelineParametersDDLeft.Name = "lbl_GradelineParametersDDLeft"
        Me.lbl_GradelineParametersDDLeft.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_GradelineParametersDDLeft.Size = New System.Drawing.Size(151, 60)
        Me.lbl_GradelineParametersDDLeft.TabIndex = 4
        Me.lbl_GradelineParametersDDLeft.Text = "Parameters:"
        Me.lbl_GradelineParametersDDLeft.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_GradelineDesignAlert
        '
        Me.lbl_GradelineDesignAlert.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_GradelineDesignAlert.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_GradelineDesignAlert.Location = New System.Drawing.Point(1, 347)
        Me.lbl_GradelineDesignAlert.Margin = New System.Windows.Forms.Padding(1, 1, 0, 1)
        Me.lbl_GradelineDesignAlert.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_GradelineDesignAlert.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_GradelineDesignAlert.Name = "lbl_GradelineDesignAlert"
        Me.lbl_GradelineDesignAlert.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_GradelineDesignAlert.Size = New System.Drawing.Size(151, 21)
        Me.lbl_GradelineDesignAlert.TabIndex = 18
        Me.lbl_GradelineDesignAlert.Text = "Desig&n Alert:"
        Me.lbl_GradelineDesignAlert.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chk_GradelineDesignAlerts
        '
        Me.chk_GradelineDesignAlerts.BackColor = System.Drawing.Color.White
    End Sub

End Class
