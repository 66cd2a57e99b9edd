Partial Class GraphDataForm
	Inherits System.Windows.Forms.Form

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponentPart4()
		Me.lbl_TransientPipePipeStation.Size = New System.Drawing.Size(230, 21)
		Me.lbl_TransientPipePipeStation.TabIndex = 265
		Me.lbl_TransientPipePipeStation.Text = "Pipe Station Selection:"
		Me.lbl_TransientPipePipeStation.Visible = False
		Me.lbl_TransientPipeSection.BackColor = System.Drawing.Color.Transparent
		Me.lbl_TransientPipeSection.Cursor = System.Windows.Forms.Cursors.Default
		Me.lbl_TransientPipeSection.Dock = System.Windows.Forms.DockStyle.Left
		Me.lbl_TransientPipeSection.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_TransientPipeSection.Location = New System.Drawing.Point(44, 0)
		Me.lbl_TransientPipeSection.Name = "lbl_TransientPipeSection"
		Me.lbl_TransientPipeSection.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lbl_TransientPipeSection.Size = New System.Drawing.Size(60, 21)
		Me.lbl_TransientPipeSection.TabIndex = 1
		Me.lbl_TransientPipeSection.Text = "Station:"
		Me.lbl_TransientPipeSection.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.lbl_TransientPipePipe.BackColor = System.Drawing.Color.Transparent
		Me.lbl_TransientPipePipe.Cursor = System.Windows.Forms.Cursors.Default
		Me.lbl_TransientPipePipe.Dock = System.Windows.Forms.DockStyle.Left
		Me.lbl_TransientPipePipe.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_TransientPipePipe.Location = New System.Drawing.Point(0, 0)
		Me.lbl_TransientPipePipe.Name = "lbl_TransientPipePipe"
		Me.lbl_TransientPipePipe.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
		Me.lbl_TransientPipePipe.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lbl_TransientPipePipe.Size = New System.Drawing.Size(44, 21)
		Me.lbl_TransientPipePipe.TabIndex = 0
		Me.lbl_TransientPipePipe.Text = "P&ipe:"
		Me.lbl_TransientPipePipe.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.lbl_TransientPipeXUnits.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_TransientPipeXUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.lbl_TransientPipeXUnits.Dock = System.Windows.Forms.DockStyle.Fill
		Me.lbl_TransientPipeXUnits.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_TransientPipeXUnits.Location = New System.Drawing.Point(1, 222)
		Me.lbl_TransientPipeXUnits.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
		Me.lbl_TransientPipeXUnits.MaximumSize = New System.Drawing.Size(0, 21)
		Me.lbl_TransientPipeXUnits.MinimumSize = New System.Drawing.Size(0, 21)
		Me.lbl_TransientPipeXUnits.Name = "lbl_TransientPipeXUnits"
		Me.lbl_TransientPipeXUnits.Padding = New System.Windows.Forms.Padding(4)
		Me.lbl_TransientPipeXUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lbl_TransientPipeXUnits.Size = New System.Drawing.Size(202, 21)
		Me.lbl_TransientPipeXUnits.TabIndex = 5
		Me.lbl_TransientPipeXUnits.Text = "Time Units:"
		Me.lbl_TransientPipeXUnits.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.lbl_TransientPipeSelect.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_TransientPipeSelect.Cursor = System.Windows.Forms.Cursors.Default
		Me.lbl_TransientPipeSelect.Dock = System.Windows.Forms.DockStyle.Fill
		Me.lbl_TransientPipeSelect.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_TransientPipeSelect.Location = New System.Drawing.Point(1, 23)
		Me.lbl_TransientPipeSelect.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
		Me.lbl_TransientPipeSelect.MaximumSize = New System.Drawing.Size(0, 21)
		Me.lbl_TransientPipeSelect.MinimumSize = New System.Drawing.Size(0, 21)
		Me.lbl_TransientPipeSelect.Name = "lbl_TransientPipeSelect"
		Me.lbl_TransientPipeSelect.Padding = New System.Windows.Forms.Padding(4)
		Me.lbl_TransientPipeSelect.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lbl_TransientPipeSelect.Size = New System.Drawing.Size(202, 21)
		Me.lbl_TransientPipeSelect.TabIndex = 1
		Me.lbl_TransientPipeSelect.Text = "Existing Stations:"
		Me.lbl_TransientPipeSelect.Visible = False
		Me.lbl_TransientPipeTimes.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_TransientPipeTimes.Cursor = System.Windows.Forms.Cursors.Default
		Me.lbl_TransientPipeTimes.Dock = System.Windows.Forms.DockStyle.Fill
		Me.lbl_TransientPipeTimes.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_TransientPipeTimes.Location = New System.Drawing.Point(1, 266)
		Me.lbl_TransientPipeTimes.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
		Me.lbl_TransientPipeTimes.MaximumSize = New System.Drawing.Size(0, 21)
		Me.lbl_TransientPipeTimes.MinimumSize = New System.Drawing.Size(0, 21)
		Me.lbl_TransientPipeTimes.Name = "lbl_TransientPipeTimes"
		Me.lbl_TransientPipeTimes.Padding = New System.Windows.Forms.Padding(4)
		Me.lbl_TransientPipeTimes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lbl_TransientPipeTimes.Size = New System.Drawing.Size(202, 21)
		Me.lbl_TransientPipeTimes.TabIndex = 9
		Me.lbl_TransientPipeTimes.Text = "Start/Stop Times:"
		Me.lbl_TransientPipeTimes.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.lbl_TransientPipeTimeFrame.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_TransientPipeTimeFrame.Cursor = System.Windows.Forms.Cursors.Default
		Me.lbl_TransientPipeTimeFrame.Dock = System.Windows.Forms.DockStyle.Fill
		Me.lbl_TransientPipeTimeFrame.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_TransientPipeTimeFrame.Location = New System.Drawing.Point(1, 244)
		Me.lbl_TransientPipeTimeFrame.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
		Me.lbl_TransientPipeTimeFrame.MaximumSize = New System.Drawing.Size(0, 21)
		Me.lbl_TransientPipeTimeFrame.MinimumSize = New System.Drawing.Size(0, 21)
		Me.lbl_TransientPipeTimeFrame.Name = "lbl_TransientPipeTimeFrame"
		Me.lbl_TransientPipeTimeFrame.Padding = New System.Windows.Forms.Padding(4)
		Me.lbl_TransientPipeTimeFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lbl_TransientPipeTimeFrame.Size = New System.Drawing.Size(202, 21)
		Me.lbl_TransientPipeTimeFrame.TabIndex = 7
		Me.lbl_TransientPipeTimeFrame.Text = "Time Frame:"
		Me.lbl_TransientPipeTimeFrame.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.lbl_TransientPipeSectionHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
		Me.lbl_TransientPipeSectionHeader.Cursor = System.Windows.Forms.Cursors.Default
		Me.lbl_TransientPipeSectionHeader.Dock = System.Windows.Forms.DockStyle.Fill
		Me.lbl_TransientPipeSectionHeader.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_TransientPipeSectionHeader.Location = New System.Drawing.Point(204, 1)
		Me.lbl_TransientPipeSectionHeader.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
		Me.lbl_TransientPipeSectionHeader.Name = "lbl_TransientPipeSectionHeader"
		Me.lbl_TransientPipeSectionHeader.Padding = New System.Windows.Forms.Padding(0, 4, 4, 4)
		Me.lbl_TransientPipeSectionHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lbl_TransientPipeSectionHeader.Size = New System.Drawing.Size(230, 21)
		Me.lbl_TransientPipeSectionHeader.TabIndex = 3
		Me.lbl_TransientPipeSectionHeader.Text = " Graph These Pipes/Stations:"
		Me.pnl_TransientPipeSelect.BackColor = System.Drawing.Color.White
		Me.pnl_TransientPipeSelect.Controls.Add(Me.TVW_TransientPipeSelect)
		Me.pnl_TransientPipeSelect.Controls.Add(Me.pnl_TransientPipeSelectBtns)
		Me.pnl_TransientPipeSelect.Cursor = System.Windows.Forms.Cursors.Default
		Me.pnl_TransientPipeSelect.Dock = System.Windows.Forms.DockStyle.Fill
		Me.pnl_TransientPipeSelect.ForeColor = System.Drawing.SystemColors.ControlText
		Me.pnl_TransientPipeSelect.Location = New System.Drawing.Point(1, 45)
		Me.pnl_TransientPipeSelect.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
		Me.pnl_TransientPipeSelect.MaximumSize = New System.Drawing.Size(0, 150)
		Me.pnl_TransientPipeSelect.MinimumSize = New System.Drawing.Size(21, 150)
		Me.pnl_TransientPipeSelect.Name = "pnl_TransientPipeSelect"
		Me.pnl_TransientPipeSelect.Padding = New System.Windows.Forms.Padding(4)
		Me.pnl_TransientPipeSelect.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pnl_TransientPipeSelect.Size = New System.Drawing.Size(202, 150)
		Me.pnl_TransientPipeSelect.TabIndex = 2
		Me.TVW_TransientPipeSelect.BackColor = System.Drawing.Color.White
		Me.TVW_TransientPipeSelect.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.TVW_TransientPipeSelect.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TVW_TransientPipeSelect.Location = New System.Drawing.Point(4, 4)
		Me.TVW_TransientPipeSelect.Name = "TVW_TransientPipeSelect"
		Me.TVW_TransientPipeSelect.Size = New System.Drawing.Size(163, 142)
		Me.TVW_TransientPipeSelect.TabIndex = 0
		Me.pnl_TransientPipeSelectBtns.BackColor = System.Drawing.Color.White
		Me.pnl_TransientPipeSelectBtns.Controls.Add(Me.btn_TransientPipeSelectClearPipes)
		Me.pnl_TransientPipeSelectBtns.Controls.Add(Me.btn_TransientPipeSelectRemovePipe)
		Me.pnl_TransientPipeSelectBtns.Controls.Add(Me.btn_TransientPipeSelectAddPipe)
		Me.pnl_TransientPipeSelectBtns.Dock = System.Windows.Forms.DockStyle.Right
		Me.pnl_TransientPipeSelectBtns.Location = New System.Drawing.Point(167, 4)
		Me.pnl_TransientPipeSelectBtns.Name = "pnl_TransientPipeSelectBtns"
		Me.pnl_TransientPipeSelectBtns.Padding = New System.Windows.Forms.Padding(2, 20, 0, 0)
		Me.pnl_TransientPipeSelectBtns.Size = New System.Drawing.Size(31, 142)
		Me.pnl_TransientPipeSelectBtns.TabIndex = 1
		Me.btn_TransientPipeSelectClearPipes.BackColor = System.Drawing.SystemColors.Control
		Me.btn_TransientPipeSelectClearPipes.Cursor = System.Windows.Forms.Cursors.Default
		Me.btn_TransientPipeSelectClearPipes.Dock = System.Windows.Forms.DockStyle.Top
		Me.btn_TransientPipeSelectClearPipes.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btn_TransientPipeSelectClearPipes.Location = New System.Drawing.Point(2, 62)
		Me.btn_TransientPipeSelectClearPipes.Name = "btn_TransientPipeSelectClearPipes"
		Me.btn_TransientPipeSelectClearPipes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btn_TransientPipeSelectClearPipes.Size = New System.Drawing.Size(29, 21)
		Me.btn_TransientPipeSelectClearPipes.TabIndex = 2
		Me.btn_TransientPipeSelectClearPipes.Text = "<<"
		Me.ToolTip1.SetToolTip(Me.btn_TransientPipeSelectClearPipes, "Remove all staions from the right side list")
		Me.btn_TransientPipeSelectClearPipes.UseVisualStyleBackColor = False
		Me.btn_TransientPipeSelectRemovePipe.BackColor = System.Drawing.SystemColors.Control
		Me.btn_TransientPipeSelectRemovePipe.Cursor = System.Windows.Forms.Cursors.Default
		Me.btn_TransientPipeSelectRemovePipe.Dock = System.Windows.Forms.DockStyle.Top
		Me.btn_TransientPipeSelectRemovePipe.Enabled = False
		Me.btn_TransientPipeSelectRemovePipe.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btn_TransientPipeSelectRemovePipe.Location = New System.Drawing.Point(2, 41)
		Me.btn_TransientPipeSelectRemovePipe.Name = "btn_TransientPipeSelectRemovePipe"
		Me.btn_TransientPipeSelectRemovePipe.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btn_TransientPipeSelectRemovePipe.Size = New System.Drawing.Size(29, 21)
		Me.btn_TransientPipeSelectRemovePipe.TabIndex = 1
		Me.btn_TransientPipeSelectRemovePipe.Text = "<"
		Me.ToolTip1.SetToolTip(Me.btn_TransientPipeSelectRemovePipe, "Remove the selected Station from the right side list")
		Me.btn_TransientPipeSelectRemovePipe.UseVisualStyleBackColor = False
		Me.btn_TransientPipeSelectAddPipe.BackColor = System.Drawing.SystemColors.Control
		Me.btn_TransientPipeSelectAddPipe.Cursor = System.Windows.Forms.Cursors.Default
		Me.btn_TransientPipeSelectAddPipe.Dock = System.Windows.Forms.DockStyle.Top
		Me.btn_TransientPipeSelectAddPipe.Enabled = False
		Me.btn_TransientPipeSelectAddPipe.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btn_TransientPipeSelectAddPipe.Location = New System.Drawing.Point(2, 20)
		Me.btn_TransientPipeSelectAddPipe.Name = "btn_TransientPipeSelectAddPipe"
		Me.btn_TransientPipeSelectAddPipe.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btn_TransientPipeSelectAddPipe.Size = New System.Drawing.Size(29, 21)
		Me.btn_TransientPipeSelectAddPipe.TabIndex = 0
		Me.btn_TransientPipeSelectAddPipe.Text = ">"
		Me.ToolTip1.SetToolTip(Me.btn_TransientPipeSelectAddPipe, "Move the Selected Station to the right side list")
		Me.btn_TransientPipeSelectAddPipe.UseVisualStyleBackColor = False
		Me.pnl_TransientPipeSelected.BackColor = System.Drawing.Color.White
		Me.pnl_TransientPipeSelected.Controls.Add(Me.lst_TransientPipeSections)
		Me.pnl_TransientPipeSelected.Dock = System.Windows.Forms.DockStyle.Fill
		Me.pnl_TransientPipeSelected.Location = New System.Drawing.Point(204, 45)
		Me.pnl_TransientPipeSelected.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
		Me.pnl_TransientPipeSelected.MaximumSize = New System.Drawing.Size(0, 150)
		Me.pnl_TransientPipeSelected.MinimumSize = New System.Drawing.Size(0, 150)
		Me.pnl_TransientPipeSelected.Name = "pnl_TransientPipeSelected"
		Me.pnl_TransientPipeSelected.Padding = New System.Windows.Forms.Padding(4)
		Me.pnl_TransientPipeSelected.Size = New System.Drawing.Size(230, 150)
		Me.pnl_TransientPipeSelected.TabIndex = 4
		Me.lst_TransientPipeSections.BackColor = System.Drawing.SystemColors.Window
		Me.lst_TransientPipeSections.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.lst_TransientPipeSections.Cursor = System.Windows.Forms.Cursors.Default
		Me.lst_TransientPipeSections.Dock = System.Windows.Forms.DockStyle.Fill
		Me.lst_TransientPipeSections.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lst_TransientPipeSections.IntegralHeight = False
		Me.lst_TransientPipeSections.Location = New System.Drawing.Point(4, 4)
		Me.lst_TransientPipeSections.Name = "lst_TransientPipeSections"
		Me.lst_TransientPipeSections.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lst_TransientPipeSections.SelectedIndexLast = 0
		Me.lst_TransientPipeSections.Size = New System.Drawing.Size(222, 142)
		Me.lst_TransientPipeSections.TabIndex = 0
		Me.lst_TransientPipeSections.Tag = "FILL"
		Me.pnl_TransientPipeTimeFrame.BackColor = System.Drawing.Color.White
		Me.pnl_TransientPipeTimeFrame.Controls.Add(Me.pnl_TransientPipeTimes)
		Me.pnl_TransientPipeTimeFrame.Dock = System.Windows.Forms.DockStyle.Fill
		Me.pnl_TransientPipeTimeFrame.ForeColor = System.Drawing.SystemColors.ControlText
		Me.pnl_TransientPipeTimeFrame.Location = New System.Drawing.Point(204, 244)
		Me.pnl_TransientPipeTimeFrame.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
		Me.pnl_TransientPipeTimeFrame.MaximumSize = New System.Drawing.Size(0, 21)
		Me.pnl_TransientPipeTimeFrame.MinimumSize = New System.Drawing.Size(0, 21)
		Me.pnl_TransientPipeTimeFrame.Name = "pnl_TransientPipeTimeFrame"
		Me.pnl_TransientPipeTimeFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pnl_TransientPipeTimeFrame.Size = New System.Drawing.Size(230, 21)
		Me.pnl_TransientPipeTimeFrame.TabIndex = 8
		Me.pnl_TransientPipeTimeFrame.Text = "Graph Time Frame"
		Me.pnl_TransientPipeTimes.Controls.Add(Me.opt_TransientPipeStartStoptimeUserSpecified)
		Me.pnl_TransientPipeTimes.Controls.Add(Me.opt_TransientPipeStartStoptimeAllTimes)
		Me.pnl_TransientPipeTimes.Dock = System.Windows.Forms.DockStyle.Fill
		Me.pnl_TransientPipeTimes.ForeColor = System.Drawing.SystemColors.ControlText
		Me.pnl_TransientPipeTimes.Location = New System.Drawing.Point(0, 0)
		Me.pnl_TransientPipeTimes.Name = "pnl_TransientPipeTimes"
		Me.pnl_TransientPipeTimes.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
		Me.pnl_TransientPipeTimes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pnl_TransientPipeTimes.Size = New System.Drawing.Size(230, 21)
		Me.pnl_TransientPipeTimes.TabIndex = 3
		Me.opt_TransientPipeStartStoptimeUserSpecified.Cursor = System.Windows.Forms.Cursors.Default
		Me.opt_TransientPipeStartStoptimeUserSpecified.Dock = System.Windows.Forms.DockStyle.Left
		Me.opt_TransientPipeStartStoptimeUserSpecified.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opt_TransientPipeStartStoptimeUserSpecified.Location = New System.Drawing.Point(71, 0)
		Me.opt_TransientPipeStartStoptimeUserSpecified.Name = "opt_TransientPipeStartStoptimeUserSpecified"
		Me.opt_TransientPipeStartStoptimeUserSpecified.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opt_TransientPipeStartStoptimeUserSpecified.Size = New System.Drawing.Size(100, 21)
		Me.opt_TransientPipeStartStoptimeUserSpecified.TabIndex = 1
		Me.opt_TransientPipeStartStoptimeUserSpecified.TabStop = True
		Me.opt_TransientPipeStartStoptimeUserSpecified.Tag = "1"
		Me.opt_TransientPipeStartStoptimeUserSpecified.Text = "&User Specified"
		Me.opt_TransientPipeStartStoptimeUserSpecified.UseVisualStyleBackColor = False
		Me.opt_TransientPipeStartStoptimeAllTimes.Cursor = System.Windows.Forms.Cursors.Default
		Me.opt_TransientPipeStartStoptimeAllTimes.Dock = System.Windows.Forms.DockStyle.Left
		Me.opt_TransientPipeStartStoptimeAllTimes.ForeColor = System.Drawing.SystemColors.ControlText
		Me.opt_TransientPipeStartStoptimeAllTimes.Location = New System.Drawing.Point(4, 0)
		Me.opt_TransientPipeStartStoptimeAllTimes.Name = "opt_TransientPipeStartStoptimeAllTimes"
		Me.opt_TransientPipeStartStoptimeAllTimes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.opt_TransientPipeStartStoptimeAllTimes.Size = New System.Drawing.Size(67, 21)
		Me.opt_TransientPipeStartStoptimeAllTimes.TabIndex = 0
		Me.opt_TransientPipeStartStoptimeAllTimes.TabStop = True
		Me.opt_TransientPipeStartStoptimeAllTimes.Tag = "0"
		Me.opt_TransientPipeStartStoptimeAllTimes.Text = "All Tim&es"
		Me.opt_TransientPipeStartStoptimeAllTimes.UseVisualStyleBackColor = False
		Me.pnl_TransientPipeScenarios.BackColor = System.Drawing.SystemColors.Control
		Me.pnl_TransientPipeScenarios.Controls.Add(Me.btn_TransientPipeScenarios)
		Me.pnl_TransientPipeScenarios.Dock = System.Windows.Forms.DockStyle.Fill
		Me.pnl_TransientPipeScenarios.Location = New System.Drawing.Point(1, 196)
		Me.pnl_TransientPipeScenarios.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
		Me.pnl_TransientPipeScenarios.MinimumSize = New System.Drawing.Size(0, 21)
		Me.pnl_TransientPipeScenarios.Name = "pnl_TransientPipeScenarios"
		Me.pnl_TransientPipeScenarios.Padding = New System.Windows.Forms.Padding(4)
		Me.pnl_TransientPipeScenarios.Size = New System.Drawing.Size(202, 25)
		Me.pnl_TransientPipeScenarios.TabIndex = 266
		Me.pnl_TransientPipeScenarios.Text = "Label6"
		Me.btn_TransientPipeScenarios.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btn_TransientPipeScenarios.AutoSize = True
		Me.btn_TransientPipeScenarios.ContextMenuStrip = Me.mnuMultiScenario
		Me.btn_TransientPipeScenarios.Location = New System.Drawing.Point(87, 1)
		Me.btn_TransientPipeScenarios.Name = "btn_TransientPipeScenarios"
		Me.btn_TransientPipeScenarios.Size = New System.Drawing.Size(114, 23)
		Me.btn_TransientPipeScenarios.SplitMenu = Nothing
		Me.btn_TransientPipeScenarios.SplitMenuStrip = Me.mnuMultiScenario
		Me.btn_TransientPipeScenarios.TabIndex = 1
		Me.btn_TransientPipeScenarios.Text = "Multi-Scenario..."
		Me.btn_TransientPipeScenarios.UseVisualStyleBackColor = True
		Me.mnuMultiScenario.ImageScalingSize = New System.Drawing.Size(20, 20)
		Me.mnuMultiScenario.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mSelectScenario, Me.mCurrentScenarioOnly})
		Me.mnuMultiScenario.Name = "mnu_Generate"
		Me.mnuMultiScenario.Size = New System.Drawing.Size(191, 48)
		Me.mSelectScenario.Name = "mSelectScenario"
		Me.mSelectScenario.Size = New System.Drawing.Size(190, 22)
		Me.mSelectScenario.Text = "Select Scenarios..."
		Me.mCurrentScenarioOnly.Name = "mCurrentScenarioOnly"
		Me.mCurrentScenarioOnly.Size = New System.Drawing.Size(190, 22)
		Me.mCurrentScenarioOnly.Text = "Current Scenario Only"
		Me.pnl_TransientPipeScenario.AutoSize = True
		Me.pnl_TransientPipeScenario.BackColor = System.Drawing.Color.White
		Me.pnl_TransientPipeScenario.Controls.Add(Me.lbl_TransientPipeScenarios)
		Me.pnl_TransientPipeScenario.Dock = System.Windows.Forms.DockStyle.Fill
		Me.pnl_TransientPipeScenario.Location = New System.Drawing.Point(204, 196)
		Me.pnl_TransientPipeScenario.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
		Me.pnl_TransientPipeScenario.Name = "pnl_TransientPipeScenario"
		Me.pnl_TransientPipeScenario.Padding = New System.Windows.Forms.Padding(4)
		Me.pnl_TransientPipeScenario.Size = New System.Drawing.Size(230, 25)
		Me.pnl_TransientPipeScenario.TabIndex = 267
		Me.pnl_TransientPipeScenario.Text = "Current Only"
		Me.lbl_TransientPipeScenarios.Dock = System.Windows.Forms.DockStyle.Fill
		Me.lbl_TransientPipeScenarios.Location = New System.Drawing.Point(4, 4)
		Me.lbl_TransientPipeScenarios.Name = "lbl_TransientPipeScenarios"
		Me.lbl_TransientPipeScenarios.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
		Me.lbl_TransientPipeScenarios.Size = New System.Drawing.Size(222, 17)
		Me.lbl_TransientPipeScenarios.TabIndex = 0
		Me.lbl_TransientPipeScenarios.Text = "Current only"
		Me.tab_TransientJct.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Window
		Me.tab_TransientJct.Appearance.PageClient.Options.UseBackColor = True
		Me.tab_TransientJct.AutoScroll = True
		Me.tab_TransientJct.Controls.Add(Me.pnl_TransientJunction)
		Me.tab_TransientJct.ImageOptions.Padding = New System.Windows.Forms.Padding(0, 0, 4, 0)
		Me.tab_TransientJct.Name = "tab_TransientJct"
		Me.tab_TransientJct.Padding = New System.Windows.Forms.Padding(5)
		Me.tab_TransientJct.Size = New System.Drawing.Size(451, 584)
		Me.tab_TransientJct.Text = "&Transient Jct"
		Me.pnl_TransientJunction.AutoSize = True
		Me.pnl_TransientJunction.Controls.Add(Me.tl_TransientJunctions)
		Me.pnl_TransientJunction.Controls.Add(Me.tvw_TransientJunctionParameters)
		Me.pnl_TransientJunction.Controls.Add(Me.tl_TransientJctTop)
		Me.pnl_TransientJunction.Dock = System.Windows.Forms.DockStyle.Top
		Me.pnl_TransientJunction.Location = New System.Drawing.Point(5, 5)
		Me.pnl_TransientJunction.Name = "pnl_TransientJunction"
		Me.pnl_TransientJunction.Padding = New System.Windows.Forms.Padding(3)
		Me.pnl_TransientJunction.Size = New System.Drawing.Size(441, 75)
		Me.pnl_TransientJunction.TabIndex = 0
		Me.tl_TransientJunctions.AFTCellHeight = 20
		Me.tl_TransientJunctions.AFTColorLeft = System.Drawing.SystemColors.Control
		Me.tl_TransientJunctions.AFTColorRight = System.Drawing.Color.White
		Me.tl_TransientJunctions.AFTControlborder = 1
		Me.tl_TransientJunctions.AFTControlPadding = 4
		Me.tl_TransientJunctions.AFTHeightAdjust = 1
		Me.tl_TransientJunctions.AFTPerformLayout = True
		Me.tl_TransientJunctions.BackColor = System.Drawing.Color.DarkGray
		Me.tl_TransientJunctions.ColumnCount = 2
		Me.tl_TransientJunctions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 137.0!))
		Me.tl_TransientJunctions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 298.0!))
		Me.tl_TransientJunctions.Controls.Add(Me.pnl_TransientJctY2, 1, 1)
		Me.tl_TransientJunctions.Controls.Add(Me.lbl_TransientJunctionsParameterY1, 0, 0)
		Me.tl_TransientJunctions.Controls.Add(Me.lbl_TransientJunctionsParameterY2, 0, 1)
		Me.tl_TransientJunctions.Controls.Add(Me.pnl_TransientJctY1, 1, 0)
		Me.tl_TransientJunctions.Dock = System.Windows.Forms.DockStyle.Top
		Me.tl_TransientJunctions.Location = New System.Drawing.Point(3, 71)
		Me.tl_TransientJunctions.Name = "tl_TransientJunctions"
		Me.tl_TransientJunctions.RowCount = 2
		Me.tl_TransientJunctions.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.tl_TransientJunctions.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.tl_TransientJunctions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
		Me.tl_TransientJunctions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
		Me.tl_TransientJunctions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
		Me.tl_TransientJunctions.Size = New System.Drawing.Size(435, 1)
		Me.tl_TransientJunctions.TabIndex = 3
		Me.tl_TransientJunctions.Visible = False
		Me.pnl_TransientJctY2.BackColor = System.Drawing.Color.White
		Me.pnl_TransientJctY2.Controls.Add(Me.cmb_TransientJunctionsParameterY2)
		Me.pnl_TransientJctY2.Controls.Add(Me.cmb_TransientJunctionsY2Units)
		Me.pnl_TransientJctY2.Dock = System.Windows.Forms.DockStyle.Fill
		Me.pnl_TransientJctY2.Location = New System.Drawing.Point(138, 23)
		Me.pnl_TransientJctY2.Margin = New System.Windows.Forms.Padding(1)
		Me.pnl_TransientJctY2.MaximumSize = New System.Drawing.Size(0, 21)
		Me.pnl_TransientJctY2.Name = "pnl_TransientJctY2"
		Me.pnl_TransientJctY2.Size = New System.Drawing.Size(296, 21)
		Me.pnl_TransientJctY2.TabIndex = 266
		Me.pnl_TransientJctY2.Visible = False
		Me.cmb_TransientJunctionsParameterY2.BackColor = System.Drawing.Color.White
		Me.cmb_TransientJunctionsParameterY2.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmb_TransientJunctionsParameterY2.Dock = System.Windows.Forms.DockStyle.Fill
		Me.cmb_TransientJunctionsParameterY2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmb_TransientJunctionsParameterY2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmb_TransientJunctionsParameterY2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmb_TransientJunctionsParameterY2.Location = New System.Drawing.Point(0, 0)
		Me.cmb_TransientJunctionsParameterY2.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
		Me.cmb_TransientJunctionsParameterY2.Name = "cmb_TransientJunctionsParameterY2"
		Me.cmb_TransientJunctionsParameterY2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmb_TransientJunctionsParameterY2.Size = New System.Drawing.Size(200, 21)
		Me.cmb_TransientJunctionsParameterY2.Sorted = True
		Me.cmb_TransientJunctionsParameterY2.TabIndex = 0
		Me.cmb_TransientJunctionsY2Units.BackColor = System.Drawing.SystemColors.Window
		Me.cmb_TransientJunctionsY2Units.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmb_TransientJunctionsY2Units.Dock = System.Windows.Forms.DockStyle.Right
		Me.cmb_TransientJunctionsY2Units.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmb_TransientJunctionsY2Units.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmb_TransientJunctionsY2Units.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmb_TransientJunctionsY2Units.Location = New System.Drawing.Point(200, 0)
		Me.cmb_TransientJunctionsY2Units.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
		Me.cmb_TransientJunctionsY2Units.Name = "cmb_TransientJunctionsY2Units"
		Me.cmb_TransientJunctionsY2Units.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmb_TransientJunctionsY2Units.Size = New System.Drawing.Size(96, 21)
		Me.cmb_TransientJunctionsY2Units.Sorted = True
		Me.cmb_TransientJunctionsY2Units.TabIndex = 1
		Me.lbl_TransientJunctionsParameterY1.AFTCollapseControlLeft = Me.lbl_TransientJunctionsParameterY2
		Me.lbl_TransientJunctionsParameterY1.AFTCollapseControlRight = Me.pnl_TransientJctY2
		Me.lbl_TransientJunctionsParameterY1.AFTCollapseText = "Parameter:"
		Me.lbl_TransientJunctionsParameterY1.AFTCollapseTip = "Show Secondary Y-Axis Parameter"
		Me.lbl_TransientJunctionsParameterY1.AFTDisplayAllItems = False
		Me.lbl_TransientJunctionsParameterY1.AFTExpandText = "Primary Parameter:"
		Me.lbl_TransientJunctionsParameterY1.AFTExpandTip = "Hide Secondary Y-Axis Parameter"
		Me.lbl_TransientJunctionsParameterY1.AFTListControl = Nothing
		Me.lbl_TransientJunctionsParameterY1.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_TransientJunctionsParameterY1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lbl_TransientJunctionsParameterY1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.lbl_TransientJunctionsParameterY1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_TransientJunctionsParameterY1.Location = New System.Drawing.Point(1, 1)
		Me.lbl_TransientJunctionsParameterY1.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
		Me.lbl_TransientJunctionsParameterY1.MaximumSize = New System.Drawing.Size(0, 21)
		Me.lbl_TransientJunctionsParameterY1.MinimumSize = New System.Drawing.Size(0, 21)
		Me.lbl_TransientJunctionsParameterY1.Name = "lbl_TransientJunctionsParameterY1"
		Me.lbl_TransientJunctionsParameterY1.Padding = New System.Windows.Forms.Padding(4)
		Me.lbl_TransientJunctionsParameterY1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lbl_TransientJunctionsParameterY1.Size = New System.Drawing.Size(136, 21)
		Me.lbl_TransientJunctionsParameterY1.SuppressButtonClick = False
		Me.lbl_TransientJunctionsParameterY1.TabIndex = 0
		Me.lbl_TransientJunctionsParameterY1.Text = "Parameter:"
		Me.lbl_TransientJunctionsParameterY1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.lbl_TransientJunctionsParameterY1.Visible = False
		Me.lbl_TransientJunctionsParameterY2.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_TransientJunctionsParameterY2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lbl_TransientJunctionsParameterY2.Dock = System.Windows.Forms.DockStyle.Fill
		Me.lbl_TransientJunctionsParameterY2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_TransientJunctionsParameterY2.Location = New System.Drawing.Point(1, 23)
		Me.lbl_TransientJunctionsParameterY2.Margin = New System.Windows.Forms.Padding(1, 1, 0, 1)
		Me.lbl_TransientJunctionsParameterY2.MaximumSize = New System.Drawing.Size(0, 21)
		Me.lbl_TransientJunctionsParameterY2.MinimumSize = New System.Drawing.Size(0, 21)
		Me.lbl_TransientJunctionsParameterY2.Name = "lbl_TransientJunctionsParameterY2"
		Me.lbl_TransientJunctionsParameterY2.Padding = New System.Windows.Forms.Padding(4)
		Me.lbl_TransientJunctionsParameterY2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lbl_TransientJunctionsParameterY2.Size = New System.Drawing.Size(136, 21)
		Me.lbl_TransientJunctionsParameterY2.TabIndex = 1
		Me.lbl_TransientJunctionsParameterY2.Text = "Secondary Parameter:"
		Me.lbl_TransientJunctionsParameterY2.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.lbl_TransientJunctionsParameterY2.Visible = False
		Me.pnl_TransientJctY1.BackColor = System.Drawing.Color.White
		Me.pnl_TransientJctY1.Controls.Add(Me.cmb_TransientJunctionsParameter)
		Me.pnl_TransientJctY1.Controls.Add(Me.cmb_TransientJunctionsYUnits)
		Me.pnl_TransientJctY1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.pnl_TransientJctY1.Location = New System.Drawing.Point(138, 1)
		Me.pnl_TransientJctY1.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
		Me.pnl_TransientJctY1.MaximumSize = New System.Drawing.Size(0, 21)
		Me.pnl_TransientJctY1.Name = "pnl_TransientJctY1"
		Me.pnl_TransientJctY1.Size = New System.Drawing.Size(296, 21)
		Me.pnl_TransientJctY1.TabIndex = 265
		Me.pnl_TransientJctY1.Visible = False
		Me.cmb_TransientJunctionsParameter.BackColor = System.Drawing.Color.White
		Me.cmb_TransientJunctionsParameter.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmb_TransientJunctionsParameter.Dock = System.Windows.Forms.DockStyle.Fill
		Me.cmb_TransientJunctionsParameter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmb_TransientJunctionsParameter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmb_TransientJunctionsParameter.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmb_TransientJunctionsParameter.Location = New System.Drawing.Point(0, 0)
		Me.cmb_TransientJunctionsParameter.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
		Me.cmb_TransientJunctionsParameter.Name = "cmb_TransientJunctionsParameter"
		Me.cmb_TransientJunctionsParameter.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmb_TransientJunctionsParameter.Size = New System.Drawing.Size(200, 21)
		Me.cmb_TransientJunctionsParameter.Sorted = True
		Me.cmb_TransientJunctionsParameter.TabIndex = 0
		Me.cmb_TransientJunctionsYUnits.BackColor = System.Drawing.SystemColors.Window
		Me.cmb_TransientJunctionsYUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmb_TransientJunctionsYUnits.Dock = System.Windows.Forms.DockStyle.Right
		Me.cmb_TransientJunctionsYUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cmb_TransientJunctionsYUnits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.cmb_TransientJunctionsYUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmb_TransientJunctionsYUnits.Location = New System.Drawing.Point(200, 0)
		Me.cmb_TransientJunctionsYUnits.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
		Me.cmb_TransientJunctionsYUnits.Name = "cmb_TransientJunctionsYUnits"
		Me.cmb_TransientJunctionsYUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmb_TransientJunctionsYUnits.Size = New System.Drawing.Size(96, 21)
		Me.cmb_TransientJunctionsYUnits.Sorted = True
		Me.cmb_TransientJunctionsYUnits.TabIndex = 1
		Me.tvw_TransientJunctionParameters.AFTDefaultParameter = 0
		Me.tvw_TransientJunctionParameters.AFTNeedsChecks = False
		Me.tvw_TransientJunctionParameters.AFTShowDesignAlerts = True
		Me.tvw_TransientJunctionParameters.AFTShowMaximum = False
		Me.tvw_TransientJunctionParameters.AFTShowMinimum = False
		Me.tvw_TransientJunctionParameters.AFTShowSteadyState = False
		Me.tvw_TransientJunctionParameters.BackColor = System.Drawing.Color.DarkGray
		Me.tvw_TransientJunctionParameters.Dock = System.Windows.Forms.DockStyle.Top
		Me.tvw_TransientJunctionParameters.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.tvw_TransientJunctionParameters.Location = New System.Drawing.Point(3, 4)
		Me.tvw_TransientJunctionParameters.MinimumSize = New System.Drawing.Size(295, 0)
		Me.tvw_TransientJunctionParameters.Name = "tvw_TransientJunctionParameters"
		Me.tvw_TransientJunctionParameters.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
		Me.tvw_TransientJunctionParameters.Size = New System.Drawing.Size(435, 67)
		Me.tvw_TransientJunctionParameters.TabIndex = 0
		Me.tl_TransientJctTop.AFTCellHeight = 20
		Me.tl_TransientJctTop.AFTColorLeft = System.Drawing.SystemColors.Control
		Me.tl_TransientJctTop.AFTColorRight = System.Drawing.Color.White
		Me.tl_TransientJctTop.AFTControlborder = 1
		Me.tl_TransientJctTop.AFTControlPadding = 4
		Me.tl_TransientJctTop.AFTHeightAdjust = 1
		Me.tl_TransientJctTop.AFTPerformLayout = True
		Me.tl_TransientJctTop.BackColor = System.Drawing.Color.DarkGray
		Me.tl_TransientJctTop.ColumnCount = 2
		Me.tl_TransientJctTop.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 203.0!))
		Me.tl_TransientJctTop.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 232.0!))
		Me.tl_TransientJctTop.Controls.Add(Me.chk_TransientJunctionsDesignAlerts, 1, 6)
		Me.tl_TransientJctTop.Controls.Add(Me.tl_TransientJunctionTimes, 1, 5)
		Me.tl_TransientJctTop.Controls.Add(Me.lbl_TransientJunctionTimes, 0, 5)
		Me.tl_TransientJctTop.Controls.Add(Me.pnl_TransientJunctionsTimeFrame, 1, 4)
		Me.tl_TransientJctTop.Controls.Add(Me.cmb_TransientJunctionsXUnits, 1, 3)
		Me.tl_TransientJctTop.Controls.Add(Me.lbl_TransientJunctionsDesignAlerts, 0, 6)
		Me.tl_TransientJctTop.Controls.Add(Me.Panel11, 1, 0)
		Me.tl_TransientJctTop.Controls.Add(Me.lbl_TransientJunctionsSelect, 0, 0)
		Me.tl_TransientJctTop.Controls.Add(Me.pnl_TransientJunctionsSelected, 1, 1)
		Me.tl_TransientJctTop.Controls.Add(Me.pnl_TransientJunctionsSelect, 0, 1)
		Me.tl_TransientJctTop.Controls.Add(Me.lbl_TransientJunctionsXUnits, 0, 3)
		Me.tl_TransientJctTop.Controls.Add(Me.lbl_TransientJunctionsTimeFrame, 0, 4)
		Me.tl_TransientJctTop.Controls.Add(Me.pnl_TransientJunctionsScenarios, 0, 2)
		Me.tl_TransientJctTop.Controls.Add(Me.pnl_TransientJctScenario, 1, 2)
		Me.tl_TransientJctTop.Dock = System.Windows.Forms.DockStyle.Top
		Me.tl_TransientJctTop.Location = New System.Drawing.Point(3, 3)
		Me.tl_TransientJctTop.Name = "tl_TransientJctTop"
		Me.tl_TransientJctTop.RowCount = 7
		Me.tl_TransientJctTop.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.tl_TransientJctTop.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.tl_TransientJctTop.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.tl_TransientJctTop.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.tl_TransientJctTop.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.tl_TransientJctTop.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.tl_TransientJctTop.RowStyles.Add(New System.Windows.Forms.RowStyle())
		Me.tl_TransientJctTop.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
		Me.tl_TransientJctTop.Size = New System.Drawing.Size(435, 1)
		Me.tl_TransientJctTop.TabIndex = 4
		Me.chk_TransientJunctionsDesignAlerts.BackColor = System.Drawing.Color.White
		Me.chk_TransientJunctionsDesignAlerts.Cursor = System.Windows.Forms.Cursors.Default
		Me.chk_TransientJunctionsDesignAlerts.Dock = System.Windows.Forms.DockStyle.Fill
		Me.chk_TransientJunctionsDesignAlerts.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chk_TransientJunctionsDesignAlerts.Location = New System.Drawing.Point(204, 266)
		Me.chk_TransientJunctionsDesignAlerts.Margin = New System.Windows.Forms.Padding(1)
		Me.chk_TransientJunctionsDesignAlerts.MaximumSize = New System.Drawing.Size(0, 21)
		Me.chk_TransientJunctionsDesignAlerts.Name = "chk_TransientJunctionsDesignAlerts"
		Me.chk_TransientJunctionsDesignAlerts.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
		Me.chk_TransientJunctionsDesignAlerts.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chk_TransientJunctionsDesignAlerts.Size = New System.Drawing.Size(230, 21)
		Me.chk_TransientJunctionsDesignAlerts.TabIndex = 10
		Me.chk_TransientJunctionsDesignAlerts.Text = "Show"
		Me.chk_TransientJunctionsDesignAlerts.UseVisualStyleBackColor = False
		Me.chk_TransientJunctionsDesignAlerts.Visible = False
		Me.tl_TransientJunctionTimes.BackColor = System.Drawing.Color.White
		Me.tl_TransientJunctionTimes.ColumnCount = 2
		Me.tl_TransientJunctionTimes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 53.08642!))
		Me.tl_TransientJunctionTimes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 46.91358!))
		Me.tl_TransientJunctionTimes.Controls.Add(Me.txt_TransientJunctionsStoptime, 1, 0)
		Me.tl_TransientJunctionTimes.Controls.Add(Me.txt_TransientJunctionsStartTime, 0, 0)
		Me.tl_TransientJunctionTimes.Dock = System.Windows.Forms.DockStyle.Fill
		Me.tl_TransientJunctionTimes.Location = New System.Drawing.Point(204, 244)
		Me.tl_TransientJunctionTimes.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
		Me.tl_TransientJunctionTimes.Name = "tl_TransientJunctionTimes"
		Me.tl_TransientJunctionTimes.RowCount = 1
		Me.tl_TransientJunctionTimes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.tl_TransientJunctionTimes.Size = New System.Drawing.Size(230, 21)
		Me.tl_TransientJunctionTimes.TabIndex = 8
		Me.txt_TransientJunctionsStoptime.AcceptsReturn = True
		Me.txt_TransientJunctionsStoptime.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txt_TransientJunctionsStoptime.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txt_TransientJunctionsStoptime.Dock = System.Windows.Forms.DockStyle.Fill
		Me.txt_TransientJunctionsStoptime.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txt_TransientJunctionsStoptime.Location = New System.Drawing.Point(125, 3)
		Me.txt_TransientJunctionsStoptime.MaxLength = 0
		Me.txt_TransientJunctionsStoptime.Name = "txt_TransientJunctionsStoptime"
		Me.txt_TransientJunctionsStoptime.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txt_TransientJunctionsStoptime.Size = New System.Drawing.Size(102, 13)
		Me.txt_TransientJunctionsStoptime.TabIndex = 0
		Me.txt_TransientJunctionsStartTime.AcceptsReturn = True
		Me.txt_TransientJunctionsStartTime.BorderStyle = System.Windows.Forms.BorderStyle.None
		Me.txt_TransientJunctionsStartTime.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txt_TransientJunctionsStartTime.Dock = System.Windows.Forms.DockStyle.Fill
		Me.txt_TransientJunctionsStartTime.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txt_TransientJunctionsStartTime.Location = New System.Drawing.Point(3, 3)
		Me.txt_TransientJunctionsStartTime.MaxLength = 0
		Me.txt_TransientJunctionsStartTime.Name = "txt_TransientJunctionsStartTime"
		Me.txt_TransientJunctionsStartTime.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txt_TransientJunctionsStartTime.Size = New System.Drawing.Size(116, 13)
		Me.txt_TransientJunctionsStartTime.TabIndex = 1
		Me.lbl_TransientJunctionTimes.BackColor = System.Drawing.SystemColors.Control
		Me.lbl_TransientJunctionTimes.Cursor = System.Windows.Forms.Cursors.Default
		Me.lbl_TransientJunctionTimes.Dock = System.Windows.Forms.DockStyle.Fill
		Me.lbl_TransientJunctionTimes.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lbl_TransientJunctionTimes.Location = New System.Drawing.Point(1, 244)
		Me.lbl_TransientJunctionTimes.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
		Me.lbl_TransientJunctionTimes.MaximumSize = New System.Drawing.Size(0, 21)
		Me.lbl_TransientJunctionTimes.MinimumSize = New System.Drawing.Size(0, 21)
		Me.lbl_TransientJunctionTimes.Name = "lbl_TransientJunctionTimes"
		Me.lbl_TransientJunctionTimes.Padding = New System.Windows.Forms.Padding(4)
		Me.lbl_TransientJunctionTimes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lbl_TransientJunctionTimes.Size = New System.Drawing.Size(202, 21)
		Me.lbl_TransientJunctionTimes.TabIndex = 7
		Me.lbl_TransientJunctionTimes.Text = "Start/Stop Times:"
		Me.lbl_TransientJunctionTimes.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.pnl_TransientJunctionsTimeFrame.BackColor = System.Drawing.Color.White
		Me.pnl_TransientJunctionsTimeFrame.Controls.Add(Me.pnl_TransientJunctionsTimeAuto)
		Me.pnl_TransientJunctionsTimeFrame.Dock = System.Windows.Forms.DockStyle.Fill
		Me.pnl_TransientJunctionsTimeFrame.ForeColor = System.Drawing.SystemColors.ControlText
		Me.pnl_TransientJunctionsTimeFrame.Location = New System.Drawing.Point(204, 222)
		Me.pnl_TransientJunctionsTimeFrame.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
		Me.pnl_TransientJunctionsTimeFrame.Name = "pnl_TransientJunctionsTimeFrame"
		Me.pnl_TransientJunctionsTimeFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pnl_TransientJunctionsTimeFrame.Size = New System.Drawing.Size(230, 21)
		Me.pnl_TransientJunctionsTimeFrame.TabIndex = 2
		Me.pnl_TransientJunctionsTimeFrame.Text = "Graph Time Frame"
		Me.pnl_TransientJunctionsTimeAuto.Controls.Add(Me.opt_TransientJunctionsTimeUserSpecified)
		Me.pnl_TransientJunctionsTimeAuto.Controls.Add(Me.opt_TransientJunctionsTimeAllTimes)
		Me.pnl_TransientJunctionsTimeAuto.Dock = System.Windows.Forms.DockStyle.Fill
		Me.pnl_TransientJunctionsTimeAuto.ForeColor = System.Drawing.SystemColors.ControlText
		Me.pnl_TransientJunctionsTimeAuto.Location = New System.Drawing.Point(0, 0)
		Me.pnl_TransientJunctionsTimeAuto.Name = "pnl_TransientJunctionsTimeAuto"
		Me.pnl_TransientJunctionsTimeAuto.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
		Me.pnl_TransientJunctionsTimeAuto.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.pnl_TransientJunctionsTimeAuto.Size = New System.Drawing.Size(230, 21)
		Me.pnl_TransientJunctionsTimeAuto.TabIndex = 0
		Me.opt_TransientJunctionsTimeUserSpecified.Cursor = System.Windows.Forms.Cursors.Default
		Me.opt_TransientJunctionsTimeUserSpecified.Dock = System.Windows.Forms.DockStyle.Left

	End Sub

End Class
