Partial Class PipeForm
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart5()
		Me.BTN_ZeroCostInfo.Size = New System.Drawing.Size(20, 20)
		Me.BTN_ZeroCostInfo.TabIndex = 4
		Me.BTN_ZeroCostInfo.Text = "?"
		Me.BTN_ZeroCostInfo.UseVisualStyleBackColor = False
		Me.FRM_Cost.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Cost.Controls.Add(Me.PNL_SizeLineGraphic)
		Me.FRM_Cost.Controls.Add(Me.OPT_IncludeCost_All)
		Me.FRM_Cost.Controls.Add(Me.OPT_IncludeCost_ReportOnly)
		Me.FRM_Cost.Controls.Add(Me.OPT_IncludeCost_DoNotInclude)
		Me.FRM_Cost.Cursor = System.Windows.Forms.Cursors.Default
		Me.FRM_Cost.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Cost.Location = New System.Drawing.Point(1, 57)
		Me.FRM_Cost.Name = "FRM_Cost"
		Me.FRM_Cost.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_Cost.Size = New System.Drawing.Size(272, 77)
		Me.FRM_Cost.TabIndex = 2
		Me.PNL_SizeLineGraphic.BorderColorDark = System.Drawing.Color.Empty
		Me.PNL_SizeLineGraphic.BorderColorLight = System.Drawing.SystemColors.Window
		Me.PNL_SizeLineGraphic.BorderShowBottom = False
		Me.PNL_SizeLineGraphic.BorderShowLeft = False
		Me.PNL_SizeLineGraphic.BorderShowRight = False
		Me.PNL_SizeLineGraphic.Caption = ""
		Me.PNL_SizeLineGraphic.GradientAngle = 90.0!
		Me.PNL_SizeLineGraphic.GradientButtonHoverDark = System.Drawing.SystemColors.Control
		Me.PNL_SizeLineGraphic.GradientButtonHoverLight = System.Drawing.SystemColors.Control
		Me.PNL_SizeLineGraphic.GradientButtonNormalDark = System.Drawing.SystemColors.Control
		Me.PNL_SizeLineGraphic.GradientButtonNormalLight = System.Drawing.SystemColors.Control
		Me.PNL_SizeLineGraphic.Location = New System.Drawing.Point(3, 3)
		Me.PNL_SizeLineGraphic.Name = "PNL_SizeLineGraphic"
		Me.PNL_SizeLineGraphic.Size = New System.Drawing.Size(266, 7)
		Me.PNL_SizeLineGraphic.TabIndex = 0
		Me.PNL_SizeLineGraphic.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.OPT_IncludeCost_All.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_IncludeCost_All.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_IncludeCost_All.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_IncludeCost_All.Location = New System.Drawing.Point(14, 52)
		Me.OPT_IncludeCost_All.Name = "OPT_IncludeCost_All"
		Me.OPT_IncludeCost_All.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_IncludeCost_All.Size = New System.Drawing.Size(250, 17)
		Me.OPT_IncludeCost_All.TabIndex = 3
		Me.OPT_IncludeCost_All.TabStop = True
		Me.OPT_IncludeCost_All.Tag = "2"
		Me.OPT_IncludeCost_All.Text = "&Include in Cost Report and Sizing Calculations"
		Me.OPT_IncludeCost_All.UseVisualStyleBackColor = False
		Me.OPT_IncludeCost_ReportOnly.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_IncludeCost_ReportOnly.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_IncludeCost_ReportOnly.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_IncludeCost_ReportOnly.Location = New System.Drawing.Point(14, 32)
		Me.OPT_IncludeCost_ReportOnly.Name = "OPT_IncludeCost_ReportOnly"
		Me.OPT_IncludeCost_ReportOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_IncludeCost_ReportOnly.Size = New System.Drawing.Size(250, 17)
		Me.OPT_IncludeCost_ReportOnly.TabIndex = 2
		Me.OPT_IncludeCost_ReportOnly.TabStop = True
		Me.OPT_IncludeCost_ReportOnly.Tag = "1"
		Me.OPT_IncludeCost_ReportOnly.Text = "Include Cost in Cost &Report Only"
		Me.OPT_IncludeCost_ReportOnly.UseVisualStyleBackColor = False
		Me.OPT_IncludeCost_DoNotInclude.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_IncludeCost_DoNotInclude.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_IncludeCost_DoNotInclude.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_IncludeCost_DoNotInclude.Location = New System.Drawing.Point(14, 11)
		Me.OPT_IncludeCost_DoNotInclude.Name = "OPT_IncludeCost_DoNotInclude"
		Me.OPT_IncludeCost_DoNotInclude.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_IncludeCost_DoNotInclude.Size = New System.Drawing.Size(250, 17)
		Me.OPT_IncludeCost_DoNotInclude.TabIndex = 1
		Me.OPT_IncludeCost_DoNotInclude.TabStop = True
		Me.OPT_IncludeCost_DoNotInclude.Tag = "0"
		Me.OPT_IncludeCost_DoNotInclude.Text = "Do Not Inclu&de Cost"
		Me.OPT_IncludeCost_DoNotInclude.UseVisualStyleBackColor = False
		Me.OPT_Optimize_Optimize.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_Optimize_Optimize.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_Optimize_Optimize.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_Optimize_Optimize.Location = New System.Drawing.Point(16, 39)
		Me.OPT_Optimize_Optimize.Name = "OPT_Optimize_Optimize"
		Me.OPT_Optimize_Optimize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_Optimize_Optimize.Size = New System.Drawing.Size(110, 17)
		Me.OPT_Optimize_Optimize.TabIndex = 1
		Me.OPT_Optimize_Optimize.TabStop = True
		Me.OPT_Optimize_Optimize.Tag = "1"
		Me.OPT_Optimize_Optimize.Text = "&Automated Size"
		Me.OPT_Optimize_Optimize.UseVisualStyleBackColor = False
		Me.OPT_Optimize_DoNotOptimize.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_Optimize_DoNotOptimize.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_Optimize_DoNotOptimize.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_Optimize_DoNotOptimize.Location = New System.Drawing.Point(16, 19)
		Me.OPT_Optimize_DoNotOptimize.Name = "OPT_Optimize_DoNotOptimize"
		Me.OPT_Optimize_DoNotOptimize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_Optimize_DoNotOptimize.Size = New System.Drawing.Size(110, 17)
		Me.OPT_Optimize_DoNotOptimize.TabIndex = 0
		Me.OPT_Optimize_DoNotOptimize.TabStop = True
		Me.OPT_Optimize_DoNotOptimize.Tag = "0"
		Me.OPT_Optimize_DoNotOptimize.Text = "Do N&ot Size"
		Me.OPT_Optimize_DoNotOptimize.UseVisualStyleBackColor = False
		Me.LST_Constraints.BackColor = System.Drawing.SystemColors.Window
		Me.LST_Constraints.CheckOnClick = True
		Me.LST_Constraints.Cursor = System.Windows.Forms.Cursors.Default
		Me.LST_Constraints.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LST_Constraints.Location = New System.Drawing.Point(319, 235)
		Me.LST_Constraints.Name = "LST_Constraints"
		Me.LST_Constraints.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LST_Constraints.SelectedIndexLast = 0
		Me.LST_Constraints.Size = New System.Drawing.Size(439, 36)
		Me.LST_Constraints.Sorted = True
		Me.LST_Constraints.TabIndex = 8
		Me.LST_SizeRanges.BackColor = System.Drawing.SystemColors.Window
		Me.LST_SizeRanges.Cursor = System.Windows.Forms.Cursors.Default
		Me.LST_SizeRanges.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LST_SizeRanges.Location = New System.Drawing.Point(319, 174)
		Me.LST_SizeRanges.Name = "LST_SizeRanges"
		Me.LST_SizeRanges.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LST_SizeRanges.SelectedIndexLast = 0
		Me.LST_SizeRanges.Size = New System.Drawing.Size(439, 43)
		Me.LST_SizeRanges.Sorted = True
		Me.LST_SizeRanges.TabIndex = 6
		Me.LBL_Constraints.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_Constraints.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Constraints.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Constraints.Location = New System.Drawing.Point(319, 220)
		Me.LBL_Constraints.Name = "LBL_Constraints"
		Me.LBL_Constraints.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Constraints.Size = New System.Drawing.Size(166, 14)
		Me.LBL_Constraints.TabIndex = 7
		Me.LBL_Constraints.Text = "Design Requirements:"
		Me.LBL_CostDBDesc.BackColor = System.Drawing.Color.Transparent
		Me.LBL_CostDBDesc.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_CostDBDesc.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_CostDBDesc.Location = New System.Drawing.Point(319, 11)
		Me.LBL_CostDBDesc.Name = "LBL_CostDBDesc"
		Me.LBL_CostDBDesc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_CostDBDesc.Size = New System.Drawing.Size(178, 14)
		Me.LBL_CostDBDesc.TabIndex = 2
		Me.LBL_CostDBDesc.Text = "Cost Information:"
		Me.LBL_SizeRange.BackColor = System.Drawing.Color.Transparent
		Me.LBL_SizeRange.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_SizeRange.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_SizeRange.Location = New System.Drawing.Point(319, 158)
		Me.LBL_SizeRange.Name = "LBL_SizeRange"
		Me.LBL_SizeRange.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_SizeRange.Size = New System.Drawing.Size(116, 14)
		Me.LBL_SizeRange.TabIndex = 5
		Me.LBL_SizeRange.Text = "Candidate Pipe Set:"
		Me.TAB_Notes.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
		Me.TAB_Notes.Appearance.PageClient.Options.UseBackColor = True
		Me.TAB_Notes.Controls.Add(Me._FRM_TabFolder_7)
		Me.TAB_Notes.Name = "TAB_Notes"
		Me.TAB_Notes.Size = New System.Drawing.Size(848, 397)
		Me.TAB_Notes.TabVisible = True
		Me.TAB_Notes.Text = "  No&tes  "
		Me._FRM_TabFolder_7.BackColor = System.Drawing.SystemColors.Control
		Me._FRM_TabFolder_7.Controls.Add(Me.BTN_ClearText)
		Me._FRM_TabFolder_7.Controls.Add(Me.TXT_Notes)
		Me._FRM_TabFolder_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._FRM_TabFolder_7.Dock = System.Windows.Forms.DockStyle.Fill
		Me._FRM_TabFolder_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me._FRM_TabFolder_7.Location = New System.Drawing.Point(0, 0)
		Me._FRM_TabFolder_7.Name = "_FRM_TabFolder_7"
		Me._FRM_TabFolder_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FRM_TabFolder_7.Size = New System.Drawing.Size(848, 397)
		Me._FRM_TabFolder_7.TabIndex = 0
		Me._FRM_TabFolder_7.Text = "Frame1"
		Me.BTN_ClearText.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_ClearText.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_ClearText.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_ClearText.Location = New System.Drawing.Point(344, 315)
		Me.BTN_ClearText.Name = "BTN_ClearText"
		Me.BTN_ClearText.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_ClearText.Size = New System.Drawing.Size(105, 21)
		Me.BTN_ClearText.TabIndex = 1
		Me.BTN_ClearText.Text = "Clear Te&xt"
		Me.BTN_ClearText.UseVisualStyleBackColor = False
		Me.TXT_Notes.AcceptsReturn = True
		Me.TXT_Notes.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_Notes.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_Notes.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_Notes.Location = New System.Drawing.Point(20, 36)
		Me.TXT_Notes.MaxLength = 0
		Me.TXT_Notes.Multiline = True
		Me.TXT_Notes.Name = "TXT_Notes"
		Me.TXT_Notes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_Notes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.TXT_Notes.Size = New System.Drawing.Size(784, 264)
		Me.TXT_Notes.TabIndex = 0
		Me.TAB_Status.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
		Me.TAB_Status.Appearance.PageClient.Options.UseBackColor = True
		Me.TAB_Status.Controls.Add(Me._FRM_TabFolder_8)
		Me.TAB_Status.Name = "TAB_Status"
		Me.TAB_Status.Size = New System.Drawing.Size(848, 397)
		Me.TAB_Status.TabVisible = True
		Me.TAB_Status.Text = "  Status  "
		Me._FRM_TabFolder_8.BackColor = System.Drawing.SystemColors.Control
		Me._FRM_TabFolder_8.Controls.Add(Me.LST_Undefined)
		Me._FRM_TabFolder_8.Controls.Add(Me.LBL_Undefined)
		Me._FRM_TabFolder_8.Cursor = System.Windows.Forms.Cursors.Default
		Me._FRM_TabFolder_8.Dock = System.Windows.Forms.DockStyle.Fill
		Me._FRM_TabFolder_8.ForeColor = System.Drawing.SystemColors.ControlText
		Me._FRM_TabFolder_8.Location = New System.Drawing.Point(0, 0)
		Me._FRM_TabFolder_8.Name = "_FRM_TabFolder_8"
		Me._FRM_TabFolder_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FRM_TabFolder_8.Size = New System.Drawing.Size(848, 397)
		Me._FRM_TabFolder_8.TabIndex = 0
		Me._FRM_TabFolder_8.Text = "Frame1"
		Me.LST_Undefined.BackColor = System.Drawing.SystemColors.Window
		Me.LST_Undefined.Cursor = System.Windows.Forms.Cursors.Default
		Me.LST_Undefined.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LST_Undefined.Location = New System.Drawing.Point(20, 36)
		Me.LST_Undefined.Name = "LST_Undefined"
		Me.LST_Undefined.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LST_Undefined.SelectedIndexLast = 0
		Me.LST_Undefined.Size = New System.Drawing.Size(783, 264)
		Me.LST_Undefined.TabIndex = 1
		Me.LBL_Undefined.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_Undefined.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Undefined.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Undefined.Location = New System.Drawing.Point(17, 17)
		Me.LBL_Undefined.Name = "LBL_Undefined"
		Me.LBL_Undefined.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Undefined.Size = New System.Drawing.Size(208, 14)
		Me.LBL_Undefined.TabIndex = 0
		Me.LBL_Undefined.Text = "Undefined Items:"
		Me.BTN_Jump.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_Jump.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_Jump.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_Jump.Image = My.Resources.Resources.aft16_object_rotate_right
		Me.BTN_Jump.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.BTN_Jump.Location = New System.Drawing.Point(773, 61)
		Me.BTN_Jump.Name = "BTN_Jump"
		Me.BTN_Jump.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_Jump.Size = New System.Drawing.Size(85, 27)
		Me.BTN_Jump.TabIndex = 2
		Me.BTN_Jump.Text = "     &Jump..."
		Me.BTN_Jump.UseVisualStyleBackColor = False
		Me.FRM_Junctions.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Junctions.Controls.Add(Me.LBL_ConnectedJct_Upstream)
		Me.FRM_Junctions.Controls.Add(Me.LBL_ConnectedJct_Downstream)
		Me.FRM_Junctions.Controls.Add(Me.LBL_Downstream)
		Me.FRM_Junctions.Controls.Add(Me.LBL_Upstream)
		Me.FRM_Junctions.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Junctions.Location = New System.Drawing.Point(388, 2)
		Me.FRM_Junctions.Name = "FRM_Junctions"
		Me.FRM_Junctions.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_Junctions.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_Junctions.Size = New System.Drawing.Size(187, 50)
		Me.FRM_Junctions.TabIndex = 11
		Me.FRM_Junctions.TabStop = False
		Me.LBL_ConnectedJct_Upstream.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_ConnectedJct_Upstream.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_ConnectedJct_Upstream.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_ConnectedJct_Upstream.Location = New System.Drawing.Point(141, 12)
		Me.LBL_ConnectedJct_Upstream.Name = "LBL_ConnectedJct_Upstream"
		Me.LBL_ConnectedJct_Upstream.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_ConnectedJct_Upstream.Size = New System.Drawing.Size(39, 14)
		Me.LBL_ConnectedJct_Upstream.TabIndex = 1
		Me.LBL_ConnectedJct_Upstream.Text = "1"
		Me.LBL_ConnectedJct_Upstream.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.LBL_ConnectedJct_Downstream.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_ConnectedJct_Downstream.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_ConnectedJct_Downstream.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_ConnectedJct_Downstream.Location = New System.Drawing.Point(141, 30)
		Me.LBL_ConnectedJct_Downstream.Name = "LBL_ConnectedJct_Downstream"
		Me.LBL_ConnectedJct_Downstream.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_ConnectedJct_Downstream.Size = New System.Drawing.Size(39, 14)
		Me.LBL_ConnectedJct_Downstream.TabIndex = 3
		Me.LBL_ConnectedJct_Downstream.Text = "0"
		Me.LBL_ConnectedJct_Downstream.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.LBL_Downstream.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Downstream.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Downstream.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Downstream.Location = New System.Drawing.Point(6, 30)
		Me.LBL_Downstream.Name = "LBL_Downstream"
		Me.LBL_Downstream.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Downstream.Size = New System.Drawing.Size(129, 14)
		Me.LBL_Downstream.TabIndex = 2
		Me.LBL_Downstream.Text = "Downstream Junction:"
		Me.LBL_Upstream.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Upstream.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Upstream.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Upstream.Location = New System.Drawing.Point(6, 12)
		Me.LBL_Upstream.Name = "LBL_Upstream"
		Me.LBL_Upstream.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Upstream.Size = New System.Drawing.Size(123, 14)
		Me.LBL_Upstream.TabIndex = 0
		Me.LBL_Upstream.Text = "Upstream Junction:"
		Me.BTN_Help.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_Help.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_Help.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_Help.Image = My.Resources.Resources.aft16_Help
		Me.BTN_Help.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.BTN_Help.Location = New System.Drawing.Point(773, 89)
		Me.BTN_Help.Name = "BTN_Help"
		Me.BTN_Help.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_Help.Size = New System.Drawing.Size(85, 27)
		Me.BTN_Help.TabIndex = 3
		Me.BTN_Help.Text = "&Help"
		Me.BTN_Help.UseVisualStyleBackColor = False
		Me.TXT_PipeNumber.AcceptsReturn = True
		Me.TXT_PipeNumber.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_PipeNumber.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_PipeNumber.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_PipeNumber.Location = New System.Drawing.Point(136, 12)
		Me.TXT_PipeNumber.MaxLength = 0
		Me.TXT_PipeNumber.Name = "TXT_PipeNumber"
		Me.TXT_PipeNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_PipeNumber.Size = New System.Drawing.Size(65, 20)
		Me.TXT_PipeNumber.TabIndex = 5
		Me.BTN_Cancel.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_Cancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.BTN_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_Cancel.Image = My.Resources.Resources.aft16_db_cancel_2
		Me.BTN_Cancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.BTN_Cancel.Location = New System.Drawing.Point(773, 33)
		Me.BTN_Cancel.Name = "BTN_Cancel"
		Me.BTN_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_Cancel.Size = New System.Drawing.Size(85, 27)
		Me.BTN_Cancel.TabIndex = 1
		Me.BTN_Cancel.Text = "     Cancel"
		Me.BTN_Cancel.UseVisualStyleBackColor = False
		Me.BTN_OK.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_OK.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_OK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_OK.Image = My.Resources.Resources.aft16_check
		Me.BTN_OK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.BTN_OK.Location = New System.Drawing.Point(773, 5)
		Me.BTN_OK.Name = "BTN_OK"
		Me.BTN_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_OK.Size = New System.Drawing.Size(85, 27)
		Me.BTN_OK.TabIndex = 0
		Me.BTN_OK.Text = "&OK"
		Me.BTN_OK.UseVisualStyleBackColor = False
		Me.LBL_ReadOnly.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_ReadOnly.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_ReadOnly.ForeColor = System.Drawing.Color.Red
		Me.LBL_ReadOnly.Location = New System.Drawing.Point(255, 8)
		Me.LBL_ReadOnly.Name = "LBL_ReadOnly"
		Me.LBL_ReadOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_ReadOnly.Size = New System.Drawing.Size(91, 27)
		Me.LBL_ReadOnly.TabIndex = 6
		Me.LBL_ReadOnly.Text = "READ-ONLY INFORMATION"
		Me.LBL_ReadOnly.Visible = False
		Me.LBL_SameAs.AutoSize = True
		Me.LBL_SameAs.BackColor = System.Drawing.Color.Transparent
		Me.LBL_SameAs.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_SameAs.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_SameAs.Location = New System.Drawing.Point(19, 62)
		Me.LBL_SameAs.Name = "LBL_SameAs"
		Me.LBL_SameAs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_SameAs.Size = New System.Drawing.Size(116, 13)
		Me.LBL_SameAs.TabIndex = 9
		Me.LBL_SameAs.Text = "Copy D&ata From Pipe..."
		Me.LBL_Name.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Name.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Name.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Name.Location = New System.Drawing.Point(19, 39)
		Me.LBL_Name.Name = "LBL_Name"
		Me.LBL_Name.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Name.Size = New System.Drawing.Size(38, 13)
		Me.LBL_Name.TabIndex = 7
		Me.LBL_Name.Text = "Na&me:"
		Me.LBL_PipeNumber.BackColor = System.Drawing.Color.Transparent
		Me.LBL_PipeNumber.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_PipeNumber.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_PipeNumber.Location = New System.Drawing.Point(19, 16)
		Me.LBL_PipeNumber.Name = "LBL_PipeNumber"
		Me.LBL_PipeNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_PipeNumber.Size = New System.Drawing.Size(56, 14)
		Me.LBL_PipeNumber.TabIndex = 4
		Me.LBL_PipeNumber.Text = "Num&ber:"
		Me.CMB_SameAs.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_SameAs.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_SameAs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_SameAs.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_SameAs.Location = New System.Drawing.Point(136, 59)
		Me.CMB_SameAs.Name = "CMB_SameAs"
		Me.CMB_SameAs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_SameAs.Size = New System.Drawing.Size(246, 21)
		Me.CMB_SameAs.TabIndex = 10
		Me.CMB_Name.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_Name.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_Name.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_Name.Location = New System.Drawing.Point(136, 35)
		Me.CMB_Name.Name = "CMB_Name"
		Me.CMB_Name.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_Name.Size = New System.Drawing.Size(246, 21)
		Me.CMB_Name.Sorted = True
		Me.CMB_Name.TabIndex = 8
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.BTN_Cancel
		Me.ClientSize = New System.Drawing.Size(1520, 702)
		Me.Controls.Add(Me.BTN_SameAsPrev)
		Me.Controls.Add(Me.TAB_Specs)
		Me.Controls.Add(Me.CMB_SameAs)
		Me.Controls.Add(Me.BTN_Jump)
		Me.Controls.Add(Me.CMB_Name)
		Me.Controls.Add(Me.FRM_Junctions)
		Me.Controls.Add(Me.BTN_Help)
		Me.Controls.Add(Me.TXT_PipeNumber)
		Me.Controls.Add(Me.BTN_Cancel)
		Me.Controls.Add(Me.BTN_OK)
		Me.Controls.Add(Me.LBL_SameAs)
		Me.Controls.Add(Me.LBL_ReadOnly)
		Me.Controls.Add(Me.LBL_Name)
		Me.Controls.Add(Me.LBL_PipeNumber)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
		Me.ForeColor = System.Drawing.SystemColors.WindowText
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(78, 156)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "PipeForm"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Pipe Properties"
		CType(Me.TAB_Specs, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TAB_Specs.ResumeLayout(False)
		Me.TAB_PipeModel.ResumeLayout(False)
		Me._FRM_TabFolder_0.ResumeLayout(False)
		Me.FRM_Wavespeed.ResumeLayout(False)
		Me.FRM_Wavespeed.PerformLayout()
		Me.FRM_Size.ResumeLayout(False)
		Me.FRM_Size.PerformLayout()
		Me.FRM_Friction.ResumeLayout(False)
		Me.FRM_Friction.PerformLayout()
		Me.FRM_FrictionDatabase.ResumeLayout(False)
		Me.FRM_Length.ResumeLayout(False)
		Me.FRM_Length.PerformLayout()
		Me.TAB_FittingsAndLosses.ResumeLayout(False)
		Me._FRM_TabFolder_1.ResumeLayout(False)
		Me._FRM_TabFolder_1.PerformLayout()
		CType(Me.GRD_Equivalent_Lengths, System.ComponentModel.ISupportInitialize).EndInit()
		Me.FRM_Abbreviations.ResumeLayout(False)
		Me.TAB_HeatTransfer.ResumeLayout(False)
		Me._FRM_TabFolder_2.ResumeLayout(False)
		Me._FRM_TabFolder_2.PerformLayout()
		Me.FRM_HeatTransfer.ResumeLayout(False)
		Me.FRM_HeatTransfer.PerformLayout()
		Me.FRM_Tracing.ResumeLayout(False)
		Me.FRM_Tracing.PerformLayout()
		Me.FRM_Insulation.ResumeLayout(False)
		Me.FRM_Insulation.PerformLayout()
		CType(Me.GRD_HeatTransfer, System.ComponentModel.ISupportInitialize).EndInit()
		Me.FRM_AmbientConditions.ResumeLayout(False)
		Me.FRM_AmbientConditions.PerformLayout()
		Me.FRM_AmbientFluid.ResumeLayout(False)
		Me.FRM_AmbientFluid.PerformLayout()
		Me.TAB_FluidProperties.ResumeLayout(False)
		Me._FRM_TabFolder_3.ResumeLayout(False)
		Me._FRM_TabFolder_3.PerformLayout()
		CType(Me.GRD_Fluid, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TAB_DesignAlerts.ResumeLayout(False)
		Me._FRM_TabFolder_4.ResumeLayout(False)
		Me.TAB_Optional.ResumeLayout(False)
		Me._FRM_TabFolder_5.ResumeLayout(False)
		Me.FRM_RefPressure.ResumeLayout(False)
		Me.FRM_RefPressure.PerformLayout()
		Me.FRM_PartiallyFull.ResumeLayout(False)
		Me.FRM_PartiallyFull.PerformLayout()
		Me.FRM_PipeElev.ResumeLayout(False)
		Me.FRM_PipeElev.PerformLayout()
		Me.mEditGrid.ResumeLayout(False)
		CType(Me.GRD_PipeElev, System.ComponentModel.ISupportInitialize).EndInit()
		Me.FRM_ParallelPipes.ResumeLayout(False)
		Me.FRM_ParallelPipes.PerformLayout()
		Me.FRM_SizeColor.ResumeLayout(False)
		Me.FRM_PipeLineSize.ResumeLayout(False)
		Me.FRM_Color.ResumeLayout(False)
		Me.FRM_PipeLineColor.ResumeLayout(False)
		Me.FRM_InitialFlow.ResumeLayout(False)
		Me.FRM_InitialFlow.PerformLayout()
		Me.FRM_SpecialCondition.ResumeLayout(False)
		Me.FRM_Design.ResumeLayout(False)
		Me.FRM_Design.PerformLayout()
		Me.FRM_Display.ResumeLayout(False)
		Me.FRM_SpecialLoss.ResumeLayout(False)
		Me.FRM_SpecialLoss.PerformLayout()
		Me.TAB_Sizing.ResumeLayout(False)
		Me._FRM_TabFolder_6.ResumeLayout(False)
		Me.FRM_Linking.ResumeLayout(False)
		Me.FRM_Sizing.ResumeLayout(False)
		Me.FRM_Cost.ResumeLayout(False)
		Me.TAB_Notes.ResumeLayout(False)
		Me._FRM_TabFolder_7.ResumeLayout(False)
		Me._FRM_TabFolder_7.PerformLayout()
		Me.TAB_Status.ResumeLayout(False)
		Me._FRM_TabFolder_8.ResumeLayout(False)
		Me.FRM_Junctions.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
#End Region 
End Class
