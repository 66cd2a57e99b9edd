Partial Class GraphDataForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        '
        'pnl_PVSControlValves
        '
        Me.pnl_PVSControlValves.BackColor = System.Drawing.Color.White
        Me.pnl_PVSControlValves.Controls.Add(Me.chklst_PvSControlValves)
        Me.pnl_PVSControlValves.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_PVSControlValves.Location = New System.Drawing.Point(159, 62)
        Me.pnl_PVSControlValves.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnl_PVSControlValves.MaximumSize = New System.Drawing.Size(0, 60)
        Me.pnl_PVSControlValves.MinimumSize = New System.Drawing.Size(0, 60)
        Me.pnl_PVSControlValves.Name = "pnl_PVSControlValves"
        Me.pnl_PVSControlValves.Padding = New System.Windows.Forms.Padding(4)
        Me.pnl_PVSControlValves.Size = New System.Drawing.Size(275, 60)
        Me.pnl_PVSControlValves.TabIndex = 3
        '
        'chklst_PvSControlValves
        '
        Me.chklst_PvSControlValves.BackColor = System.Drawing.SystemColors.Window
        Me.chklst_PvSControlValves.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chklst_PvSControlValves.CheckOnClick = True
        Me.chklst_PvSControlValves.Cursor = System.Windows.Forms.Cursors.Default
        Me.chklst_PvSControlValves.ForeColor = System.Drawing.SystemColors.WindowText
        Me.chklst_PvSControlValves.IntegralHeight = False
        Me.chklst_PvSControlValves.Location = New System.Drawing.Point(4, 4)
        Me.chklst_PvSControlValves.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.chklst_PvSControlValves.Name = "chklst_PvSControlValves"
        Me.chklst_PvSControlValves.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chklst_PvSControlValves.SelectedIndexLast = 0
        Me.chklst_PvSControlValves.Size = New System.Drawing.Size(210, 52)
        Me.chklst_PvSControlValves.TabIndex = 0
        '
        'lbl_PvSShowCompositeEfficiencyCurve
        '
        Me.lbl_PvSShowCompositeEfficiencyCurve.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_PvSShowCompositeEfficiencyCurve.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_PvSShowCompositeEfficiencyCurve.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_PvSShowCompositeEfficiencyCurve.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_PvSShowCompositeEfficiencyCurve.Location = New System.Drawing.Point(1, 255)
        Me.lbl_PvSShowCompositeEfficiencyCurve.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_PvSShowCompositeEfficiencyCurve.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_PvSShowCompositeEfficiencyCurve.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_PvSShowCompositeEfficiencyCurve.Name = "lbl_PvSShowCompositeEfficiencyCurve"
        Me.lbl_PvSShowCompositeEfficiencyCurve.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_PvSShowCompositeEfficiencyCurve.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_PvSShowCompositeEfficiencyCurve.Size = New System.Drawing.Size(157, 21)
        Me.lbl_PvSShowCompositeEfficiencyCurve.TabIndex = 16
        Me.lbl_PvSShowCompositeEfficiencyCurve.Text = "Efficiency Curve:"
        Me.lbl_PvSShowCompositeEfficiencyCurve.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_PvSShowIndividualPumpCurves
        '
        Me.lbl_PvSShowIndividualPumpCurves.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_PvSShowIndividualPumpCurves.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_PvSShowIndividualPumpCurves.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_PvSShowIndividualPumpCurves.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_PvSShowIndividualPumpCurves.Location = New System.Drawing.Point(1, 211)
        Me.lbl_PvSShowIndividualPumpCurves.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_PvSShowIndividualPumpCurves.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_PvSShowIndividualPumpCurves.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_PvSShowIndividualPumpCurves.Name = "lbl_PvSShowIndividualPumpCurves"
        Me.lbl_PvSShowIndividualPumpCurves.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_PvSShowIndividualPumpCurves.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_PvSShowIndividualPumpCurves.Size = New System.Drawing.Size(157, 21)
        Me.lbl_PvSShowIndividualPumpCurves.TabIndex = 12
        Me.lbl_PvSShowIndividualPumpCurves.Text = "Individual Pump Curves:"
        Me.lbl_PvSShowIndividualPumpCurves.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chk_PvSShowCompositeEfficiencyCurve
        '
        Me.chk_PvSShowCompositeEfficiencyCurve.BackColor = System.Drawing.Color.White
        Me.chk_PvSShowCompositeEfficiencyCurve.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_PvSShowCompositeEfficiencyCurve.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chk_PvSShowCompositeEfficiencyCurve.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_PvSShowCompositeEfficiencyCurve.Location = New System.Drawing.Point(159, 255)
        Me.chk_PvSShowCompositeEfficiencyCurve.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.chk_PvSShowCompositeEfficiencyCurve.Name = "chk_PvSShowCompositeEfficiencyCurve"
        Me.chk_PvSShowCompositeEfficiencyCurve.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.chk_PvSShowCompositeEfficiencyCurve.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_PvSShowCompositeEfficiencyCurve.Size = New System.Drawing.Size(275, 21)
        Me.chk_PvSShowCompositeEfficiencyCurve.TabIndex = 17
        Me.chk_PvSShowCompositeEfficiencyCurve.Text = "Show"
        Me.chk_PvSShowCompositeEfficiencyCurve.UseVisualStyleBackColor = False
        '
        'lbl_PvSGenerationMethod
        '
        Me.lbl_PvSGenerationMethod.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_PvSGenerationMethod.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_PvSGenerationMethod.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_PvSGenerationMethod.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_PvSGenerationMethod.Location = New System.Drawing.Point(1, 189)
        Me.lbl_PvSGenerationMethod.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_PvSGenerationMethod.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_PvSGenerationMethod.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_PvSGenerationMethod.Name = "lbl_PvSGenerationMethod"
        Me.lbl_PvSGenerationMethod.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_PvSGenerationMethod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_PvSGenerationMethod.Size = New System.Drawing.Size(157, 21)
        Me.lbl_PvSGenerationMethod.TabIndex = 10
        Me.lbl_PvSGenerationMethod.Text = "Generation Method:"
        Me.lbl_PvSGenerationMethod.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_PvSValveStateChanges
        '
        Me.lbl_PvSValveStateChanges.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_PvSValveStateChanges.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_PvSValveStateChanges.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_PvSValveStateChanges.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_PvSValveStateChanges.Location = New System.Drawing.Point(1, 167)
        Me.lbl_PvSValveStateChanges.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_PvSValveStateChanges.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_PvSValveStateChanges.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_PvSValveStateChanges.Name = "lbl_PvSValveStateChanges"
        Me.lbl_PvSValveStateChanges.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_PvSValveStateChanges.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_PvSValveStateChanges.Size = New System.Drawing.Size(157, 21)
        Me.lbl_PvSValveStateChanges.TabIndex = 8
        Me.lbl_PvSValveStateChanges.Text = "Valve State Changes:"
        Me.lbl_PvSValveStateChanges.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chk_PvSValveStateChanges
        '
        Me.chk_PvSValveStateChanges.BackColor = System.Drawing.Color.White
        Me.chk_PvSValveStateChanges.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_PvSValveStateChanges.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chk_PvSValveStateChanges.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_PvSValveStateChanges.Location = New System.Drawing.Point(159, 167)
        Me.chk_PvSValveStateChanges.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.chk_PvSValveStateChanges.Name = "chk_PvSValveStateChanges"
        Me.chk_PvSValveStateChanges.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.chk_PvSValveStateChanges.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_PvSValveStateChanges.Size = New System.Drawing.Size(275, 21)
        Me.chk_PvSValveStateChanges.TabIndex = 9
        Me.chk_PvSValveStateChanges.Text = "Allow"
        Me.chk_PvSValveStateChanges.UseVisualStyleBackColor = False
        '
        'pnl_PvSPumpsDDLeft
        '
        Me.pnl_PvSPumpsDDLeft.BackColor = System.Drawing.SystemColors.Control
        Me.pnl_PvSPumpsDDLeft.Controls.Add(Me.pnl_PVSPumpsListCommands)
        Me.pnl_PvSPumpsDDLeft.Controls.Add(Me.lbl_PvSPumps)
        Me.pnl_PvSPumpsDDLeft.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnl_PvSPumpsDDLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_PvSPumpsDDLeft.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnl_PvSPumpsDDLeft.Location = New System.Drawing.Point(1, 1)
        Me.pnl_PvSPumpsDDLeft.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.pnl_PvSPumpsDDLeft.MinimumSize = New System.Drawing.Size(21, 60)
        Me.pnl_PvSPumpsDDLeft.Name = "pnl_PvSPumpsDDLeft"
        Me.pnl_PvSPumpsDDLeft.Padding = New System.Windows.Forms.Padding(4)
        Me.pnl_PvSPumpsDDLeft.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnl_PvSPumpsDDLeft.Size = New System.Drawing.Size(157, 60)
        Me.pnl_PvSPumpsDDLeft.TabIndex = 0
        '
        'pnl_PVSPumpsListCommands
        '
        Me.pnl_PVSPumpsListCommands.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnl_PVSPumpsListCommands.Controls.Add(Me.btn_PvSSelectNonePumps)
        Me.pnl_PVSPumpsListCommands.Controls.Add(Me.btn_PvSSelectAllPumps)
        Me.pnl_PVSPumpsListCommands.Location = New System.Drawing.Point(80, 29)
        Me.pnl_PVSPumpsListCommands.Name = "pnl_PVSPumpsListCommands"
        Me.pnl_PVSPumpsListCommands.Padding = New System.Windows.Forms.Padding(4)
        Me.pnl_PVSPumpsListCommands.Size = New System.Drawing.Size(74, 28)
        Me.pnl_PVSPumpsListCommands.TabIndex = 1
        '
        'btn_PvSSelectNonePumps
        '
        Me.btn_PvSSelectNonePumps.BackColor = System.Drawing.SystemColors.Control
        Me.btn_PvSSelectNonePumps.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_PvSSelectNonePumps.Dock = System.Windows.Forms.DockStyle.Left
        Me.btn_PvSSelectNonePumps.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_PvSSelectNonePumps.Location = New System.Drawing.Point(30, 4)
        Me.btn_PvSSelectNonePumps.Name = "btn_PvSSelectNonePumps"
        Me.btn_PvSSelectNonePumps.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_PvSSelectNonePumps.Size = New System.Drawing.Size(41, 20)
        Me.btn_PvSSelectNonePumps.TabIndex = 1
        Me.btn_PvSSelectNonePumps.Text = "None"
        Me.ToolTip1.SetToolTip(Me.btn_PvSSelectNonePumps, "Select None")
        Me.btn_PvSSelectNonePumps.UseVisualStyleBackColor = False
        '
        'btn_PvSSelectAllPumps
        '
        Me.btn_PvSSelectAllPumps.BackColor = System.Drawing.SystemColors.Control
        Me.btn_PvSSelectAllPumps.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_PvSSelectAllPumps.Dock = System.Windows.Forms.DockStyle.Left
        Me.btn_PvSSelectAllPumps.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_PvSSelectAllPumps.Location = New System.Drawing.Point(4, 4)
        Me.btn_PvSSelectAllPumps.Name = "btn_PvSSelectAllPumps"
        Me.btn_PvSSelectAllPumps.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_PvSSelectAllPumps.Size = New System.Drawing.Size(26, 20)
        Me.btn_PvSSelectAllPumps.TabIndex = 0
        Me.btn_PvSSelectAllPumps.Text = "All"
        Me.ToolTip1.SetToolTip(Me.btn_PvSSelectAllPumps, "Select All")
        Me.btn_PvSSelectAllPumps.UseVisualStyleBackColor = False
        '
        'lbl_PvSPumps
        '
        Me.lbl_PvSPumps.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_PvSPumps.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_PvSPumps.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbl_PvSPumps.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_PvSPumps.Location = New System.Drawing.Point(4, 4)
        Me.lbl_PvSPumps.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_PvSPumps.MinimumSize = New System.Drawing.Size(21, 21)
        Me.lbl_PvSPumps.Name = "lbl_PvSPumps"
        Me.lbl_PvSPumps.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_PvSPumps.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_PvSPumps.Size = New System.Drawing.Size(149, 21)
        Me.lbl_PvSPumps.TabIndex = 0
        Me.lbl_PvSPumps.Text = "Pumps:"
        Me.lbl_PvSPumps.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnl_PvSPumpsDDRight
        '
        Me.pnl_PvSPumpsDDRight.BackColor = System.Drawing.Color.White
        Me.pnl_PvSPumpsDDRight.Controls.Add(Me.chklst_PvSMultiplePumps)
        Me.pnl_PvSPumpsDDRight.Controls.Add(Me.lst_PvSSinglePumps)
        Me.pnl_PvSPumpsDDRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_PvSPumpsDDRight.Location = New System.Drawing.Point(159, 1)
        Me.pnl_PvSPumpsDDRight.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnl_PvSPumpsDDRight.MaximumSize = New System.Drawing.Size(0, 60)
        Me.pnl_PvSPumpsDDRight.MinimumSize = New System.Drawing.Size(0, 60)
        Me.pnl_PvSPumpsDDRight.Name = "pnl_PvSPumpsDDRight"
        Me.pnl_PvSPumpsDDRight.Padding = New System.Windows.Forms.Padding(4)
        Me.pnl_PvSPumpsDDRight.Size = New System.Drawing.Size(275, 60)
        Me.pnl_PvSPumpsDDRight.TabIndex = 1
        '
        'chklst_PvSMultiplePumps
        '
        Me.chklst_PvSMultiplePumps.BackColor = System.Drawing.SystemColors.Window
        Me.chklst_PvSMultiplePumps.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chklst_PvSMultiplePumps.CheckOnClick = True
        Me.chklst_PvSMultiplePumps.Cursor = System.Windows.Forms.Cursors.Default
        Me.chklst_PvSMultiplePumps.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chklst_PvSMultiplePumps.ForeColor = System.Drawing.SystemColors.WindowText
        Me.chklst_PvSMultiplePumps.IntegralHeight = False
        Me.chklst_PvSMultiplePumps.Location = New System.Drawing.Point(4, 4)
        Me.chklst_PvSMultiplePumps.Name = "chklst_PvSMultiplePumps"
        Me.chklst_PvSMultiplePumps.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chklst_PvSMultiplePumps.SelectedIndexLast = 0
        Me.chklst_PvSMultiplePumps.Size = New System.Drawing.Size(267, 52)
        Me.chklst_PvSMultiplePumps.TabIndex = 0
        '
        'lst_PvSSinglePumps
        '
        Me.lst_PvSSinglePumps.BackColor = System.Drawing.SystemColors.Window
        Me.lst_PvSSinglePumps.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lst_PvSSinglePumps.Cursor = System.Windows.Forms.Cursors.Default
        Me.lst_PvSSinglePumps.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lst_PvSSinglePumps.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lst_PvSSinglePumps.IntegralHeight = False
        Me.lst_PvSSinglePumps.Location = New System.Drawing.Point(4, 4)
        Me.lst_PvSSinglePumps.Name = "lst_PvSSinglePumps"
        Me.lst_PvSSinglePumps.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lst_PvSSinglePumps.SelectedIndexLast = 0
        Me.lst_PvSSinglePumps.Size = New System.Drawing.Size(267, 52)
        Me.lst_PvSSinglePumps.TabIndex = 1
        '
        'cmb_PvSGenerationMethod
        '
        Me.cmb_PvSGenerationMethod.BackColor = System.Drawing.Color.White
        Me.cmb_PvSGenerationMethod.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_PvSGenerationMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_PvSGenerationMethod.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_PvSGenerationMethod.FormattingEnabled = True
        Me.cmb_PvSGenerationMethod.Location = New System.Drawing.Point(159, 189)
        Me.cmb_PvSGenerationMethod.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_PvSGenerationMethod.Name = "cmb_PvSGenerationMethod"
        Me.cmb_PvSGenerationMethod.Size = New System.Drawing.Size(275, 21)
        Me.cmb_PvSGenerationMethod.TabIndex = 11
        '
        'pnl_PvSControlValvesDDLeft
        '
        Me.pnl_PvSControlValvesDDLeft.BackColor = System.Drawing.SystemColors.Control
        Me.pnl_PvSControlValvesDDLeft.Controls.Add(Me.pnl_PVSControlValvesListCommands)
        Me.pnl_PvSControlValvesDDLeft.Controls.Add(Me.lbl_PVSNeglectPressure)
        Me.pnl_PvSControlValvesDDLeft.Controls.Add(Me.lbl_PvSControlValves)
        Me.pnl_PvSControlValvesDDLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_PvSControlValvesDDLeft.Location = New System.Drawing.Point(1, 62)
        Me.pnl_PvSControlValvesDDLeft.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.pnl_PvSControlValvesDDLeft.Name = "pnl_PvSControlValvesDDLeft"
        Me.pnl_PvSControlValvesDDLeft.Padding = New System.Windows.Forms.Padding(4)
        Me.pnl_PvSControlValvesDDLeft.Size = New System.Drawing.Size(157, 60)
        Me.pnl_PvSControlValvesDDLeft.TabIndex = 2
        '
        'pnl_PVSControlValvesListCommands
        '
        Me.pnl_PVSControlValvesListCommands.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnl_PVSControlValvesListCommands.BackColor = System.Drawing.SystemColors.Control
        Me.pnl_PVSControlValvesListCommands.Controls.Add(Me.btn_PvSSelectNoneControlValves)
        Me.pnl_PVSControlValvesListCommands.Controls.Add(Me.btn_PvSSelectAllControlValves)
        Me.pnl_PVSControlValvesListCommands.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnl_PVSControlValvesListCommands.Location = New System.Drawing.Point(79, 28)
        Me.pnl_PVSControlValvesListCommands.Margin = New System.Windows.Forms.Padding(0)
        Me.pnl_PVSControlValvesListCommands.Name = "pnl_PVSControlValvesListCommands"
        Me.pnl_PVSControlValvesListCommands.Padding = New System.Windows.Forms.Padding(4)
        Me.pnl_PVSControlValvesListCommands.Size = New System.Drawing.Size(74, 28)
        Me.pnl_PVSControlValvesListCommands.TabIndex = 2
        '
        'btn_PvSSelectNoneControlValves
        '
        Me.btn_PvSSelectNoneControlValves.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_PvSSelectNoneControlValves.Dock = System.Windows.Forms.DockStyle.Left
        Me.btn_PvSSelectNoneControlValves.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_PvSSelectNoneControlValves.Location = New System.Drawing.Point(31, 4)
        Me.btn_PvSSelectNoneControlValves.Name = "btn_PvSSelectNoneControlValves"
        Me.btn_PvSSelectNoneControlValves.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_PvSSelectNoneControlValves.Size = New System.Drawing.Size(41, 20)
        Me.btn_PvSSelectNoneControlValves.TabIndex = 1
        Me.btn_PvSSelectNoneControlValves.Text = "None"
        Me.ToolTip1.SetToolTip(Me.btn_PvSSelectNoneControlValves, "Select None")
        Me.btn_PvSSelectNoneControlValves.UseVisualStyleBackColor = False
        '
        'btn_PvSSelectAllControlValves
        '
        Me.btn_PvSSelectAllControlValves.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_PvSSelectAllControlValves.Dock = System.Windows.Forms.DockStyle.Left
        Me.btn_PvSSelectAllControlValves.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_PvSSelectAllControlValves.Location = New System.Drawing.Point(4, 4)
        Me.btn_PvSSelectAllControlValves.Name = "btn_PvSSelectAllControlValves"
        Me.btn_PvSSelectAllControlValves.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_PvSSelectAllControlValves.Size = New System.Drawing.Size(27, 20)
        Me.btn_PvSSelectAllControlValves.TabIndex = 0
        Me.btn_PvSSelectAllControlValves.Text = "All"
        Me.btn_PvSSelectAllControlValves.UseVisualStyleBackColor = False
        '
        'lbl_PVSNeglectPressure
        '
        Me.lbl_PVSNeglectPressure.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_PVSNeglectPressure.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_PVSNeglectPressure.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_PVSNeglectPressure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_PVSNeglectPressure.Location = New System.Drawing.Point(-1, 20)
        Me.lbl_PVSNeglectPressure.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_PVSNeglectPressure.MinimumSize = New System.Drawing.Size(21, 0)
        Me.lbl_PVSNeglectPressure.Name = "lbl_PVSNeglectPressure"
        Me.lbl_PVSNeglectPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_PVSNeglectPressure.Size = New System.Drawing.Size(80, 41)
        Me.lbl_PVSNeglectPressure.TabIndex = 1
        Me.lbl_PVSNeglectPressure.Text = "(Neglect Pressure Drop for These Control Valves)"
        Me.lbl_PVSNeglectPressure.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_PvSControlValves
        '
        Me.lbl_PvSControlValves.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_PvSControlValves.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_PvSControlValves.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbl_PvSControlValves.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_PvSControlValves.Location = New System.Drawing.Point(4, 4)
        Me.lbl_PvSControlValves.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_PvSControlValves.MinimumSize = New System.Drawing.Size(21, 21)
        Me.lbl_PvSControlValves.Name = "lbl_PvSControlValves"
        Me.lbl_PvSControlValves.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_PvSControlValves.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_PvSControlValves.Size = New System.Drawing.Size(149, 21)
        Me.lbl_PvSControlValves.TabIndex = 0
        Me.lbl_PvSControlValves.Text = "Exclude Control Valves:"
        Me.lbl_PvSControlValves.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tl_PvSFlowRateUser
        '
        Me.tl_PvSFlowRateUser.BackColor = System.Drawing.Color.White
        Me.tl_PvSFlowRateUser.ColumnCount = 3
        Me.tl_PvSFlowRateUser.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tl_PvSFlowRateUser.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tl_PvSFlowRateUser.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tl_PvSFlowRateUser.Controls.Add(Me.lbl_PvSFlowStartUnits, 2, 0)
        Me.tl_PvSFlowRateUser.Controls.Add(Me.txt_PvSFlowEnd, 1, 0)
        Me.tl_PvSFlowRateUser.Controls.Add(Me.txt_PvSFlowStart, 0, 0)
        Me.tl_PvSFlowRateUser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tl_PvSFlowRateUser.Location = New System.Drawing.Point(159, 145)
        Me.tl_PvSFlowRateUser.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.tl_PvSFlowRateUser.Name = "tl_PvSFlowRateUser"
        Me.tl_PvSFlowRateUser.RowCount = 1
        Me.tl_PvSFlowRateUser.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tl_PvSFlowRateUser.Size = New System.Drawing.Size(275, 21)
        Me.tl_PvSFlowRateUser.TabIndex = 7
        '
        'lbl_PvSFlowStartUnits
        '
        Me.lbl_PvSFlowStartUnits.BackColor = System.Drawing.Color.White
        Me.lbl_PvSFlowStartUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_PvSFlowStartUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_PvSFlowStartUnits.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_PvSFlowStartUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_PvSFlowStartUnits.Location = New System.Drawing.Point(185, 0)
        Me.lbl_PvSFlowStartUnits.Name = "lbl_PvSFlowStartUnits"
        Me.lbl_PvSFlowStartUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_PvSFlowStartUnits.Size = New System.Drawing.Size(87, 21)
        Me.lbl_PvSFlowStartUnits.TabIndex = 2
        Me.lbl_PvSFlowStartUnits.Text = "units"
        Me.lbl_PvSFlowStartUnits.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_PvSFlowEnd
        '
        Me.txt_PvSFlowEnd.AcceptsReturn = True
        Me.txt_PvSFlowEnd.BackColor = System.Drawing.SystemColors.Window
        Me.txt_PvSFlowEnd.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_PvSFlowEnd.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_PvSFlowEnd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txt_PvSFlowEnd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_PvSFlowEnd.Location = New System.Drawing.Point(94, 3)
        Me.txt_PvSFlowEnd.MaxLength = 0
        Me.txt_PvSFlowEnd.Name = "txt_PvSFlowEnd"
        Me.txt_PvSFlowEnd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_PvSFlowEnd.Size = New System.Drawing.Size(85, 13)
        Me.txt_PvSFlowEnd.TabIndex = 1
        '
        'txt_PvSFlowStart
        '
        Me.txt_PvSFlowStart.AcceptsReturn = True
        Me.txt_PvSFlowStart.BackColor = System.Drawing.SystemColors.Window
        Me.txt_PvSFlowStart.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_PvSFlowStart.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_PvSFlowStart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txt_PvSFlowStart.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_PvSFlowStart.Location = New System.Drawing.Point(8, 3)
        Me.txt_PvSFlowStart.Margin = New System.Windows.Forms.Padding(8, 3, 3, 3)
        Me.txt_PvSFlowStart.MaxLength = 0
        Me.txt_PvSFlowStart.Name = "txt_PvSFlowStart"
        Me.txt_PvSFlowStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_PvSFlowStart.Size = New System.Drawing.Size(80, 13)
        Me.txt_PvSFlowStart.TabIndex = 0
        '
        'pnl_PvSFlowRange
        '
        Me.pnl_PvSFlowRange.BackColor = System.Drawing.Color.White
        Me.pnl_PvSFlowRange.Controls.Add(Me.Panel4)
        Me.pnl_PvSFlowRange.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_PvSFlowRange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnl_PvSFlowRange.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnl_PvSFlowRange.Location = New System.Drawing.Point(159, 123)
        Me.pnl_PvSFlowRange.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnl_PvSFlowRange.Name = "pnl_PvSFlowRange"
        Me.pnl_PvSFlowRange.Padding = New System.Windows.Forms.Padding(4, 2, 2, 2)
        Me.pnl_PvSFlowRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnl_PvSFlowRange.Size = New System.Drawing.Size(275, 21)
        Me.pnl_PvSFlowRange.TabIndex = 5
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.White
        Me.Panel4.Controls.Add(Me.opt_PvSFlowRangeUser)
        Me.Panel4.Controls.Add(Me.opt_PvSFlowRangeAutomatic)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(4, 2)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(269, 17)
        Me.Panel4.TabIndex = 8
        '
        'opt_PvSFlowRangeUser
        '
        Me.opt_PvSFlowRangeUser.BackColor = System.Drawing.Color.White
        Me.opt_PvSFlowRangeUser.Cursor = System.Windows.Forms.Cursors.Default
        Me.opt_PvSFlowRangeUser.Dock = System.Windows.Forms.DockStyle.Left
        Me.opt_PvSFlowRangeUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opt_PvSFlowRangeUser.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opt_PvSFlowRangeUser.Location = New System.Drawing.Point(54, 0)
        Me.opt_PvSFlowRangeUser.Name = "opt_PvSFlowRangeUser"
        Me.opt_PvSFlowRangeUser.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opt_PvSFlowRangeUser.Size = New System.Drawing.Size(107, 17)
        Me.opt_PvSFlowRangeUser.TabIndex = 1
        Me.opt_PvSFlowRangeUser.TabStop = True
        Me.opt_PvSFlowRangeUser.Tag = "1"
        Me.opt_PvSFlowRangeUser.Text = "&User Specified"
        Me.opt_PvSFlowRangeUser.UseVisualStyleBackColor = False
        '
        'opt_PvSFlowRangeAutomatic
        '
        Me.opt_PvSFlowRangeAutomatic.BackColor = System.Drawing.Color.White
        Me.opt_PvSFlowRangeAutomatic.Cursor = System.Windows.Forms.Cursors.Default
        Me.opt_PvSFlowRangeAutomatic.Dock = System.Windows.Forms.DockStyle.Left
        Me.opt_PvSFlowRangeAutomatic.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.opt_PvSFlowRangeAutomatic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opt_PvSFlowRangeAutomatic.Location = New System.Drawing.Point(0, 0)
        Me.opt_PvSFlowRangeAutomatic.Name = "opt_PvSFlowRangeAutomatic"
        Me.opt_PvSFlowRangeAutomatic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opt_PvSFlowRangeAutomatic.Size = New System.Drawing.Size(54, 17)
        Me.opt_PvSFlowRangeAutomatic.TabIndex = 0
        Me.opt_PvSFlowRangeAutomatic.TabStop = True
        Me.opt_PvSFlowRangeAutomatic.Tag = "0"
        Me.opt_PvSFlowRangeAutomatic.Text = "Auto"
        Me.opt_PvSFlowRangeAutomatic.UseVisualStyleBackColor = False
        '
        'lbl_PvSFlowRateUser
        '
        Me.lbl_PvSFlowRateUser.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_PvSFlowRateUser.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_PvSFlowRateUser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_PvSFlowRateUser.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_PvSFlowRateUser.Location = New System.Drawing.Point(1, 145)
        Me.lbl_PvSFlowRateUser.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_PvSFlowRateUser.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_PvSFlowRateUser.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_PvSFlowRateUser.Name = "lbl_PvSFlowRateUser"
        Me.lbl_PvSFlowRateUser.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_PvSFlowRateUser.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_PvSFlowRateUser.Size = New System.Drawing.Size(157, 21)
        Me.lbl_PvSFlowRateUser.TabIndex = 6
        Me.lbl_PvSFlowRateUser.Text = "User Range:"
        Me.lbl_PvSFlowRateUser.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_PvSFlowRange
        '
        Me.lbl_PvSFlowRange.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_PvSFlowRange.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_PvSFlowRange.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_PvSFlowRange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_PvSFlowRange.Location = New System.Drawing.Point(1, 123)
        Me.lbl_PvSFlowRange.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_PvSFlowRange.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_PvSFlowRange.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_PvSFlowRange.Name = "lbl_PvSFlowRange"
        Me.lbl_PvSFlowRange.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_PvSFlowRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_PvSFlowRange.Size = New System.Drawing.Size(157, 21)
        Me.lbl_PvSFlowRange.TabIndex = 4
        Me.lbl_PvSFlowRange.Text = "Flow Rate Range:"
        Me.lbl_PvSFlowRange.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_PvSDataPoints
        '
        Me.lbl_PvSDataPoints.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_PvSDataPoints.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_PvSDataPoints.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_PvSDataPoints.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_PvSDataPoints.Location = New System.Drawing.Point(1, 299)
        Me.lbl_PvSDataPoints.Margin = New System.Windows.Forms.Padding(1, 1, 0, 1)
        Me.lbl_PvSDataPoints.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_PvSDataPoints.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_PvSDataPoints.Name = "lbl_PvSDataPoints"
        Me.lbl_PvSDataPoints.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_PvSDataPoints.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_PvSDataPoints.Size = New System.Drawing.Size(157, 21)
        Me.lbl_PvSDataPoints.TabIndex = 18
        Me.lbl_PvSDataPoints.Text = "Data Points Per C&urve:"
        Me.lbl_PvSDataPoints.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnl_PVSPORAORChecks
        '
        Me.pnl_PVSPORAORChecks.Controls.Add(Me.chk_PVSAOR)
        Me.pnl_PVSPORAORChecks.Controls.Add(Me.chk_PVSPOR)
        Me.pnl_PVSPORAORChecks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_PVSPORAORChecks.Location = New System.Drawing.Point(159, 277)
        Me.pnl_PVSPORAORChecks.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnl_PVSPORAORChecks.MaximumSize = New System.Drawing.Size(0, 21)
        Me.pnl_PVSPORAORChecks.Name = "pnl_PVSPORAORChecks"
        Me.pnl_PVSPORAORChecks.Size = New System.Drawing.Size(275, 21)
        Me.pnl_PVSPORAORChecks.TabIndex = 21
        '
        'chk_PVSAOR
        '
        Me.chk_PVSAOR.BackColor = System.Drawing.Color.White
        Me.chk_PVSAOR.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_PVSAOR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chk_PVSAOR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_PVSAOR.Location = New System.Drawing.Point(87, 0)
        Me.chk_PVSAOR.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.chk_PVSAOR.Name = "chk_PVSAOR"
        Me.chk_PVSAOR.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.chk_PVSAOR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_PVSAOR.Size = New System.Drawing.Size(188, 21)
        Me.chk_PVSAOR.TabIndex = 19
        Me.chk_PVSAOR.Text = "Show AOR"
        Me.chk_PVSAOR.UseVisualStyleBackColor = False
        '
        'chk_PVSPOR
        '
        Me.chk_PVSPOR.BackColor = System.Drawing.Color.White
        Me.chk_PVSPOR.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_PVSPOR.Dock = System.Windows.Forms.DockStyle.Left
        Me.chk_PVSPOR.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_PVSPOR.Location = New System.Drawing.Point(0, 0)
        Me.chk_PVSPOR.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.chk_PVSPOR.Name = "chk_PVSPOR"
        Me.chk_PVSPOR.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.chk_PVSPOR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_PVSPOR.Size = New System.Drawing.Size(87, 21)
        Me.chk_PVSPOR.TabIndex = 18
        Me.chk_PVSPOR.Text = "Show POR"
        Me.chk_PVSPOR.UseVisualStyleBackColor = False
        '
        'tvw_PVSMultiPump
        '
        Me.tvw_PVSMultiPump.BackColor = System.Drawing.Color.DarkGray
        Me.tvw_PVSMultiPump.Dock = System.Windows.Forms.DockStyle.Top
        Me.tvw_PVSMultiPump.Font = New System.Drawing.Font("Microsoft Sans Serif", 5.28!)
        Me.tvw_PVSMultiPump.Location = New System.Drawing.Point(3, 70)
        Me.tvw_PVSMultiPump.Name = "tvw_PVSMultiPump"
        Me.tvw_PVSMultiPump.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.tvw_PVSMultiPump.Size = New System.Drawing.Size(435, 41)
        Me.tvw_PVSMultiPump.TabIndex = 2
        '
        'tl_PVSTop
        '
        Me.tl_PVSTop.AFTCellHeight = 20
        Me.tl_PVSTop.AFTColorLeft = System.Drawing.SystemColors.Control
        Me.tl_PVSTop.AFTColorRight = System.Drawing.Color.White
        Me.tl_PVSTop.AFTControlborder = 1
        Me.tl_PVSTop.AFTControlPadding = 4
        Me.tl_PVSTop.AFTHeightAdjust = 0
        Me.tl_PVSTop.AFTPerformLayout = True
        Me.tl_PVSTop.BackColor = System.Drawing.Color.DarkGray
        Me.tl_PVSTop.ColumnCount = 2
        Me.tl_PVSTop.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 158.0!))
        Me.tl_PVSTop.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 277.0!))
        Me.tl_PVSTop.Controls.Add(Me.pnl_PvSXUnits, 1, 1)
        Me.tl_PVSTop.Controls.Add(Me.pnl_PvSYUnits, 1, 2)
        Me.tl_PVSTop.Controls.Add(Me.lbl_PvSFlowType, 0, 1)
        Me.tl_PVSTop.Controls.Add(Me.lbl_PvSPressureType, 0, 2)
        Me.tl_PVSTop.Controls.Add(Me.cmb_PvSCurveType, 1, 0)
        Me.tl_PVSTop.Controls.Add(Me.lbl_PVSCurveType, 0, 0)
        Me.tl_PVSTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.tl_PVSTop.Location = New System.Drawing.Point(3, 3)
        Me.tl_PVSTop.Name = "tl_PVSTop"
        Me.tl_PVSTop.RowCount = 3
        Me.tl_PVSTop.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.tl_PVSTop.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.tl_PVSTop.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.tl_PVSTop.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tl_PVSTop.Size = New System.Drawing.Size(435, 67)
        Me.tl_PVSTop.TabIndex = 1
        '
        'pnl_PvSXUnits
        '
        Me.pnl_PvSXUnits.Controls.Add(Me.cmb_PvSXUnits)
        Me.pnl_PvSXUnits.Controls.Add(Me.cmb_PVSFlowType)
        Me.pnl_PvSXUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_PvSXUnits.Location = New System.Drawing.Point(159, 23)
        Me.pnl_PvSXUnits.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnl_PvSXUnits.MinimumSize = New System.Drawing.Size(0, 21)
        Me.pnl_PvSXUnits.Name = "pnl_PvSXUnits"
        Me.pnl_PvSXUnits.Size = New System.Drawing.Size(275, 21)
        Me.pnl_PvSXUnits.TabIndex = 34
        '
        'cmb_PvSXUnits
        '
        Me.cmb_PvSXUnits.BackColor = System.Drawing.Color.White
        Me.cmb_PvSXUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_PvSXUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_PvSXUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_PvSXUnits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_PvSXUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_PvSXUnits.Location = New System.Drawing.Point(92, 0)
        Me.cmb_PvSXUnits.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_PvSXUnits.Name = "cmb_PvSXUnits"
        Me.cmb_PvSXUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_PvSXUnits.Size = New System.Drawing.Size(183, 21)
        Me.cmb_PvSXUnits.TabIndex = 1
        '
        'cmb_PVSFlowType
        '
        Me.cmb_PVSFlowType.BackColor = System.Drawing.Color.White
        Me.cmb_PVSFlowType.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmb_PVSFlowType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_PVSFlowType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_PVSFlowType.FormattingEnabled = True
        Me.cmb_PVSFlowType.Location = New System.Drawing.Point(0, 0)
        Me.cmb_PVSFlowType.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_PVSFlowType.Name = "cmb_PVSFlowType"
        Me.cmb_PVSFlowType.Size = New System.Drawing.Size(92, 21)
        Me.cmb_PVSFlowType.TabIndex = 0
        '
        'pnl_PvSYUnits
        '
        Me.pnl_PvSYUnits.Controls.Add(Me.cmb_PvSYUnits)
        Me.pnl_PvSYUnits.Controls.Add(Me.cmb_PvSPressureType)
        Me.pnl_PvSYUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_PvSYUnits.Location = New System.Drawing.Point(159, 45)
        Me.pnl_PvSYUnits.Margin = New System.Windows.Forms.Padding(1)
        Me.pnl_PvSYUnits.MaximumSize = New System.Drawing.Size(0, 21)
        Me.pnl_PvSYUnits.MinimumSize = New System.Drawing.Size(0, 21)
        Me.pnl_PvSYUnits.Name = "pnl_PvSYUnits"
        Me.pnl_PvSYUnits.Size = New System.Drawing.Size(275, 21)
        Me.pnl_PvSYUnits.TabIndex = 35
        '
        'cmb_PvSYUnits
        '
        Me.cmb_PvSYUnits.BackColor = System.Drawing.Color.White
        Me.cmb_PvSYUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_PvSYUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_PvSYUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_PvSYUnits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_PvSYUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_PvSYUnits.Location = New System.Drawing.Point(92, 0)
        Me.cmb_PvSYUnits.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_PvSYUnits.Name = "cmb_PvSYUnits"
        Me.cmb_PvSYUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_PvSYUnits.Size = New System.Drawing.Size(183, 21)
        Me.cmb_PvSYUnits.TabIndex = 1
        '
        'cmb_PvSPressureType
        '
        Me.cmb_PvSPressureType.BackColor = System.Drawing.Color.White
        Me.cmb_PvSPressureType.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmb_PvSPressureType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_PvSPressureType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_PvSPressureType.FormattingEnabled = True
        Me.cmb_PvSPressureType.Items.AddRange(New Object() {"Head", "Pressure"})
        Me.cmb_PvSPressureType.Location = New System.Drawing.Point(0, 0)
        Me.cmb_PvSPressureType.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_PvSPressureType.Name = "cmb_PvSPressureType"
        Me.cmb_PvSPressureType.Size = New System.Drawing.Size(92, 21)
        Me.cmb_PvSPressureType.TabIndex = 0
        '
        'lbl_PvSFlowType
        '
        Me.lbl_PvSFlowType.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_PvSFlowType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_PvSFlowType.Location = New System.Drawing.Point(1, 23)
        Me.lbl_PvSFlowType.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_PvSFlowType.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_PvSFlowType.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_PvSFlowType.Name = "lbl_PvSFlowType"
        Me.lbl_PvSFlowType.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_PvSFlowType.Size = New System.Drawing.Size(157, 21)
        Me.lbl_PvSFlowType.TabIndex = 2
        Me.lbl_PvSFlowType.Text = "Flow Type:"
        Me.lbl_PvSFlowType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_PvSPressureType
        '
        Me.lbl_PvSPressureType.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_PvSPressureType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_PvSPressureType.Location = New System.Drawing.Point(1, 45)
        Me.lbl_PvSPressureType.Margin = New System.Windows.Forms.Padding(1, 1, 0, 1)
        Me.lbl_PvSPressureType.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_PvSPressureType.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_PvSPressureType.Name = "lbl_PvSPressureType"
        Me.lbl_PvSPressureType.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_PvSPressureType.Size = New System.Drawing.Size(157, 21)
        Me.lbl_PvSPressureType.TabIndex = 3
        Me.lbl_PvSPressureType.Text = "Pressure or Head:"
        Me.lbl_PvSPressureType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmb_PvSCurveType
        '
        Me.cmb_PvSCurveType.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.cmb_PvSCurveType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_PvSCurveType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_PvSCurveType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_PvSCurveType.FormattingEnabled = True
        Me.cmb_PvSCurveType.Location = New System.Drawing.Point(159, 1)
        Me.cmb_PvSCurveType.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_PvSCurveType.Name = "cmb_PvSCurveType"
        Me.cmb_PvSCurveType.Size = New System.Drawing.Size(275, 21)
        Me.cmb_PvSCurveType.TabIndex = 1
        '
        'lbl_PVSCurveType
        '
        Me.lbl_PVSCurveType.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.lbl_PVSCurveType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_PVSCurveType.Location = New System.Drawing.Point(1, 1)
        Me.lbl_PVSCurveType.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_PVSCurveType.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_PVSCurveType.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_PVSCurveType.Name = "lbl_PVSCurveType"
        Me.lbl_PVSCurveType.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_PVSCurveType.Size = New System.Drawing.Size(157, 21)
        Me.lbl_PVSCurveType.TabIndex = 0
        Me.lbl_PVSCurveType.Text = "Curve Type:"
        Me.lbl_PVSCurveType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tab_SystemCurve
        '
        Me.tab_SystemCurve.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Window
        Me.tab_SystemCurve.Appearance.PageClient.Options.UseBackColor = True
        Me.tab_SystemCurve.AutoScroll = True
        Me.tab_SystemCurve.Controls.Add(Me.pnl_SystemCurve)
        Me.tab_SystemCurve.ImageOptions.Padding = New System.Windows.Forms.Padding(0, 0, 4, 0)
        Me.tab_SystemCurve.Name = "tab_SystemCurve"
        Me.tab_SystemCurve.Padding = New System.Windows.Forms.Padding(5)
        Me.tab_SystemCurve.Size = New System.Drawing.Size(451, 584)
        Me.tab_SystemCurve.Text = "&System Curve"
    End Sub

End Class
