Imports Arrow.AqueousObjects
Imports C1.Win.C1FlexGrid
Imports System.ComponentModel


Partial Class PumpForm
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart8()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PumpForm))
        Me._FRM_TabFolder_6.Controls.Add(Me.BTN_Constraints)
        Me._FRM_TabFolder_6.Controls.Add(Me.LBL_Constraints)
        Me._FRM_TabFolder_6.Controls.Add(Me.LBL_PumpList)
        Me._FRM_TabFolder_6.Controls.Add(Me.LBL_CostDBDesc)
        Me._FRM_TabFolder_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_6.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_6.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_6.Name = "_FRM_TabFolder_6"
        Me._FRM_TabFolder_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_6.Size = New System.Drawing.Size(822, 540)
        Me._FRM_TabFolder_6.TabIndex = 0
        Me._FRM_TabFolder_6.Text = "Frame1"
        '
        'FRM_Linking
        '
        Me.FRM_Linking.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Linking.Controls.Add(Me.OPT_Linking_LinkTo)
        Me.FRM_Linking.Controls.Add(Me.OPT_Linking_LinkBasis)
        Me.FRM_Linking.Controls.Add(Me.OPT_Linking_NoLink)
        Me.FRM_Linking.Controls.Add(Me.CMB_LinkToPump)
        Me.FRM_Linking.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Linking.Location = New System.Drawing.Point(18, 119)
        Me.FRM_Linking.Name = "FRM_Linking"
        Me.FRM_Linking.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Linking.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Linking.Size = New System.Drawing.Size(324, 90)
        Me.FRM_Linking.TabIndex = 1
        Me.FRM_Linking.TabStop = False
        Me.FRM_Linking.Text = "Linking"
        Me.FRM_Linking.Visible = False
        '
        'OPT_Linking_LinkTo
        '
        Me.OPT_Linking_LinkTo.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Linking_LinkTo.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Linking_LinkTo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Linking_LinkTo.Location = New System.Drawing.Point(10, 63)
        Me.OPT_Linking_LinkTo.Name = "OPT_Linking_LinkTo"
        Me.OPT_Linking_LinkTo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Linking_LinkTo.Size = New System.Drawing.Size(63, 17)
        Me.OPT_Linking_LinkTo.TabIndex = 2
        Me.OPT_Linking_LinkTo.TabStop = True
        Me.OPT_Linking_LinkTo.Tag = "2"
        Me.OPT_Linking_LinkTo.Text = "Lin&k to:"
        Me.OPT_Linking_LinkTo.UseVisualStyleBackColor = False
        '
        'OPT_Linking_LinkBasis
        '
        Me.OPT_Linking_LinkBasis.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Linking_LinkBasis.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Linking_LinkBasis.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Linking_LinkBasis.Location = New System.Drawing.Point(10, 43)
        Me.OPT_Linking_LinkBasis.Name = "OPT_Linking_LinkBasis"
        Me.OPT_Linking_LinkBasis.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Linking_LinkBasis.Size = New System.Drawing.Size(198, 17)
        Me.OPT_Linking_LinkBasis.TabIndex = 1
        Me.OPT_Linking_LinkBasis.TabStop = True
        Me.OPT_Linking_LinkBasis.Tag = "1"
        Me.OPT_Linking_LinkBasis.Text = "&Use as a Link Basis Pump"
        Me.OPT_Linking_LinkBasis.UseVisualStyleBackColor = False
        '
        'OPT_Linking_NoLink
        '
        Me.OPT_Linking_NoLink.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Linking_NoLink.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Linking_NoLink.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Linking_NoLink.Location = New System.Drawing.Point(10, 22)
        Me.OPT_Linking_NoLink.Name = "OPT_Linking_NoLink"
        Me.OPT_Linking_NoLink.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Linking_NoLink.Size = New System.Drawing.Size(198, 17)
        Me.OPT_Linking_NoLink.TabIndex = 0
        Me.OPT_Linking_NoLink.TabStop = True
        Me.OPT_Linking_NoLink.Tag = "0"
        Me.OPT_Linking_NoLink.Text = "&No Link"
        Me.OPT_Linking_NoLink.UseVisualStyleBackColor = False
        '
        'CMB_LinkToPump
        '
        Me.CMB_LinkToPump.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_LinkToPump.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_LinkToPump.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_LinkToPump.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_LinkToPump.Location = New System.Drawing.Point(80, 62)
        Me.CMB_LinkToPump.Name = "CMB_LinkToPump"
        Me.CMB_LinkToPump.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_LinkToPump.Size = New System.Drawing.Size(232, 21)
        Me.CMB_LinkToPump.TabIndex = 3
        '
        'LST_Constraints
        '
        Me.LST_Constraints.BackColor = System.Drawing.SystemColors.Window
        Me.LST_Constraints.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_Constraints.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_Constraints.Location = New System.Drawing.Point(361, 201)
        Me.LST_Constraints.Name = "LST_Constraints"
        Me.LST_Constraints.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_Constraints.SelectedIndexLast = 0
        Me.LST_Constraints.Size = New System.Drawing.Size(387, 20)
        Me.LST_Constraints.Sorted = True
        Me.LST_Constraints.TabIndex = 8
        '
        'FRM_Sizing
        '
        Me.FRM_Sizing.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Sizing.Controls.Add(Me.OPT_Optimize_Optimize)
        Me.FRM_Sizing.Controls.Add(Me.OPT_Optimize_DoNotOptimize)
        Me.FRM_Sizing.Controls.Add(Me.OPT_IncludeCost_All)
        Me.FRM_Sizing.Controls.Add(Me.OPT_IncludeCost_CostReportOnly)
        Me.FRM_Sizing.Controls.Add(Me.OPT_IncludeCost_DoNotInclude)
        Me.FRM_Sizing.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Sizing.Location = New System.Drawing.Point(17, 19)
        Me.FRM_Sizing.Name = "FRM_Sizing"
        Me.FRM_Sizing.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Sizing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Sizing.Size = New System.Drawing.Size(324, 87)
        Me.FRM_Sizing.TabIndex = 0
        Me.FRM_Sizing.TabStop = False
        Me.FRM_Sizing.Text = "Sizing and Cost"
        '
        'OPT_Optimize_Optimize
        '
        Me.OPT_Optimize_Optimize.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Optimize_Optimize.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Optimize_Optimize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Optimize_Optimize.Location = New System.Drawing.Point(223, 30)
        Me.OPT_Optimize_Optimize.Name = "OPT_Optimize_Optimize"
        Me.OPT_Optimize_Optimize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Optimize_Optimize.Size = New System.Drawing.Size(100, 19)
        Me.OPT_Optimize_Optimize.TabIndex = 3
        Me.OPT_Optimize_Optimize.TabStop = True
        Me.OPT_Optimize_Optimize.Tag = "1"
        Me.OPT_Optimize_Optimize.Text = "&Automated Size"
        Me.OPT_Optimize_Optimize.UseVisualStyleBackColor = False
        Me.OPT_Optimize_Optimize.Visible = False
        '
        'OPT_Optimize_DoNotOptimize
        '
        Me.OPT_Optimize_DoNotOptimize.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Optimize_DoNotOptimize.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Optimize_DoNotOptimize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Optimize_DoNotOptimize.Location = New System.Drawing.Point(223, 8)
        Me.OPT_Optimize_DoNotOptimize.Name = "OPT_Optimize_DoNotOptimize"
        Me.OPT_Optimize_DoNotOptimize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Optimize_DoNotOptimize.Size = New System.Drawing.Size(80, 19)
        Me.OPT_Optimize_DoNotOptimize.TabIndex = 1
        Me.OPT_Optimize_DoNotOptimize.TabStop = True
        Me.OPT_Optimize_DoNotOptimize.Tag = "0"
        Me.OPT_Optimize_DoNotOptimize.Text = "Do N&ot Size"
        Me.OPT_Optimize_DoNotOptimize.UseVisualStyleBackColor = False
        Me.OPT_Optimize_DoNotOptimize.Visible = False
        '
        'OPT_IncludeCost_All
        '
        Me.OPT_IncludeCost_All.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_IncludeCost_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_IncludeCost_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_IncludeCost_All.Location = New System.Drawing.Point(10, 60)
        Me.OPT_IncludeCost_All.Name = "OPT_IncludeCost_All"
        Me.OPT_IncludeCost_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_IncludeCost_All.Size = New System.Drawing.Size(295, 19)
        Me.OPT_IncludeCost_All.TabIndex = 4
        Me.OPT_IncludeCost_All.TabStop = True
        Me.OPT_IncludeCost_All.Tag = "2"
        Me.OPT_IncludeCost_All.Text = "&Include in Cost Report and Sizing Calculations"
        Me.OPT_IncludeCost_All.UseVisualStyleBackColor = False
        '
        'OPT_IncludeCost_CostReportOnly
        '
        Me.OPT_IncludeCost_CostReportOnly.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_IncludeCost_CostReportOnly.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_IncludeCost_CostReportOnly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_IncludeCost_CostReportOnly.Location = New System.Drawing.Point(10, 40)
        Me.OPT_IncludeCost_CostReportOnly.Name = "OPT_IncludeCost_CostReportOnly"
        Me.OPT_IncludeCost_CostReportOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_IncludeCost_CostReportOnly.Size = New System.Drawing.Size(276, 19)
        Me.OPT_IncludeCost_CostReportOnly.TabIndex = 2
        Me.OPT_IncludeCost_CostReportOnly.TabStop = True
        Me.OPT_IncludeCost_CostReportOnly.Tag = "1"
        Me.OPT_IncludeCost_CostReportOnly.Text = "Include Cost in Cost &Report Only"
        Me.OPT_IncludeCost_CostReportOnly.UseVisualStyleBackColor = False
        '
        'OPT_IncludeCost_DoNotInclude
        '
        Me.OPT_IncludeCost_DoNotInclude.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_IncludeCost_DoNotInclude.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_IncludeCost_DoNotInclude.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_IncludeCost_DoNotInclude.Location = New System.Drawing.Point(10, 19)
        Me.OPT_IncludeCost_DoNotInclude.Name = "OPT_IncludeCost_DoNotInclude"
        Me.OPT_IncludeCost_DoNotInclude.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_IncludeCost_DoNotInclude.Size = New System.Drawing.Size(169, 19)
        Me.OPT_IncludeCost_DoNotInclude.TabIndex = 0
        Me.OPT_IncludeCost_DoNotInclude.TabStop = True
        Me.OPT_IncludeCost_DoNotInclude.Tag = "0"
        Me.OPT_IncludeCost_DoNotInclude.Text = "Do Not Inclu&de Cost"
        Me.OPT_IncludeCost_DoNotInclude.UseVisualStyleBackColor = False
        '
        'LST_PumpList
        '
        Me.LST_PumpList.BackColor = System.Drawing.SystemColors.Window
        Me.LST_PumpList.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_PumpList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_PumpList.Location = New System.Drawing.Point(14, 238)
        Me.LST_PumpList.Name = "LST_PumpList"
        Me.LST_PumpList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_PumpList.SelectedIndexLast = 0
        Me.LST_PumpList.Size = New System.Drawing.Size(329, 69)
        Me.LST_PumpList.TabIndex = 3
        Me.LST_PumpList.Visible = False
        '
        'BTN_SetJctCost
        '
        Me.BTN_SetJctCost.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SetJctCost.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SetJctCost.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SetJctCost.Location = New System.Drawing.Point(361, 142)
        Me.BTN_SetJctCost.Name = "BTN_SetJctCost"
        Me.BTN_SetJctCost.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SetJctCost.Size = New System.Drawing.Size(155, 21)
        Me.BTN_SetJctCost.TabIndex = 6
        Me.BTN_SetJctCost.Text = "Cost Application..."
        Me.BTN_SetJctCost.UseVisualStyleBackColor = False
        '
        'LST_CostsInfo
        '
        Me.LST_CostsInfo.BackColor = System.Drawing.SystemColors.Window
        Me.LST_CostsInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_CostsInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_CostsInfo.Location = New System.Drawing.Point(361, 28)
        Me.LST_CostsInfo.Name = "LST_CostsInfo"
        Me.LST_CostsInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_CostsInfo.SelectedIndexLast = 0
        Me.LST_CostsInfo.Size = New System.Drawing.Size(387, 108)
        Me.LST_CostsInfo.TabIndex = 5
        '
        'BTN_SelectConstraint_Invert
        '
        Me.BTN_SelectConstraint_Invert.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectConstraint_Invert.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectConstraint_Invert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectConstraint_Invert.Location = New System.Drawing.Point(445, 301)
        Me.BTN_SelectConstraint_Invert.Name = "BTN_SelectConstraint_Invert"
        Me.BTN_SelectConstraint_Invert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectConstraint_Invert.Size = New System.Drawing.Size(45, 21)
        Me.BTN_SelectConstraint_Invert.TabIndex = 11
        Me.BTN_SelectConstraint_Invert.Text = "Invert"
        Me.BTN_SelectConstraint_Invert.UseVisualStyleBackColor = False
        '
        'BTN_SelectConstraint_All
        '
        Me.BTN_SelectConstraint_All.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectConstraint_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectConstraint_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectConstraint_All.Location = New System.Drawing.Point(361, 301)
        Me.BTN_SelectConstraint_All.Name = "BTN_SelectConstraint_All"
        Me.BTN_SelectConstraint_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectConstraint_All.Size = New System.Drawing.Size(42, 21)
        Me.BTN_SelectConstraint_All.TabIndex = 9
        Me.BTN_SelectConstraint_All.Text = "All"
        Me.BTN_SelectConstraint_All.UseVisualStyleBackColor = False
        '
        'BTN_SelectConstraint_None
        '
        Me.BTN_SelectConstraint_None.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectConstraint_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectConstraint_None.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectConstraint_None.Location = New System.Drawing.Point(403, 301)
        Me.BTN_SelectConstraint_None.Name = "BTN_SelectConstraint_None"
        Me.BTN_SelectConstraint_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectConstraint_None.Size = New System.Drawing.Size(42, 21)
        Me.BTN_SelectConstraint_None.TabIndex = 10
        Me.BTN_SelectConstraint_None.Text = "None"
        Me.BTN_SelectConstraint_None.UseVisualStyleBackColor = False
        '
        'BTN_SizingSummary
        '
        Me.BTN_SizingSummary.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SizingSummary.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SizingSummary.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SizingSummary.Location = New System.Drawing.Point(361, 328)
        Me.BTN_SizingSummary.Name = "BTN_SizingSummary"
        Me.BTN_SizingSummary.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SizingSummary.Size = New System.Drawing.Size(116, 21)
        Me.BTN_SizingSummary.TabIndex = 12
        Me.BTN_SizingSummary.Text = "Sizing Summar&y..."
        Me.BTN_SizingSummary.UseVisualStyleBackColor = False
        '
        'BTN_Constraints
        '
        Me.BTN_Constraints.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Constraints.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Constraints.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Constraints.Location = New System.Drawing.Point(483, 328)
        Me.BTN_Constraints.Name = "BTN_Constraints"
        Me.BTN_Constraints.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Constraints.Size = New System.Drawing.Size(118, 21)
        Me.BTN_Constraints.TabIndex = 13
        Me.BTN_Constraints.Text = "Sizing &Parameters..."
        Me.BTN_Constraints.UseVisualStyleBackColor = False
        '
        'LBL_Constraints
        '
        Me.LBL_Constraints.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Constraints.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Constraints.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Constraints.Location = New System.Drawing.Point(361, 185)
        Me.LBL_Constraints.Name = "LBL_Constraints"
        Me.LBL_Constraints.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Constraints.Size = New System.Drawing.Size(168, 14)
        Me.LBL_Constraints.TabIndex = 7
        Me.LBL_Constraints.Text = "Design Requirements:"
        '
        'LBL_PumpList
        '
        Me.LBL_PumpList.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_PumpList.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_PumpList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_PumpList.Location = New System.Drawing.Point(16, 221)
        Me.LBL_PumpList.Name = "LBL_PumpList"
        Me.LBL_PumpList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_PumpList.Size = New System.Drawing.Size(116, 15)
        Me.LBL_PumpList.TabIndex = 2
        Me.LBL_PumpList.Text = "Pump L&ist:"
        Me.LBL_PumpList.Visible = False
        '
        'LBL_CostDBDesc
        '
        Me.LBL_CostDBDesc.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_CostDBDesc.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_CostDBDesc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_CostDBDesc.Location = New System.Drawing.Point(361, 12)
        Me.LBL_CostDBDesc.Name = "LBL_CostDBDesc"
        Me.LBL_CostDBDesc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_CostDBDesc.Size = New System.Drawing.Size(275, 14)
        Me.LBL_CostDBDesc.TabIndex = 4
        Me.LBL_CostDBDesc.Text = "Cost Information:"
        '
        'TAB_Notes
        '
        Me.TAB_Notes.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Notes.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_Notes.Controls.Add(Me._FRM_TabFolder_7)
        Me.TAB_Notes.Name = "TAB_Notes"
        Me.TAB_Notes.Size = New System.Drawing.Size(822, 540)
        Me.TAB_Notes.TabVisible = True
        Me.TAB_Notes.Text = "No&tes"
        '
        '_FRM_TabFolder_7
        '
        Me._FRM_TabFolder_7.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_7.Controls.Add(Me.BTN_ClearText)
        Me._FRM_TabFolder_7.Controls.Add(Me.TXT_Notes)
        Me._FRM_TabFolder_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_7.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_7.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_7.Name = "_FRM_TabFolder_7"
        Me._FRM_TabFolder_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_7.Size = New System.Drawing.Size(822, 540)
        Me._FRM_TabFolder_7.TabIndex = 0
        Me._FRM_TabFolder_7.Text = "Frame1"
        '
        'BTN_ClearText
        '
        Me.BTN_ClearText.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ClearText.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ClearText.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ClearText.Location = New System.Drawing.Point(359, 491)
        Me.BTN_ClearText.Name = "BTN_ClearText"
        Me.BTN_ClearText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ClearText.Size = New System.Drawing.Size(105, 21)
        Me.BTN_ClearText.TabIndex = 1
        Me.BTN_ClearText.Text = "Clear T&ext"
        Me.BTN_ClearText.UseVisualStyleBackColor = False
        '
        'TXT_Notes
        '
        Me.TXT_Notes.AcceptsReturn = True
        Me.TXT_Notes.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Notes.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Notes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Notes.Location = New System.Drawing.Point(20, 27)
        Me.TXT_Notes.MaxLength = 0
        Me.TXT_Notes.Multiline = True
        Me.TXT_Notes.Name = "TXT_Notes"
        Me.TXT_Notes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Notes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TXT_Notes.Size = New System.Drawing.Size(779, 458)
        Me.TXT_Notes.TabIndex = 0
        '
        'TAB_Status
        '
        Me.TAB_Status.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Status.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_Status.Controls.Add(Me._FRM_TabFolder_8)
        Me.TAB_Status.Name = "TAB_Status"
        Me.TAB_Status.Size = New System.Drawing.Size(822, 540)
        Me.TAB_Status.TabVisible = True
        Me.TAB_Status.Text = "S&tatus"
        '
        '_FRM_TabFolder_8
        '
        Me._FRM_TabFolder_8.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_8.Controls.Add(Me.PNL_PumpDataSpace)
        Me._FRM_TabFolder_8.Controls.Add(Me.LBL_Status_ConsolData)
        Me._FRM_TabFolder_8.Controls.Add(Me.LST_Undefined)
        Me._FRM_TabFolder_8.Controls.Add(Me.LBL_Undefined)
        Me._FRM_TabFolder_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_8.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_8.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_8.Name = "_FRM_TabFolder_8"
        Me._FRM_TabFolder_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_8.Size = New System.Drawing.Size(822, 540)
        Me._FRM_TabFolder_8.TabIndex = 0
        Me._FRM_TabFolder_8.Text = "Frame1"
        '
        'PNL_PumpDataSpace
        '
        Me.PNL_PumpDataSpace.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PNL_PumpDataSpace.Controls.Add(Me.TXT_PumpData)
        Me.PNL_PumpDataSpace.Location = New System.Drawing.Point(21, 33)
        Me.PNL_PumpDataSpace.Name = "PNL_PumpDataSpace"
        Me.PNL_PumpDataSpace.Size = New System.Drawing.Size(775, 241)
        Me.PNL_PumpDataSpace.TabIndex = 3
        '
        'TXT_PumpData
        '
        Me.TXT_PumpData.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TXT_PumpData.Location = New System.Drawing.Point(-1, -1)
        Me.TXT_PumpData.Name = "TXT_PumpData"
        Me.TXT_PumpData.ReadOnly = True
        Me.TXT_PumpData.Size = New System.Drawing.Size(775, 241)
        Me.TXT_PumpData.TabIndex = 4
        Me.TXT_PumpData.Text = ""
        '
        'LBL_Status_ConsolData
        '
        Me.LBL_Status_ConsolData.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Status_ConsolData.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Status_ConsolData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Status_ConsolData.Location = New System.Drawing.Point(18, 11)
        Me.LBL_Status_ConsolData.Name = "LBL_Status_ConsolData"
        Me.LBL_Status_ConsolData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Status_ConsolData.Size = New System.Drawing.Size(207, 18)
        Me.LBL_Status_ConsolData.TabIndex = 2
        Me.LBL_Status_ConsolData.Text = "Property and Behavior Summary:"
        '
        'LST_Undefined
        '
        Me.LST_Undefined.BackColor = System.Drawing.SystemColors.Window
        Me.LST_Undefined.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_Undefined.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_Undefined.Location = New System.Drawing.Point(21, 314)
        Me.LST_Undefined.Name = "LST_Undefined"
        Me.LST_Undefined.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_Undefined.SelectedIndexLast = 0
        Me.LST_Undefined.Size = New System.Drawing.Size(775, 212)
        Me.LST_Undefined.TabIndex = 1
        '
        'LBL_Undefined
        '
        Me.LBL_Undefined.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Undefined.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Undefined.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Undefined.Location = New System.Drawing.Point(18, 292)
        Me.LBL_Undefined.Name = "LBL_Undefined"
        Me.LBL_Undefined.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Undefined.Size = New System.Drawing.Size(207, 17)
        Me.LBL_Undefined.TabIndex = 0
        Me.LBL_Undefined.Text = "Undefined &Items:"
        '
        'mForQuadCompare
        '
        Me.mForQuadCompare.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mHeadVsFlow, Me.mEfficiencyVsFlow, Me.mPowerVsFlow})
        Me.mForQuadCompare.Name = "mForQuadCompare"
        Me.mForQuadCompare.Size = New System.Drawing.Size(200, 70)
        '
        'mHeadVsFlow
        '
        Me.mHeadVsFlow.Name = "mHeadVsFlow"
        Me.mHeadVsFlow.Size = New System.Drawing.Size(199, 22)
        Me.mHeadVsFlow.Text = "Head vs. Flowrate..."
        '
        'mEfficiencyVsFlow
        '
        Me.mEfficiencyVsFlow.Name = "mEfficiencyVsFlow"
        Me.mEfficiencyVsFlow.Size = New System.Drawing.Size(199, 22)
        Me.mEfficiencyVsFlow.Text = "Efficiency vs. Flowrate..."
        '
        'mPowerVsFlow
        '
        Me.mPowerVsFlow.Name = "mPowerVsFlow"
        Me.mPowerVsFlow.Size = New System.Drawing.Size(199, 22)
        Me.mPowerVsFlow.Text = "Power vs. Flowrate..."
        '
        'TXT_RodLength
        '
        Me.TXT_RodLength.AcceptsReturn = True
        Me.TXT_RodLength.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_RodLength.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_RodLength.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_RodLength.Location = New System.Drawing.Point(107, 99)
        Me.TXT_RodLength.MaxLength = 0
        Me.TXT_RodLength.Name = "TXT_RodLength"
        Me.TXT_RodLength.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_RodLength.Size = New System.Drawing.Size(64, 20)
        Me.TXT_RodLength.TabIndex = 348
        Me.TXT_RodLength.Visible = False
        '
        'LBL_RodLength
        '
        Me.LBL_RodLength.BackColor = System.Drawing.Color.Transparent
        Me.LBL_RodLength.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_RodLength.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_RodLength.Location = New System.Drawing.Point(3, 102)
        Me.LBL_RodLength.Name = "LBL_RodLength"
        Me.LBL_RodLength.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_RodLength.Size = New System.Drawing.Size(72, 16)
        Me.LBL_RodLength.TabIndex = 347
        Me.LBL_RodLength.Text = "Rod Length:"
        Me.LBL_RodLength.Visible = False
        '
        'TXT_Stroke
        '
        Me.TXT_Stroke.AcceptsReturn = True
        Me.TXT_Stroke.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Stroke.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Stroke.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Stroke.Location = New System.Drawing.Point(107, 74)
        Me.TXT_Stroke.MaxLength = 0
        Me.TXT_Stroke.Name = "TXT_Stroke"
        Me.TXT_Stroke.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Stroke.Size = New System.Drawing.Size(64, 20)
        Me.TXT_Stroke.TabIndex = 345
        Me.TXT_Stroke.Visible = False
        '
        'LBL_Stroke
        '
        Me.LBL_Stroke.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Stroke.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Stroke.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Stroke.Location = New System.Drawing.Point(3, 77)
        Me.LBL_Stroke.Name = "LBL_Stroke"
        Me.LBL_Stroke.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Stroke.Size = New System.Drawing.Size(41, 19)
        Me.LBL_Stroke.TabIndex = 344
        Me.LBL_Stroke.Text = "Stroke:"
        Me.LBL_Stroke.Visible = False
        '
        'TXT_Bore
        '
        Me.TXT_Bore.AcceptsReturn = True
        Me.TXT_Bore.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Bore.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Bore.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Bore.Location = New System.Drawing.Point(107, 50)
        Me.TXT_Bore.MaxLength = 0
        Me.TXT_Bore.Name = "TXT_Bore"
        Me.TXT_Bore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Bore.Size = New System.Drawing.Size(64, 20)
        Me.TXT_Bore.TabIndex = 342
        Me.TXT_Bore.Visible = False
        '
        'LBL_Bore
        '
        Me.LBL_Bore.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Bore.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Bore.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Bore.Location = New System.Drawing.Point(3, 53)
        Me.LBL_Bore.Name = "LBL_Bore"
        Me.LBL_Bore.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Bore.Size = New System.Drawing.Size(38, 19)
        Me.LBL_Bore.TabIndex = 341
        Me.LBL_Bore.Text = "Bore:"
        Me.LBL_Bore.Visible = False
        '
        'BTN_Jump
        '
        Me.BTN_Jump.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Jump.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Jump.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Jump.Image = My.Resources.Resources.aft16_object_rotate_right
        Me.BTN_Jump.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Jump.Location = New System.Drawing.Point(749, 64)
        Me.BTN_Jump.Name = "BTN_Jump"
        Me.BTN_Jump.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Jump.Size = New System.Drawing.Size(85, 27)
        Me.BTN_Jump.TabIndex = 2
        Me.BTN_Jump.Text = "     &Jump..."
        Me.BTN_Jump.UseVisualStyleBackColor = False
        '
        'BTN_OK
        '
        Me.BTN_OK.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_OK.Image = My.Resources.Resources.aft16_check
        Me.BTN_OK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_OK.Location = New System.Drawing.Point(749, 6)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_OK.Size = New System.Drawing.Size(85, 27)
        Me.BTN_OK.TabIndex = 0
        Me.BTN_OK.Text = "&OK"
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
        Me.BTN_Cancel.Location = New System.Drawing.Point(749, 35)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Cancel.Size = New System.Drawing.Size(85, 27)
        Me.BTN_Cancel.TabIndex = 1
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
        Me.BTN_Help.Location = New System.Drawing.Point(749, 93)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Help.Size = New System.Drawing.Size(85, 27)
        Me.BTN_Help.TabIndex = 3
        Me.BTN_Help.Text = "&Help"
        Me.BTN_Help.UseVisualStyleBackColor = False
        '
        'TXT_JctNumber
        '
        Me.TXT_JctNumber.AcceptsReturn = True
        Me.TXT_JctNumber.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_JctNumber.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_JctNumber.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_JctNumber.Location = New System.Drawing.Point(126, 12)
        Me.TXT_JctNumber.MaxLength = 0
        Me.TXT_JctNumber.Name = "TXT_JctNumber"
        Me.TXT_JctNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_JctNumber.Size = New System.Drawing.Size(65, 20)
        Me.TXT_JctNumber.TabIndex = 5
        '
        'LBL_ReadOnly
        '
        Me.LBL_ReadOnly.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ReadOnly.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ReadOnly.ForeColor = System.Drawing.Color.Red
        Me.LBL_ReadOnly.Location = New System.Drawing.Point(252, 6)
        Me.LBL_ReadOnly.Name = "LBL_ReadOnly"
        Me.LBL_ReadOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ReadOnly.Size = New System.Drawing.Size(86, 27)
        Me.LBL_ReadOnly.TabIndex = 6
        Me.LBL_ReadOnly.Text = "READ-ONLY INFORMATION"
        Me.LBL_ReadOnly.Visible = False
        '
        'LBL_JctNumber
        '
        Me.LBL_JctNumber.AutoSize = True
        Me.LBL_JctNumber.BackColor = System.Drawing.Color.Transparent
        Me.LBL_JctNumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_JctNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_JctNumber.Location = New System.Drawing.Point(19, 16)
        Me.LBL_JctNumber.Name = "LBL_JctNumber"
        Me.LBL_JctNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_JctNumber.Size = New System.Drawing.Size(47, 13)
        Me.LBL_JctNumber.TabIndex = 4
        Me.LBL_JctNumber.Text = "Num&ber:"
        Me.LBL_JctNumber.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_SameAs
        '
        Me.LBL_SameAs.AutoSize = True
        Me.LBL_SameAs.BackColor = System.Drawing.Color.Transparent
        Me.LBL_SameAs.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_SameAs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_SameAs.Location = New System.Drawing.Point(19, 85)
        Me.LBL_SameAs.Name = "LBL_SameAs"
        Me.LBL_SameAs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_SameAs.Size = New System.Drawing.Size(109, 13)
        Me.LBL_SameAs.TabIndex = 11
        Me.LBL_SameAs.Text = "Copy Data From J&ct..."
        '
        'LBL_Name
        '
        Me.LBL_Name.AutoSize = True
        Me.LBL_Name.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Name.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Name.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Name.Location = New System.Drawing.Point(19, 39)
        Me.LBL_Name.Name = "LBL_Name"
        Me.LBL_Name.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Name.Size = New System.Drawing.Size(38, 13)
        Me.LBL_Name.TabIndex = 7
        Me.LBL_Name.Text = "Na&me:"
        '
        'LBL_CustomList
        '
        Me.LBL_CustomList.AutoSize = True
        Me.LBL_CustomList.BackColor = System.Drawing.Color.Transparent
        Me.LBL_CustomList.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_CustomList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_CustomList.Location = New System.Drawing.Point(19, 62)
        Me.LBL_CustomList.Name = "LBL_CustomList"
        Me.LBL_CustomList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_CustomList.Size = New System.Drawing.Size(75, 13)
        Me.LBL_CustomList.TabIndex = 9
        Me.LBL_CustomList.Text = "D&atabase List:"
        '
        'FRM_Trans_InertialChar
        '
        Me.FRM_Trans_InertialChar.Controls.Add(Me.LBL_EstDisableInfo)
        Me.FRM_Trans_InertialChar.Controls.Add(Me.BTN_Help_Inertia)
        Me.FRM_Trans_InertialChar.Controls.Add(Me.CMB_InertRotUnits)
        Me.FRM_Trans_InertialChar.Controls.Add(Me.OPT_InertRot_Estimated)
        Me.FRM_Trans_InertialChar.Controls.Add(Me.OPT_InertRot_Custom)
        Me.FRM_Trans_InertialChar.Controls.Add(Me.TXT_InertRot)
        Me.FRM_Trans_InertialChar.Location = New System.Drawing.Point(1541, 111)
        Me.FRM_Trans_InertialChar.Name = "FRM_Trans_InertialChar"
        Me.FRM_Trans_InertialChar.Size = New System.Drawing.Size(369, 71)
        Me.FRM_Trans_InertialChar.TabIndex = 31
        Me.FRM_Trans_InertialChar.TabStop = False
        Me.FRM_Trans_InertialChar.Text = "Total Rotating Inertia"
        '
        'LBL_EstDisableInfo
        '
        Me.LBL_EstDisableInfo.AutoSize = True
        Me.LBL_EstDisableInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL_EstDisableInfo.ForeColor = System.Drawing.Color.Blue
        Me.LBL_EstDisableInfo.Location = New System.Drawing.Point(76, 24)
        Me.LBL_EstDisableInfo.Name = "LBL_EstDisableInfo"
        Me.LBL_EstDisableInfo.Size = New System.Drawing.Size(114, 13)
        Me.LBL_EstDisableInfo.TabIndex = 340
        Me.LBL_EstDisableInfo.Text = "(Why is this Disabled?)"
        Me.LBL_EstDisableInfo.Visible = False
        '
        'BTN_Help_Inertia
        '
        Me.BTN_Help_Inertia.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Help_Inertia.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Help_Inertia.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_Help_Inertia.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Help_Inertia.Location = New System.Drawing.Point(343, 12)
        Me.BTN_Help_Inertia.Name = "BTN_Help_Inertia"
        Me.BTN_Help_Inertia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Help_Inertia.Size = New System.Drawing.Size(20, 20)
        Me.BTN_Help_Inertia.TabIndex = 331
        Me.BTN_Help_Inertia.Text = "?"
        Me.BTN_Help_Inertia.UseVisualStyleBackColor = False
        '
        'CMB_InertRotUnits
        '
        Me.CMB_InertRotUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_InertRotUnits.FormattingEnabled = True
        Me.CMB_InertRotUnits.Location = New System.Drawing.Point(266, 28)
        Me.CMB_InertRotUnits.Name = "CMB_InertRotUnits"
        Me.CMB_InertRotUnits.Size = New System.Drawing.Size(63, 21)
        Me.CMB_InertRotUnits.TabIndex = 4
        '
        'OPT_InertRot_Estimated
        '
        Me.OPT_InertRot_Estimated.AutoSize = True
        Me.OPT_InertRot_Estimated.Location = New System.Drawing.Point(9, 22)
        Me.OPT_InertRot_Estimated.Name = "OPT_InertRot_Estimated"
        Me.OPT_InertRot_Estimated.Size = New System.Drawing.Size(71, 17)
        Me.OPT_InertRot_Estimated.TabIndex = 2
        Me.OPT_InertRot_Estimated.TabStop = True
        Me.OPT_InertRot_Estimated.Text = "Estimated"
        Me.OPT_InertRot_Estimated.UseVisualStyleBackColor = True
        '
        'OPT_InertRot_Custom
        '
        Me.OPT_InertRot_Custom.AutoSize = True
        Me.OPT_InertRot_Custom.Location = New System.Drawing.Point(9, 42)
        Me.OPT_InertRot_Custom.Name = "OPT_InertRot_Custom"
        Me.OPT_InertRot_Custom.Size = New System.Drawing.Size(94, 17)
        Me.OPT_InertRot_Custom.TabIndex = 3
        Me.OPT_InertRot_Custom.TabStop = True
        Me.OPT_InertRot_Custom.Text = "User Specified"
        Me.OPT_InertRot_Custom.UseVisualStyleBackColor = True
        '
        'TXT_InertRot
        '
        Me.TXT_InertRot.Location = New System.Drawing.Point(195, 28)
        Me.TXT_InertRot.Name = "TXT_InertRot"
        Me.TXT_InertRot.Size = New System.Drawing.Size(62, 20)
        Me.TXT_InertRot.TabIndex = 0
        '
        'TXT_Inert_PumpSpeed
        '
        Me.TXT_Inert_PumpSpeed.Location = New System.Drawing.Point(1418, 68)
        Me.TXT_Inert_PumpSpeed.Name = "TXT_Inert_PumpSpeed"
        Me.TXT_Inert_PumpSpeed.Size = New System.Drawing.Size(62, 20)
        Me.TXT_Inert_PumpSpeed.TabIndex = 3
        '
        'LBL_Inert_RPM
        '
        Me.LBL_Inert_RPM.AutoSize = True
        Me.LBL_Inert_RPM.Location = New System.Drawing.Point(1486, 71)
        Me.LBL_Inert_RPM.Name = "LBL_Inert_RPM"
        Me.LBL_Inert_RPM.Size = New System.Drawing.Size(24, 13)
        Me.LBL_Inert_RPM.TabIndex = 2
        Me.LBL_Inert_RPM.Text = "rpm"
        '
        'LBL_Inert_PumpSpeed
        '
        Me.LBL_Inert_PumpSpeed.AutoSize = True
        Me.LBL_Inert_PumpSpeed.Location = New System.Drawing.Point(1415, 52)
        Me.LBL_Inert_PumpSpeed.Name = "LBL_Inert_PumpSpeed"
        Me.LBL_Inert_PumpSpeed.Size = New System.Drawing.Size(103, 13)
        Me.LBL_Inert_PumpSpeed.TabIndex = 1
        Me.LBL_Inert_PumpSpeed.Text = "Rated Pump Speed:"
        '
        'PNL_PumpDiagram
        '
        Me.PNL_PumpDiagram.Controls.Add(Me.FRM_PumpDiagram)
        Me.PNL_PumpDiagram.Location = New System.Drawing.Point(1274, 217)
        Me.PNL_PumpDiagram.Name = "PNL_PumpDiagram"
        Me.PNL_PumpDiagram.Size = New System.Drawing.Size(484, 183)
        Me.PNL_PumpDiagram.TabIndex = 29
        '
        'FRM_PumpDiagram
        '
        Me.FRM_PumpDiagram.Controls.Add(Me.IMG_DiagramReference)
        Me.FRM_PumpDiagram.Controls.Add(Me.BTN_StartStopAnim)
        Me.FRM_PumpDiagram.Controls.Add(Me.BTN_Help_PumpBehavior)
        Me.FRM_PumpDiagram.Controls.Add(Me.FRM_DiagGraph)
        Me.FRM_PumpDiagram.Controls.Add(Me.IMG_Diagram)
        Me.FRM_PumpDiagram.Location = New System.Drawing.Point(2, 17)
        Me.FRM_PumpDiagram.Name = "FRM_PumpDiagram"
        Me.FRM_PumpDiagram.Size = New System.Drawing.Size(477, 166)
        Me.FRM_PumpDiagram.TabIndex = 34
        Me.FRM_PumpDiagram.TabStop = False
        Me.FRM_PumpDiagram.Text = "Flow Directional Behavior:"
        '
        'IMG_DiagramReference
        '
        Me.IMG_DiagramReference.Location = New System.Drawing.Point(21, 141)
        Me.IMG_DiagramReference.Name = "IMG_DiagramReference"
        Me.IMG_DiagramReference.Size = New System.Drawing.Size(377, 22)
        Me.IMG_DiagramReference.TabIndex = 42
        Me.IMG_DiagramReference.TabStop = False
        '
        'FRM_DiagGraph
        '
        Me.FRM_DiagGraph.Controls.Add(Me.IMG_4Q)
        Me.FRM_DiagGraph.Location = New System.Drawing.Point(330, 30)
        Me.FRM_DiagGraph.Name = "FRM_DiagGraph"
        Me.FRM_DiagGraph.Size = New System.Drawing.Size(117, 111)
        Me.FRM_DiagGraph.TabIndex = 35
        Me.FRM_DiagGraph.TabStop = False
        Me.FRM_DiagGraph.Text = "Quadrants Used:"
        '
        'IMG_4Q
        '
        Me.IMG_4Q.Location = New System.Drawing.Point(5, 13)
        Me.IMG_4Q.Name = "IMG_4Q"
        Me.IMG_4Q.Size = New System.Drawing.Size(107, 93)
        Me.IMG_4Q.TabIndex = 38
        Me.IMG_4Q.TabStop = False
        '
        'IMG_Diagram
        '
        Me.IMG_Diagram.Image = CType(resources.GetObject("IMG_Diagram.Image"), System.Drawing.Image)
        Me.IMG_Diagram.Location = New System.Drawing.Point(40, 20)
        Me.IMG_Diagram.Name = "IMG_Diagram"
        Me.IMG_Diagram.Size = New System.Drawing.Size(306, 123)
        Me.IMG_Diagram.TabIndex = 10
        Me.IMG_Diagram.TabStop = False
        '
        'FRM_TurbineCurve
        '
        Me.FRM_TurbineCurve.Controls.Add(Me.LBL_PAT_TurbineSpeedRPM)
        Me.FRM_TurbineCurve.Controls.Add(Me.LBL_PAT_TurbineSpeed)
        Me.FRM_TurbineCurve.Controls.Add(Me.TXT_PAT_RatedTurbineSpeed)
        Me.FRM_TurbineCurve.Location = New System.Drawing.Point(899, 334)
        Me.FRM_TurbineCurve.Name = "FRM_TurbineCurve"
        Me.FRM_TurbineCurve.Size = New System.Drawing.Size(296, 45)
        Me.FRM_TurbineCurve.TabIndex = 27
        Me.FRM_TurbineCurve.TabStop = False
        Me.FRM_TurbineCurve.Text = "Turbine Curve"
        '
        'LBL_PAT_TurbineSpeedRPM
        '
        Me.LBL_PAT_TurbineSpeedRPM.AutoSize = True
        Me.LBL_PAT_TurbineSpeedRPM.Location = New System.Drawing.Point(216, 23)
        Me.LBL_PAT_TurbineSpeedRPM.Name = "LBL_PAT_TurbineSpeedRPM"
        Me.LBL_PAT_TurbineSpeedRPM.Size = New System.Drawing.Size(24, 13)
        Me.LBL_PAT_TurbineSpeedRPM.TabIndex = 350
        Me.LBL_PAT_TurbineSpeedRPM.Text = "rpm"
        '
        'LBL_PAT_TurbineSpeed
        '
        Me.LBL_PAT_TurbineSpeed.AutoSize = True
        Me.LBL_PAT_TurbineSpeed.Location = New System.Drawing.Point(14, 23)
        Me.LBL_PAT_TurbineSpeed.Name = "LBL_PAT_TurbineSpeed"
        Me.LBL_PAT_TurbineSpeed.Size = New System.Drawing.Size(112, 13)
        Me.LBL_PAT_TurbineSpeed.TabIndex = 1
        Me.LBL_PAT_TurbineSpeed.Text = "Rated Turbine Speed:"
        '
        'TXT_PAT_RatedTurbineSpeed
        '
        Me.TXT_PAT_RatedTurbineSpeed.Location = New System.Drawing.Point(134, 20)
        Me.TXT_PAT_RatedTurbineSpeed.Name = "TXT_PAT_RatedTurbineSpeed"
        Me.TXT_PAT_RatedTurbineSpeed.Size = New System.Drawing.Size(76, 20)
        Me.TXT_PAT_RatedTurbineSpeed.TabIndex = 4
        '
        'FRM_HydroModel
        '
        Me.FRM_HydroModel.Controls.Add(Me.LBL_4QDisableInfo)
        Me.FRM_HydroModel.Controls.Add(Me.OPT_HydroModel_4Q)
        Me.FRM_HydroModel.Controls.Add(Me.GroupBox1)
        Me.FRM_HydroModel.Controls.Add(Me.LBL_MCDisableInfo)
        Me.FRM_HydroModel.Controls.Add(Me.BTN_Help_4Q)
        Me.FRM_HydroModel.Controls.Add(Me.OPT_HydroModel_MC)
        Me.FRM_HydroModel.Location = New System.Drawing.Point(887, 39)
        Me.FRM_HydroModel.Name = "FRM_HydroModel"
        Me.FRM_HydroModel.Size = New System.Drawing.Size(296, 164)
        Me.FRM_HydroModel.TabIndex = 7
        Me.FRM_HydroModel.TabStop = False
        Me.FRM_HydroModel.Text = "Performance Curve Used in Simulation"
        '
        'LBL_4QDisableInfo
        '
        Me.LBL_4QDisableInfo.AutoSize = True
        Me.LBL_4QDisableInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL_4QDisableInfo.ForeColor = System.Drawing.Color.Blue
        Me.LBL_4QDisableInfo.Location = New System.Drawing.Point(141, 46)
        Me.LBL_4QDisableInfo.Name = "LBL_4QDisableInfo"
        Me.LBL_4QDisableInfo.Size = New System.Drawing.Size(114, 13)
        Me.LBL_4QDisableInfo.TabIndex = 340
        Me.LBL_4QDisableInfo.Text = "(Why is this Disabled?)"
        Me.LBL_4QDisableInfo.Visible = False
        '
        'OPT_HydroModel_4Q
        '
        Me.OPT_HydroModel_4Q.AutoSize = True
        Me.OPT_HydroModel_4Q.Location = New System.Drawing.Point(18, 45)
        Me.OPT_HydroModel_4Q.Name = "OPT_HydroModel_4Q"
        Me.OPT_HydroModel_4Q.Size = New System.Drawing.Size(124, 17)
        Me.OPT_HydroModel_4Q.TabIndex = 0
        Me.OPT_HydroModel_4Q.TabStop = True
        Me.OPT_HydroModel_4Q.Text = "Four Quadrant Curve"
        Me.OPT_HydroModel_4Q.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.OPT_HydroModel_4Q_UserSelected)
        Me.GroupBox1.Controls.Add(Me.OPT_HydroModel_4Q_Automatic)
        Me.GroupBox1.Controls.Add(Me.BTN_HydroModel_4Q)
        Me.GroupBox1.Controls.Add(Me.LBL_4QDataSet)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 45)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(270, 111)
        Me.GroupBox1.TabIndex = 342
        Me.GroupBox1.TabStop = False
        '
        'OPT_HydroModel_4Q_UserSelected
        '
        Me.OPT_HydroModel_4Q_UserSelected.AutoSize = True
        Me.OPT_HydroModel_4Q_UserSelected.Location = New System.Drawing.Point(25, 44)
        Me.OPT_HydroModel_4Q_UserSelected.Name = "OPT_HydroModel_4Q_UserSelected"
        Me.OPT_HydroModel_4Q_UserSelected.Size = New System.Drawing.Size(92, 17)
        Me.OPT_HydroModel_4Q_UserSelected.TabIndex = 1
        Me.OPT_HydroModel_4Q_UserSelected.TabStop = True
        Me.OPT_HydroModel_4Q_UserSelected.Text = "User Selected"
    End Sub

#End Region

End Class
