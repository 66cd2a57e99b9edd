Partial Class ValveForm
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart5()
        '
        'CHK_GroveFlexFlo
        '
        CHK_GroveFlexFlo.Cursor = System.Windows.Forms.Cursors.Default
        CHK_GroveFlexFlo.ForeColor = System.Drawing.SystemColors.ControlText
        CHK_GroveFlexFlo.Location = New System.Drawing.Point(24, 277)
        CHK_GroveFlexFlo.Name = "CHK_GroveFlexFlo"
        CHK_GroveFlexFlo.RightToLeft = System.Windows.Forms.RightToLeft.No
        CHK_GroveFlexFlo.Size = New System.Drawing.Size(188, 18)
        CHK_GroveFlexFlo.TabIndex = 3
        CHK_GroveFlexFlo.Text = "Model Grove Flexflo Surge Reliever"
        CHK_GroveFlexFlo.UseVisualStyleBackColor = False
        CHK_GroveFlexFlo.Visible = False
        '
        'FRM_GroveFlexFlo
        '
        FRM_GroveFlexFlo.BackColor = System.Drawing.SystemColors.Control
        FRM_GroveFlexFlo.Controls.Add(CMB_GroveFlexFloUnits)
        FRM_GroveFlexFlo.Controls.Add(LBL_GroveFlexFlo)
        FRM_GroveFlexFlo.ForeColor = System.Drawing.SystemColors.ControlText
        FRM_GroveFlexFlo.Location = New System.Drawing.Point(14, 280)
        FRM_GroveFlexFlo.Name = "FRM_GroveFlexFlo"
        FRM_GroveFlexFlo.Padding = New System.Windows.Forms.Padding(0)
        FRM_GroveFlexFlo.RightToLeft = System.Windows.Forms.RightToLeft.No
        FRM_GroveFlexFlo.Size = New System.Drawing.Size(204, 44)
        FRM_GroveFlexFlo.TabIndex = 4
        FRM_GroveFlexFlo.TabStop = False
        FRM_GroveFlexFlo.Visible = False
        '
        'CMB_GroveFlexFloUnits
        '
        CMB_GroveFlexFloUnits.BackColor = System.Drawing.SystemColors.Window
        CMB_GroveFlexFloUnits.Cursor = System.Windows.Forms.Cursors.Default
        CMB_GroveFlexFloUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CMB_GroveFlexFloUnits.ForeColor = System.Drawing.SystemColors.WindowText
        CMB_GroveFlexFloUnits.Location = New System.Drawing.Point(102, 18)
        CMB_GroveFlexFloUnits.Name = "CMB_GroveFlexFloUnits"
        CMB_GroveFlexFloUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        CMB_GroveFlexFloUnits.Size = New System.Drawing.Size(96, 21)
        CMB_GroveFlexFloUnits.TabIndex = 1
        '
        'LBL_GroveFlexFlo
        '
        LBL_GroveFlexFlo.BackColor = System.Drawing.SystemColors.Control
        LBL_GroveFlexFlo.Cursor = System.Windows.Forms.Cursors.Default
        LBL_GroveFlexFlo.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_GroveFlexFlo.Location = New System.Drawing.Point(12, 21)
        LBL_GroveFlexFlo.Name = "LBL_GroveFlexFlo"
        LBL_GroveFlexFlo.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_GroveFlexFlo.Size = New System.Drawing.Size(92, 18)
        LBL_GroveFlexFlo.TabIndex = 0
        LBL_GroveFlexFlo.Text = "Valve DP Units:"
        '
        'TAB_DesignAlerts
        '
        TAB_DesignAlerts.Controls.Add(_FRM_DesignAlerts)
        TAB_DesignAlerts.Name = "TAB_DesignAlerts"
        TAB_DesignAlerts.Size = New System.Drawing.Size(781, 500)
        TAB_DesignAlerts.TabVisible = True
        TAB_DesignAlerts.Text = "&Design Alerts"
        '
        '_FRM_DesignAlerts
        '
        _FRM_DesignAlerts.BackColor = System.Drawing.SystemColors.Control
        _FRM_DesignAlerts.Controls.Add(Label3)
        _FRM_DesignAlerts.Controls.Add(BTN_DAInvert)
        _FRM_DesignAlerts.Controls.Add(BTN_DAAll)
        _FRM_DesignAlerts.Controls.Add(BTN_DANone)
        _FRM_DesignAlerts.Controls.Add(BTN_DAManager)
        _FRM_DesignAlerts.Controls.Add(LST_DesignAlerts)
        _FRM_DesignAlerts.Cursor = System.Windows.Forms.Cursors.Default
        _FRM_DesignAlerts.Dock = System.Windows.Forms.DockStyle.Fill
        _FRM_DesignAlerts.ForeColor = System.Drawing.SystemColors.ControlText
        _FRM_DesignAlerts.Location = New System.Drawing.Point(0, 0)
        _FRM_DesignAlerts.Name = "_FRM_DesignAlerts"
        _FRM_DesignAlerts.RightToLeft = System.Windows.Forms.RightToLeft.No
        _FRM_DesignAlerts.Size = New System.Drawing.Size(781, 500)
        _FRM_DesignAlerts.TabIndex = 0
        _FRM_DesignAlerts.Text = "Frame1"
        '
        'Label3
        '
        Label3.BackColor = System.Drawing.SystemColors.Control
        Label3.Cursor = System.Windows.Forms.Cursors.Default
        Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Label3.Location = New System.Drawing.Point(26, 16)
        Label3.Name = "Label3"
        Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label3.Size = New System.Drawing.Size(185, 14)
        Label3.TabIndex = 0
        Label3.Text = "D&efined Design Alerts:"
        '
        'BTN_DAInvert
        '
        BTN_DAInvert.BackColor = System.Drawing.SystemColors.Control
        BTN_DAInvert.Cursor = System.Windows.Forms.Cursors.Default
        BTN_DAInvert.ForeColor = System.Drawing.SystemColors.ControlText
        BTN_DAInvert.Location = New System.Drawing.Point(110, 151)
        BTN_DAInvert.Name = "BTN_DAInvert"
        BTN_DAInvert.RightToLeft = System.Windows.Forms.RightToLeft.No
        BTN_DAInvert.Size = New System.Drawing.Size(48, 21)
        BTN_DAInvert.TabIndex = 4
        BTN_DAInvert.Text = "Invert"
        BTN_DAInvert.UseVisualStyleBackColor = False
        '
        'BTN_DAAll
        '
        BTN_DAAll.BackColor = System.Drawing.SystemColors.Control
        BTN_DAAll.Cursor = System.Windows.Forms.Cursors.Default
        BTN_DAAll.ForeColor = System.Drawing.SystemColors.ControlText
        BTN_DAAll.Location = New System.Drawing.Point(28, 151)
        BTN_DAAll.Name = "BTN_DAAll"
        BTN_DAAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        BTN_DAAll.Size = New System.Drawing.Size(41, 21)
        BTN_DAAll.TabIndex = 2
        BTN_DAAll.Text = "All"
        BTN_DAAll.UseVisualStyleBackColor = False
        '
        'BTN_DANone
        '
        BTN_DANone.BackColor = System.Drawing.SystemColors.Control
        BTN_DANone.Cursor = System.Windows.Forms.Cursors.Default
        BTN_DANone.ForeColor = System.Drawing.SystemColors.ControlText
        BTN_DANone.Location = New System.Drawing.Point(69, 151)
        BTN_DANone.Name = "BTN_DANone"
        BTN_DANone.RightToLeft = System.Windows.Forms.RightToLeft.No
        BTN_DANone.Size = New System.Drawing.Size(41, 21)
        BTN_DANone.TabIndex = 3
        BTN_DANone.Text = "None"
        BTN_DANone.UseVisualStyleBackColor = False
        '
        'BTN_DAManager
        '
        BTN_DAManager.BackColor = System.Drawing.SystemColors.Control
        BTN_DAManager.Cursor = System.Windows.Forms.Cursors.Default
        BTN_DAManager.ForeColor = System.Drawing.SystemColors.ControlText
        BTN_DAManager.Image = My.Resources.Resources.DesignAlertBlack_16
        BTN_DAManager.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        BTN_DAManager.Location = New System.Drawing.Point(326, 151)
        BTN_DAManager.Name = "BTN_DAManager"
        BTN_DAManager.RightToLeft = System.Windows.Forms.RightToLeft.No
        BTN_DAManager.Size = New System.Drawing.Size(150, 27)
        BTN_DAManager.TabIndex = 5
        BTN_DAManager.Text = "     Design Alert &Manager..."
        BTN_DAManager.UseVisualStyleBackColor = False
        '
        'LST_DesignAlerts
        '
        LST_DesignAlerts.BackColor = System.Drawing.SystemColors.Window
        LST_DesignAlerts.CheckOnClick = True
        LST_DesignAlerts.Cursor = System.Windows.Forms.Cursors.Default
        LST_DesignAlerts.ForeColor = System.Drawing.SystemColors.WindowText
        LST_DesignAlerts.HorizontalScrollbar = True
        LST_DesignAlerts.Location = New System.Drawing.Point(28, 33)
        LST_DesignAlerts.Name = "LST_DesignAlerts"
        LST_DesignAlerts.RightToLeft = System.Windows.Forms.RightToLeft.No
        LST_DesignAlerts.SelectedIndexLast = 0
        LST_DesignAlerts.Size = New System.Drawing.Size(448, 116)
        LST_DesignAlerts.TabIndex = 1
        '
        'TAB_Sizing
        '
        TAB_Sizing.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        TAB_Sizing.Appearance.PageClient.Options.UseBackColor = True
        TAB_Sizing.Controls.Add(_FRM_TabFolder_3)
        TAB_Sizing.Name = "TAB_Sizing"
        TAB_Sizing.Size = New System.Drawing.Size(781, 500)
        TAB_Sizing.TabVisible = True
        TAB_Sizing.Text = "Si&zing"
        '
        '_FRM_TabFolder_3
        '
        _FRM_TabFolder_3.BackColor = System.Drawing.SystemColors.Control
        _FRM_TabFolder_3.Controls.Add(BTN_Constraints)
        _FRM_TabFolder_3.Controls.Add(BTN_SizingSummary)
        _FRM_TabFolder_3.Controls.Add(BTN_SelectConstraint_None)
        _FRM_TabFolder_3.Controls.Add(BTN_SelectConstraint_All)
        _FRM_TabFolder_3.Controls.Add(BTN_SelectConstraint_Invert)
        _FRM_TabFolder_3.Controls.Add(LST_Constraints)
        _FRM_TabFolder_3.Controls.Add(BTN_SetJctCost)
        _FRM_TabFolder_3.Controls.Add(LST_CostsInfo)
        _FRM_TabFolder_3.Controls.Add(FRM_Sizing)
        _FRM_TabFolder_3.Controls.Add(LBL_Constraints)
        _FRM_TabFolder_3.Controls.Add(LBL_CostDBDesc)
        _FRM_TabFolder_3.Cursor = System.Windows.Forms.Cursors.Default
        _FRM_TabFolder_3.Dock = System.Windows.Forms.DockStyle.Fill
        _FRM_TabFolder_3.ForeColor = System.Drawing.SystemColors.ControlText
        _FRM_TabFolder_3.Location = New System.Drawing.Point(0, 0)
        _FRM_TabFolder_3.Name = "_FRM_TabFolder_3"
        _FRM_TabFolder_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        _FRM_TabFolder_3.Size = New System.Drawing.Size(781, 500)
        _FRM_TabFolder_3.TabIndex = 0
        _FRM_TabFolder_3.Text = "Frame1"
        '
        'BTN_Constraints
        '
        BTN_Constraints.BackColor = System.Drawing.SystemColors.Control
        BTN_Constraints.Cursor = System.Windows.Forms.Cursors.Default
        BTN_Constraints.ForeColor = System.Drawing.SystemColors.ControlText
        BTN_Constraints.Location = New System.Drawing.Point(438, 271)
        BTN_Constraints.Name = "BTN_Constraints"
        BTN_Constraints.RightToLeft = System.Windows.Forms.RightToLeft.No
        BTN_Constraints.Size = New System.Drawing.Size(118, 21)
        BTN_Constraints.TabIndex = 10
        BTN_Constraints.Text = "Sizing &Parameters..."
        BTN_Constraints.UseVisualStyleBackColor = False
        '
        'BTN_SizingSummary
        '
        BTN_SizingSummary.BackColor = System.Drawing.SystemColors.Control
        BTN_SizingSummary.Cursor = System.Windows.Forms.Cursors.Default
        BTN_SizingSummary.ForeColor = System.Drawing.SystemColors.ControlText
        BTN_SizingSummary.Location = New System.Drawing.Point(316, 271)
        BTN_SizingSummary.Name = "BTN_SizingSummary"
        BTN_SizingSummary.RightToLeft = System.Windows.Forms.RightToLeft.No
        BTN_SizingSummary.Size = New System.Drawing.Size(116, 21)
        BTN_SizingSummary.TabIndex = 9
        BTN_SizingSummary.Text = "Sizing Summar&y..."
        BTN_SizingSummary.UseVisualStyleBackColor = False
        '
        'BTN_SelectConstraint_None
        '
        BTN_SelectConstraint_None.BackColor = System.Drawing.SystemColors.Control
        BTN_SelectConstraint_None.Cursor = System.Windows.Forms.Cursors.Default
        BTN_SelectConstraint_None.ForeColor = System.Drawing.SystemColors.ControlText
        BTN_SelectConstraint_None.Location = New System.Drawing.Point(358, 245)
        BTN_SelectConstraint_None.Name = "BTN_SelectConstraint_None"
        BTN_SelectConstraint_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        BTN_SelectConstraint_None.Size = New System.Drawing.Size(42, 20)
        BTN_SelectConstraint_None.TabIndex = 7
        BTN_SelectConstraint_None.Text = "None"
        BTN_SelectConstraint_None.UseVisualStyleBackColor = False
        '
        'BTN_SelectConstraint_All
        '
        BTN_SelectConstraint_All.BackColor = System.Drawing.SystemColors.Control
        BTN_SelectConstraint_All.Cursor = System.Windows.Forms.Cursors.Default
        BTN_SelectConstraint_All.ForeColor = System.Drawing.SystemColors.ControlText
        BTN_SelectConstraint_All.Location = New System.Drawing.Point(316, 245)
        BTN_SelectConstraint_All.Name = "BTN_SelectConstraint_All"
        BTN_SelectConstraint_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        BTN_SelectConstraint_All.Size = New System.Drawing.Size(42, 20)
        BTN_SelectConstraint_All.TabIndex = 6
        BTN_SelectConstraint_All.Text = "All"
        BTN_SelectConstraint_All.UseVisualStyleBackColor = False
        '
        'BTN_SelectConstraint_Invert
        '
        BTN_SelectConstraint_Invert.BackColor = System.Drawing.SystemColors.Control
        BTN_SelectConstraint_Invert.Cursor = System.Windows.Forms.Cursors.Default
        BTN_SelectConstraint_Invert.ForeColor = System.Drawing.SystemColors.ControlText
        BTN_SelectConstraint_Invert.Location = New System.Drawing.Point(400, 245)
        BTN_SelectConstraint_Invert.Name = "BTN_SelectConstraint_Invert"
        BTN_SelectConstraint_Invert.RightToLeft = System.Windows.Forms.RightToLeft.No
        BTN_SelectConstraint_Invert.Size = New System.Drawing.Size(45, 20)
        BTN_SelectConstraint_Invert.TabIndex = 8
        BTN_SelectConstraint_Invert.Text = "Invert"
        BTN_SelectConstraint_Invert.UseVisualStyleBackColor = False
        '
        'LST_Constraints
        '
        LST_Constraints.BackColor = System.Drawing.SystemColors.Window
        LST_Constraints.Cursor = System.Windows.Forms.Cursors.Default
        LST_Constraints.ForeColor = System.Drawing.SystemColors.WindowText
        LST_Constraints.Location = New System.Drawing.Point(316, 163)
        LST_Constraints.Name = "LST_Constraints"
        LST_Constraints.RightToLeft = System.Windows.Forms.RightToLeft.No
        LST_Constraints.SelectedIndexLast = 0
        LST_Constraints.Size = New System.Drawing.Size(334, 36)
        LST_Constraints.Sorted = True
        LST_Constraints.TabIndex = 5
        '
        'BTN_SetJctCost
        '
        BTN_SetJctCost.BackColor = System.Drawing.SystemColors.Control
        BTN_SetJctCost.Cursor = System.Windows.Forms.Cursors.Default
        BTN_SetJctCost.ForeColor = System.Drawing.SystemColors.ControlText
        BTN_SetJctCost.Location = New System.Drawing.Point(316, 112)
        BTN_SetJctCost.Name = "BTN_SetJctCost"
        BTN_SetJctCost.RightToLeft = System.Windows.Forms.RightToLeft.No
        BTN_SetJctCost.Size = New System.Drawing.Size(155, 21)
        BTN_SetJctCost.TabIndex = 3
        BTN_SetJctCost.Text = "Cost Application..."
        BTN_SetJctCost.UseVisualStyleBackColor = False
        '
        'LST_CostsInfo
        '
        LST_CostsInfo.BackColor = System.Drawing.SystemColors.Window
        LST_CostsInfo.Cursor = System.Windows.Forms.Cursors.Default
        LST_CostsInfo.ForeColor = System.Drawing.SystemColors.WindowText
        LST_CostsInfo.Location = New System.Drawing.Point(316, 24)
        LST_CostsInfo.Name = "LST_CostsInfo"
        LST_CostsInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        LST_CostsInfo.SelectedIndexLast = 0
        LST_CostsInfo.Size = New System.Drawing.Size(334, 82)
        LST_CostsInfo.TabIndex = 2
        '
        'FRM_Sizing
        '
        FRM_Sizing.BackColor = System.Drawing.SystemColors.Control
        FRM_Sizing.Controls.Add(OPT_IncludeCost_All)
        FRM_Sizing.Controls.Add(OPT_IncludeCost_CostReportOnly)
        FRM_Sizing.Controls.Add(OPT_IncludeCost_DoNotInclude)
        FRM_Sizing.ForeColor = System.Drawing.SystemColors.ControlText
        FRM_Sizing.Location = New System.Drawing.Point(17, 12)
        FRM_Sizing.Name = "FRM_Sizing"
        FRM_Sizing.Padding = New System.Windows.Forms.Padding(0)
        FRM_Sizing.RightToLeft = System.Windows.Forms.RightToLeft.No
        FRM_Sizing.Size = New System.Drawing.Size(268, 87)
        FRM_Sizing.TabIndex = 0
        FRM_Sizing.TabStop = False
        FRM_Sizing.Text = "Sizing and Cost"
        '
        'OPT_IncludeCost_All
        '
        OPT_IncludeCost_All.BackColor = System.Drawing.SystemColors.Control
        OPT_IncludeCost_All.Cursor = System.Windows.Forms.Cursors.Default
        OPT_IncludeCost_All.ForeColor = System.Drawing.SystemColors.ControlText
        OPT_IncludeCost_All.Location = New System.Drawing.Point(10, 60)
        OPT_IncludeCost_All.Name = "OPT_IncludeCost_All"
        OPT_IncludeCost_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        OPT_IncludeCost_All.Size = New System.Drawing.Size(249, 19)
        OPT_IncludeCost_All.TabIndex = 2
        OPT_IncludeCost_All.TabStop = True
        OPT_IncludeCost_All.Tag = "2"
        OPT_IncludeCost_All.Text = "&Include in Cost Report and Sizing Calculations"
        OPT_IncludeCost_All.UseVisualStyleBackColor = False
        '
        'OPT_IncludeCost_CostReportOnly
        '
        OPT_IncludeCost_CostReportOnly.BackColor = System.Drawing.SystemColors.Control
        OPT_IncludeCost_CostReportOnly.Cursor = System.Windows.Forms.Cursors.Default
        OPT_IncludeCost_CostReportOnly.ForeColor = System.Drawing.SystemColors.ControlText
        OPT_IncludeCost_CostReportOnly.Location = New System.Drawing.Point(10, 40)
        OPT_IncludeCost_CostReportOnly.Name = "OPT_IncludeCost_CostReportOnly"
        OPT_IncludeCost_CostReportOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        OPT_IncludeCost_CostReportOnly.Size = New System.Drawing.Size(249, 19)
        OPT_IncludeCost_CostReportOnly.TabIndex = 1
        OPT_IncludeCost_CostReportOnly.TabStop = True
        OPT_IncludeCost_CostReportOnly.Tag = "1"
        OPT_IncludeCost_CostReportOnly.Text = "Include Cost in Cost &Report Only"
        OPT_IncludeCost_CostReportOnly.UseVisualStyleBackColor = False
        '
        'OPT_IncludeCost_DoNotInclude
        '
        OPT_IncludeCost_DoNotInclude.BackColor = System.Drawing.SystemColors.Control
        OPT_IncludeCost_DoNotInclude.Cursor = System.Windows.Forms.Cursors.Default
        OPT_IncludeCost_DoNotInclude.ForeColor = System.Drawing.SystemColors.ControlText
        OPT_IncludeCost_DoNotInclude.Location = New System.Drawing.Point(10, 19)
        OPT_IncludeCost_DoNotInclude.Name = "OPT_IncludeCost_DoNotInclude"
        OPT_IncludeCost_DoNotInclude.RightToLeft = System.Windows.Forms.RightToLeft.No
        OPT_IncludeCost_DoNotInclude.Size = New System.Drawing.Size(169, 19)
        OPT_IncludeCost_DoNotInclude.TabIndex = 0
        OPT_IncludeCost_DoNotInclude.TabStop = True
        OPT_IncludeCost_DoNotInclude.Tag = "0"
        OPT_IncludeCost_DoNotInclude.Text = "Do Not Inclu&de Cost"
        OPT_IncludeCost_DoNotInclude.UseVisualStyleBackColor = False
        '
        'LBL_Constraints
        '
        LBL_Constraints.BackColor = System.Drawing.SystemColors.Control
        LBL_Constraints.Cursor = System.Windows.Forms.Cursors.Default
        LBL_Constraints.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_Constraints.Location = New System.Drawing.Point(316, 147)
        LBL_Constraints.Name = "LBL_Constraints"
        LBL_Constraints.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_Constraints.Size = New System.Drawing.Size(168, 14)
        LBL_Constraints.TabIndex = 4
        LBL_Constraints.Text = "Design Requirements:"
        '
        'LBL_CostDBDesc
        '
        LBL_CostDBDesc.BackColor = System.Drawing.SystemColors.Control
        LBL_CostDBDesc.Cursor = System.Windows.Forms.Cursors.Default
        LBL_CostDBDesc.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_CostDBDesc.Location = New System.Drawing.Point(316, 8)
        LBL_CostDBDesc.Name = "LBL_CostDBDesc"
        LBL_CostDBDesc.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_CostDBDesc.Size = New System.Drawing.Size(275, 14)
        LBL_CostDBDesc.TabIndex = 1
        LBL_CostDBDesc.Text = "Cost Information:"
        '
        'TAB_Notes
        '
        TAB_Notes.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        TAB_Notes.Appearance.PageClient.Options.UseBackColor = True
        TAB_Notes.Controls.Add(_FRM_TabFolder_4)
        TAB_Notes.Name = "TAB_Notes"
        TAB_Notes.Size = New System.Drawing.Size(781, 500)
        TAB_Notes.TabVisible = True
        TAB_Notes.Text = "No&tes"
        '
        '_FRM_TabFolder_4
        '
        _FRM_TabFolder_4.BackColor = System.Drawing.SystemColors.Control
        _FRM_TabFolder_4.Controls.Add(TXT_Notes)
        _FRM_TabFolder_4.Controls.Add(BTN_ClearText)
        _FRM_TabFolder_4.Cursor = System.Windows.Forms.Cursors.Default
        _FRM_TabFolder_4.Dock = System.Windows.Forms.DockStyle.Fill
        _FRM_TabFolder_4.ForeColor = System.Drawing.SystemColors.ControlText
        _FRM_TabFolder_4.Location = New System.Drawing.Point(0, 0)
        _FRM_TabFolder_4.Name = "_FRM_TabFolder_4"
        _FRM_TabFolder_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        _FRM_TabFolder_4.Size = New System.Drawing.Size(781, 500)
        _FRM_TabFolder_4.TabIndex = 0
        _FRM_TabFolder_4.Text = "Frame1"
        '
        'TXT_Notes
        '
        TXT_Notes.AcceptsReturn = True
        TXT_Notes.BackColor = System.Drawing.SystemColors.Window
        TXT_Notes.Cursor = System.Windows.Forms.Cursors.IBeam
        TXT_Notes.ForeColor = System.Drawing.SystemColors.WindowText
        TXT_Notes.Location = New System.Drawing.Point(20, 27)
        TXT_Notes.MaxLength = 0
        TXT_Notes.Multiline = True
        TXT_Notes.Name = "TXT_Notes"
        TXT_Notes.RightToLeft = System.Windows.Forms.RightToLeft.No
        TXT_Notes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        TXT_Notes.Size = New System.Drawing.Size(725, 332)
        TXT_Notes.TabIndex = 0
        '
        'BTN_ClearText
        '
        BTN_ClearText.BackColor = System.Drawing.SystemColors.Control
        BTN_ClearText.Cursor = System.Windows.Forms.Cursors.Default
        BTN_ClearText.ForeColor = System.Drawing.SystemColors.ControlText
        BTN_ClearText.Location = New System.Drawing.Point(337, 378)
        BTN_ClearText.Name = "BTN_ClearText"
        BTN_ClearText.RightToLeft = System.Windows.Forms.RightToLeft.No
        BTN_ClearText.Size = New System.Drawing.Size(105, 21)
        BTN_ClearText.TabIndex = 1
        BTN_ClearText.Text = "Clear Te&xt"
        BTN_ClearText.UseVisualStyleBackColor = False
        '
        'TAB_Status
        '
        TAB_Status.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        TAB_Status.Appearance.PageClient.Options.UseBackColor = True
        TAB_Status.Controls.Add(_FRM_TabFolder_5)
        TAB_Status.Name = "TAB_Status"
        TAB_Status.Size = New System.Drawing.Size(781, 500)
        TAB_Status.TabVisible = True
        TAB_Status.Text = "S&tatus"
        '
        '_FRM_TabFolder_5
        '
        _FRM_TabFolder_5.BackColor = System.Drawing.SystemColors.Control
        _FRM_TabFolder_5.Controls.Add(LST_Undefined)
        _FRM_TabFolder_5.Controls.Add(LBL_Undefined)
        _FRM_TabFolder_5.Cursor = System.Windows.Forms.Cursors.Default
        _FRM_TabFolder_5.Dock = System.Windows.Forms.DockStyle.Fill
        _FRM_TabFolder_5.ForeColor = System.Drawing.SystemColors.ControlText
        _FRM_TabFolder_5.Location = New System.Drawing.Point(0, 0)
        _FRM_TabFolder_5.Name = "_FRM_TabFolder_5"
        _FRM_TabFolder_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        _FRM_TabFolder_5.Size = New System.Drawing.Size(781, 500)
        _FRM_TabFolder_5.TabIndex = 0
        _FRM_TabFolder_5.Text = "Frame1"
        '
        'LST_Undefined
        '
        LST_Undefined.BackColor = System.Drawing.SystemColors.Window
        LST_Undefined.Cursor = System.Windows.Forms.Cursors.Default
        LST_Undefined.ForeColor = System.Drawing.SystemColors.WindowText
        LST_Undefined.Location = New System.Drawing.Point(20, 36)
        LST_Undefined.Name = "LST_Undefined"
        LST_Undefined.RightToLeft = System.Windows.Forms.RightToLeft.No
        LST_Undefined.SelectedIndexLast = 0
        LST_Undefined.Size = New System.Drawing.Size(725, 264)
        LST_Undefined.TabIndex = 1
        '
        'LBL_Undefined
        '
        LBL_Undefined.BackColor = System.Drawing.SystemColors.Control
        LBL_Undefined.Cursor = System.Windows.Forms.Cursors.Default
        LBL_Undefined.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_Undefined.Location = New System.Drawing.Point(17, 17)
        LBL_Undefined.Name = "LBL_Undefined"
        LBL_Undefined.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_Undefined.Size = New System.Drawing.Size(208, 12)
        LBL_Undefined.TabIndex = 0
        LBL_Undefined.Text = "Undefined Items:"
        '
        'IMG_LargeRedPortType
        '
        IMG_LargeRedPortType.Anchor = System.Windows.Forms.AnchorStyles.None
        IMG_LargeRedPortType.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        IMG_LargeRedPortType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        IMG_LargeRedPortType.Location = New System.Drawing.Point(465, 259)
        IMG_LargeRedPortType.Name = "IMG_LargeRedPortType"
        IMG_LargeRedPortType.Size = New System.Drawing.Size(262, 212)
        IMG_LargeRedPortType.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        IMG_LargeRedPortType.TabIndex = 217
        IMG_LargeRedPortType.TabStop = False
        IMG_LargeRedPortType.Visible = False
        '
        'LBL_ReadOnly
        '
        LBL_ReadOnly.BackColor = System.Drawing.SystemColors.Control
        LBL_ReadOnly.Cursor = System.Windows.Forms.Cursors.Default
        LBL_ReadOnly.ForeColor = System.Drawing.Color.Red
        LBL_ReadOnly.Location = New System.Drawing.Point(257, 6)
        LBL_ReadOnly.Name = "LBL_ReadOnly"
        LBL_ReadOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_ReadOnly.Size = New System.Drawing.Size(86, 27)
        LBL_ReadOnly.TabIndex = 6
        LBL_ReadOnly.Text = "READ-ONLY INFORMATION"
        LBL_ReadOnly.Visible = False
        '
        'LBL_JctNumber
        '
        LBL_JctNumber.AutoSize = True
        LBL_JctNumber.BackColor = System.Drawing.Color.Transparent
        LBL_JctNumber.Cursor = System.Windows.Forms.Cursors.Default
        LBL_JctNumber.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_JctNumber.Location = New System.Drawing.Point(19, 16)
        LBL_JctNumber.Name = "LBL_JctNumber"
        LBL_JctNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_JctNumber.Size = New System.Drawing.Size(47, 13)
        LBL_JctNumber.TabIndex = 4
        LBL_JctNumber.Text = "Num&ber:"
        LBL_JctNumber.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_SameAs
        '
        LBL_SameAs.AutoSize = True
        LBL_SameAs.BackColor = System.Drawing.Color.Transparent
        LBL_SameAs.Cursor = System.Windows.Forms.Cursors.Default
        LBL_SameAs.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_SameAs.Location = New System.Drawing.Point(19, 85)
        LBL_SameAs.Name = "LBL_SameAs"
        LBL_SameAs.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_SameAs.Size = New System.Drawing.Size(109, 13)
        LBL_SameAs.TabIndex = 11
        LBL_SameAs.Text = "Copy Data From J&ct..."
        '
        'LBL_Name
        '
        LBL_Name.AutoSize = True
        LBL_Name.BackColor = System.Drawing.Color.Transparent
        LBL_Name.Cursor = System.Windows.Forms.Cursors.Default
        LBL_Name.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_Name.Location = New System.Drawing.Point(19, 39)
        LBL_Name.Name = "LBL_Name"
        LBL_Name.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_Name.Size = New System.Drawing.Size(38, 13)
        LBL_Name.TabIndex = 7
        LBL_Name.Text = "Na&me:"
        '
        'LBL_CustomList
        '
        LBL_CustomList.AutoSize = True
        LBL_CustomList.BackColor = System.Drawing.Color.Transparent
        LBL_CustomList.Cursor = System.Windows.Forms.Cursors.Default
        LBL_CustomList.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_CustomList.Location = New System.Drawing.Point(19, 62)
        LBL_CustomList.Name = "LBL_CustomList"
        LBL_CustomList.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_CustomList.Size = New System.Drawing.Size(75, 13)
        LBL_CustomList.TabIndex = 9
        LBL_CustomList.Text = "D&atabase List:"
        '
        'TXT_JctNumber
        '
        TXT_JctNumber.Location = New System.Drawing.Point(128, 12)
        TXT_JctNumber.Name = "TXT_JctNumber"
        TXT_JctNumber.Size = New System.Drawing.Size(65, 20)
        TXT_JctNumber.TabIndex = 5
        '
        'CMB_SameAs
        '
        CMB_SameAs.BackColor = System.Drawing.SystemColors.Window
        CMB_SameAs.Cursor = System.Windows.Forms.Cursors.Default
        CMB_SameAs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CMB_SameAs.ForeColor = System.Drawing.SystemColors.WindowText
        CMB_SameAs.Location = New System.Drawing.Point(128, 82)
        CMB_SameAs.Name = "CMB_SameAs"
        CMB_SameAs.RightToLeft = System.Windows.Forms.RightToLeft.No
        CMB_SameAs.Size = New System.Drawing.Size(220, 21)
        CMB_SameAs.TabIndex = 12
        '
        'CMB_Name
        '
        CMB_Name.BackColor = System.Drawing.SystemColors.Window
        CMB_Name.Cursor = System.Windows.Forms.Cursors.Default
        CMB_Name.ForeColor = System.Drawing.SystemColors.WindowText
        CMB_Name.Location = New System.Drawing.Point(128, 34)
        CMB_Name.Name = "CMB_Name"
        CMB_Name.RightToLeft = System.Windows.Forms.RightToLeft.No
        CMB_Name.Size = New System.Drawing.Size(220, 21)
        CMB_Name.Sorted = True
        CMB_Name.TabIndex = 8
        '
        'CMB_CustomList
        '
        CMB_CustomList.BackColor = System.Drawing.SystemColors.Window
        CMB_CustomList.Cursor = System.Windows.Forms.Cursors.Default
        CMB_CustomList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CMB_CustomList.ForeColor = System.Drawing.SystemColors.WindowText
        CMB_CustomList.Location = New System.Drawing.Point(128, 58)
        CMB_CustomList.Name = "CMB_CustomList"
        CMB_CustomList.RightToLeft = System.Windows.Forms.RightToLeft.No
        CMB_CustomList.Size = New System.Drawing.Size(220, 21)
        CMB_CustomList.Sorted = True
        CMB_CustomList.TabIndex = 10
        '
        'ValveForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(805, 661)
        Me.Controls.Add(Me.TXT_JctNumber)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.CMB_SameAs)
        Me.Controls.Add(Me.BTN_Jump)
        Me.Controls.Add(Me.CMB_Name)
        Me.Controls.Add(Me.FRM_Pipes)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_Help)
        Me.Controls.Add(Me.CMB_CustomList)
        Me.Controls.Add(Me.FRM_Elevation)
        Me.Controls.Add(Me.TAB_Specs)
        Me.Controls.Add(Me.LBL_ReadOnly)
        Me.Controls.Add(Me.LBL_JctNumber)
        Me.Controls.Add(Me.LBL_SameAs)
        Me.Controls.Add(Me.LBL_Name)
        Me.Controls.Add(Me.LBL_CustomList)
        Me.Controls.Add(Me.IMG_LargeRedPortType)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(107, 172)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ValveForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Valve Properties"
        Me.FRM_Pipes.ResumeLayout(False)
        Me.FRM_Pipes.PerformLayout()
        Me.FRM_Elevation.ResumeLayout(False)
        Me.FRM_Elevation.PerformLayout()
        CType(Me.TAB_Specs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_Specs.ResumeLayout(False)
        Me.TAB_LossModel.ResumeLayout(False)
        Me._FRM_TabFolder_0.ResumeLayout(False)
        Me._FRM_TabFolder_0.PerformLayout()
        CType(Me.TAB_Curve, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_Curve.ResumeLayout(False)
        Me.TAB_Curve_LossMultipliers.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.mEditGrid.ResumeLayout(False)
        CType(Me.GRD_LossMultiplier, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_Curve_Graph.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.GRA_Curve, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_Curve_ParametersAndConstants.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.GRD_Constants, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMG_Equation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FRM_RedPortLoss.ResumeLayout(False)
        Me.FRM_RedPortLoss.PerformLayout()
        CType(Me.IMG_RedPortType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FRM_LossSource.ResumeLayout(False)
        Me.FRM_LossSource.PerformLayout()
        Me.FRM_RestrictedArea.ResumeLayout(False)
        Me.FRM_RestrictedArea.PerformLayout()
        Me.FRM_BaseAreaType.ResumeLayout(False)
        Me.FRM_BaseAreaType.PerformLayout()
        Me.FRM_ValveSource.ResumeLayout(False)
        Me.FRM_LossModel.ResumeLayout(False)
        Me.FRM_ValveDef.ResumeLayout(False)
        Me.FRM_ValveDef.PerformLayout()
        Me.FRM_ExitValve.ResumeLayout(False)
        Me.FRM_ExitValve.PerformLayout()
        CType(Me.IMG_3KEquation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_Transient.ResumeLayout(False)
        Me._FRM_TabFolder_1.ResumeLayout(False)
        Me.FRM_XtSource.ResumeLayout(False)
        Me.FRM_ApplyTransient.ResumeLayout(False)
        Me.FRM_Event.ResumeLayout(False)
        CType(Me.TAB_Event, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_Event.ResumeLayout(False)
        Me.TAB_Event_FirstEvent.ResumeLayout(False)
        Me.FRM_EventTab_FirstEvent.ResumeLayout(False)
        Me.FRM_EventTab_FirstEvent.PerformLayout()
        Me.TAB_Event_SecondEvent.ResumeLayout(False)
        Me.FRM_EventTab_SecondEvent.ResumeLayout(False)
        Me.FRM_EventTab_SecondEvent.PerformLayout()
        Me.FRM_TransientData.ResumeLayout(False)
        CType(Me.TAB_TransientData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_TransientData.ResumeLayout(False)
        Me.TAB_TransientData_FirstTransient.ResumeLayout(False)
        Me.FRM_TransientTab_FirstTransient.ResumeLayout(False)
        CType(Me.GRD_TransientData_FirstTransient, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_TransientData_SecondTransient.ResumeLayout(False)
        Me.FRM_TransientTab_SecondTransient.ResumeLayout(False)
        CType(Me.GRD_TransientData_SecondTransient, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_Optional.ResumeLayout(False)
        Me._FRM_TabFolder_2.ResumeLayout(False)
        Me.FRM_OpenPct.ResumeLayout(False)
        Me.FRM_OpenPct.PerformLayout()
        CType(Me.GRD_PctOpen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FRM_SpecialCondition.ResumeLayout(False)
        Me.FRM_Display.ResumeLayout(False)
        Me.FRM_InitialPressure.ResumeLayout(False)
        Me.FRM_InitialPressure.PerformLayout()
        Me.FRM_Design.ResumeLayout(False)
        Me.FRM_Design.PerformLayout()
        Me.FRM_Icon.ResumeLayout(False)
        CType(Me.IMG_Icon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FRM_GroveFlexFlo.ResumeLayout(False)
        Me.TAB_DesignAlerts.ResumeLayout(False)
        Me._FRM_DesignAlerts.ResumeLayout(False)
        Me.TAB_Sizing.ResumeLayout(False)
        Me._FRM_TabFolder_3.ResumeLayout(False)
        Me.FRM_Sizing.ResumeLayout(False)
        Me.TAB_Notes.ResumeLayout(False)
        Me._FRM_TabFolder_4.ResumeLayout(False)
        Me._FRM_TabFolder_4.PerformLayout()
        Me.TAB_Status.ResumeLayout(False)
        Me._FRM_TabFolder_5.ResumeLayout(False)
        CType(Me.IMG_LargeRedPortType, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
