Partial Class GraphDataForm
	Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        '
        'opt_TransientJunctionsTimeUserSpecified
        '
        Me.opt_TransientJunctionsTimeUserSpecified.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opt_TransientJunctionsTimeUserSpecified.Location = New System.Drawing.Point(71, 0)
        Me.opt_TransientJunctionsTimeUserSpecified.Name = "opt_TransientJunctionsTimeUserSpecified"
        Me.opt_TransientJunctionsTimeUserSpecified.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opt_TransientJunctionsTimeUserSpecified.Size = New System.Drawing.Size(111, 21)
        Me.opt_TransientJunctionsTimeUserSpecified.TabIndex = 1
        Me.opt_TransientJunctionsTimeUserSpecified.TabStop = True
        Me.opt_TransientJunctionsTimeUserSpecified.Tag = "1"
        Me.opt_TransientJunctionsTimeUserSpecified.Text = "&User Specified"
        Me.opt_TransientJunctionsTimeUserSpecified.UseVisualStyleBackColor = False
        '
        'opt_TransientJunctionsTimeAllTimes
        '
        Me.opt_TransientJunctionsTimeAllTimes.Cursor = System.Windows.Forms.Cursors.Default
        Me.opt_TransientJunctionsTimeAllTimes.Dock = System.Windows.Forms.DockStyle.Left
        Me.opt_TransientJunctionsTimeAllTimes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opt_TransientJunctionsTimeAllTimes.Location = New System.Drawing.Point(4, 0)
        Me.opt_TransientJunctionsTimeAllTimes.Name = "opt_TransientJunctionsTimeAllTimes"
        Me.opt_TransientJunctionsTimeAllTimes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opt_TransientJunctionsTimeAllTimes.Size = New System.Drawing.Size(67, 21)
        Me.opt_TransientJunctionsTimeAllTimes.TabIndex = 0
        Me.opt_TransientJunctionsTimeAllTimes.TabStop = True
        Me.opt_TransientJunctionsTimeAllTimes.Tag = "0"
        Me.opt_TransientJunctionsTimeAllTimes.Text = "All Tim&es"
        Me.opt_TransientJunctionsTimeAllTimes.UseVisualStyleBackColor = False
        '
        'cmb_TransientJunctionsXUnits
        '
        Me.cmb_TransientJunctionsXUnits.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_TransientJunctionsXUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_TransientJunctionsXUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_TransientJunctionsXUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_TransientJunctionsXUnits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_TransientJunctionsXUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_TransientJunctionsXUnits.Location = New System.Drawing.Point(204, 200)
        Me.cmb_TransientJunctionsXUnits.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_TransientJunctionsXUnits.Name = "cmb_TransientJunctionsXUnits"
        Me.cmb_TransientJunctionsXUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_TransientJunctionsXUnits.Size = New System.Drawing.Size(230, 21)
        Me.cmb_TransientJunctionsXUnits.TabIndex = 5
        '
        'lbl_TransientJunctionsDesignAlerts
        '
        Me.lbl_TransientJunctionsDesignAlerts.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_TransientJunctionsDesignAlerts.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_TransientJunctionsDesignAlerts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_TransientJunctionsDesignAlerts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_TransientJunctionsDesignAlerts.Location = New System.Drawing.Point(1, 266)
        Me.lbl_TransientJunctionsDesignAlerts.Margin = New System.Windows.Forms.Padding(1, 1, 0, 1)
        Me.lbl_TransientJunctionsDesignAlerts.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_TransientJunctionsDesignAlerts.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_TransientJunctionsDesignAlerts.Name = "lbl_TransientJunctionsDesignAlerts"
        Me.lbl_TransientJunctionsDesignAlerts.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_TransientJunctionsDesignAlerts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_TransientJunctionsDesignAlerts.Size = New System.Drawing.Size(202, 21)
        Me.lbl_TransientJunctionsDesignAlerts.TabIndex = 9
        Me.lbl_TransientJunctionsDesignAlerts.Text = "Design Alerts:"
        Me.lbl_TransientJunctionsDesignAlerts.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_TransientJunctionsDesignAlerts.Visible = False
        '
        'Panel11
        '
        Me.Panel11.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.Panel11.Controls.Add(Me.lbl_TransientJunctions)
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Panel11.Location = New System.Drawing.Point(204, 1)
        Me.Panel11.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Padding = New System.Windows.Forms.Padding(4)
        Me.Panel11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Panel11.Size = New System.Drawing.Size(230, 21)
        Me.Panel11.TabIndex = 2
        Me.Panel11.Text = "Pipe Station Selection:"
        '
        'lbl_TransientJunctions
        '
        Me.lbl_TransientJunctions.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.lbl_TransientJunctions.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_TransientJunctions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_TransientJunctions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_TransientJunctions.Location = New System.Drawing.Point(4, 4)
        Me.lbl_TransientJunctions.Name = "lbl_TransientJunctions"
        Me.lbl_TransientJunctions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_TransientJunctions.Size = New System.Drawing.Size(222, 13)
        Me.lbl_TransientJunctions.TabIndex = 0
        Me.lbl_TransientJunctions.Text = "Graph These Junctions:"
        '
        'lbl_TransientJunctionsSelect
        '
        Me.lbl_TransientJunctionsSelect.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.lbl_TransientJunctionsSelect.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_TransientJunctionsSelect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_TransientJunctionsSelect.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_TransientJunctionsSelect.Location = New System.Drawing.Point(1, 1)
        Me.lbl_TransientJunctionsSelect.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_TransientJunctionsSelect.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_TransientJunctionsSelect.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_TransientJunctionsSelect.Name = "lbl_TransientJunctionsSelect"
        Me.lbl_TransientJunctionsSelect.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_TransientJunctionsSelect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_TransientJunctionsSelect.Size = New System.Drawing.Size(202, 21)
        Me.lbl_TransientJunctionsSelect.TabIndex = 0
        Me.lbl_TransientJunctionsSelect.Text = "Select Junctions:"
        '
        'pnl_TransientJunctionsSelected
        '
        Me.pnl_TransientJunctionsSelected.BackColor = System.Drawing.Color.White
        Me.pnl_TransientJunctionsSelected.Controls.Add(Me.lst_TransientJunctions)
        Me.pnl_TransientJunctionsSelected.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_TransientJunctionsSelected.Location = New System.Drawing.Point(204, 23)
        Me.pnl_TransientJunctionsSelected.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnl_TransientJunctionsSelected.MaximumSize = New System.Drawing.Size(0, 150)
        Me.pnl_TransientJunctionsSelected.Name = "pnl_TransientJunctionsSelected"
        Me.pnl_TransientJunctionsSelected.Padding = New System.Windows.Forms.Padding(4)
        Me.pnl_TransientJunctionsSelected.Size = New System.Drawing.Size(230, 150)
        Me.pnl_TransientJunctionsSelected.TabIndex = 3
        '
        'lst_TransientJunctions
        '
        Me.lst_TransientJunctions.BackColor = System.Drawing.SystemColors.Window
        Me.lst_TransientJunctions.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lst_TransientJunctions.Cursor = System.Windows.Forms.Cursors.Default
        Me.lst_TransientJunctions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lst_TransientJunctions.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lst_TransientJunctions.IntegralHeight = False
        Me.lst_TransientJunctions.Location = New System.Drawing.Point(4, 4)
        Me.lst_TransientJunctions.Name = "lst_TransientJunctions"
        Me.lst_TransientJunctions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lst_TransientJunctions.SelectedIndexLast = 0
        Me.lst_TransientJunctions.Size = New System.Drawing.Size(222, 142)
        Me.lst_TransientJunctions.TabIndex = 0
        Me.lst_TransientJunctions.Tag = "FILL"
        '
        'pnl_TransientJunctionsSelect
        '
        Me.pnl_TransientJunctionsSelect.BackColor = System.Drawing.Color.White
        Me.pnl_TransientJunctionsSelect.Controls.Add(Me.lst_TransientJunctionsSelect)
        Me.pnl_TransientJunctionsSelect.Controls.Add(Me.pnl_TransientJunctionsBtns)
        Me.pnl_TransientJunctionsSelect.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnl_TransientJunctionsSelect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_TransientJunctionsSelect.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnl_TransientJunctionsSelect.Location = New System.Drawing.Point(1, 23)
        Me.pnl_TransientJunctionsSelect.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.pnl_TransientJunctionsSelect.MaximumSize = New System.Drawing.Size(0, 150)
        Me.pnl_TransientJunctionsSelect.MinimumSize = New System.Drawing.Size(21, 100)
        Me.pnl_TransientJunctionsSelect.Name = "pnl_TransientJunctionsSelect"
        Me.pnl_TransientJunctionsSelect.Padding = New System.Windows.Forms.Padding(4)
        Me.pnl_TransientJunctionsSelect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnl_TransientJunctionsSelect.Size = New System.Drawing.Size(202, 150)
        Me.pnl_TransientJunctionsSelect.TabIndex = 1
        '
        'lst_TransientJunctionsSelect
        '
        Me.lst_TransientJunctionsSelect.BackColor = System.Drawing.SystemColors.Window
        Me.lst_TransientJunctionsSelect.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lst_TransientJunctionsSelect.Cursor = System.Windows.Forms.Cursors.Default
        Me.lst_TransientJunctionsSelect.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lst_TransientJunctionsSelect.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lst_TransientJunctionsSelect.IntegralHeight = False
        Me.lst_TransientJunctionsSelect.Location = New System.Drawing.Point(4, 4)
        Me.lst_TransientJunctionsSelect.Name = "lst_TransientJunctionsSelect"
        Me.lst_TransientJunctionsSelect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lst_TransientJunctionsSelect.SelectedIndexLast = 0
        Me.lst_TransientJunctionsSelect.Size = New System.Drawing.Size(163, 142)
        Me.lst_TransientJunctionsSelect.TabIndex = 0
        '
        'pnl_TransientJunctionsBtns
        '
        Me.pnl_TransientJunctionsBtns.BackColor = System.Drawing.Color.White
        Me.pnl_TransientJunctionsBtns.Controls.Add(Me.btn_TransientJunctionsClearJunctions)
        Me.pnl_TransientJunctionsBtns.Controls.Add(Me.btn_TransientJunctionsRemoveJunction)
        Me.pnl_TransientJunctionsBtns.Controls.Add(Me.btn_TransientJunctionsAddJunction)
        Me.pnl_TransientJunctionsBtns.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnl_TransientJunctionsBtns.Location = New System.Drawing.Point(167, 4)
        Me.pnl_TransientJunctionsBtns.Name = "pnl_TransientJunctionsBtns"
        Me.pnl_TransientJunctionsBtns.Padding = New System.Windows.Forms.Padding(2, 20, 0, 0)
        Me.pnl_TransientJunctionsBtns.Size = New System.Drawing.Size(31, 142)
        Me.pnl_TransientJunctionsBtns.TabIndex = 1
        '
        'btn_TransientJunctionsClearJunctions
        '
        Me.btn_TransientJunctionsClearJunctions.BackColor = System.Drawing.SystemColors.Control
        Me.btn_TransientJunctionsClearJunctions.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_TransientJunctionsClearJunctions.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_TransientJunctionsClearJunctions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_TransientJunctionsClearJunctions.Location = New System.Drawing.Point(2, 62)
        Me.btn_TransientJunctionsClearJunctions.Name = "btn_TransientJunctionsClearJunctions"
        Me.btn_TransientJunctionsClearJunctions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_TransientJunctionsClearJunctions.Size = New System.Drawing.Size(29, 21)
        Me.btn_TransientJunctionsClearJunctions.TabIndex = 2
        Me.btn_TransientJunctionsClearJunctions.Text = "<<"
        Me.ToolTip1.SetToolTip(Me.btn_TransientJunctionsClearJunctions, "Remove all Junctions from the right side list")
        Me.btn_TransientJunctionsClearJunctions.UseVisualStyleBackColor = False
        '
        'btn_TransientJunctionsRemoveJunction
        '
        Me.btn_TransientJunctionsRemoveJunction.BackColor = System.Drawing.SystemColors.Control
        Me.btn_TransientJunctionsRemoveJunction.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_TransientJunctionsRemoveJunction.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_TransientJunctionsRemoveJunction.Enabled = False
        Me.btn_TransientJunctionsRemoveJunction.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_TransientJunctionsRemoveJunction.Location = New System.Drawing.Point(2, 41)
        Me.btn_TransientJunctionsRemoveJunction.Name = "btn_TransientJunctionsRemoveJunction"
        Me.btn_TransientJunctionsRemoveJunction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_TransientJunctionsRemoveJunction.Size = New System.Drawing.Size(29, 21)
        Me.btn_TransientJunctionsRemoveJunction.TabIndex = 1
        Me.btn_TransientJunctionsRemoveJunction.Text = "<"
        Me.ToolTip1.SetToolTip(Me.btn_TransientJunctionsRemoveJunction, "Remove the selected Junction from the right side list")
        Me.btn_TransientJunctionsRemoveJunction.UseVisualStyleBackColor = False
        '
        'btn_TransientJunctionsAddJunction
        '
        Me.btn_TransientJunctionsAddJunction.BackColor = System.Drawing.SystemColors.Control
        Me.btn_TransientJunctionsAddJunction.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_TransientJunctionsAddJunction.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_TransientJunctionsAddJunction.Enabled = False
        Me.btn_TransientJunctionsAddJunction.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_TransientJunctionsAddJunction.Location = New System.Drawing.Point(2, 20)
        Me.btn_TransientJunctionsAddJunction.Name = "btn_TransientJunctionsAddJunction"
        Me.btn_TransientJunctionsAddJunction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_TransientJunctionsAddJunction.Size = New System.Drawing.Size(29, 21)
        Me.btn_TransientJunctionsAddJunction.TabIndex = 0
        Me.btn_TransientJunctionsAddJunction.Text = ">"
        Me.ToolTip1.SetToolTip(Me.btn_TransientJunctionsAddJunction, "Move the selected Junction to the right side list")
        Me.btn_TransientJunctionsAddJunction.UseVisualStyleBackColor = False
        '
        'lbl_TransientJunctionsXUnits
        '
        Me.lbl_TransientJunctionsXUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_TransientJunctionsXUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_TransientJunctionsXUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_TransientJunctionsXUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_TransientJunctionsXUnits.Location = New System.Drawing.Point(1, 200)
        Me.lbl_TransientJunctionsXUnits.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_TransientJunctionsXUnits.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_TransientJunctionsXUnits.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_TransientJunctionsXUnits.Name = "lbl_TransientJunctionsXUnits"
        Me.lbl_TransientJunctionsXUnits.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_TransientJunctionsXUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_TransientJunctionsXUnits.Size = New System.Drawing.Size(202, 21)
        Me.lbl_TransientJunctionsXUnits.TabIndex = 4
        Me.lbl_TransientJunctionsXUnits.Text = "Time Units:"
        Me.lbl_TransientJunctionsXUnits.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_TransientJunctionsTimeFrame
        '
        Me.lbl_TransientJunctionsTimeFrame.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_TransientJunctionsTimeFrame.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_TransientJunctionsTimeFrame.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_TransientJunctionsTimeFrame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_TransientJunctionsTimeFrame.Location = New System.Drawing.Point(1, 222)
        Me.lbl_TransientJunctionsTimeFrame.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_TransientJunctionsTimeFrame.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_TransientJunctionsTimeFrame.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_TransientJunctionsTimeFrame.Name = "lbl_TransientJunctionsTimeFrame"
        Me.lbl_TransientJunctionsTimeFrame.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_TransientJunctionsTimeFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_TransientJunctionsTimeFrame.Size = New System.Drawing.Size(202, 21)
        Me.lbl_TransientJunctionsTimeFrame.TabIndex = 6
        Me.lbl_TransientJunctionsTimeFrame.Text = "Time Frame:"
        Me.lbl_TransientJunctionsTimeFrame.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pnl_TransientJunctionsScenarios
        '
        Me.pnl_TransientJunctionsScenarios.BackColor = System.Drawing.SystemColors.Control
        Me.pnl_TransientJunctionsScenarios.Controls.Add(Me.btn_TransientJunctionsScenario)
        Me.pnl_TransientJunctionsScenarios.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_TransientJunctionsScenarios.Location = New System.Drawing.Point(1, 174)
        Me.pnl_TransientJunctionsScenarios.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.pnl_TransientJunctionsScenarios.MinimumSize = New System.Drawing.Size(0, 21)
        Me.pnl_TransientJunctionsScenarios.Name = "pnl_TransientJunctionsScenarios"
        Me.pnl_TransientJunctionsScenarios.Padding = New System.Windows.Forms.Padding(4)
        Me.pnl_TransientJunctionsScenarios.Size = New System.Drawing.Size(202, 25)
        Me.pnl_TransientJunctionsScenarios.TabIndex = 269
        Me.pnl_TransientJunctionsScenarios.Text = "Label6"
        '
        'btn_TransientJunctionsScenario
        '
        Me.btn_TransientJunctionsScenario.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_TransientJunctionsScenario.AutoSize = True
        Me.btn_TransientJunctionsScenario.ContextMenuStrip = Me.mnuMultiScenario
        Me.btn_TransientJunctionsScenario.Location = New System.Drawing.Point(87, 1)
        Me.btn_TransientJunctionsScenario.Name = "btn_TransientJunctionsScenario"
        Me.btn_TransientJunctionsScenario.Size = New System.Drawing.Size(114, 23)
        Me.btn_TransientJunctionsScenario.SplitMenu = Nothing
        Me.btn_TransientJunctionsScenario.SplitMenuStrip = Me.mnuMultiScenario
        Me.btn_TransientJunctionsScenario.TabIndex = 0
        Me.btn_TransientJunctionsScenario.Text = "Multi-Scenario..."
        Me.btn_TransientJunctionsScenario.UseVisualStyleBackColor = False
        '
        'pnl_TransientJctScenario
        '
        Me.pnl_TransientJctScenario.AutoSize = True
        Me.pnl_TransientJctScenario.BackColor = System.Drawing.Color.White
        Me.pnl_TransientJctScenario.Controls.Add(Me.lbl_TransientJunctionsScenario)
        Me.pnl_TransientJctScenario.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_TransientJctScenario.Location = New System.Drawing.Point(204, 174)
        Me.pnl_TransientJctScenario.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnl_TransientJctScenario.MinimumSize = New System.Drawing.Size(0, 25)
        Me.pnl_TransientJctScenario.Name = "pnl_TransientJctScenario"
        Me.pnl_TransientJctScenario.Padding = New System.Windows.Forms.Padding(4)
        Me.pnl_TransientJctScenario.Size = New System.Drawing.Size(230, 25)
        Me.pnl_TransientJctScenario.TabIndex = 268
        Me.pnl_TransientJctScenario.Text = "Current Only"
        '
        'lbl_TransientJunctionsScenario
        '
        Me.lbl_TransientJunctionsScenario.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_TransientJunctionsScenario.Location = New System.Drawing.Point(4, 4)
        Me.lbl_TransientJunctionsScenario.Name = "lbl_TransientJunctionsScenario"
        Me.lbl_TransientJunctionsScenario.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.lbl_TransientJunctionsScenario.Size = New System.Drawing.Size(222, 17)
        Me.lbl_TransientJunctionsScenario.TabIndex = 0
        Me.lbl_TransientJunctionsScenario.Text = "Current Only"
        '
        'tab_Profile
        '
        Me.tab_Profile.Appearance.PageClient.BackColor = System.Drawing.Color.White
        Me.tab_Profile.Appearance.PageClient.Options.UseBackColor = True
        Me.tab_Profile.AutoScroll = True
        Me.tab_Profile.Controls.Add(Me.pnl_Profile)
        Me.tab_Profile.ImageOptions.Padding = New System.Windows.Forms.Padding(0, 0, 4, 0)
        Me.tab_Profile.Name = "tab_Profile"
        Me.tab_Profile.Padding = New System.Windows.Forms.Padding(5)
        Me.tab_Profile.Size = New System.Drawing.Size(451, 584)
        Me.tab_Profile.Tag = ""
        Me.tab_Profile.Text = "&Profile"
        '
        'pnl_Profile
        '
        Me.pnl_Profile.AutoSize = True
        Me.pnl_Profile.Controls.Add(Me.tvw_ProfileParameters)
        Me.pnl_Profile.Controls.Add(Me.tl_Profile)
        Me.pnl_Profile.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl_Profile.Location = New System.Drawing.Point(5, 5)
        Me.pnl_Profile.Name = "pnl_Profile"
        Me.pnl_Profile.Padding = New System.Windows.Forms.Padding(3)
        Me.pnl_Profile.Size = New System.Drawing.Size(441, 528)
        Me.pnl_Profile.TabIndex = 0
        '
        'tvw_ProfileParameters
        '
        Me.tvw_ProfileParameters.AFTDefaultParameter = 2
        Me.tvw_ProfileParameters.AFTNeedsChecks = False
        Me.tvw_ProfileParameters.AFTShowDesignAlerts = True
        Me.tvw_ProfileParameters.AFTShowMaximum = True
        Me.tvw_ProfileParameters.AFTShowMinimum = True
        Me.tvw_ProfileParameters.AFTShowSteadyState = True
        Me.tvw_ProfileParameters.BackColor = System.Drawing.Color.DarkGray
        Me.tvw_ProfileParameters.Dock = System.Windows.Forms.DockStyle.Top
        Me.tvw_ProfileParameters.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tvw_ProfileParameters.Location = New System.Drawing.Point(3, 382)
        Me.tvw_ProfileParameters.MinimumSize = New System.Drawing.Size(295, 0)
        Me.tvw_ProfileParameters.Name = "tvw_ProfileParameters"
        Me.tvw_ProfileParameters.Size = New System.Drawing.Size(435, 143)
        Me.tvw_ProfileParameters.TabIndex = 1
        '
        'tl_Profile
        '
        Me.tl_Profile.AFTCellHeight = 20
        Me.tl_Profile.AFTColorLeft = System.Drawing.SystemColors.Control
        Me.tl_Profile.AFTColorRight = System.Drawing.Color.White
        Me.tl_Profile.AFTControlborder = 1
        Me.tl_Profile.AFTControlPadding = 4
        Me.tl_Profile.AFTHeightAdjust = 1
        Me.tl_Profile.AFTPerformLayout = True
        Me.tl_Profile.BackColor = System.Drawing.Color.DarkGray
        Me.tl_Profile.ColumnCount = 2
        Me.tl_Profile.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 156.0!))
        Me.tl_Profile.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 279.0!))
        Me.tl_Profile.Controls.Add(Me.Label1, 1, 0)
        Me.tl_Profile.Controls.Add(Me.pnl_ProfileParameterY2, 1, 8)
        Me.tl_Profile.Controls.Add(Me.lbl_ProfilePipes, 0, 1)
        Me.tl_Profile.Controls.Add(Me.lbl_ProfilePathType, 0, 0)
        Me.tl_Profile.Controls.Add(Me.pnl_ProfilePipesDDRight, 1, 2)
        Me.tl_Profile.Controls.Add(Me.lbl_ProfileParameterY2, 0, 8)
        Me.tl_Profile.Controls.Add(Me.lbl_ProfileParameter, 0, 7)
        Me.tl_Profile.Controls.Add(Me.pnl_ProfilePipes, 0, 2)
        Me.tl_Profile.Controls.Add(Me.pnl_ProfileParameterY1, 1, 7)
        Me.tl_Profile.Controls.Add(Me.cmb_ProfilePathType, 1, 1)
        Me.tl_Profile.Controls.Add(Me.lbl_ProfileXUnits, 0, 4)
        Me.tl_Profile.Controls.Add(Me.cmb_ProfileXUnits, 1, 4)
        Me.tl_Profile.Controls.Add(Me.lbl_ProfileAnimate, 0, 5)
        Me.tl_Profile.Controls.Add(Me.pnl_ProfileAnimate, 1, 5)
        Me.tl_Profile.Controls.Add(Me.lbl_ProfileAnimationTimeUnits, 0, 6)
        Me.tl_Profile.Controls.Add(Me.cmb_ProfileAnimationTimeUnits, 1, 6)
        Me.tl_Profile.Controls.Add(Me.lbl_ProfileMaxMin, 0, 9)
        Me.tl_Profile.Controls.Add(Me.cmb_ProfileMaxMin, 1, 9)
        Me.tl_Profile.Controls.Add(Me.lbl_ProfileSteadyState, 0, 10)
        Me.tl_Profile.Controls.Add(Me.chk_ProfileSteadyState, 1, 10)
        Me.tl_Profile.Controls.Add(Me.lbl_ProfileDesignAlert, 0, 11)
        Me.tl_Profile.Controls.Add(Me.chk_ProfileDesignAlerts, 1, 11)
        Me.tl_Profile.Controls.Add(Me.pnl_ProfileScenarios, 0, 3)
        Me.tl_Profile.Controls.Add(Me.pnl_ProfileScenario, 1, 3)
        Me.tl_Profile.Dock = System.Windows.Forms.DockStyle.Top
        Me.tl_Profile.Location = New System.Drawing.Point(3, 3)
        Me.tl_Profile.Name = "tl_Profile"
        Me.tl_Profile.RowCount = 12
        Me.tl_Profile.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.tl_Profile.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.tl_Profile.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 131.0!))
        Me.tl_Profile.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.tl_Profile.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.tl_Profile.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.tl_Profile.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.tl_Profile.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.tl_Profile.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.tl_Profile.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.tl_Profile.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.tl_Profile.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.tl_Profile.Size = New System.Drawing.Size(435, 379)
        Me.tl_Profile.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.Location = New System.Drawing.Point(157, 1)
        Me.Label1.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(0, 4, 4, 4)
        Me.Label1.Size = New System.Drawing.Size(277, 21)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Plot Single or Multiple Paths:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Label1.Visible = False
        '
        'pnl_ProfileParameterY2
        '
        Me.pnl_ProfileParameterY2.Controls.Add(Me.cmb_ProfileParametersY2)
        Me.pnl_ProfileParameterY2.Controls.Add(Me.cmb_ProfileY2Units)
        Me.pnl_ProfileParameterY2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_ProfileParameterY2.Location = New System.Drawing.Point(157, 290)
        Me.pnl_ProfileParameterY2.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnl_ProfileParameterY2.MaximumSize = New System.Drawing.Size(0, 21)
        Me.pnl_ProfileParameterY2.MinimumSize = New System.Drawing.Size(0, 21)
        Me.pnl_ProfileParameterY2.Name = "pnl_ProfileParameterY2"
        Me.pnl_ProfileParameterY2.Size = New System.Drawing.Size(277, 21)
        Me.pnl_ProfileParameterY2.TabIndex = 306
        '
        'cmb_ProfileParametersY2
        '
        Me.cmb_ProfileParametersY2.BackColor = System.Drawing.Color.White
        Me.cmb_ProfileParametersY2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_ProfileParametersY2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_ProfileParametersY2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_ProfileParametersY2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_ProfileParametersY2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_ProfileParametersY2.Items.AddRange(New Object() {"Multiple Paths (Groups)", "Single Path"})
        Me.cmb_ProfileParametersY2.Location = New System.Drawing.Point(0, 0)
        Me.cmb_ProfileParametersY2.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_ProfileParametersY2.Name = "cmb_ProfileParametersY2"
        Me.cmb_ProfileParametersY2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_ProfileParametersY2.Size = New System.Drawing.Size(197, 21)
        Me.cmb_ProfileParametersY2.Sorted = True
        Me.cmb_ProfileParametersY2.TabIndex = 0
        '
        'cmb_ProfileY2Units
        '
        Me.cmb_ProfileY2Units.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_ProfileY2Units.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_ProfileY2Units.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmb_ProfileY2Units.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_ProfileY2Units.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_ProfileY2Units.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_ProfileY2Units.Location = New System.Drawing.Point(197, 0)
        Me.cmb_ProfileY2Units.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_ProfileY2Units.Name = "cmb_ProfileY2Units"
        Me.cmb_ProfileY2Units.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_ProfileY2Units.Size = New System.Drawing.Size(80, 21)
        Me.cmb_ProfileY2Units.Sorted = True
        Me.cmb_ProfileY2Units.TabIndex = 1
        '
        'lbl_ProfilePipes
        '
        Me.lbl_ProfilePipes.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.lbl_ProfilePipes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_ProfilePipes.Location = New System.Drawing.Point(1, 23)
        Me.lbl_ProfilePipes.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_ProfilePipes.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ProfilePipes.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ProfilePipes.Name = "lbl_ProfilePipes"
        Me.lbl_ProfilePipes.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_ProfilePipes.Size = New System.Drawing.Size(155, 21)
        Me.lbl_ProfilePipes.TabIndex = 2
        Me.lbl_ProfilePipes.Text = "Select Pipes:"
        Me.lbl_ProfilePipes.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_ProfilePathType
        '
        Me.lbl_ProfilePathType.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_ProfilePathType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_ProfilePathType.Location = New System.Drawing.Point(1, 1)
        Me.lbl_ProfilePathType.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_ProfilePathType.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ProfilePathType.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ProfilePathType.Name = "lbl_ProfilePathType"
        Me.lbl_ProfilePathType.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_ProfilePathType.Size = New System.Drawing.Size(155, 21)
        Me.lbl_ProfilePathType.TabIndex = 0
        Me.lbl_ProfilePathType.Text = "Plot Single or Multiple Paths:"
        Me.lbl_ProfilePathType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_ProfilePathType.Visible = False
        '
        'pnl_ProfilePipesDDRight
        '
        Me.pnl_ProfilePipesDDRight.BackColor = System.Drawing.Color.White
        Me.pnl_ProfilePipesDDRight.Controls.Add(Me.GRD_ProfilePipes)
        Me.pnl_ProfilePipesDDRight.Controls.Add(Me.chklst_ProfilePipes)
        Me.pnl_ProfilePipesDDRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_ProfilePipesDDRight.Location = New System.Drawing.Point(157, 45)
        Me.pnl_ProfilePipesDDRight.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnl_ProfilePipesDDRight.MaximumSize = New System.Drawing.Size(0, 130)
        Me.pnl_ProfilePipesDDRight.Name = "pnl_ProfilePipesDDRight"
        Me.pnl_ProfilePipesDDRight.Padding = New System.Windows.Forms.Padding(4)
        Me.pnl_ProfilePipesDDRight.Size = New System.Drawing.Size(277, 130)
        Me.pnl_ProfilePipesDDRight.TabIndex = 5
        '
        'GRD_ProfilePipes
        '
        Me.GRD_ProfilePipes.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.GRD_ProfilePipes.ColumnInfo = "10,1,0,0,0,100,Columns:"
        Me.GRD_ProfilePipes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRD_ProfilePipes.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_ProfilePipes.EditOptions = CType((((((C1.Win.C1FlexGrid.EditFlags.AutoSearch Or C1.Win.C1FlexGrid.EditFlags.CycleOnDoubleClick) Or C1.Win.C1FlexGrid.EditFlags.MultiCheck) Or C1.Win.C1FlexGrid.EditFlags.UseMnemonic) Or C1.Win.C1FlexGrid.EditFlags.ExitOnLeftRightKeys) Or C1.Win.C1FlexGrid.EditFlags.DelayedCommit), C1.Win.C1FlexGrid.EditFlags)
        Me.GRD_ProfilePipes.ExtendLastCol = True
        Me.GRD_ProfilePipes.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GRD_ProfilePipes.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_ProfilePipes.Location = New System.Drawing.Point(4, 4)
        Me.GRD_ProfilePipes.Name = "GRD_ProfilePipes"
        Me.GRD_ProfilePipes.NodeClosedPicture = Nothing
        Me.GRD_ProfilePipes.NodeOpenPicture = Nothing
        Me.GRD_ProfilePipes.OutlineCol = -1
        Me.GRD_ProfilePipes.Size = New System.Drawing.Size(269, 122)
        Me.GRD_ProfilePipes.TabIndex = 0
        Me.GRD_ProfilePipes.TreeColor = System.Drawing.Color.DarkGray
        '
        'chklst_ProfilePipes
        '
        Me.chklst_ProfilePipes.BackColor = System.Drawing.SystemColors.Window
        Me.chklst_ProfilePipes.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chklst_ProfilePipes.CheckOnClick = True
        Me.chklst_ProfilePipes.Cursor = System.Windows.Forms.Cursors.Default
        Me.chklst_ProfilePipes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chklst_ProfilePipes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.chklst_ProfilePipes.HorizontalScrollbar = True
        Me.chklst_ProfilePipes.IntegralHeight = False
        Me.chklst_ProfilePipes.Location = New System.Drawing.Point(4, 4)
        Me.chklst_ProfilePipes.Margin = New System.Windows.Forms.Padding(1)
        Me.chklst_ProfilePipes.Name = "chklst_ProfilePipes"
        Me.chklst_ProfilePipes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chklst_ProfilePipes.SelectedIndexLast = 0
        Me.chklst_ProfilePipes.Size = New System.Drawing.Size(269, 122)
        Me.chklst_ProfilePipes.TabIndex = 0
        Me.chklst_ProfilePipes.ThreeDCheckBoxes = True
        '
        'lbl_ProfileParameterY2
        '
        Me.lbl_ProfileParameterY2.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_ProfileParameterY2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_ProfileParameterY2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_ProfileParameterY2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_ProfileParameterY2.Location = New System.Drawing.Point(1, 290)
        Me.lbl_ProfileParameterY2.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_ProfileParameterY2.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ProfileParameterY2.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ProfileParameterY2.Name = "lbl_ProfileParameterY2"
        Me.lbl_ProfileParameterY2.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_ProfileParameterY2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_ProfileParameterY2.Size = New System.Drawing.Size(155, 21)
        Me.lbl_ProfileParameterY2.TabIndex = 13
        Me.lbl_ProfileParameterY2.Text = "Secondary Parameter:"
        Me.lbl_ProfileParameterY2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_ProfileParameter
        '
        Me.lbl_ProfileParameter.AFTCollapseControlLeft = Me.lbl_ProfileParameterY2
        Me.lbl_ProfileParameter.AFTCollapseControlRight = Me.pnl_ProfileParameterY2
        Me.lbl_ProfileParameter.AFTCollapseText = "Parameter:"
        Me.lbl_ProfileParameter.AFTCollapseTip = "Show Secondary Y-Axis Parameter"
        Me.lbl_ProfileParameter.AFTDisplayAllItems = False
        Me.lbl_ProfileParameter.AFTExpandText = "Primary Parameter:"
        Me.lbl_ProfileParameter.AFTExpandTip = "Hide Secondary Y-Axis Parameter"
        Me.lbl_ProfileParameter.AFTListControl = Nothing
        Me.lbl_ProfileParameter.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_ProfileParameter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_ProfileParameter.Location = New System.Drawing.Point(1, 268)
        Me.lbl_ProfileParameter.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_ProfileParameter.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ProfileParameter.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ProfileParameter.Name = "lbl_ProfileParameter"
        Me.lbl_ProfileParameter.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_ProfileParameter.Size = New System.Drawing.Size(155, 21)
        Me.lbl_ProfileParameter.SuppressButtonClick = False
        Me.lbl_ProfileParameter.TabIndex = 12
        Me.lbl_ProfileParameter.Text = "Parameter:"
        Me.lbl_ProfileParameter.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnl_ProfilePipes
        '
        Me.pnl_ProfilePipes.BackColor = System.Drawing.SystemColors.Control
        Me.pnl_ProfilePipes.Controls.Add(Me.pnl_ProfilePipeListCommands)
        Me.pnl_ProfilePipes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_ProfilePipes.Location = New System.Drawing.Point(1, 45)
        Me.pnl_ProfilePipes.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.pnl_ProfilePipes.MaximumSize = New System.Drawing.Size(0, 130)
        Me.pnl_ProfilePipes.MinimumSize = New System.Drawing.Size(0, 130)
        Me.pnl_ProfilePipes.Name = "pnl_ProfilePipes"
        Me.pnl_ProfilePipes.Padding = New System.Windows.Forms.Padding(4)
        Me.pnl_ProfilePipes.Size = New System.Drawing.Size(155, 130)
        Me.pnl_ProfilePipes.TabIndex = 4
        '
        'pnl_ProfilePipeListCommands
        '
        Me.pnl_ProfilePipeListCommands.BackColor = System.Drawing.SystemColors.Control
        Me.pnl_ProfilePipeListCommands.Controls.Add(Me.btn_ProfilePipesSelectList_Special)
        Me.pnl_ProfilePipeListCommands.Controls.Add(Me.btn_ProfilePipesSelectList_Workspace)
        Me.pnl_ProfilePipeListCommands.Controls.Add(Me.btn_ProfilePipesSelectList_Invert)
        Me.pnl_ProfilePipeListCommands.Controls.Add(Me.btn_ProfilePipesSelectList_None)
        Me.pnl_ProfilePipeListCommands.Controls.Add(Me.btn_ProfilePipesSelectList_All)
        Me.pnl_ProfilePipeListCommands.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnl_ProfilePipeListCommands.Location = New System.Drawing.Point(77, 4)
        Me.pnl_ProfilePipeListCommands.Margin = New System.Windows.Forms.Padding(1)
        Me.pnl_ProfilePipeListCommands.Name = "pnl_ProfilePipeListCommands"
        Me.pnl_ProfilePipeListCommands.Size = New System.Drawing.Size(74, 122)
        Me.pnl_ProfilePipeListCommands.TabIndex = 221
        '
        'btn_ProfilePipesSelectList_Special
        '
        Me.btn_ProfilePipesSelectList_Special.AutoSize = True
        Me.btn_ProfilePipesSelectList_Special.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_ProfilePipesSelectList_Special.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_ProfilePipesSelectList_Special.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_ProfilePipesSelectList_Special.Location = New System.Drawing.Point(0, 92)
        Me.btn_ProfilePipesSelectList_Special.MaximumSize = New System.Drawing.Size(74, 23)
        Me.btn_ProfilePipesSelectList_Special.MinimumSize = New System.Drawing.Size(74, 23)
        Me.btn_ProfilePipesSelectList_Special.Name = "btn_ProfilePipesSelectList_Special"
        Me.btn_ProfilePipesSelectList_Special.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_ProfilePipesSelectList_Special.Size = New System.Drawing.Size(74, 23)
        Me.btn_ProfilePipesSelectList_Special.TabIndex = 4
        Me.btn_ProfilePipesSelectList_Special.Text = "Special..."
        Me.btn_ProfilePipesSelectList_Special.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btn_ProfilePipesSelectList_Special, "Select Special")
        Me.btn_ProfilePipesSelectList_Special.UseVisualStyleBackColor = False
        '
        'btn_ProfilePipesSelectList_Workspace
        '
        Me.btn_ProfilePipesSelectList_Workspace.AutoSize = True
        Me.btn_ProfilePipesSelectList_Workspace.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_ProfilePipesSelectList_Workspace.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_ProfilePipesSelectList_Workspace.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_ProfilePipesSelectList_Workspace.Location = New System.Drawing.Point(0, 69)
        Me.btn_ProfilePipesSelectList_Workspace.MaximumSize = New System.Drawing.Size(74, 23)
        Me.btn_ProfilePipesSelectList_Workspace.MinimumSize = New System.Drawing.Size(74, 23)
        Me.btn_ProfilePipesSelectList_Workspace.Name = "btn_ProfilePipesSelectList_Workspace"
        Me.btn_ProfilePipesSelectList_Workspace.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_ProfilePipesSelectList_Workspace.Size = New System.Drawing.Size(74, 23)
        Me.btn_ProfilePipesSelectList_Workspace.TabIndex = 3
        Me.btn_ProfilePipesSelectList_Workspace.Text = "Workspace"
        Me.btn_ProfilePipesSelectList_Workspace.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btn_ProfilePipesSelectList_Workspace, "Select Pipes selected on Workspace")
        Me.btn_ProfilePipesSelectList_Workspace.UseVisualStyleBackColor = False
        '
        'btn_ProfilePipesSelectList_Invert
        '
        Me.btn_ProfilePipesSelectList_Invert.AutoSize = True
        Me.btn_ProfilePipesSelectList_Invert.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_ProfilePipesSelectList_Invert.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_ProfilePipesSelectList_Invert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_ProfilePipesSelectList_Invert.Location = New System.Drawing.Point(0, 46)
        Me.btn_ProfilePipesSelectList_Invert.MaximumSize = New System.Drawing.Size(74, 23)
        Me.btn_ProfilePipesSelectList_Invert.MinimumSize = New System.Drawing.Size(74, 23)
        Me.btn_ProfilePipesSelectList_Invert.Name = "btn_ProfilePipesSelectList_Invert"
        Me.btn_ProfilePipesSelectList_Invert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_ProfilePipesSelectList_Invert.Size = New System.Drawing.Size(74, 23)
        Me.btn_ProfilePipesSelectList_Invert.TabIndex = 2
        Me.btn_ProfilePipesSelectList_Invert.Text = "Invert"
        Me.btn_ProfilePipesSelectList_Invert.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btn_ProfilePipesSelectList_Invert, "Invert Selection")
        Me.btn_ProfilePipesSelectList_Invert.UseVisualStyleBackColor = False
        '
        'btn_ProfilePipesSelectList_None
        '
        Me.btn_ProfilePipesSelectList_None.AutoSize = True
        Me.btn_ProfilePipesSelectList_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_ProfilePipesSelectList_None.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_ProfilePipesSelectList_None.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_ProfilePipesSelectList_None.Location = New System.Drawing.Point(0, 23)
        Me.btn_ProfilePipesSelectList_None.MaximumSize = New System.Drawing.Size(74, 23)
        Me.btn_ProfilePipesSelectList_None.MinimumSize = New System.Drawing.Size(74, 23)
        Me.btn_ProfilePipesSelectList_None.Name = "btn_ProfilePipesSelectList_None"
        Me.btn_ProfilePipesSelectList_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_ProfilePipesSelectList_None.Size = New System.Drawing.Size(74, 23)
        Me.btn_ProfilePipesSelectList_None.TabIndex = 1
        Me.btn_ProfilePipesSelectList_None.Text = "&None"
        Me.btn_ProfilePipesSelectList_None.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btn_ProfilePipesSelectList_None, "Select None")
        Me.btn_ProfilePipesSelectList_None.UseVisualStyleBackColor = False
        '
        'btn_ProfilePipesSelectList_All
        '
        Me.btn_ProfilePipesSelectList_All.AutoSize = True
        Me.btn_ProfilePipesSelectList_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_ProfilePipesSelectList_All.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_ProfilePipesSelectList_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_ProfilePipesSelectList_All.Location = New System.Drawing.Point(0, 0)
        Me.btn_ProfilePipesSelectList_All.MaximumSize = New System.Drawing.Size(74, 23)
        Me.btn_ProfilePipesSelectList_All.MinimumSize = New System.Drawing.Size(74, 23)
        Me.btn_ProfilePipesSelectList_All.Name = "btn_ProfilePipesSelectList_All"
        Me.btn_ProfilePipesSelectList_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_ProfilePipesSelectList_All.Size = New System.Drawing.Size(74, 23)
        Me.btn_ProfilePipesSelectList_All.TabIndex = 0
        Me.btn_ProfilePipesSelectList_All.Text = "&All"
        Me.btn_ProfilePipesSelectList_All.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btn_ProfilePipesSelectList_All, "Select All")
        Me.btn_ProfilePipesSelectList_All.UseVisualStyleBackColor = False
        '
        'pnl_ProfileParameterY1
        '
        Me.pnl_ProfileParameterY1.Controls.Add(Me.cmb_ProfileParameters)
        Me.pnl_ProfileParameterY1.Controls.Add(Me.cmb_ProfileYUnits)
        Me.pnl_ProfileParameterY1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_ProfileParameterY1.Location = New System.Drawing.Point(157, 268)
    End Sub
End Class
