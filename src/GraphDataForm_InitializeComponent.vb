Partial Class GraphDataForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart7()
        '
        'chk_GradelineDesignAlerts
        '
        Me.chk_GradelineDesignAlerts.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_GradelineDesignAlerts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chk_GradelineDesignAlerts.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_GradelineDesignAlerts.Location = New System.Drawing.Point(153, 347)
        Me.chk_GradelineDesignAlerts.Margin = New System.Windows.Forms.Padding(1)
        Me.chk_GradelineDesignAlerts.MaximumSize = New System.Drawing.Size(0, 21)
        Me.chk_GradelineDesignAlerts.Name = "chk_GradelineDesignAlerts"
        Me.chk_GradelineDesignAlerts.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.chk_GradelineDesignAlerts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_GradelineDesignAlerts.Size = New System.Drawing.Size(281, 21)
        Me.chk_GradelineDesignAlerts.TabIndex = 19
        Me.chk_GradelineDesignAlerts.Text = "&Cross-Plot"
        Me.chk_GradelineDesignAlerts.UseVisualStyleBackColor = False
        '
        'pnl_GradelinePipes
        '
        Me.pnl_GradelinePipes.BackColor = System.Drawing.SystemColors.Control
        Me.pnl_GradelinePipes.Controls.Add(Me.pnl_GradelinePipesCommands)
        Me.pnl_GradelinePipes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_GradelinePipes.Location = New System.Drawing.Point(1, 23)
        Me.pnl_GradelinePipes.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.pnl_GradelinePipes.Name = "pnl_GradelinePipes"
        Me.pnl_GradelinePipes.Padding = New System.Windows.Forms.Padding(4)
        Me.pnl_GradelinePipes.Size = New System.Drawing.Size(151, 130)
        Me.pnl_GradelinePipes.TabIndex = 2
        '
        'pnl_GradelinePipesCommands
        '
        Me.pnl_GradelinePipesCommands.BackColor = System.Drawing.SystemColors.Control
        Me.pnl_GradelinePipesCommands.Controls.Add(Me.btn_GradelineSelectList_Special)
        Me.pnl_GradelinePipesCommands.Controls.Add(Me.btn_GradelineSelectList_Workspace)
        Me.pnl_GradelinePipesCommands.Controls.Add(Me.btn_GradelineSelectList_Invert)
        Me.pnl_GradelinePipesCommands.Controls.Add(Me.btn_GradelineSelectList_None)
        Me.pnl_GradelinePipesCommands.Controls.Add(Me.btn_GradelineSelectList_All)
        Me.pnl_GradelinePipesCommands.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnl_GradelinePipesCommands.Location = New System.Drawing.Point(77, 4)
        Me.pnl_GradelinePipesCommands.Margin = New System.Windows.Forms.Padding(1)
        Me.pnl_GradelinePipesCommands.Name = "pnl_GradelinePipesCommands"
        Me.pnl_GradelinePipesCommands.Size = New System.Drawing.Size(70, 122)
        Me.pnl_GradelinePipesCommands.TabIndex = 221
        '
        'btn_GradelineSelectList_Special
        '
        Me.btn_GradelineSelectList_Special.AutoSize = True
        Me.btn_GradelineSelectList_Special.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_GradelineSelectList_Special.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_GradelineSelectList_Special.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_GradelineSelectList_Special.Location = New System.Drawing.Point(0, 92)
        Me.btn_GradelineSelectList_Special.MaximumSize = New System.Drawing.Size(70, 23)
        Me.btn_GradelineSelectList_Special.MinimumSize = New System.Drawing.Size(70, 23)
        Me.btn_GradelineSelectList_Special.Name = "btn_GradelineSelectList_Special"
        Me.btn_GradelineSelectList_Special.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_GradelineSelectList_Special.Size = New System.Drawing.Size(70, 23)
        Me.btn_GradelineSelectList_Special.TabIndex = 4
        Me.btn_GradelineSelectList_Special.Text = "Special..."
        Me.btn_GradelineSelectList_Special.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btn_GradelineSelectList_Special, "Select Special")
        Me.btn_GradelineSelectList_Special.UseVisualStyleBackColor = False
        '
        'btn_GradelineSelectList_Workspace
        '
        Me.btn_GradelineSelectList_Workspace.AutoSize = True
        Me.btn_GradelineSelectList_Workspace.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_GradelineSelectList_Workspace.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_GradelineSelectList_Workspace.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_GradelineSelectList_Workspace.Location = New System.Drawing.Point(0, 69)
        Me.btn_GradelineSelectList_Workspace.MaximumSize = New System.Drawing.Size(70, 23)
        Me.btn_GradelineSelectList_Workspace.MinimumSize = New System.Drawing.Size(70, 23)
        Me.btn_GradelineSelectList_Workspace.Name = "btn_GradelineSelectList_Workspace"
        Me.btn_GradelineSelectList_Workspace.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_GradelineSelectList_Workspace.Size = New System.Drawing.Size(70, 23)
        Me.btn_GradelineSelectList_Workspace.TabIndex = 3
        Me.btn_GradelineSelectList_Workspace.Text = "Workspace"
        Me.btn_GradelineSelectList_Workspace.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btn_GradelineSelectList_Workspace, "Select Pipes selected on Workspace")
        Me.btn_GradelineSelectList_Workspace.UseVisualStyleBackColor = False
        '
        'btn_GradelineSelectList_Invert
        '
        Me.btn_GradelineSelectList_Invert.AutoSize = True
        Me.btn_GradelineSelectList_Invert.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_GradelineSelectList_Invert.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_GradelineSelectList_Invert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_GradelineSelectList_Invert.Location = New System.Drawing.Point(0, 46)
        Me.btn_GradelineSelectList_Invert.MaximumSize = New System.Drawing.Size(70, 23)
        Me.btn_GradelineSelectList_Invert.MinimumSize = New System.Drawing.Size(70, 23)
        Me.btn_GradelineSelectList_Invert.Name = "btn_GradelineSelectList_Invert"
        Me.btn_GradelineSelectList_Invert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_GradelineSelectList_Invert.Size = New System.Drawing.Size(70, 23)
        Me.btn_GradelineSelectList_Invert.TabIndex = 2
        Me.btn_GradelineSelectList_Invert.Text = "Invert"
        Me.btn_GradelineSelectList_Invert.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btn_GradelineSelectList_Invert, "Invert Selection")
        Me.btn_GradelineSelectList_Invert.UseVisualStyleBackColor = False
        '
        'btn_GradelineSelectList_None
        '
        Me.btn_GradelineSelectList_None.AutoSize = True
        Me.btn_GradelineSelectList_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_GradelineSelectList_None.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_GradelineSelectList_None.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_GradelineSelectList_None.Location = New System.Drawing.Point(0, 23)
        Me.btn_GradelineSelectList_None.MaximumSize = New System.Drawing.Size(70, 23)
        Me.btn_GradelineSelectList_None.MinimumSize = New System.Drawing.Size(70, 23)
        Me.btn_GradelineSelectList_None.Name = "btn_GradelineSelectList_None"
        Me.btn_GradelineSelectList_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_GradelineSelectList_None.Size = New System.Drawing.Size(70, 23)
        Me.btn_GradelineSelectList_None.TabIndex = 1
        Me.btn_GradelineSelectList_None.Text = "&None"
        Me.btn_GradelineSelectList_None.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btn_GradelineSelectList_None, "Select None")
        Me.btn_GradelineSelectList_None.UseVisualStyleBackColor = False
        '
        'btn_GradelineSelectList_All
        '
        Me.btn_GradelineSelectList_All.AutoSize = True
        Me.btn_GradelineSelectList_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_GradelineSelectList_All.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_GradelineSelectList_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_GradelineSelectList_All.Location = New System.Drawing.Point(0, 0)
        Me.btn_GradelineSelectList_All.MaximumSize = New System.Drawing.Size(70, 23)
        Me.btn_GradelineSelectList_All.MinimumSize = New System.Drawing.Size(70, 23)
        Me.btn_GradelineSelectList_All.Name = "btn_GradelineSelectList_All"
        Me.btn_GradelineSelectList_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_GradelineSelectList_All.Size = New System.Drawing.Size(70, 23)
        Me.btn_GradelineSelectList_All.TabIndex = 0
        Me.btn_GradelineSelectList_All.Text = "&All"
        Me.btn_GradelineSelectList_All.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btn_GradelineSelectList_All, "Select All")
        Me.btn_GradelineSelectList_All.UseVisualStyleBackColor = False
        '
        'lbl_GradelineXUnits
        '
        Me.lbl_GradelineXUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_GradelineXUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_GradelineXUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_GradelineXUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_GradelineXUnits.Location = New System.Drawing.Point(1, 237)
        Me.lbl_GradelineXUnits.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_GradelineXUnits.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_GradelineXUnits.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_GradelineXUnits.Name = "lbl_GradelineXUnits"
        Me.lbl_GradelineXUnits.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_GradelineXUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_GradelineXUnits.Size = New System.Drawing.Size(151, 21)
        Me.lbl_GradelineXUnits.TabIndex = 8
        Me.lbl_GradelineXUnits.Text = "&X Axis Units:"
        Me.lbl_GradelineXUnits.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmb_GradelineXUnits
        '
        Me.cmb_GradelineXUnits.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_GradelineXUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_GradelineXUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_GradelineXUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_GradelineXUnits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_GradelineXUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_GradelineXUnits.Location = New System.Drawing.Point(153, 237)
        Me.cmb_GradelineXUnits.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_GradelineXUnits.Name = "cmb_GradelineXUnits"
        Me.cmb_GradelineXUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_GradelineXUnits.Size = New System.Drawing.Size(281, 21)
        Me.cmb_GradelineXUnits.TabIndex = 9
        '
        'lbl_GradelineYUnits
        '
        Me.lbl_GradelineYUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_GradelineYUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_GradelineYUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_GradelineYUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_GradelineYUnits.Location = New System.Drawing.Point(1, 215)
        Me.lbl_GradelineYUnits.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_GradelineYUnits.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_GradelineYUnits.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_GradelineYUnits.Name = "lbl_GradelineYUnits"
        Me.lbl_GradelineYUnits.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_GradelineYUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_GradelineYUnits.Size = New System.Drawing.Size(151, 21)
        Me.lbl_GradelineYUnits.TabIndex = 6
        Me.lbl_GradelineYUnits.Text = "&Y Axis Units:"
        Me.lbl_GradelineYUnits.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmb_GradelineYUnits
        '
        Me.cmb_GradelineYUnits.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_GradelineYUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_GradelineYUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_GradelineYUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_GradelineYUnits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_GradelineYUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_GradelineYUnits.Location = New System.Drawing.Point(153, 215)
        Me.cmb_GradelineYUnits.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_GradelineYUnits.Name = "cmb_GradelineYUnits"
        Me.cmb_GradelineYUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_GradelineYUnits.Size = New System.Drawing.Size(281, 21)
        Me.cmb_GradelineYUnits.TabIndex = 7
        '
        'tab_Solutions
        '
        Me.tab_Solutions.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Window
        Me.tab_Solutions.Appearance.PageClient.Options.UseBackColor = True
        Me.tab_Solutions.AutoScroll = True
        Me.tab_Solutions.Controls.Add(Me.pnl_Solutions)
        Me.tab_Solutions.ImageOptions.Padding = New System.Windows.Forms.Padding(0, 0, 4, 0)
        Me.tab_Solutions.Name = "tab_Solutions"
        Me.tab_Solutions.Padding = New System.Windows.Forms.Padding(5)
        Me.tab_Solutions.Size = New System.Drawing.Size(451, 584)
        Me.tab_Solutions.Text = "S&olutions"
        '
        'pnl_Solutions
        '
        Me.pnl_Solutions.AutoSize = True
        Me.pnl_Solutions.Controls.Add(Me.tl_Solutions)
        Me.pnl_Solutions.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl_Solutions.Location = New System.Drawing.Point(5, 5)
        Me.pnl_Solutions.Name = "pnl_Solutions"
        Me.pnl_Solutions.Padding = New System.Windows.Forms.Padding(3)
        Me.pnl_Solutions.Size = New System.Drawing.Size(441, 7)
        Me.pnl_Solutions.TabIndex = 0
        '
        'tl_Solutions
        '
        Me.tl_Solutions.AFTCellHeight = 20
        Me.tl_Solutions.AFTColorLeft = System.Drawing.SystemColors.Control
        Me.tl_Solutions.AFTColorRight = System.Drawing.Color.White
        Me.tl_Solutions.AFTControlborder = 1
        Me.tl_Solutions.AFTControlPadding = 4
        Me.tl_Solutions.AFTHeightAdjust = 1
        Me.tl_Solutions.AFTPerformLayout = True
        Me.tl_Solutions.BackColor = System.Drawing.Color.DarkGray
        Me.tl_Solutions.ColumnCount = 2
        Me.tl_Solutions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 108.0!))
        Me.tl_Solutions.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 327.0!))
        Me.tl_Solutions.Controls.Add(Me.cmb_SolutionsParameter, 1, 2)
        Me.tl_Solutions.Controls.Add(Me.lbl_SolutionsPipesOrJunctions, 0, 0)
        Me.tl_Solutions.Controls.Add(Me.pnl_SolutionsComponentsDDRight, 1, 1)
        Me.tl_Solutions.Controls.Add(Me.cmb_SolutionsComponentsFilter, 1, 0)
        Me.tl_Solutions.Controls.Add(Me.pnl_SolutionsParametersSelectedDDRight, 1, 3)
        Me.tl_Solutions.Controls.Add(Me.lbl_SolutionsParameterFilter, 0, 2)
        Me.tl_Solutions.Controls.Add(Me.pnl_SolutionsPipes, 0, 1)
        Me.tl_Solutions.Controls.Add(Me.cmb_SolutionsXUnits, 1, 5)
        Me.tl_Solutions.Controls.Add(Me.lbl_SolutionsXUnits, 0, 5)
        Me.tl_Solutions.Controls.Add(Me.cmb_SolutionsYUnits, 1, 4)
        Me.tl_Solutions.Controls.Add(Me.lbl_SolutionsYUnits, 0, 4)
        Me.tl_Solutions.Controls.Add(Me.pnl_SolutionsParameter, 0, 3)
        Me.tl_Solutions.Dock = System.Windows.Forms.DockStyle.Top
        Me.tl_Solutions.Location = New System.Drawing.Point(3, 3)
        Me.tl_Solutions.Name = "tl_Solutions"
        Me.tl_Solutions.RowCount = 6
        Me.tl_Solutions.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Solutions.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Solutions.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Solutions.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Solutions.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Solutions.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_Solutions.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tl_Solutions.Size = New System.Drawing.Size(435, 1)
        Me.tl_Solutions.TabIndex = 302
        '
        'cmb_SolutionsParameter
        '
        Me.cmb_SolutionsParameter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_SolutionsParameter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_SolutionsParameter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_SolutionsParameter.FormattingEnabled = True
        Me.cmb_SolutionsParameter.Items.AddRange(New Object() {"Output Control Parameters", "All Available Parameters"})
        Me.cmb_SolutionsParameter.Location = New System.Drawing.Point(109, 162)
        Me.cmb_SolutionsParameter.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_SolutionsParameter.Name = "cmb_SolutionsParameter"
        Me.cmb_SolutionsParameter.Size = New System.Drawing.Size(325, 21)
        Me.cmb_SolutionsParameter.TabIndex = 5
        '
        'lbl_SolutionsPipesOrJunctions
        '
        Me.lbl_SolutionsPipesOrJunctions.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.lbl_SolutionsPipesOrJunctions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_SolutionsPipesOrJunctions.Location = New System.Drawing.Point(1, 1)
        Me.lbl_SolutionsPipesOrJunctions.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_SolutionsPipesOrJunctions.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SolutionsPipesOrJunctions.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SolutionsPipesOrJunctions.Name = "lbl_SolutionsPipesOrJunctions"
        Me.lbl_SolutionsPipesOrJunctions.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_SolutionsPipesOrJunctions.Size = New System.Drawing.Size(107, 21)
        Me.lbl_SolutionsPipesOrJunctions.TabIndex = 0
        Me.lbl_SolutionsPipesOrJunctions.Text = "Pipes or Junctions:"
        Me.lbl_SolutionsPipesOrJunctions.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pnl_SolutionsComponentsDDRight
        '
        Me.pnl_SolutionsComponentsDDRight.BackColor = System.Drawing.Color.White
        Me.pnl_SolutionsComponentsDDRight.Controls.Add(Me.chklst_SolutionsComponents)
        Me.pnl_SolutionsComponentsDDRight.Controls.Add(Me.grd_SolutionsComponents)
        Me.pnl_SolutionsComponentsDDRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_SolutionsComponentsDDRight.Location = New System.Drawing.Point(109, 23)
        Me.pnl_SolutionsComponentsDDRight.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnl_SolutionsComponentsDDRight.MaximumSize = New System.Drawing.Size(0, 138)
        Me.pnl_SolutionsComponentsDDRight.Name = "pnl_SolutionsComponentsDDRight"
        Me.pnl_SolutionsComponentsDDRight.Padding = New System.Windows.Forms.Padding(4)
        Me.pnl_SolutionsComponentsDDRight.Size = New System.Drawing.Size(325, 138)
        Me.pnl_SolutionsComponentsDDRight.TabIndex = 3
        '
        'chklst_SolutionsComponents
        '
        Me.chklst_SolutionsComponents.BackColor = System.Drawing.SystemColors.Window
        Me.chklst_SolutionsComponents.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chklst_SolutionsComponents.CheckOnClick = True
        Me.chklst_SolutionsComponents.Cursor = System.Windows.Forms.Cursors.Default
        Me.chklst_SolutionsComponents.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chklst_SolutionsComponents.ForeColor = System.Drawing.SystemColors.WindowText
        Me.chklst_SolutionsComponents.HorizontalScrollbar = True
        Me.chklst_SolutionsComponents.IntegralHeight = False
        Me.chklst_SolutionsComponents.Location = New System.Drawing.Point(4, 4)
        Me.chklst_SolutionsComponents.Margin = New System.Windows.Forms.Padding(1)
        Me.chklst_SolutionsComponents.MaximumSize = New System.Drawing.Size(0, 138)
        Me.chklst_SolutionsComponents.Name = "chklst_SolutionsComponents"
        Me.chklst_SolutionsComponents.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chklst_SolutionsComponents.SelectedIndexLast = 0
        Me.chklst_SolutionsComponents.Size = New System.Drawing.Size(317, 130)
        Me.chklst_SolutionsComponents.TabIndex = 0
        '
        'grd_SolutionsComponents
        '
        Me.grd_SolutionsComponents.ColumnInfo = "10,1,0,0,0,100,Columns:"
        Me.grd_SolutionsComponents.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grd_SolutionsComponents.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.grd_SolutionsComponents.EditOptions = CType((((((C1.Win.C1FlexGrid.EditFlags.AutoSearch Or C1.Win.C1FlexGrid.EditFlags.CycleOnDoubleClick) _
            Or C1.Win.C1FlexGrid.EditFlags.MultiCheck) _
            Or C1.Win.C1FlexGrid.EditFlags.UseNumericEditor) _
            Or C1.Win.C1FlexGrid.EditFlags.DelayedCommit) _
            Or C1.Win.C1FlexGrid.EditFlags.ExitOnLeftRightKeys), C1.Win.C1FlexGrid.EditFlags)
        Me.grd_SolutionsComponents.ExtendLastCol = True
        Me.grd_SolutionsComponents.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grd_SolutionsComponents.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.grd_SolutionsComponents.Location = New System.Drawing.Point(4, 4)
        Me.grd_SolutionsComponents.Name = "grd_SolutionsComponents"
        Me.grd_SolutionsComponents.NodeClosedPicture = Nothing
        Me.grd_SolutionsComponents.NodeOpenPicture = Nothing
        Me.grd_SolutionsComponents.OutlineCol = -1
        Me.grd_SolutionsComponents.Size = New System.Drawing.Size(317, 130)
        Me.grd_SolutionsComponents.TabIndex = 1
        Me.grd_SolutionsComponents.TreeColor = System.Drawing.Color.DarkGray
        '
        'cmb_SolutionsComponentsFilter
        '
        Me.cmb_SolutionsComponentsFilter.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.cmb_SolutionsComponentsFilter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_SolutionsComponentsFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_SolutionsComponentsFilter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_SolutionsComponentsFilter.FormattingEnabled = True
        Me.cmb_SolutionsComponentsFilter.Items.AddRange(New Object() {"Pipes", "Junctions"})
        Me.cmb_SolutionsComponentsFilter.Location = New System.Drawing.Point(109, 1)
        Me.cmb_SolutionsComponentsFilter.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_SolutionsComponentsFilter.Name = "cmb_SolutionsComponentsFilter"
        Me.cmb_SolutionsComponentsFilter.Size = New System.Drawing.Size(325, 21)
        Me.cmb_SolutionsComponentsFilter.TabIndex = 1
        '
        'pnl_SolutionsParametersSelectedDDRight
        '
        Me.pnl_SolutionsParametersSelectedDDRight.BackColor = System.Drawing.Color.White
        Me.pnl_SolutionsParametersSelectedDDRight.Controls.Add(Me.chklst_SolutionsParameters)
        Me.pnl_SolutionsParametersSelectedDDRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_SolutionsParametersSelectedDDRight.ForeColor = System.Drawing.SystemColors.WindowText
        Me.pnl_SolutionsParametersSelectedDDRight.Location = New System.Drawing.Point(109, 184)
        Me.pnl_SolutionsParametersSelectedDDRight.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnl_SolutionsParametersSelectedDDRight.MaximumSize = New System.Drawing.Size(0, 80)
        Me.pnl_SolutionsParametersSelectedDDRight.Name = "pnl_SolutionsParametersSelectedDDRight"
        Me.pnl_SolutionsParametersSelectedDDRight.Padding = New System.Windows.Forms.Padding(4)
        Me.pnl_SolutionsParametersSelectedDDRight.Size = New System.Drawing.Size(325, 80)
        Me.pnl_SolutionsParametersSelectedDDRight.TabIndex = 7
        '
        'chklst_SolutionsParameters
        '
        Me.chklst_SolutionsParameters.BackColor = System.Drawing.SystemColors.Window
        Me.chklst_SolutionsParameters.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chklst_SolutionsParameters.CheckOnClick = True
        Me.chklst_SolutionsParameters.Cursor = System.Windows.Forms.Cursors.Default
        Me.chklst_SolutionsParameters.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chklst_SolutionsParameters.ForeColor = System.Drawing.SystemColors.WindowText
        Me.chklst_SolutionsParameters.IntegralHeight = False
        Me.chklst_SolutionsParameters.Location = New System.Drawing.Point(4, 4)
        Me.chklst_SolutionsParameters.MaximumSize = New System.Drawing.Size(0, 80)
        Me.chklst_SolutionsParameters.Name = "chklst_SolutionsParameters"
        Me.chklst_SolutionsParameters.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chklst_SolutionsParameters.SelectedIndexLast = 0
        Me.chklst_SolutionsParameters.Size = New System.Drawing.Size(317, 72)
        Me.chklst_SolutionsParameters.Sorted = True
        Me.chklst_SolutionsParameters.TabIndex = 0
        '
        'lbl_SolutionsParameterFilter
        '
        Me.lbl_SolutionsParameterFilter.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_SolutionsParameterFilter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_SolutionsParameterFilter.Location = New System.Drawing.Point(1, 162)
        Me.lbl_SolutionsParameterFilter.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_SolutionsParameterFilter.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SolutionsParameterFilter.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SolutionsParameterFilter.Name = "lbl_SolutionsParameterFilter"
        Me.lbl_SolutionsParameterFilter.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_SolutionsParameterFilter.Size = New System.Drawing.Size(107, 21)
        Me.lbl_SolutionsParameterFilter.TabIndex = 4
        Me.lbl_SolutionsParameterFilter.Text = "Parameter Filter:"
        Me.lbl_SolutionsParameterFilter.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pnl_SolutionsPipes
        '
        Me.pnl_SolutionsPipes.BackColor = System.Drawing.SystemColors.Control
        Me.pnl_SolutionsPipes.Controls.Add(Me.pnl_SolutionsComponentsCommands)
        Me.pnl_SolutionsPipes.Controls.Add(Me.lbl_SolutionsComponents)
        Me.pnl_SolutionsPipes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_SolutionsPipes.Location = New System.Drawing.Point(1, 23)
        Me.pnl_SolutionsPipes.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.pnl_SolutionsPipes.MaximumSize = New System.Drawing.Size(0, 138)
        Me.pnl_SolutionsPipes.Name = "pnl_SolutionsPipes"
        Me.pnl_SolutionsPipes.Padding = New System.Windows.Forms.Padding(4)
        Me.pnl_SolutionsPipes.Size = New System.Drawing.Size(107, 138)
        Me.pnl_SolutionsPipes.TabIndex = 2
        '
        'pnl_SolutionsComponentsCommands
        '
        Me.pnl_SolutionsComponentsCommands.BackColor = System.Drawing.SystemColors.Control
        Me.pnl_SolutionsComponentsCommands.Controls.Add(Me.btn_SolutionsComponentsSelectListSelected_Special)
        Me.pnl_SolutionsComponentsCommands.Controls.Add(Me.btn_SolutionsComponentsSelectListSelected_Workspace)
        Me.pnl_SolutionsComponentsCommands.Controls.Add(Me.btn_SolutionsComponentsSelectListSelected_Invert)
        Me.pnl_SolutionsComponentsCommands.Controls.Add(Me.btn_SolutionsComponentsSelectListSelected_None)
        Me.pnl_SolutionsComponentsCommands.Controls.Add(Me.btn_SolutionsComponentsSelectListSelected_All)
        Me.pnl_SolutionsComponentsCommands.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnl_SolutionsComponentsCommands.Location = New System.Drawing.Point(23, 22)
        Me.pnl_SolutionsComponentsCommands.Margin = New System.Windows.Forms.Padding(1)
        Me.pnl_SolutionsComponentsCommands.Name = "pnl_SolutionsComponentsCommands"
        Me.pnl_SolutionsComponentsCommands.Size = New System.Drawing.Size(80, 112)
        Me.pnl_SolutionsComponentsCommands.TabIndex = 221
        '
        'btn_SolutionsComponentsSelectListSelected_Special
        '
        Me.btn_SolutionsComponentsSelectListSelected_Special.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_SolutionsComponentsSelectListSelected_Special.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_SolutionsComponentsSelectListSelected_Special.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_SolutionsComponentsSelectListSelected_Special.Location = New System.Drawing.Point(0, 88)
        Me.btn_SolutionsComponentsSelectListSelected_Special.Name = "btn_SolutionsComponentsSelectListSelected_Special"
        Me.btn_SolutionsComponentsSelectListSelected_Special.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_SolutionsComponentsSelectListSelected_Special.Size = New System.Drawing.Size(80, 22)
        Me.btn_SolutionsComponentsSelectListSelected_Special.TabIndex = 4
        Me.btn_SolutionsComponentsSelectListSelected_Special.Text = "Special..."
        Me.btn_SolutionsComponentsSelectListSelected_Special.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btn_SolutionsComponentsSelectListSelected_Special, "Select Special")
        Me.btn_SolutionsComponentsSelectListSelected_Special.UseVisualStyleBackColor = False
        '
        'btn_SolutionsComponentsSelectListSelected_Workspace
        '
        Me.btn_SolutionsComponentsSelectListSelected_Workspace.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_SolutionsComponentsSelectListSelected_Workspace.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_SolutionsComponentsSelectListSelected_Workspace.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_SolutionsComponentsSelectListSelected_Workspace.Location = New System.Drawing.Point(0, 66)
        Me.btn_SolutionsComponentsSelectListSelected_Workspace.Name = "btn_SolutionsComponentsSelectListSelected_Workspace"
        Me.btn_SolutionsComponentsSelectListSelected_Workspace.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_SolutionsComponentsSelectListSelected_Workspace.Size = New System.Drawing.Size(80, 22)
        Me.btn_SolutionsComponentsSelectListSelected_Workspace.TabIndex = 3
        Me.btn_SolutionsComponentsSelectListSelected_Workspace.Text = "Workspace"
        Me.btn_SolutionsComponentsSelectListSelected_Workspace.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btn_SolutionsComponentsSelectListSelected_Workspace, "Select items selected on Workspace")
        Me.btn_SolutionsComponentsSelectListSelected_Workspace.UseVisualStyleBackColor = False
        '
        'btn_SolutionsComponentsSelectListSelected_Invert
        '
        Me.btn_SolutionsComponentsSelectListSelected_Invert.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_SolutionsComponentsSelectListSelected_Invert.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_SolutionsComponentsSelectListSelected_Invert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_SolutionsComponentsSelectListSelected_Invert.Location = New System.Drawing.Point(0, 44)
        Me.btn_SolutionsComponentsSelectListSelected_Invert.Name = "btn_SolutionsComponentsSelectListSelected_Invert"
        Me.btn_SolutionsComponentsSelectListSelected_Invert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_SolutionsComponentsSelectListSelected_Invert.Size = New System.Drawing.Size(80, 22)
        Me.btn_SolutionsComponentsSelectListSelected_Invert.TabIndex = 2
        Me.btn_SolutionsComponentsSelectListSelected_Invert.Text = "Invert"
        Me.btn_SolutionsComponentsSelectListSelected_Invert.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btn_SolutionsComponentsSelectListSelected_Invert, "Invert Selection")
        Me.btn_SolutionsComponentsSelectListSelected_Invert.UseVisualStyleBackColor = False
        '
        'btn_SolutionsComponentsSelectListSelected_None
        '
        Me.btn_SolutionsComponentsSelectListSelected_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_SolutionsComponentsSelectListSelected_None.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_SolutionsComponentsSelectListSelected_None.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_SolutionsComponentsSelectListSelected_None.Location = New System.Drawing.Point(0, 22)
        Me.btn_SolutionsComponentsSelectListSelected_None.Name = "btn_SolutionsComponentsSelectListSelected_None"
        Me.btn_SolutionsComponentsSelectListSelected_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_SolutionsComponentsSelectListSelected_None.Size = New System.Drawing.Size(80, 22)
        Me.btn_SolutionsComponentsSelectListSelected_None.TabIndex = 1
        Me.btn_SolutionsComponentsSelectListSelected_None.Text = "&None"
        Me.btn_SolutionsComponentsSelectListSelected_None.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btn_SolutionsComponentsSelectListSelected_None, "Select None")
        Me.btn_SolutionsComponentsSelectListSelected_None.UseVisualStyleBackColor = False
        '
        'btn_SolutionsComponentsSelectListSelected_All
        '
        Me.btn_SolutionsComponentsSelectListSelected_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_SolutionsComponentsSelectListSelected_All.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_SolutionsComponentsSelectListSelected_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_SolutionsComponentsSelectListSelected_All.Location = New System.Drawing.Point(0, 0)
        Me.btn_SolutionsComponentsSelectListSelected_All.Name = "btn_SolutionsComponentsSelectListSelected_All"
        Me.btn_SolutionsComponentsSelectListSelected_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_SolutionsComponentsSelectListSelected_All.Size = New System.Drawing.Size(80, 22)
        Me.btn_SolutionsComponentsSelectListSelected_All.TabIndex = 0
        Me.btn_SolutionsComponentsSelectListSelected_All.Text = "&All"
        Me.btn_SolutionsComponentsSelectListSelected_All.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btn_SolutionsComponentsSelectListSelected_All, "Select All")
        Me.btn_SolutionsComponentsSelectListSelected_All.UseVisualStyleBackColor = False
        '
        'lbl_SolutionsComponents
        '
        Me.lbl_SolutionsComponents.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_SolutionsComponents.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbl_SolutionsComponents.Location = New System.Drawing.Point(4, 4)
        Me.lbl_SolutionsComponents.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_SolutionsComponents.Name = "lbl_SolutionsComponents"
        Me.lbl_SolutionsComponents.Size = New System.Drawing.Size(99, 18)
        Me.lbl_SolutionsComponents.TabIndex = 0
        Me.lbl_SolutionsComponents.Text = "Pipes:"
        Me.lbl_SolutionsComponents.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmb_SolutionsXUnits
        '
        Me.cmb_SolutionsXUnits.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_SolutionsXUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_SolutionsXUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_SolutionsXUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_SolutionsXUnits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_SolutionsXUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_SolutionsXUnits.Location = New System.Drawing.Point(109, 287)
        Me.cmb_SolutionsXUnits.Margin = New System.Windows.Forms.Padding(1)
        Me.cmb_SolutionsXUnits.Name = "cmb_SolutionsXUnits"
        Me.cmb_SolutionsXUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_SolutionsXUnits.Size = New System.Drawing.Size(325, 21)
        Me.cmb_SolutionsXUnits.TabIndex = 11
        '
        'lbl_SolutionsXUnits
        '
        Me.lbl_SolutionsXUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_SolutionsXUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_SolutionsXUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_SolutionsXUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_SolutionsXUnits.Location = New System.Drawing.Point(1, 287)
        Me.lbl_SolutionsXUnits.Margin = New System.Windows.Forms.Padding(1, 1, 0, 1)
        Me.lbl_SolutionsXUnits.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SolutionsXUnits.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SolutionsXUnits.Name = "lbl_SolutionsXUnits"
        Me.lbl_SolutionsXUnits.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_SolutionsXUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_SolutionsXUnits.Size = New System.Drawing.Size(107, 21)
        Me.lbl_SolutionsXUnits.TabIndex = 10
        Me.lbl_SolutionsXUnits.Text = "&X Axis Units:"
        Me.lbl_SolutionsXUnits.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmb_SolutionsYUnits
        '
        Me.cmb_SolutionsYUnits.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_SolutionsYUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_SolutionsYUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_SolutionsYUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_SolutionsYUnits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_SolutionsYUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_SolutionsYUnits.Location = New System.Drawing.Point(109, 265)
        Me.cmb_SolutionsYUnits.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_SolutionsYUnits.Name = "cmb_SolutionsYUnits"
        Me.cmb_SolutionsYUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_SolutionsYUnits.Size = New System.Drawing.Size(325, 21)
        Me.cmb_SolutionsYUnits.TabIndex = 9
        '
        'lbl_SolutionsYUnits
        '
        Me.lbl_SolutionsYUnits.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_SolutionsYUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_SolutionsYUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_SolutionsYUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_SolutionsYUnits.Location = New System.Drawing.Point(1, 265)
        Me.lbl_SolutionsYUnits.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_SolutionsYUnits.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SolutionsYUnits.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SolutionsYUnits.Name = "lbl_SolutionsYUnits"
        Me.lbl_SolutionsYUnits.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_SolutionsYUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_SolutionsYUnits.Size = New System.Drawing.Size(107, 21)
        Me.lbl_SolutionsYUnits.TabIndex = 8
        Me.lbl_SolutionsYUnits.Text = "&Y Axis Units:"
        Me.lbl_SolutionsYUnits.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pnl_SolutionsParameter
        '
        Me.pnl_SolutionsParameter.BackColor = System.Drawing.SystemColors.Control
        Me.pnl_SolutionsParameter.Controls.Add(Me.lbl_SolutionsParameters)
        Me.pnl_SolutionsParameter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_SolutionsParameter.Location = New System.Drawing.Point(1, 184)
        Me.pnl_SolutionsParameter.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.pnl_SolutionsParameter.MaximumSize = New System.Drawing.Size(0, 80)
        Me.pnl_SolutionsParameter.Name = "pnl_SolutionsParameter"
        Me.pnl_SolutionsParameter.Padding = New System.Windows.Forms.Padding(4)
        Me.pnl_SolutionsParameter.Size = New System.Drawing.Size(107, 80)
        Me.pnl_SolutionsParameter.TabIndex = 6
        '
        'lbl_SolutionsParameters
        '
        Me.lbl_SolutionsParameters.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_SolutionsParameters.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbl_SolutionsParameters.Location = New System.Drawing.Point(4, 4)
        Me.lbl_SolutionsParameters.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_SolutionsParameters.Name = "lbl_SolutionsParameters"
        Me.lbl_SolutionsParameters.Size = New System.Drawing.Size(99, 21)
        Me.lbl_SolutionsParameters.TabIndex = 0
        Me.lbl_SolutionsParameters.Text = "Parameters:"
        Me.lbl_SolutionsParameters.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tab_XTS
        '
        Me.tab_XTS.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Window
        Me.tab_XTS.Appearance.PageClient.Options.UseBackColor = True
        Me.tab_XTS.AutoScroll = True
        Me.tab_XTS.Controls.Add(Me.pnl_XTS)
        Me.tab_XTS.ImageOptions.Padding = New System.Windows.Forms.Padding(0, 0, 4, 0)
        Me.tab_XTS.Name = "tab_XTS"
        Me.tab_XTS.Padding = New System.Windows.Forms.Padding(5)
        Me.tab_XTS.Size = New System.Drawing.Size(451, 584)
        Me.tab_XTS.Text = "&Transient"
        '
        'pnl_XTS
        '
        Me.pnl_XTS.AutoSize = True
        Me.pnl_XTS.Controls.Add(Me.tvw_XTSParameters)
        Me.pnl_XTS.Controls.Add(Me.tl_XTS)
        Me.pnl_XTS.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl_XTS.Location = New System.Drawing.Point(5, 5)
        Me.pnl_XTS.Name = "pnl_XTS"
        Me.pnl_XTS.Padding = New System.Windows.Forms.Padding(3)
        Me.pnl_XTS.Size = New System.Drawing.Size(441, 74)
        Me.pnl_XTS.TabIndex = 0
        '
        'tvw_XTSParameters
        '
        Me.tvw_XTSParameters.AFTDefaultParameter = 0
        Me.tvw_XTSParameters.AFTNeedsChecks = False
        Me.tvw_XTSParameters.AFTShowDesignAlerts = True
        Me.tvw_XTSParameters.AFTShowMaximum = False
        Me.tvw_XTSParameters.AFTShowMinimum = False
        Me.tvw_XTSParameters.AFTShowSteadyState = False
        Me.tvw_XTSParameters.BackColor = System.Drawing.Color.DarkGray
        Me.tvw_XTSParameters.Dock = System.Windows.Forms.DockStyle.Top
        Me.tvw_XTSParameters.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tvw_XTSParameters.Location = New System.Drawing.Point(3, 4)
        Me.tvw_XTSParameters.MinimumSize = New System.Drawing.Size(295, 0)
        Me.tvw_XTSParameters.Name = "tvw_XTSParameters"
        Me.tvw_XTSParameters.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.tvw_XTSParameters.Size = New System.Drawing.Size(435, 67)
        Me.tvw_XTSParameters.TabIndex = 0
        '
        'tl_XTS
        '
        Me.tl_XTS.AFTCellHeight = 20
        Me.tl_XTS.AFTColorLeft = System.Drawing.SystemColors.Control
        Me.tl_XTS.AFTColorRight = System.Drawing.Color.White
        Me.tl_XTS.AFTControlborder = 1
        Me.tl_XTS.AFTControlPadding = 4
        Me.tl_XTS.AFTHeightAdjust = 1
        Me.tl_XTS.AFTPerformLayout = True
        Me.tl_XTS.BackColor = System.Drawing.Color.DarkGray
        Me.tl_XTS.ColumnCount = 2
        Me.tl_XTS.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 148.0!))
        Me.tl_XTS.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 287.0!))
        Me.tl_XTS.Controls.Add(Me.tl_XTSTimes, 1, 6)
        Me.tl_XTS.Controls.Add(Me.pnl_XTSParameterY2, 1, 3)
        Me.tl_XTS.Controls.Add(Me.pnl_XTSParameterY, 1, 2)
        Me.tl_XTS.Controls.Add(Me.lbl_XTSTimeRange, 0, 5)
        Me.tl_XTS.Controls.Add(Me.pnl_XTSTimeRange, 1, 5)
        Me.tl_XTS.Controls.Add(Me.lbl_XTSTypes, 0, 0)
        Me.tl_XTS.Controls.Add(Me.pnl_XTSObjectsRight, 1, 1)
        Me.tl_XTS.Controls.Add(Me.cmb_XTSTypes, 1, 0)
        Me.tl_XTS.Controls.Add(Me.pnl_XTSObjectsLeft, 0, 1)
        Me.tl_XTS.Controls.Add(Me.lbl_XTSParameters, 0, 2)
        Me.tl_XTS.Controls.Add(Me.lbl_XTSParameterY2, 0, 3)
        Me.tl_XTS.Controls.Add(Me.lbl_XTSXUnits, 0, 4)
        Me.tl_XTS.Controls.Add(Me.cmb_XTSXUnits, 1, 4)
        Me.tl_XTS.Controls.Add(Me.lbl_XTSTimes, 0, 6)
        Me.tl_XTS.Controls.Add(Me.lbl_XTSDesignAlerts, 0, 7)
        Me.tl_XTS.Controls.Add(Me.chk_XTSDesignAlerts, 1, 7)
        Me.tl_XTS.Controls.Add(Me.lbl_XTSParameterFilter, 0, 8)
        Me.tl_XTS.Controls.Add(Me.cmb_XTSParameterFilter, 1, 8)
        Me.tl_XTS.Dock = System.Windows.Forms.DockStyle.Top
        Me.tl_XTS.Location = New System.Drawing.Point(3, 3)
        Me.tl_XTS.Name = "tl_XTS"
        Me.tl_XTS.RowCount = 9
        Me.tl_XTS.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_XTS.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_XTS.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_XTS.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_XTS.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_XTS.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_XTS.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_XTS.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_XTS.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.tl_XTS.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tl_XTS.Size = New System.Drawing.Size(435, 1)
        Me.tl_XTS.TabIndex = 298
        '
        'tl_XTSTimes
        '
        Me.tl_XTSTimes.BackColor = System.Drawing.Color.White
        Me.tl_XTSTimes.ColumnCount = 2
        Me.tl_XTSTimes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 53.08642!))
        Me.tl_XTSTimes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 46.91358!))
        Me.tl_XTSTimes.Controls.Add(Me.txt_XTSTimeRangeStop, 1, 0)
        Me.tl_XTSTimes.Controls.Add(Me.txt_XTSTimeRangeStart, 0, 0)
        Me.tl_XTSTimes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tl_XTSTimes.Location = New System.Drawing.Point(149, 262)
        Me.tl_XTSTimes.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.tl_XTSTimes.MaximumSize = New System.Drawing.Size(0, 21)
        Me.tl_XTSTimes.MinimumSize = New System.Drawing.Size(0, 21)
        Me.tl_XTSTimes.Name = "tl_XTSTimes"
        Me.tl_XTSTimes.RowCount = 1
        Me.tl_XTSTimes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tl_XTSTimes.Size = New System.Drawing.Size(285, 21)
        Me.tl_XTSTimes.TabIndex = 11
        '
        'txt_XTSTimeRangeStop
        '
        Me.txt_XTSTimeRangeStop.BackColor = System.Drawing.SystemColors.Window
        Me.txt_XTSTimeRangeStop.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_XTSTimeRangeStop.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_XTSTimeRangeStop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txt_XTSTimeRangeStop.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_XTSTimeRangeStop.Location = New System.Drawing.Point(154, 3)
        Me.txt_XTSTimeRangeStop.MaxLength = 0
        Me.txt_XTSTimeRangeStop.Name = "txt_XTSTimeRangeStop"
        Me.txt_XTSTimeRangeStop.RightToLeft = System.Windows.Forms.RightToLeft.No
    End Sub

End Class
