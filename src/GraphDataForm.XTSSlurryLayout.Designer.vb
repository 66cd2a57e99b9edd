Partial Class GraphDataForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart8()
        '
        'txt_XTSTimeRangeStop
        '
        Me.txt_XTSTimeRangeStop.Size = New System.Drawing.Size(128, 13)
        Me.txt_XTSTimeRangeStop.TabIndex = 1
        '
        'txt_XTSTimeRangeStart
        '
        Me.txt_XTSTimeRangeStart.BackColor = System.Drawing.SystemColors.Window
        Me.txt_XTSTimeRangeStart.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_XTSTimeRangeStart.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_XTSTimeRangeStart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txt_XTSTimeRangeStart.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_XTSTimeRangeStart.Location = New System.Drawing.Point(3, 3)
        Me.txt_XTSTimeRangeStart.MaxLength = 0
        Me.txt_XTSTimeRangeStart.Name = "txt_XTSTimeRangeStart"
        Me.txt_XTSTimeRangeStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_XTSTimeRangeStart.Size = New System.Drawing.Size(145, 13)
        Me.txt_XTSTimeRangeStart.TabIndex = 0
        '
        'pnl_XTSParameterY2
        '
        Me.pnl_XTSParameterY2.Controls.Add(Me.cmb_XTSParameterY2)
        Me.pnl_XTSParameterY2.Controls.Add(Me.cmb_XTSY2Units)
        Me.pnl_XTSParameterY2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_XTSParameterY2.Location = New System.Drawing.Point(149, 196)
        Me.pnl_XTSParameterY2.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnl_XTSParameterY2.MaximumSize = New System.Drawing.Size(0, 21)
        Me.pnl_XTSParameterY2.MinimumSize = New System.Drawing.Size(0, 21)
        Me.pnl_XTSParameterY2.Name = "pnl_XTSParameterY2"
        Me.pnl_XTSParameterY2.Size = New System.Drawing.Size(285, 21)
        Me.pnl_XTSParameterY2.TabIndex = 301
        Me.pnl_XTSParameterY2.Visible = False
        '
        'cmb_XTSParameterY2
        '
        Me.cmb_XTSParameterY2.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_XTSParameterY2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_XTSParameterY2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_XTSParameterY2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_XTSParameterY2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_XTSParameterY2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_XTSParameterY2.Location = New System.Drawing.Point(0, 0)
        Me.cmb_XTSParameterY2.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_XTSParameterY2.Name = "cmb_XTSParameterY2"
        Me.cmb_XTSParameterY2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_XTSParameterY2.Size = New System.Drawing.Size(214, 21)
        Me.cmb_XTSParameterY2.Sorted = True
        Me.cmb_XTSParameterY2.TabIndex = 0
        '
        'cmb_XTSY2Units
        '
        Me.cmb_XTSY2Units.BackColor = System.Drawing.Color.White
        Me.cmb_XTSY2Units.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_XTSY2Units.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmb_XTSY2Units.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_XTSY2Units.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_XTSY2Units.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_XTSY2Units.Location = New System.Drawing.Point(214, 0)
        Me.cmb_XTSY2Units.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_XTSY2Units.Name = "cmb_XTSY2Units"
        Me.cmb_XTSY2Units.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_XTSY2Units.Size = New System.Drawing.Size(71, 21)
        Me.cmb_XTSY2Units.Sorted = True
        Me.cmb_XTSY2Units.TabIndex = 1
        '
        'pnl_XTSParameterY
        '
        Me.pnl_XTSParameterY.Controls.Add(Me.cmb_XTSParameterY)
        Me.pnl_XTSParameterY.Controls.Add(Me.cmb_XTSYUnits)
        Me.pnl_XTSParameterY.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_XTSParameterY.Location = New System.Drawing.Point(149, 174)
        Me.pnl_XTSParameterY.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnl_XTSParameterY.MaximumSize = New System.Drawing.Size(0, 21)
        Me.pnl_XTSParameterY.MinimumSize = New System.Drawing.Size(0, 21)
        Me.pnl_XTSParameterY.Name = "pnl_XTSParameterY"
        Me.pnl_XTSParameterY.Size = New System.Drawing.Size(285, 21)
        Me.pnl_XTSParameterY.TabIndex = 300
        Me.pnl_XTSParameterY.Visible = False
        '
        'cmb_XTSParameterY
        '
        Me.cmb_XTSParameterY.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_XTSParameterY.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_XTSParameterY.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_XTSParameterY.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_XTSParameterY.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_XTSParameterY.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_XTSParameterY.Location = New System.Drawing.Point(0, 0)
        Me.cmb_XTSParameterY.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_XTSParameterY.Name = "cmb_XTSParameterY"
        Me.cmb_XTSParameterY.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_XTSParameterY.Size = New System.Drawing.Size(214, 21)
        Me.cmb_XTSParameterY.Sorted = True
        Me.cmb_XTSParameterY.TabIndex = 0
        '
        'cmb_XTSYUnits
        '
        Me.cmb_XTSYUnits.BackColor = System.Drawing.Color.White
        Me.cmb_XTSYUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_XTSYUnits.Dock = System.Windows.Forms.DockStyle.Right
        Me.cmb_XTSYUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_XTSYUnits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_XTSYUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_XTSYUnits.Location = New System.Drawing.Point(214, 0)
        Me.cmb_XTSYUnits.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_XTSYUnits.Name = "cmb_XTSYUnits"
        Me.cmb_XTSYUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_XTSYUnits.Size = New System.Drawing.Size(71, 21)
        Me.cmb_XTSYUnits.Sorted = True
        Me.cmb_XTSYUnits.TabIndex = 1
        '
        'lbl_XTSTimeRange
        '
        Me.lbl_XTSTimeRange.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_XTSTimeRange.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_XTSTimeRange.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_XTSTimeRange.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_XTSTimeRange.Location = New System.Drawing.Point(1, 240)
        Me.lbl_XTSTimeRange.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_XTSTimeRange.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_XTSTimeRange.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_XTSTimeRange.Name = "lbl_XTSTimeRange"
        Me.lbl_XTSTimeRange.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_XTSTimeRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_XTSTimeRange.Size = New System.Drawing.Size(147, 21)
        Me.lbl_XTSTimeRange.TabIndex = 8
        Me.lbl_XTSTimeRange.Text = "Time Frame:"
        Me.lbl_XTSTimeRange.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pnl_XTSTimeRange
        '
        Me.pnl_XTSTimeRange.BackColor = System.Drawing.Color.White
        Me.pnl_XTSTimeRange.Controls.Add(Me.pnl_XTSTimeRangeOption)
        Me.pnl_XTSTimeRange.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_XTSTimeRange.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnl_XTSTimeRange.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnl_XTSTimeRange.Location = New System.Drawing.Point(149, 240)
        Me.pnl_XTSTimeRange.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnl_XTSTimeRange.MaximumSize = New System.Drawing.Size(0, 21)
        Me.pnl_XTSTimeRange.MinimumSize = New System.Drawing.Size(0, 21)
        Me.pnl_XTSTimeRange.Name = "pnl_XTSTimeRange"
        Me.pnl_XTSTimeRange.Padding = New System.Windows.Forms.Padding(4, 2, 2, 2)
        Me.pnl_XTSTimeRange.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnl_XTSTimeRange.Size = New System.Drawing.Size(285, 21)
        Me.pnl_XTSTimeRange.TabIndex = 9
        '
        'pnl_XTSTimeRangeOption
        '
        Me.pnl_XTSTimeRangeOption.BackColor = System.Drawing.Color.White
        Me.pnl_XTSTimeRangeOption.Controls.Add(Me.opt_XTSTimeRange_UserSpecified)
        Me.pnl_XTSTimeRangeOption.Controls.Add(Me.opt_XTSTimeRange_AllTimes)
        Me.pnl_XTSTimeRangeOption.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl_XTSTimeRangeOption.Location = New System.Drawing.Point(4, 2)
        Me.pnl_XTSTimeRangeOption.Name = "pnl_XTSTimeRangeOption"
        Me.pnl_XTSTimeRangeOption.Size = New System.Drawing.Size(279, 20)
        Me.pnl_XTSTimeRangeOption.TabIndex = 8
        '
        'opt_XTSTimeRange_UserSpecified
        '
        Me.opt_XTSTimeRange_UserSpecified.Cursor = System.Windows.Forms.Cursors.Default
        Me.opt_XTSTimeRange_UserSpecified.Dock = System.Windows.Forms.DockStyle.Left
        Me.opt_XTSTimeRange_UserSpecified.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opt_XTSTimeRange_UserSpecified.Location = New System.Drawing.Point(68, 0)
        Me.opt_XTSTimeRange_UserSpecified.Name = "opt_XTSTimeRange_UserSpecified"
        Me.opt_XTSTimeRange_UserSpecified.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opt_XTSTimeRange_UserSpecified.Size = New System.Drawing.Size(100, 20)
        Me.opt_XTSTimeRange_UserSpecified.TabIndex = 1
        Me.opt_XTSTimeRange_UserSpecified.TabStop = True
        Me.opt_XTSTimeRange_UserSpecified.Tag = "1"
        Me.opt_XTSTimeRange_UserSpecified.Text = "User Specified"
        Me.opt_XTSTimeRange_UserSpecified.UseVisualStyleBackColor = False
        '
        'opt_XTSTimeRange_AllTimes
        '
        Me.opt_XTSTimeRange_AllTimes.Cursor = System.Windows.Forms.Cursors.Default
        Me.opt_XTSTimeRange_AllTimes.Dock = System.Windows.Forms.DockStyle.Left
        Me.opt_XTSTimeRange_AllTimes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opt_XTSTimeRange_AllTimes.Location = New System.Drawing.Point(0, 0)
        Me.opt_XTSTimeRange_AllTimes.Name = "opt_XTSTimeRange_AllTimes"
        Me.opt_XTSTimeRange_AllTimes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opt_XTSTimeRange_AllTimes.Size = New System.Drawing.Size(68, 20)
        Me.opt_XTSTimeRange_AllTimes.TabIndex = 0
        Me.opt_XTSTimeRange_AllTimes.TabStop = True
        Me.opt_XTSTimeRange_AllTimes.Tag = "0"
        Me.opt_XTSTimeRange_AllTimes.Text = "All Tim&es"
        Me.opt_XTSTimeRange_AllTimes.UseVisualStyleBackColor = False
        '
        'lbl_XTSTypes
        '
        Me.lbl_XTSTypes.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.lbl_XTSTypes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_XTSTypes.Location = New System.Drawing.Point(1, 1)
        Me.lbl_XTSTypes.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_XTSTypes.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_XTSTypes.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_XTSTypes.Name = "lbl_XTSTypes"
        Me.lbl_XTSTypes.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_XTSTypes.Size = New System.Drawing.Size(147, 21)
        Me.lbl_XTSTypes.TabIndex = 0
        Me.lbl_XTSTypes.Text = "Pipes or Junctions:"
        Me.lbl_XTSTypes.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnl_XTSObjectsRight
        '
        Me.pnl_XTSObjectsRight.BackColor = System.Drawing.Color.White
        Me.pnl_XTSObjectsRight.Controls.Add(Me.chklst_XTSObjects)
        Me.pnl_XTSObjectsRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_XTSObjectsRight.Location = New System.Drawing.Point(149, 23)
        Me.pnl_XTSObjectsRight.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnl_XTSObjectsRight.MaximumSize = New System.Drawing.Size(0, 150)
        Me.pnl_XTSObjectsRight.Name = "pnl_XTSObjectsRight"
        Me.pnl_XTSObjectsRight.Padding = New System.Windows.Forms.Padding(4)
        Me.pnl_XTSObjectsRight.Size = New System.Drawing.Size(285, 150)
        Me.pnl_XTSObjectsRight.TabIndex = 3
        '
        'chklst_XTSObjects
        '
        Me.chklst_XTSObjects.BackColor = System.Drawing.SystemColors.Window
        Me.chklst_XTSObjects.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chklst_XTSObjects.CheckOnClick = True
        Me.chklst_XTSObjects.Cursor = System.Windows.Forms.Cursors.Default
        Me.chklst_XTSObjects.ForeColor = System.Drawing.SystemColors.WindowText
        Me.chklst_XTSObjects.Location = New System.Drawing.Point(4, 4)
        Me.chklst_XTSObjects.Name = "chklst_XTSObjects"
        Me.chklst_XTSObjects.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chklst_XTSObjects.SelectedIndexLast = 0
        Me.chklst_XTSObjects.Size = New System.Drawing.Size(385, 75)
        Me.chklst_XTSObjects.TabIndex = 0
        '
        'cmb_XTSTypes
        '
        Me.cmb_XTSTypes.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.cmb_XTSTypes.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_XTSTypes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_XTSTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_XTSTypes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_XTSTypes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_XTSTypes.Items.AddRange(New Object() {"Multiple Paths (Groups)", "Single Path"})
        Me.cmb_XTSTypes.Location = New System.Drawing.Point(149, 1)
        Me.cmb_XTSTypes.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_XTSTypes.Name = "cmb_XTSTypes"
        Me.cmb_XTSTypes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_XTSTypes.Size = New System.Drawing.Size(285, 21)
        Me.cmb_XTSTypes.Sorted = True
        Me.cmb_XTSTypes.TabIndex = 1
        '
        'pnl_XTSObjectsLeft
        '
        Me.pnl_XTSObjectsLeft.BackColor = System.Drawing.SystemColors.Control
        Me.pnl_XTSObjectsLeft.Controls.Add(Me.pnl_XTSObjectsCommands)
        Me.pnl_XTSObjectsLeft.Controls.Add(Me.lbl_XTSObjects)
        Me.pnl_XTSObjectsLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_XTSObjectsLeft.Location = New System.Drawing.Point(1, 23)
        Me.pnl_XTSObjectsLeft.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.pnl_XTSObjectsLeft.MaximumSize = New System.Drawing.Size(0, 150)
        Me.pnl_XTSObjectsLeft.Name = "pnl_XTSObjectsLeft"
        Me.pnl_XTSObjectsLeft.Padding = New System.Windows.Forms.Padding(4)
        Me.pnl_XTSObjectsLeft.Size = New System.Drawing.Size(147, 150)
        Me.pnl_XTSObjectsLeft.TabIndex = 2
        '
        'pnl_XTSObjectsCommands
        '
        Me.pnl_XTSObjectsCommands.BackColor = System.Drawing.SystemColors.Control
        Me.pnl_XTSObjectsCommands.Controls.Add(Me.btn_XTSObjects_All)
        Me.pnl_XTSObjectsCommands.Controls.Add(Me.btn_XTSObjects_None)
        Me.pnl_XTSObjectsCommands.Controls.Add(Me.btn_XTSObjects_Invert)
        Me.pnl_XTSObjectsCommands.Controls.Add(Me.btn_XTSObjects_Workspace)
        Me.pnl_XTSObjectsCommands.Controls.Add(Me.btn_XTSObjects_Special)
        Me.pnl_XTSObjectsCommands.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnl_XTSObjectsCommands.Location = New System.Drawing.Point(75, 25)
        Me.pnl_XTSObjectsCommands.Margin = New System.Windows.Forms.Padding(1)
        Me.pnl_XTSObjectsCommands.Name = "pnl_XTSObjectsCommands"
        Me.pnl_XTSObjectsCommands.Size = New System.Drawing.Size(68, 121)
        Me.pnl_XTSObjectsCommands.TabIndex = 1
        '
        'btn_XTSObjects_All
        '
        Me.btn_XTSObjects_All.BackColor = System.Drawing.SystemColors.Control
        Me.btn_XTSObjects_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_XTSObjects_All.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btn_XTSObjects_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_XTSObjects_All.Location = New System.Drawing.Point(0, 11)
        Me.btn_XTSObjects_All.Name = "btn_XTSObjects_All"
        Me.btn_XTSObjects_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_XTSObjects_All.Size = New System.Drawing.Size(68, 22)
        Me.btn_XTSObjects_All.TabIndex = 0
        Me.btn_XTSObjects_All.Text = "&All"
        Me.btn_XTSObjects_All.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btn_XTSObjects_All, "Select All")
        Me.btn_XTSObjects_All.UseVisualStyleBackColor = False
        '
        'btn_XTSObjects_None
        '
        Me.btn_XTSObjects_None.BackColor = System.Drawing.SystemColors.Control
        Me.btn_XTSObjects_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_XTSObjects_None.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btn_XTSObjects_None.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_XTSObjects_None.Location = New System.Drawing.Point(0, 33)
        Me.btn_XTSObjects_None.Name = "btn_XTSObjects_None"
        Me.btn_XTSObjects_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_XTSObjects_None.Size = New System.Drawing.Size(68, 22)
        Me.btn_XTSObjects_None.TabIndex = 1
        Me.btn_XTSObjects_None.Text = "&None"
        Me.btn_XTSObjects_None.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btn_XTSObjects_None, "Select None")
        Me.btn_XTSObjects_None.UseVisualStyleBackColor = False
        '
        'btn_XTSObjects_Invert
        '
        Me.btn_XTSObjects_Invert.BackColor = System.Drawing.SystemColors.Control
        Me.btn_XTSObjects_Invert.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_XTSObjects_Invert.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btn_XTSObjects_Invert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_XTSObjects_Invert.Location = New System.Drawing.Point(0, 55)
        Me.btn_XTSObjects_Invert.Name = "btn_XTSObjects_Invert"
        Me.btn_XTSObjects_Invert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_XTSObjects_Invert.Size = New System.Drawing.Size(68, 22)
        Me.btn_XTSObjects_Invert.TabIndex = 2
        Me.btn_XTSObjects_Invert.Text = "Invert"
        Me.btn_XTSObjects_Invert.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btn_XTSObjects_Invert, "Invert Selection")
        Me.btn_XTSObjects_Invert.UseVisualStyleBackColor = False
        '
        'btn_XTSObjects_Workspace
        '
        Me.btn_XTSObjects_Workspace.BackColor = System.Drawing.SystemColors.Control
        Me.btn_XTSObjects_Workspace.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_XTSObjects_Workspace.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btn_XTSObjects_Workspace.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_XTSObjects_Workspace.Location = New System.Drawing.Point(0, 77)
        Me.btn_XTSObjects_Workspace.Name = "btn_XTSObjects_Workspace"
        Me.btn_XTSObjects_Workspace.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_XTSObjects_Workspace.Size = New System.Drawing.Size(68, 22)
        Me.btn_XTSObjects_Workspace.TabIndex = 3
        Me.btn_XTSObjects_Workspace.Text = "Workspace"
        Me.btn_XTSObjects_Workspace.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btn_XTSObjects_Workspace, "Select Items selected on Workspace")
        Me.btn_XTSObjects_Workspace.UseVisualStyleBackColor = False
        '
        'btn_XTSObjects_Special
        '
        Me.btn_XTSObjects_Special.BackColor = System.Drawing.SystemColors.Control
        Me.btn_XTSObjects_Special.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_XTSObjects_Special.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btn_XTSObjects_Special.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_XTSObjects_Special.Location = New System.Drawing.Point(0, 99)
        Me.btn_XTSObjects_Special.Name = "btn_XTSObjects_Special"
        Me.btn_XTSObjects_Special.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_XTSObjects_Special.Size = New System.Drawing.Size(68, 22)
        Me.btn_XTSObjects_Special.TabIndex = 4
        Me.btn_XTSObjects_Special.Text = "Special..."
        Me.btn_XTSObjects_Special.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btn_XTSObjects_Special, "Select Special")
        Me.btn_XTSObjects_Special.UseVisualStyleBackColor = False
        '
        'lbl_XTSObjects
        '
        Me.lbl_XTSObjects.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_XTSObjects.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_XTSObjects.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbl_XTSObjects.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lbl_XTSObjects.Location = New System.Drawing.Point(4, 4)
        Me.lbl_XTSObjects.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_XTSObjects.Name = "lbl_XTSObjects"
        Me.lbl_XTSObjects.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_XTSObjects.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_XTSObjects.Size = New System.Drawing.Size(139, 21)
        Me.lbl_XTSObjects.TabIndex = 0
        Me.lbl_XTSObjects.Text = "Pipes:"
        Me.lbl_XTSObjects.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_XTSParameters
        '
        Me.lbl_XTSParameters.AFTCollapseControlLeft = Me.lbl_XTSParameterY2
        Me.lbl_XTSParameters.AFTCollapseControlRight = Me.pnl_XTSParameterY2
        Me.lbl_XTSParameters.AFTCollapseText = "Parameter:"
        Me.lbl_XTSParameters.AFTCollapseTip = "Show Secondary Y-Axis Parameter"
        Me.lbl_XTSParameters.AFTDisplayAllItems = False
        Me.lbl_XTSParameters.AFTExpandText = "Primary Parameter:"
        Me.lbl_XTSParameters.AFTExpandTip = "Hide Secondary Y-Axis Parameter"
        Me.lbl_XTSParameters.AFTListControl = Nothing
        Me.lbl_XTSParameters.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_XTSParameters.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_XTSParameters.Location = New System.Drawing.Point(1, 174)
        Me.lbl_XTSParameters.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_XTSParameters.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_XTSParameters.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_XTSParameters.Name = "lbl_XTSParameters"
        Me.lbl_XTSParameters.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_XTSParameters.Size = New System.Drawing.Size(147, 21)
        Me.lbl_XTSParameters.SuppressButtonClick = False
        Me.lbl_XTSParameters.TabIndex = 4
        Me.lbl_XTSParameters.Text = "Parameter:"
        Me.lbl_XTSParameters.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_XTSParameters.Visible = False
        '
        'lbl_XTSParameterY2
        '
        Me.lbl_XTSParameterY2.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_XTSParameterY2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_XTSParameterY2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_XTSParameterY2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_XTSParameterY2.Location = New System.Drawing.Point(1, 196)
        Me.lbl_XTSParameterY2.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_XTSParameterY2.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_XTSParameterY2.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_XTSParameterY2.Name = "lbl_XTSParameterY2"
        Me.lbl_XTSParameterY2.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_XTSParameterY2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_XTSParameterY2.Size = New System.Drawing.Size(147, 21)
        Me.lbl_XTSParameterY2.TabIndex = 5
        Me.lbl_XTSParameterY2.Text = "Secondary Parameter:"
        Me.lbl_XTSParameterY2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_XTSParameterY2.Visible = False
        '
        'lbl_XTSXUnits
        '
        Me.lbl_XTSXUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_XTSXUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_XTSXUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_XTSXUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_XTSXUnits.Location = New System.Drawing.Point(1, 218)
        Me.lbl_XTSXUnits.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_XTSXUnits.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_XTSXUnits.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_XTSXUnits.Name = "lbl_XTSXUnits"
        Me.lbl_XTSXUnits.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_XTSXUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_XTSXUnits.Size = New System.Drawing.Size(147, 21)
        Me.lbl_XTSXUnits.TabIndex = 6
        Me.lbl_XTSXUnits.Text = "&X Axis Units:"
        Me.lbl_XTSXUnits.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmb_XTSXUnits
        '
        Me.cmb_XTSXUnits.BackColor = System.Drawing.Color.White
        Me.cmb_XTSXUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_XTSXUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_XTSXUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_XTSXUnits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_XTSXUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_XTSXUnits.Location = New System.Drawing.Point(149, 218)
        Me.cmb_XTSXUnits.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_XTSXUnits.Name = "cmb_XTSXUnits"
        Me.cmb_XTSXUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_XTSXUnits.Size = New System.Drawing.Size(285, 21)
        Me.cmb_XTSXUnits.Sorted = True
        Me.cmb_XTSXUnits.TabIndex = 7
        '
        'lbl_XTSTimes
        '
        Me.lbl_XTSTimes.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_XTSTimes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_XTSTimes.Location = New System.Drawing.Point(1, 262)
        Me.lbl_XTSTimes.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_XTSTimes.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_XTSTimes.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_XTSTimes.Name = "lbl_XTSTimes"
        Me.lbl_XTSTimes.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_XTSTimes.Size = New System.Drawing.Size(147, 21)
        Me.lbl_XTSTimes.TabIndex = 10
        Me.lbl_XTSTimes.Text = "Start/Stop Times:"
        Me.lbl_XTSTimes.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_XTSDesignAlerts
        '
        Me.lbl_XTSDesignAlerts.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_XTSDesignAlerts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_XTSDesignAlerts.Location = New System.Drawing.Point(1, 284)
        Me.lbl_XTSDesignAlerts.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_XTSDesignAlerts.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_XTSDesignAlerts.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_XTSDesignAlerts.Name = "lbl_XTSDesignAlerts"
        Me.lbl_XTSDesignAlerts.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_XTSDesignAlerts.Size = New System.Drawing.Size(147, 21)
        Me.lbl_XTSDesignAlerts.TabIndex = 12
        Me.lbl_XTSDesignAlerts.Text = "Design Alert:"
        Me.lbl_XTSDesignAlerts.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_XTSDesignAlerts.Visible = False
        '
        'chk_XTSDesignAlerts
        '
        Me.chk_XTSDesignAlerts.BackColor = System.Drawing.Color.White
        Me.chk_XTSDesignAlerts.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_XTSDesignAlerts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chk_XTSDesignAlerts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_XTSDesignAlerts.Location = New System.Drawing.Point(149, 284)
        Me.chk_XTSDesignAlerts.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.chk_XTSDesignAlerts.MaximumSize = New System.Drawing.Size(0, 21)
        Me.chk_XTSDesignAlerts.MinimumSize = New System.Drawing.Size(0, 21)
        Me.chk_XTSDesignAlerts.Name = "chk_XTSDesignAlerts"
        Me.chk_XTSDesignAlerts.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.chk_XTSDesignAlerts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_XTSDesignAlerts.Size = New System.Drawing.Size(285, 21)
        Me.chk_XTSDesignAlerts.TabIndex = 13
        Me.chk_XTSDesignAlerts.Text = "Cross-Plot"
        Me.chk_XTSDesignAlerts.UseVisualStyleBackColor = False
        Me.chk_XTSDesignAlerts.Visible = False
        '
        'lbl_XTSParameterFilter
        '
        Me.lbl_XTSParameterFilter.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_XTSParameterFilter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_XTSParameterFilter.Location = New System.Drawing.Point(1, 306)
        Me.lbl_XTSParameterFilter.Margin = New System.Windows.Forms.Padding(1, 1, 0, 1)
        Me.lbl_XTSParameterFilter.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_XTSParameterFilter.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_XTSParameterFilter.Name = "lbl_XTSParameterFilter"
        Me.lbl_XTSParameterFilter.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_XTSParameterFilter.Size = New System.Drawing.Size(147, 21)
        Me.lbl_XTSParameterFilter.TabIndex = 14
        Me.lbl_XTSParameterFilter.Text = "Parameter Filter:"
        Me.lbl_XTSParameterFilter.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmb_XTSParameterFilter
        '
        Me.cmb_XTSParameterFilter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_XTSParameterFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_XTSParameterFilter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_XTSParameterFilter.FormattingEnabled = True
        Me.cmb_XTSParameterFilter.Items.AddRange(New Object() {"Output Control Parameters", "All Available Parameters"})
        Me.cmb_XTSParameterFilter.Location = New System.Drawing.Point(149, 306)
        Me.cmb_XTSParameterFilter.Margin = New System.Windows.Forms.Padding(1)
        Me.cmb_XTSParameterFilter.Name = "cmb_XTSParameterFilter"
        Me.cmb_XTSParameterFilter.Size = New System.Drawing.Size(285, 21)
        Me.cmb_XTSParameterFilter.TabIndex = 15
        '
        'tab_SlurrySystem
        '
        Me.tab_SlurrySystem.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Window
        Me.tab_SlurrySystem.Appearance.PageClient.Options.UseBackColor = True
        Me.tab_SlurrySystem.AutoScroll = True
        Me.tab_SlurrySystem.Controls.Add(Me.pnl_Slurry)
        Me.tab_SlurrySystem.Controls.Add(Me.lbl_SlurryInverseTime)
        Me.tab_SlurrySystem.ImageOptions.Padding = New System.Windows.Forms.Padding(0, 0, 4, 0)
        Me.tab_SlurrySystem.Name = "tab_SlurrySystem"
        Me.tab_SlurrySystem.Padding = New System.Windows.Forms.Padding(5)
        Me.tab_SlurrySystem.Size = New System.Drawing.Size(451, 584)
        Me.tab_SlurrySystem.Text = "&Slurry System Curve"
        '
        'pnl_Slurry
        '
        Me.pnl_Slurry.AutoSize = True
        Me.pnl_Slurry.Controls.Add(Me.lbl_SlurryError)
        Me.pnl_Slurry.Controls.Add(Me.tl_Slurry)
        Me.pnl_Slurry.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl_Slurry.Location = New System.Drawing.Point(5, 5)
        Me.pnl_Slurry.Name = "pnl_Slurry"
        Me.pnl_Slurry.Padding = New System.Windows.Forms.Padding(3)
        Me.pnl_Slurry.Size = New System.Drawing.Size(441, 111)
        Me.pnl_Slurry.TabIndex = 0
        '
        'lbl_SlurryError
        '
        Me.lbl_SlurryError.BackColor = System.Drawing.Color.White
        Me.lbl_SlurryError.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbl_SlurryError.ForeColor = System.Drawing.Color.Firebrick
        Me.lbl_SlurryError.Location = New System.Drawing.Point(3, 26)
        Me.lbl_SlurryError.Name = "lbl_SlurryError"
        Me.lbl_SlurryError.Padding = New System.Windows.Forms.Padding(10)
        Me.lbl_SlurryError.Size = New System.Drawing.Size(435, 82)
        Me.lbl_SlurryError.TabIndex = 1
        Me.lbl_SlurryError.Text = "Slurry Error"
        '
        'tl_Slurry
        '
        Me.tl_Slurry.AFTCellHeight = 20
        Me.tl_Slurry.AFTColorLeft = System.Drawing.SystemColors.Control
        Me.tl_Slurry.AFTColorRight = System.Drawing.Color.White
        Me.tl_Slurry.AFTControlborder = 1
        Me.tl_Slurry.AFTControlPadding = 4
        Me.tl_Slurry.AFTHeightAdjust = 1
        Me.tl_Slurry.AFTPerformLayout = True
        Me.tl_Slurry.BackColor = System.Drawing.Color.DarkGray
        Me.tl_Slurry.ColumnCount = 2
        Me.tl_Slurry.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.tl_Slurry.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 285.0!))
        Me.tl_Slurry.Controls.Add(Me.tl_SlurryRange, 1, 5)
        Me.tl_Slurry.Controls.Add(Me.lbl_SlurryStartSystemCurve, 0, 5)
        Me.tl_Slurry.Controls.Add(Me.cmb_SlurryDataPoints, 1, 6)
        Me.tl_Slurry.Controls.Add(Me.lbl_SlurryVsmHeader, 0, 4)
        Me.tl_Slurry.Controls.Add(Me.lbl_SlurryOperatingPointHeader, 0, 3)
        Me.tl_Slurry.Controls.Add(Me.lbl_SlurryVsm, 1, 4)
        Me.tl_Slurry.Controls.Add(Me.lbl_SlurryOperatingPoint, 1, 3)
        Me.tl_Slurry.Controls.Add(Me.lbl_SlurryPumpCurve, 0, 8)
        Me.tl_Slurry.Controls.Add(Me.chk_SlurryShowPumpCurve, 1, 8)
        Me.tl_Slurry.Controls.Add(Me.chk_SlurryShowWaterCurve, 1, 7)
        Me.tl_Slurry.Controls.Add(Me.lbl_SlurryWaterSystemCurve, 0, 7)
        Me.tl_Slurry.Controls.Add(Me.lbl_SlurryDataPoints, 0, 6)
        Me.tl_Slurry.Controls.Add(Me.lbl_SlurryFlowParameter, 0, 1)
        Me.tl_Slurry.Controls.Add(Me.Panel6, 1, 1)
        Me.tl_Slurry.Controls.Add(Me.lbl_SlurryPressureParameter, 0, 2)
        Me.tl_Slurry.Controls.Add(Me.Panel7, 1, 2)
        Me.tl_Slurry.Controls.Add(Me.Label5, 0, 0)
        Me.tl_Slurry.Dock = System.Windows.Forms.DockStyle.Top
        Me.tl_Slurry.Location = New System.Drawing.Point(3, 3)
        Me.tl_Slurry.Name = "tl_Slurry"
        Me.tl_Slurry.RowCount = 9
        Me.tl_Slurry.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.tl_Slurry.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Slurry.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Slurry.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Slurry.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Slurry.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Slurry.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Slurry.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Slurry.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Slurry.Size = New System.Drawing.Size(435, 23)
        Me.tl_Slurry.TabIndex = 0
        '
        'tl_SlurryRange
        '
        Me.tl_SlurryRange.BackColor = System.Drawing.Color.White
        Me.tl_SlurryRange.ColumnCount = 3
        Me.tl_SlurryRange.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tl_SlurryRange.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tl_SlurryRange.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.tl_SlurryRange.Controls.Add(Me.lbl_SlurryStart, 2, 0)
        Me.tl_SlurryRange.Controls.Add(Me.txt_SlurryStart, 0, 0)
        Me.tl_SlurryRange.Controls.Add(Me.txt_SlurryEnd, 1, 0)
        Me.tl_SlurryRange.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tl_SlurryRange.Location = New System.Drawing.Point(151, 111)
        Me.tl_SlurryRange.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.tl_SlurryRange.Name = "tl_SlurryRange"
        Me.tl_SlurryRange.RowCount = 1
        Me.tl_SlurryRange.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tl_SlurryRange.Size = New System.Drawing.Size(283, 21)
        Me.tl_SlurryRange.TabIndex = 8
        '
        'lbl_SlurryStart
        '
        Me.lbl_SlurryStart.BackColor = System.Drawing.Color.Transparent
        Me.lbl_SlurryStart.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_SlurryStart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_SlurryStart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_SlurryStart.Location = New System.Drawing.Point(191, 0)
        Me.lbl_SlurryStart.Name = "lbl_SlurryStart"
        Me.lbl_SlurryStart.Padding = New System.Windows.Forms.Padding(0, 0, 0, 2)
        Me.lbl_SlurryStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_SlurryStart.Size = New System.Drawing.Size(89, 21)
        Me.lbl_SlurryStart.TabIndex = 2
        Me.lbl_SlurryStart.Text = "Range"
        Me.lbl_SlurryStart.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt_SlurryStart
        '
        Me.txt_SlurryStart.AcceptsReturn = True
        Me.txt_SlurryStart.BackColor = System.Drawing.SystemColors.Window
        Me.txt_SlurryStart.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_SlurryStart.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_SlurryStart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txt_SlurryStart.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_SlurryStart.Location = New System.Drawing.Point(3, 3)
        Me.txt_SlurryStart.MaxLength = 0
        Me.txt_SlurryStart.Name = "txt_SlurryStart"
        Me.txt_SlurryStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_SlurryStart.Size = New System.Drawing.Size(88, 13)
        Me.txt_SlurryStart.TabIndex = 0
        '
        'txt_SlurryEnd
        '
        Me.txt_SlurryEnd.AcceptsReturn = True
        Me.txt_SlurryEnd.BackColor = System.Drawing.SystemColors.Window
        Me.txt_SlurryEnd.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_SlurryEnd.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_SlurryEnd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txt_SlurryEnd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_SlurryEnd.Location = New System.Drawing.Point(97, 3)
        Me.txt_SlurryEnd.MaxLength = 0
        Me.txt_SlurryEnd.Name = "txt_SlurryEnd"
        Me.txt_SlurryEnd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_SlurryEnd.Size = New System.Drawing.Size(88, 13)
        Me.txt_SlurryEnd.TabIndex = 1
        '
        'lbl_SlurryStartSystemCurve
        '
        Me.lbl_SlurryStartSystemCurve.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_SlurryStartSystemCurve.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_SlurryStartSystemCurve.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_SlurryStartSystemCurve.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_SlurryStartSystemCurve.Location = New System.Drawing.Point(1, 111)
        Me.lbl_SlurryStartSystemCurve.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_SlurryStartSystemCurve.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SlurryStartSystemCurve.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SlurryStartSystemCurve.Name = "lbl_SlurryStartSystemCurve"
        Me.lbl_SlurryStartSystemCurve.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_SlurryStartSystemCurve.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_SlurryStartSystemCurve.Size = New System.Drawing.Size(149, 21)
        Me.lbl_SlurryStartSystemCurve.TabIndex = 7
        Me.lbl_SlurryStartSystemCurve.Text = "Range Start/End:"
        Me.lbl_SlurryStartSystemCurve.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmb_SlurryDataPoints
        '
        Me.cmb_SlurryDataPoints.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_SlurryDataPoints.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_SlurryDataPoints.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_SlurryDataPoints.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_SlurryDataPoints.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_SlurryDataPoints.Location = New System.Drawing.Point(151, 133)
        Me.cmb_SlurryDataPoints.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_SlurryDataPoints.Name = "cmb_SlurryDataPoints"
        Me.cmb_SlurryDataPoints.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_SlurryDataPoints.Size = New System.Drawing.Size(283, 21)
        Me.cmb_SlurryDataPoints.TabIndex = 9
        Me.cmb_SlurryDataPoints.Tag = "Ignore"
        '
        'lbl_SlurryVsmHeader
        '
        Me.lbl_SlurryVsmHeader.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_SlurryVsmHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_SlurryVsmHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_SlurryVsmHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_SlurryVsmHeader.Location = New System.Drawing.Point(1, 89)
        Me.lbl_SlurryVsmHeader.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_SlurryVsmHeader.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SlurryVsmHeader.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SlurryVsmHeader.Name = "lbl_SlurryVsmHeader"
        Me.lbl_SlurryVsmHeader.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_SlurryVsmHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_SlurryVsmHeader.Size = New System.Drawing.Size(149, 21)
        Me.lbl_SlurryVsmHeader.TabIndex = 5
        Me.lbl_SlurryVsmHeader.Text = "Vsm:"
        Me.lbl_SlurryVsmHeader.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_SlurryOperatingPointHeader
        '
        Me.lbl_SlurryOperatingPointHeader.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_SlurryOperatingPointHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_SlurryOperatingPointHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_SlurryOperatingPointHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_SlurryOperatingPointHeader.Location = New System.Drawing.Point(1, 67)
        Me.lbl_SlurryOperatingPointHeader.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_SlurryOperatingPointHeader.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SlurryOperatingPointHeader.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SlurryOperatingPointHeader.Name = "lbl_SlurryOperatingPointHeader"
        Me.lbl_SlurryOperatingPointHeader.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_SlurryOperatingPointHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_SlurryOperatingPointHeader.Size = New System.Drawing.Size(149, 21)
        Me.lbl_SlurryOperatingPointHeader.TabIndex = 3
        Me.lbl_SlurryOperatingPointHeader.Text = "Operating Point:"
        Me.lbl_SlurryOperatingPointHeader.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_SlurryVsm
        '
        Me.lbl_SlurryVsm.BackColor = System.Drawing.Color.White
        Me.lbl_SlurryVsm.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_SlurryVsm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_SlurryVsm.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_SlurryVsm.Location = New System.Drawing.Point(151, 89)
        Me.lbl_SlurryVsm.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.lbl_SlurryVsm.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SlurryVsm.Name = "lbl_SlurryVsm"
        Me.lbl_SlurryVsm.Padding = New System.Windows.Forms.Padding(0, 4, 4, 4)
        Me.lbl_SlurryVsm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_SlurryVsm.Size = New System.Drawing.Size(283, 21)
        Me.lbl_SlurryVsm.TabIndex = 6
        Me.lbl_SlurryVsm.Text = "Label"
        '
        'lbl_SlurryOperatingPoint
        '
        Me.lbl_SlurryOperatingPoint.BackColor = System.Drawing.Color.White
        Me.lbl_SlurryOperatingPoint.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_SlurryOperatingPoint.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_SlurryOperatingPoint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_SlurryOperatingPoint.Location = New System.Drawing.Point(151, 67)
        Me.lbl_SlurryOperatingPoint.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.lbl_SlurryOperatingPoint.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SlurryOperatingPoint.Name = "lbl_SlurryOperatingPoint"
        Me.lbl_SlurryOperatingPoint.Padding = New System.Windows.Forms.Padding(0, 4, 4, 4)
        Me.lbl_SlurryOperatingPoint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_SlurryOperatingPoint.Size = New System.Drawing.Size(283, 21)
        Me.lbl_SlurryOperatingPoint.TabIndex = 4
        Me.lbl_SlurryOperatingPoint.Text = "Label"
        '
        'lbl_SlurryPumpCurve
        '
        Me.lbl_SlurryPumpCurve.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_SlurryPumpCurve.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_SlurryPumpCurve.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_SlurryPumpCurve.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_SlurryPumpCurve.Location = New System.Drawing.Point(1, 177)
        Me.lbl_SlurryPumpCurve.Margin = New System.Windows.Forms.Padding(1, 1, 0, 1)
        Me.lbl_SlurryPumpCurve.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SlurryPumpCurve.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SlurryPumpCurve.Name = "lbl_SlurryPumpCurve"
        Me.lbl_SlurryPumpCurve.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_SlurryPumpCurve.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_SlurryPumpCurve.Size = New System.Drawing.Size(149, 21)
        Me.lbl_SlurryPumpCurve.TabIndex = 12
    End Sub

End Class
