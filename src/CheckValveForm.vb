#Region " Imports "

Imports CodeBase.JUNCTION

#End Region

Partial Friend Class CheckValveForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iSpecWinOptimization

#Region " Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()

        '
        'OPT_InitialPressure_Pressure
        '
        OPT_InitialPressure_Pressure.Size = New System.Drawing.Size(73, 17)
        OPT_InitialPressure_Pressure.TabIndex = 1
        OPT_InitialPressure_Pressure.TabStop = True
        OPT_InitialPressure_Pressure.Tag = "1"
        OPT_InitialPressure_Pressure.Text = "Pressu&re"
        OPT_InitialPressure_Pressure.UseVisualStyleBackColor = False
        '
        'TXT_InitialPressure
        '
        TXT_InitialPressure.AcceptsReturn = True
        TXT_InitialPressure.BackColor = System.Drawing.SystemColors.Window
        TXT_InitialPressure.Cursor = System.Windows.Forms.Cursors.IBeam
        TXT_InitialPressure.ForeColor = System.Drawing.SystemColors.WindowText
        TXT_InitialPressure.Location = New System.Drawing.Point(14, 35)
        TXT_InitialPressure.MaxLength = 0
        TXT_InitialPressure.Name = "TXT_InitialPressure"
        TXT_InitialPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        TXT_InitialPressure.Size = New System.Drawing.Size(67, 21)
        TXT_InitialPressure.TabIndex = 2
        '
        'CMB_InitialPressureUnits
        '
        CMB_InitialPressureUnits.BackColor = System.Drawing.SystemColors.Window
        CMB_InitialPressureUnits.Cursor = System.Windows.Forms.Cursors.Default
        CMB_InitialPressureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CMB_InitialPressureUnits.ForeColor = System.Drawing.SystemColors.WindowText
        CMB_InitialPressureUnits.Location = New System.Drawing.Point(89, 35)
        CMB_InitialPressureUnits.Name = "CMB_InitialPressureUnits"
        CMB_InitialPressureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        CMB_InitialPressureUnits.Size = New System.Drawing.Size(96, 21)
        CMB_InitialPressureUnits.TabIndex = 3
        '
        'CMB_InitialTemperatureUnits
        '
        CMB_InitialTemperatureUnits.BackColor = System.Drawing.SystemColors.Window
        CMB_InitialTemperatureUnits.Cursor = System.Windows.Forms.Cursors.Default
        CMB_InitialTemperatureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CMB_InitialTemperatureUnits.ForeColor = System.Drawing.SystemColors.WindowText
        CMB_InitialTemperatureUnits.Location = New System.Drawing.Point(89, 73)
        CMB_InitialTemperatureUnits.Name = "CMB_InitialTemperatureUnits"
        CMB_InitialTemperatureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        CMB_InitialTemperatureUnits.Size = New System.Drawing.Size(96, 21)
        CMB_InitialTemperatureUnits.TabIndex = 6
        '
        'TXT_InitialTemperature
        '
        TXT_InitialTemperature.AcceptsReturn = True
        TXT_InitialTemperature.BackColor = System.Drawing.SystemColors.Window
        TXT_InitialTemperature.Cursor = System.Windows.Forms.Cursors.IBeam
        TXT_InitialTemperature.ForeColor = System.Drawing.SystemColors.WindowText
        TXT_InitialTemperature.Location = New System.Drawing.Point(14, 73)
        TXT_InitialTemperature.MaxLength = 0
        TXT_InitialTemperature.Name = "TXT_InitialTemperature"
        TXT_InitialTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
        TXT_InitialTemperature.Size = New System.Drawing.Size(67, 21)
        TXT_InitialTemperature.TabIndex = 5
        '
        'LBL_InitialTemperature
        '
        LBL_InitialTemperature.BackColor = System.Drawing.SystemColors.Control
        LBL_InitialTemperature.Cursor = System.Windows.Forms.Cursors.Default
        LBL_InitialTemperature.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_InitialTemperature.Location = New System.Drawing.Point(15, 58)
        LBL_InitialTemperature.Name = "LBL_InitialTemperature"
        LBL_InitialTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_InitialTemperature.Size = New System.Drawing.Size(135, 13)
        LBL_InitialTemperature.TabIndex = 4
        LBL_InitialTemperature.Text = "Initial Temperatu&re:"
        '
        'LBL_InitialPressure
        '
        LBL_InitialPressure.BackColor = System.Drawing.SystemColors.Control
        LBL_InitialPressure.Cursor = System.Windows.Forms.Cursors.Default
        LBL_InitialPressure.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_InitialPressure.Location = New System.Drawing.Point(15, 19)
        LBL_InitialPressure.Name = "LBL_InitialPressure"
        LBL_InitialPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_InitialPressure.Size = New System.Drawing.Size(135, 13)
        LBL_InitialPressure.TabIndex = 121
        LBL_InitialPressure.Text = "Initial Pressu&re:"
        '
        'FRM_Design
        '
        FRM_Design.BackColor = System.Drawing.SystemColors.Control
        FRM_Design.Controls.Add(TXT_DesignFactorJct)
        FRM_Design.Controls.Add(LBL_DesignFactorJct)
        FRM_Design.ForeColor = System.Drawing.SystemColors.ControlText
        FRM_Design.Location = New System.Drawing.Point(14, 114)
        FRM_Design.Name = "FRM_Design"
        FRM_Design.Padding = New System.Windows.Forms.Padding(0)
        FRM_Design.RightToLeft = System.Windows.Forms.RightToLeft.No
        FRM_Design.Size = New System.Drawing.Size(204, 45)
        FRM_Design.TabIndex = 1
        FRM_Design.TabStop = False
        FRM_Design.Text = "Design Factor"
        '
        'TXT_DesignFactorJct
        '
        TXT_DesignFactorJct.AcceptsReturn = True
        TXT_DesignFactorJct.BackColor = System.Drawing.SystemColors.Window
        TXT_DesignFactorJct.Cursor = System.Windows.Forms.Cursors.IBeam
        TXT_DesignFactorJct.ForeColor = System.Drawing.SystemColors.WindowText
        TXT_DesignFactorJct.Location = New System.Drawing.Point(157, 16)
        TXT_DesignFactorJct.MaxLength = 0
        TXT_DesignFactorJct.Name = "TXT_DesignFactorJct"
        TXT_DesignFactorJct.RightToLeft = System.Windows.Forms.RightToLeft.No
        TXT_DesignFactorJct.Size = New System.Drawing.Size(33, 21)
        TXT_DesignFactorJct.TabIndex = 1
        TXT_DesignFactorJct.Text = "1"
        '
        'LBL_DesignFactorJct
        '
        LBL_DesignFactorJct.BackColor = System.Drawing.SystemColors.Control
        LBL_DesignFactorJct.Cursor = System.Windows.Forms.Cursors.Default
        LBL_DesignFactorJct.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_DesignFactorJct.Location = New System.Drawing.Point(16, 21)
        LBL_DesignFactorJct.Name = "LBL_DesignFactorJct"
        LBL_DesignFactorJct.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_DesignFactorJct.Size = New System.Drawing.Size(133, 17)
        LBL_DesignFactorJct.TabIndex = 0
        LBL_DesignFactorJct.Text = "Junction Friction Loss:"
        '
        'FRM_Icon
        '
        FRM_Icon.BackColor = System.Drawing.SystemColors.Control
        FRM_Icon.Controls.Add(CHK_DefaultIconSize)
        FRM_Icon.Controls.Add(CMB_IconSize)
        FRM_Icon.Controls.Add(BTN_ChangeIcon)
        FRM_Icon.Controls.Add(LBL_IconSize)
        FRM_Icon.Controls.Add(IMG_Icon)
        FRM_Icon.ForeColor = System.Drawing.SystemColors.ControlText
        FRM_Icon.Location = New System.Drawing.Point(14, 164)
        FRM_Icon.Name = "FRM_Icon"
        FRM_Icon.Padding = New System.Windows.Forms.Padding(0)
        FRM_Icon.RightToLeft = System.Windows.Forms.RightToLeft.No
        FRM_Icon.Size = New System.Drawing.Size(204, 100)
        FRM_Icon.TabIndex = 2
        FRM_Icon.TabStop = False
        FRM_Icon.Text = "Workspace Icon"
        '
        'CHK_DefaultIconSize
        '
        CHK_DefaultIconSize.BackColor = System.Drawing.SystemColors.Control
        CHK_DefaultIconSize.Checked = True
        CHK_DefaultIconSize.CheckState = System.Windows.Forms.CheckState.Checked
        CHK_DefaultIconSize.Cursor = System.Windows.Forms.Cursors.Default
        CHK_DefaultIconSize.ForeColor = System.Drawing.SystemColors.ControlText
        CHK_DefaultIconSize.Location = New System.Drawing.Point(16, 55)
        CHK_DefaultIconSize.Name = "CHK_DefaultIconSize"
        CHK_DefaultIconSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        CHK_DefaultIconSize.Size = New System.Drawing.Size(180, 17)
        CHK_DefaultIconSize.TabIndex = 1
        CHK_DefaultIconSize.Text = "Use &Workspace Default for Size"
        CHK_DefaultIconSize.UseVisualStyleBackColor = False
        '
        'CMB_IconSize
        '
        CMB_IconSize.BackColor = System.Drawing.SystemColors.Window
        CMB_IconSize.Cursor = System.Windows.Forms.Cursors.Default
        CMB_IconSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CMB_IconSize.Enabled = False
        CMB_IconSize.ForeColor = System.Drawing.SystemColors.WindowText
        CMB_IconSize.Location = New System.Drawing.Point(123, 72)
        CMB_IconSize.Name = "CMB_IconSize"
        CMB_IconSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        CMB_IconSize.Size = New System.Drawing.Size(73, 21)
        CMB_IconSize.TabIndex = 3
        '
        'BTN_ChangeIcon
        '
        BTN_ChangeIcon.BackColor = System.Drawing.SystemColors.Control
        BTN_ChangeIcon.Cursor = System.Windows.Forms.Cursors.Default
        BTN_ChangeIcon.ForeColor = System.Drawing.SystemColors.ControlText
        BTN_ChangeIcon.Location = New System.Drawing.Point(73, 22)
        BTN_ChangeIcon.Name = "BTN_ChangeIcon"
        BTN_ChangeIcon.RightToLeft = System.Windows.Forms.RightToLeft.No
        BTN_ChangeIcon.Size = New System.Drawing.Size(104, 21)
        BTN_ChangeIcon.TabIndex = 0
        BTN_ChangeIcon.Text = "Change &Icon..."
        BTN_ChangeIcon.UseVisualStyleBackColor = False
        '
        'LBL_IconSize
        '
        LBL_IconSize.BackColor = System.Drawing.SystemColors.Control
        LBL_IconSize.Cursor = System.Windows.Forms.Cursors.Default
        LBL_IconSize.Enabled = False
        LBL_IconSize.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_IconSize.Location = New System.Drawing.Point(33, 75)
        LBL_IconSize.Name = "LBL_IconSize"
        LBL_IconSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_IconSize.Size = New System.Drawing.Size(97, 14)
        LBL_IconSize.TabIndex = 2
        LBL_IconSize.Text = "Custom Icon Si&ze:"
        '
        'IMG_Icon
        '
        IMG_Icon.Cursor = System.Windows.Forms.Cursors.Default
        IMG_Icon.Location = New System.Drawing.Point(16, 17)
        IMG_Icon.Name = "IMG_Icon"
        IMG_Icon.Size = New System.Drawing.Size(42, 32)
        IMG_Icon.TabIndex = 111
        IMG_Icon.TabStop = False
        '
        'TAB_DesignAlerts
        '
        Me.TAB_DesignAlerts.Controls.Add(Me._FRM_DesignAlerts)
        Me.TAB_DesignAlerts.Name = "TAB_DesignAlerts"
        Me.TAB_DesignAlerts.Size = New System.Drawing.Size(770, 468)
        Me.TAB_DesignAlerts.TabVisible = True
        Me.TAB_DesignAlerts.Text = "&Design Alerts"
        '
        '_FRM_DesignAlerts
        '
        Me._FRM_DesignAlerts.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_DesignAlerts.Controls.Add(Me.Label3)
        Me._FRM_DesignAlerts.Controls.Add(Me.BTN_DAInvert)
        Me._FRM_DesignAlerts.Controls.Add(Me.BTN_DAAll)
        Me._FRM_DesignAlerts.Controls.Add(Me.BTN_DANone)
        Me._FRM_DesignAlerts.Controls.Add(Me.BTN_DAManager)
        Me._FRM_DesignAlerts.Controls.Add(Me.LST_DesignAlerts)
        Me._FRM_DesignAlerts.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_DesignAlerts.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_DesignAlerts.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_DesignAlerts.Location = New System.Drawing.Point(0, 0)
        Me._FRM_DesignAlerts.Name = "_FRM_DesignAlerts"
        Me._FRM_DesignAlerts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_DesignAlerts.Size = New System.Drawing.Size(770, 468)
        Me._FRM_DesignAlerts.TabIndex = 0
        Me._FRM_DesignAlerts.Text = "Frame1"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(26, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(185, 14)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "D&efined Design Alerts:"
        '
        'BTN_DAInvert
        '
        Me.BTN_DAInvert.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_DAInvert.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_DAInvert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_DAInvert.Location = New System.Drawing.Point(110, 167)
        Me.BTN_DAInvert.Name = "BTN_DAInvert"
        Me.BTN_DAInvert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_DAInvert.Size = New System.Drawing.Size(48, 21)
        Me.BTN_DAInvert.TabIndex = 4
        Me.BTN_DAInvert.Text = "Invert"
        Me.BTN_DAInvert.UseVisualStyleBackColor = False
        '
        'BTN_DAAll
        '
        Me.BTN_DAAll.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_DAAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_DAAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_DAAll.Location = New System.Drawing.Point(28, 167)
        Me.BTN_DAAll.Name = "BTN_DAAll"
        Me.BTN_DAAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_DAAll.Size = New System.Drawing.Size(41, 21)
        Me.BTN_DAAll.TabIndex = 2
        Me.BTN_DAAll.Text = "All"
        Me.BTN_DAAll.UseVisualStyleBackColor = False
        '
        'BTN_DANone
        '
        Me.BTN_DANone.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_DANone.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_DANone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_DANone.Location = New System.Drawing.Point(69, 167)
        Me.BTN_DANone.Name = "BTN_DANone"
        Me.BTN_DANone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_DANone.Size = New System.Drawing.Size(41, 21)
        Me.BTN_DANone.TabIndex = 3
        Me.BTN_DANone.Text = "None"
        Me.BTN_DANone.UseVisualStyleBackColor = False
        '
        'BTN_DAManager
        '
        Me.BTN_DAManager.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_DAManager.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_DAManager.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_DAManager.Image = My.Resources.Resources.DesignAlertBlack_16
        Me.BTN_DAManager.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_DAManager.Location = New System.Drawing.Point(326, 167)
        Me.BTN_DAManager.Name = "BTN_DAManager"
        Me.BTN_DAManager.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_DAManager.Size = New System.Drawing.Size(150, 27)
        Me.BTN_DAManager.TabIndex = 5
        Me.BTN_DAManager.Text = "     Design Alert &Manager..."
        Me.BTN_DAManager.UseVisualStyleBackColor = False
        '
        'LST_DesignAlerts
        '
        Me.LST_DesignAlerts.BackColor = System.Drawing.SystemColors.Window
        Me.LST_DesignAlerts.CheckOnClick = True
        Me.LST_DesignAlerts.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_DesignAlerts.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_DesignAlerts.HorizontalScrollbar = True
        Me.LST_DesignAlerts.Location = New System.Drawing.Point(28, 33)
        Me.LST_DesignAlerts.Name = "LST_DesignAlerts"
        Me.LST_DesignAlerts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_DesignAlerts.SelectedIndexLast = 0
        Me.LST_DesignAlerts.Size = New System.Drawing.Size(448, 132)
        Me.LST_DesignAlerts.TabIndex = 1
        '
        'TAB_Sizing
        '
        Me.TAB_Sizing.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Sizing.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_Sizing.Controls.Add(Me._FRM_TabFolder_3)
        Me.TAB_Sizing.Name = "TAB_Sizing"
        Me.TAB_Sizing.Size = New System.Drawing.Size(770, 468)
        Me.TAB_Sizing.TabVisible = True
        Me.TAB_Sizing.Text = "Si&zing"
        '
        '_FRM_TabFolder_3
        '
        Me._FRM_TabFolder_3.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_3.Controls.Add(Me.LST_Constraints)
        Me._FRM_TabFolder_3.Controls.Add(Me.FRM_Sizing)
        Me._FRM_TabFolder_3.Controls.Add(Me.BTN_SetJctCost)
        Me._FRM_TabFolder_3.Controls.Add(Me.LST_CostsInfo)
        Me._FRM_TabFolder_3.Controls.Add(Me.BTN_SelectConstraint_Invert)
        Me._FRM_TabFolder_3.Controls.Add(Me.BTN_SelectConstraint_All)
        Me._FRM_TabFolder_3.Controls.Add(Me.BTN_SelectConstraint_None)
        Me._FRM_TabFolder_3.Controls.Add(Me.BTN_SizingSummary)
        Me._FRM_TabFolder_3.Controls.Add(Me.BTN_Constraints)
        Me._FRM_TabFolder_3.Controls.Add(Me.LBL_Constraints)
        Me._FRM_TabFolder_3.Controls.Add(Me.LBL_CostDBDesc)
        Me._FRM_TabFolder_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_3.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_3.Name = "_FRM_TabFolder_3"
        Me._FRM_TabFolder_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_3.Size = New System.Drawing.Size(770, 468)
        Me._FRM_TabFolder_3.TabIndex = 0
        Me._FRM_TabFolder_3.Text = "Frame1"
        '
        'LST_Constraints
        '
        Me.LST_Constraints.BackColor = System.Drawing.SystemColors.Window
        Me.LST_Constraints.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_Constraints.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_Constraints.Location = New System.Drawing.Point(316, 163)
        Me.LST_Constraints.Name = "LST_Constraints"
        Me.LST_Constraints.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_Constraints.SelectedIndexLast = 0
        Me.LST_Constraints.Size = New System.Drawing.Size(334, 52)
        Me.LST_Constraints.Sorted = True
        Me.LST_Constraints.TabIndex = 5
        '
        'FRM_Sizing
        '
        Me.FRM_Sizing.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Sizing.Controls.Add(Me.OPT_IncludeCost_All)
        Me.FRM_Sizing.Controls.Add(Me.OPT_IncludeCost_CostReportOnly)
        Me.FRM_Sizing.Controls.Add(Me.OPT_IncludeCost_DoNotInclude)
        Me.FRM_Sizing.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Sizing.Location = New System.Drawing.Point(17, 12)
        Me.FRM_Sizing.Name = "FRM_Sizing"
        Me.FRM_Sizing.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Sizing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Sizing.Size = New System.Drawing.Size(268, 87)
        Me.FRM_Sizing.TabIndex = 0
        Me.FRM_Sizing.TabStop = False
        Me.FRM_Sizing.Text = "Sizing and Cost"
        '
        'OPT_IncludeCost_All
        '
        Me.OPT_IncludeCost_All.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_IncludeCost_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_IncludeCost_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_IncludeCost_All.Location = New System.Drawing.Point(10, 60)
        Me.OPT_IncludeCost_All.Name = "OPT_IncludeCost_All"
        Me.OPT_IncludeCost_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_IncludeCost_All.Size = New System.Drawing.Size(249, 19)
        Me.OPT_IncludeCost_All.TabIndex = 2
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
        Me.OPT_IncludeCost_CostReportOnly.Size = New System.Drawing.Size(249, 19)
        Me.OPT_IncludeCost_CostReportOnly.TabIndex = 1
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
        'BTN_SetJctCost
        '
        Me.BTN_SetJctCost.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SetJctCost.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SetJctCost.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SetJctCost.Location = New System.Drawing.Point(316, 112)
        Me.BTN_SetJctCost.Name = "BTN_SetJctCost"
        Me.BTN_SetJctCost.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SetJctCost.Size = New System.Drawing.Size(155, 21)
        Me.BTN_SetJctCost.TabIndex = 3
        Me.BTN_SetJctCost.Text = "Cost Application..."
        Me.BTN_SetJctCost.UseVisualStyleBackColor = False
        '
        'LST_CostsInfo
        '
        Me.LST_CostsInfo.BackColor = System.Drawing.SystemColors.Window
        Me.LST_CostsInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_CostsInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_CostsInfo.Location = New System.Drawing.Point(316, 24)
        Me.LST_CostsInfo.Name = "LST_CostsInfo"
        Me.LST_CostsInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_CostsInfo.SelectedIndexLast = 0
        Me.LST_CostsInfo.Size = New System.Drawing.Size(334, 69)
        Me.LST_CostsInfo.TabIndex = 2
        '
        'BTN_SelectConstraint_Invert
        '
        Me.BTN_SelectConstraint_Invert.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectConstraint_Invert.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectConstraint_Invert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectConstraint_Invert.Location = New System.Drawing.Point(400, 246)
        Me.BTN_SelectConstraint_Invert.Name = "BTN_SelectConstraint_Invert"
        Me.BTN_SelectConstraint_Invert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectConstraint_Invert.Size = New System.Drawing.Size(45, 20)
        Me.BTN_SelectConstraint_Invert.TabIndex = 8
        Me.BTN_SelectConstraint_Invert.Text = "Invert"
        Me.BTN_SelectConstraint_Invert.UseVisualStyleBackColor = False
        '
        'BTN_SelectConstraint_All
        '
        Me.BTN_SelectConstraint_All.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectConstraint_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectConstraint_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectConstraint_All.Location = New System.Drawing.Point(316, 246)
        Me.BTN_SelectConstraint_All.Name = "BTN_SelectConstraint_All"
        Me.BTN_SelectConstraint_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectConstraint_All.Size = New System.Drawing.Size(42, 20)
        Me.BTN_SelectConstraint_All.TabIndex = 6
        Me.BTN_SelectConstraint_All.Text = "All"
        Me.BTN_SelectConstraint_All.UseVisualStyleBackColor = False
        '
        'BTN_SelectConstraint_None
        '
        Me.BTN_SelectConstraint_None.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectConstraint_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectConstraint_None.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectConstraint_None.Location = New System.Drawing.Point(358, 246)
        Me.BTN_SelectConstraint_None.Name = "BTN_SelectConstraint_None"
        Me.BTN_SelectConstraint_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectConstraint_None.Size = New System.Drawing.Size(42, 20)
        Me.BTN_SelectConstraint_None.TabIndex = 7
        Me.BTN_SelectConstraint_None.Text = "None"
        Me.BTN_SelectConstraint_None.UseVisualStyleBackColor = False
        '
        'BTN_SizingSummary
        '
        Me.BTN_SizingSummary.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SizingSummary.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SizingSummary.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SizingSummary.Location = New System.Drawing.Point(316, 272)
        Me.BTN_SizingSummary.Name = "BTN_SizingSummary"
        Me.BTN_SizingSummary.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SizingSummary.Size = New System.Drawing.Size(116, 21)
        Me.BTN_SizingSummary.TabIndex = 9
        Me.BTN_SizingSummary.Text = "Sizing Summar&y..."
        Me.BTN_SizingSummary.UseVisualStyleBackColor = False
        '
        'BTN_Constraints
        '
        Me.BTN_Constraints.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Constraints.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Constraints.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Constraints.Location = New System.Drawing.Point(438, 272)
        Me.BTN_Constraints.Name = "BTN_Constraints"
        Me.BTN_Constraints.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Constraints.Size = New System.Drawing.Size(118, 21)
        Me.BTN_Constraints.TabIndex = 10
        Me.BTN_Constraints.Text = "Sizing &Parameters..."
        Me.BTN_Constraints.UseVisualStyleBackColor = False
        '
        'LBL_Constraints
        '
        Me.LBL_Constraints.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Constraints.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Constraints.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Constraints.Location = New System.Drawing.Point(316, 147)
        Me.LBL_Constraints.Name = "LBL_Constraints"
        Me.LBL_Constraints.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Constraints.Size = New System.Drawing.Size(168, 14)
        Me.LBL_Constraints.TabIndex = 4
        Me.LBL_Constraints.Text = "Design Requirements:"
        '
        'LBL_CostDBDesc
        '
        Me.LBL_CostDBDesc.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_CostDBDesc.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_CostDBDesc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_CostDBDesc.Location = New System.Drawing.Point(316, 8)
        Me.LBL_CostDBDesc.Name = "LBL_CostDBDesc"
        Me.LBL_CostDBDesc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_CostDBDesc.Size = New System.Drawing.Size(275, 14)
        Me.LBL_CostDBDesc.TabIndex = 1
        Me.LBL_CostDBDesc.Text = "Cost Information:"
        '
        'TAB_Notes
        '
        Me.TAB_Notes.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Notes.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_Notes.Controls.Add(Me._FRM_TabFolder_4)
        Me.TAB_Notes.Name = "TAB_Notes"
        Me.TAB_Notes.Size = New System.Drawing.Size(770, 468)
        Me.TAB_Notes.TabVisible = True
        Me.TAB_Notes.Text = "No&tes"
        '
        '_FRM_TabFolder_4
        '
        Me._FRM_TabFolder_4.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_4.Controls.Add(Me.BTN_ClearText)
        Me._FRM_TabFolder_4.Controls.Add(Me.TXT_Notes)
        Me._FRM_TabFolder_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_4.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_4.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_4.Name = "_FRM_TabFolder_4"
        Me._FRM_TabFolder_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_4.Size = New System.Drawing.Size(770, 468)
        Me._FRM_TabFolder_4.TabIndex = 0
        Me._FRM_TabFolder_4.Text = "Frame1"
        '
        'BTN_ClearText
        '
        Me.BTN_ClearText.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ClearText.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ClearText.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ClearText.Location = New System.Drawing.Point(332, 281)
        Me.BTN_ClearText.Name = "BTN_ClearText"
        Me.BTN_ClearText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ClearText.Size = New System.Drawing.Size(105, 21)
        Me.BTN_ClearText.TabIndex = 1
        Me.BTN_ClearText.Text = "Clear Te&xt"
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
        Me.TXT_Notes.Size = New System.Drawing.Size(725, 236)
        Me.TXT_Notes.TabIndex = 0
        '
        'TAB_Status
        '
        Me.TAB_Status.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Status.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_Status.Controls.Add(Me._FRM_TabFolder_5)
        Me.TAB_Status.Name = "TAB_Status"
        Me.TAB_Status.Size = New System.Drawing.Size(770, 468)
        Me.TAB_Status.TabVisible = True
        Me.TAB_Status.Text = "&Status"
        '
        '_FRM_TabFolder_5
        '
        Me._FRM_TabFolder_5.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_5.Controls.Add(Me.LST_Undefined)
        Me._FRM_TabFolder_5.Controls.Add(Me.LBL_Undefined)
        Me._FRM_TabFolder_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_5.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_5.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_5.Name = "_FRM_TabFolder_5"
        Me._FRM_TabFolder_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_5.Size = New System.Drawing.Size(770, 468)
        Me._FRM_TabFolder_5.TabIndex = 0
        Me._FRM_TabFolder_5.Text = "Frame1"
        '
        'LST_Undefined
        '
        Me.LST_Undefined.BackColor = System.Drawing.SystemColors.Window
        Me.LST_Undefined.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_Undefined.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_Undefined.Location = New System.Drawing.Point(20, 36)
        Me.LST_Undefined.Name = "LST_Undefined"
        Me.LST_Undefined.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_Undefined.SelectedIndexLast = 0
        Me.LST_Undefined.Size = New System.Drawing.Size(725, 225)
        Me.LST_Undefined.TabIndex = 1
        '
        'LBL_Undefined
        '
        Me.LBL_Undefined.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Undefined.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Undefined.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Undefined.Location = New System.Drawing.Point(17, 17)
        Me.LBL_Undefined.Name = "LBL_Undefined"
        Me.LBL_Undefined.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Undefined.Size = New System.Drawing.Size(208, 13)
        Me.LBL_Undefined.TabIndex = 0
        Me.LBL_Undefined.Text = "Undefined Items:"
        '
        'LBL_ReadOnly
        '
        Me.LBL_ReadOnly.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ReadOnly.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ReadOnly.ForeColor = System.Drawing.Color.Red
        Me.LBL_ReadOnly.Location = New System.Drawing.Point(260, 6)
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
        'CheckValveForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(794, 629)
        Me.Controls.Add(Me.FRM_Elevation)
        Me.Controls.Add(Me.FRM_Pipes)
        Me.Controls.Add(Me.CMB_SameAs)
        Me.Controls.Add(Me.BTN_Jump)
        Me.Controls.Add(Me.CMB_Name)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_Help)
        Me.Controls.Add(Me.TXT_JctNumber)
        Me.Controls.Add(Me.CMB_CustomList)
        Me.Controls.Add(Me.TAB_Specs)
        Me.Controls.Add(Me.LBL_ReadOnly)
        Me.Controls.Add(Me.LBL_JctNumber)
        Me.Controls.Add(Me.LBL_SameAs)
        Me.Controls.Add(Me.LBL_Name)
        Me.Controls.Add(Me.LBL_CustomList)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(174, 160)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CheckValveForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Check Valve Properties"
        Me.FRM_Elevation.ResumeLayout(False)
        Me.FRM_Elevation.PerformLayout()
        Me.FRM_Pipes.ResumeLayout(False)
        Me.FRM_Pipes.PerformLayout()
        CType(Me.TAB_Specs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_Specs.ResumeLayout(False)
        Me.TAB_ValveModel.ResumeLayout(False)
        Me._FRM_TabFolder_0.ResumeLayout(False)
        Me._FRM_TabFolder_0.PerformLayout()
        CType(Me.TAB_Curve, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_Curve.ResumeLayout(False)
        Me.TAB_LossMultipliers.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.mEditGrid.ResumeLayout(False)
        CType(Me.GRD_LossMultiplier, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_Curve_Graph.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.GRA_Curve, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_Parameters.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.IMG_Equation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRD_Constants, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FRM_SwingCheck_Model.ResumeLayout(False)
        Me.FRM_SwingCheck_Model.PerformLayout()
        Me.FRM_PipeSlope.ResumeLayout(False)
        CType(Me.PIC_ValveOrientationAngle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PIC_CheckValveDiagram, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FRM_ValveCvData.ResumeLayout(False)
        CType(Me.PIC_CvThetaButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRD_CvVsTheta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FRM_CloseVelocity.ResumeLayout(False)
        Me.FRM_CloseVelocity.PerformLayout()
        Me.FRM_LossModel.ResumeLayout(False)
        Me.FRM_LossModel.PerformLayout()
        Me.FRM_BaseAreaType.ResumeLayout(False)
        Me.FRM_BaseAreaType.PerformLayout()
        Me.FRM_RestrictedArea.ResumeLayout(False)
        Me.FRM_RestrictedArea.PerformLayout()
        Me.FRM_InertiaModel.ResumeLayout(False)
        Me.FRM_InertiaModel.PerformLayout()
        CType(Me.PIC_DynamicPerf, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FRM_DeltaPressure.ResumeLayout(False)
        Me.FRM_DeltaPressure.PerformLayout()
        Me.TAB_Transient.ResumeLayout(False)
        Me._FRM_TabFolder_1.ResumeLayout(False)
        Me.FRM_TransientData.ResumeLayout(False)
        CType(Me.TAB_TransientData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_TransientData.ResumeLayout(False)
        Me.TAB_OpeningTransient.ResumeLayout(False)
        Me.FRM_TransientTab_OpeningTransient.ResumeLayout(False)
        CType(Me.GRD_TransientData_OpeningTransient, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_ClosingTransient.ResumeLayout(False)
        Me.FRM_TransientTab_ClosingTransient.ResumeLayout(False)
        CType(Me.GRD_TransientData_ClosingTransient, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FRM_ApplyTransient.ResumeLayout(False)
        Me.TAB_Optional.ResumeLayout(False)
        Me._FRM_TabFolder_2.ResumeLayout(False)
        Me.FRM_SpecialCondition.ResumeLayout(False)
        Me.FRM_SpecialCondition.PerformLayout()
        Me.FRM_Display.ResumeLayout(False)
        Me.FRM_InitialPressure.ResumeLayout(False)
        Me.FRM_InitialPressure.PerformLayout()
        Me.FRM_Design.ResumeLayout(False)
        Me.FRM_Design.PerformLayout()
        Me.FRM_Icon.ResumeLayout(False)
        CType(Me.IMG_Icon, System.ComponentModel.ISupportInitialize).EndInit()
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
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
