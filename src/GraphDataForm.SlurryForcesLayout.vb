#Region "Imports"
Imports DevExpress.XtraEditors
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraPrinting
Imports System.Drawing.Printing
Imports DevExpress.XtraEditors.Controls
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports DevExpress.XtraCharts
Imports DevExpress.XtraNavBar
Imports DevExpress.XtraTab
Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Alerter
Imports DevExpress.Utils

#End Region
Partial Friend Class GraphDataForm
    Inherits System.Windows.Forms.Form
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart9()
        Me.lbl_SlurryPumpCurve.Text = "Pump Curve:"
        Me.lbl_SlurryPumpCurve.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chk_SlurryShowPumpCurve.BackColor = System.Drawing.Color.White
        Me.chk_SlurryShowPumpCurve.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_SlurryShowPumpCurve.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chk_SlurryShowPumpCurve.Enabled = False
        Me.chk_SlurryShowPumpCurve.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_SlurryShowPumpCurve.Location = New System.Drawing.Point(151, 177)
        Me.chk_SlurryShowPumpCurve.Margin = New System.Windows.Forms.Padding(1)
        Me.chk_SlurryShowPumpCurve.MaximumSize = New System.Drawing.Size(0, 21)
        Me.chk_SlurryShowPumpCurve.MinimumSize = New System.Drawing.Size(0, 21)
        Me.chk_SlurryShowPumpCurve.Name = "chk_SlurryShowPumpCurve"
        Me.chk_SlurryShowPumpCurve.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.chk_SlurryShowPumpCurve.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_SlurryShowPumpCurve.Size = New System.Drawing.Size(283, 21)
        Me.chk_SlurryShowPumpCurve.TabIndex = 13
        Me.chk_SlurryShowPumpCurve.Text = "Show"
        Me.chk_SlurryShowPumpCurve.UseVisualStyleBackColor = False
        '
        'chk_SlurryShowWaterCurve
        '
        Me.chk_SlurryShowWaterCurve.BackColor = System.Drawing.Color.White
        Me.chk_SlurryShowWaterCurve.Cursor = System.Windows.Forms.Cursors.Default
        Me.chk_SlurryShowWaterCurve.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chk_SlurryShowWaterCurve.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chk_SlurryShowWaterCurve.Location = New System.Drawing.Point(151, 155)
        Me.chk_SlurryShowWaterCurve.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.chk_SlurryShowWaterCurve.MaximumSize = New System.Drawing.Size(0, 21)
        Me.chk_SlurryShowWaterCurve.MinimumSize = New System.Drawing.Size(0, 21)
        Me.chk_SlurryShowWaterCurve.Name = "chk_SlurryShowWaterCurve"
        Me.chk_SlurryShowWaterCurve.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.chk_SlurryShowWaterCurve.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_SlurryShowWaterCurve.Size = New System.Drawing.Size(283, 21)
        Me.chk_SlurryShowWaterCurve.TabIndex = 11
        Me.chk_SlurryShowWaterCurve.Text = "Show"
        Me.chk_SlurryShowWaterCurve.UseVisualStyleBackColor = False
        '
        'lbl_SlurryWaterSystemCurve
        '
        Me.lbl_SlurryWaterSystemCurve.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_SlurryWaterSystemCurve.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_SlurryWaterSystemCurve.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_SlurryWaterSystemCurve.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_SlurryWaterSystemCurve.Location = New System.Drawing.Point(1, 155)
        Me.lbl_SlurryWaterSystemCurve.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_SlurryWaterSystemCurve.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SlurryWaterSystemCurve.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SlurryWaterSystemCurve.Name = "lbl_SlurryWaterSystemCurve"
        Me.lbl_SlurryWaterSystemCurve.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_SlurryWaterSystemCurve.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_SlurryWaterSystemCurve.Size = New System.Drawing.Size(149, 21)
        Me.lbl_SlurryWaterSystemCurve.TabIndex = 10
        Me.lbl_SlurryWaterSystemCurve.Text = "Water System Curve:"
        Me.lbl_SlurryWaterSystemCurve.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_SlurryDataPoints
        '
        Me.lbl_SlurryDataPoints.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_SlurryDataPoints.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_SlurryDataPoints.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_SlurryDataPoints.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_SlurryDataPoints.Location = New System.Drawing.Point(1, 133)
        Me.lbl_SlurryDataPoints.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_SlurryDataPoints.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SlurryDataPoints.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SlurryDataPoints.Name = "lbl_SlurryDataPoints"
        Me.lbl_SlurryDataPoints.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_SlurryDataPoints.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_SlurryDataPoints.Size = New System.Drawing.Size(149, 21)
        Me.lbl_SlurryDataPoints.TabIndex = 8
        Me.lbl_SlurryDataPoints.Text = "Data Points Per Curve:"
        Me.lbl_SlurryDataPoints.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_SlurryFlowParameter
        '
        Me.lbl_SlurryFlowParameter.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_SlurryFlowParameter.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_SlurryFlowParameter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_SlurryFlowParameter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_SlurryFlowParameter.Location = New System.Drawing.Point(1, 23)
        Me.lbl_SlurryFlowParameter.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_SlurryFlowParameter.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SlurryFlowParameter.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SlurryFlowParameter.Name = "lbl_SlurryFlowParameter"
        Me.lbl_SlurryFlowParameter.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_SlurryFlowParameter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_SlurryFlowParameter.Size = New System.Drawing.Size(149, 21)
        Me.lbl_SlurryFlowParameter.TabIndex = 1
        Me.lbl_SlurryFlowParameter.Text = "Flow Parameter:"
        Me.lbl_SlurryFlowParameter.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.cmb_SlurryXUnits)
        Me.Panel6.Controls.Add(Me.cmb_SlurryFlowParameter)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(151, 23)
        Me.Panel6.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.Panel6.MaximumSize = New System.Drawing.Size(0, 21)
        Me.Panel6.MinimumSize = New System.Drawing.Size(0, 21)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(283, 21)
        Me.Panel6.TabIndex = 17
        '
        'cmb_SlurryXUnits
        '
        Me.cmb_SlurryXUnits.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_SlurryXUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_SlurryXUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_SlurryXUnits.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cmb_SlurryXUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_SlurryXUnits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_SlurryXUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_SlurryXUnits.Location = New System.Drawing.Point(106, 0)
        Me.cmb_SlurryXUnits.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_SlurryXUnits.Name = "cmb_SlurryXUnits"
        Me.cmb_SlurryXUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_SlurryXUnits.Size = New System.Drawing.Size(177, 21)
        Me.cmb_SlurryXUnits.TabIndex = 1
        '
        'cmb_SlurryFlowParameter
        '
        Me.cmb_SlurryFlowParameter.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_SlurryFlowParameter.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_SlurryFlowParameter.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmb_SlurryFlowParameter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_SlurryFlowParameter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_SlurryFlowParameter.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_SlurryFlowParameter.Location = New System.Drawing.Point(0, 0)
        Me.cmb_SlurryFlowParameter.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_SlurryFlowParameter.Name = "cmb_SlurryFlowParameter"
        Me.cmb_SlurryFlowParameter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_SlurryFlowParameter.Size = New System.Drawing.Size(106, 21)
        Me.cmb_SlurryFlowParameter.TabIndex = 0
        '
        'lbl_SlurryPressureParameter
        '
        Me.lbl_SlurryPressureParameter.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_SlurryPressureParameter.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_SlurryPressureParameter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_SlurryPressureParameter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_SlurryPressureParameter.Location = New System.Drawing.Point(1, 45)
        Me.lbl_SlurryPressureParameter.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_SlurryPressureParameter.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SlurryPressureParameter.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_SlurryPressureParameter.Name = "lbl_SlurryPressureParameter"
        Me.lbl_SlurryPressureParameter.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_SlurryPressureParameter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_SlurryPressureParameter.Size = New System.Drawing.Size(149, 21)
        Me.lbl_SlurryPressureParameter.TabIndex = 2
        Me.lbl_SlurryPressureParameter.Text = "Pressure/Head Parameter:"
        Me.lbl_SlurryPressureParameter.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.cmb_SlurryYUnits)
        Me.Panel7.Controls.Add(Me.cmb_SlurryPressureParameter)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel7.Location = New System.Drawing.Point(151, 45)
        Me.Panel7.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.Panel7.MaximumSize = New System.Drawing.Size(0, 21)
        Me.Panel7.MinimumSize = New System.Drawing.Size(0, 21)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(283, 21)
        Me.Panel7.TabIndex = 18
        '
        'cmb_SlurryYUnits
        '
        Me.cmb_SlurryYUnits.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_SlurryYUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_SlurryYUnits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_SlurryYUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_SlurryYUnits.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_SlurryYUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_SlurryYUnits.Location = New System.Drawing.Point(106, 0)
        Me.cmb_SlurryYUnits.Margin = New System.Windows.Forms.Padding(1)
        Me.cmb_SlurryYUnits.Name = "cmb_SlurryYUnits"
        Me.cmb_SlurryYUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_SlurryYUnits.Size = New System.Drawing.Size(177, 21)
        Me.cmb_SlurryYUnits.TabIndex = 1
        '
        'cmb_SlurryPressureParameter
        '
        Me.cmb_SlurryPressureParameter.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_SlurryPressureParameter.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_SlurryPressureParameter.Dock = System.Windows.Forms.DockStyle.Left
        Me.cmb_SlurryPressureParameter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_SlurryPressureParameter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_SlurryPressureParameter.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_SlurryPressureParameter.Location = New System.Drawing.Point(0, 0)
        Me.cmb_SlurryPressureParameter.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_SlurryPressureParameter.Name = "cmb_SlurryPressureParameter"
        Me.cmb_SlurryPressureParameter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_SlurryPressureParameter.Size = New System.Drawing.Size(106, 21)
        Me.cmb_SlurryPressureParameter.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.tl_Slurry.SetColumnSpan(Me.Label5, 2)
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Location = New System.Drawing.Point(1, 1)
        Me.Label5.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.Label5.MaximumSize = New System.Drawing.Size(0, 21)
        Me.Label5.MinimumSize = New System.Drawing.Size(0, 21)
        Me.Label5.Name = "Label5"
        Me.Label5.Padding = New System.Windows.Forms.Padding(4)
        Me.Label5.Size = New System.Drawing.Size(434, 21)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = " Slurry System Curve"
        '
        'lbl_SlurryInverseTime
        '
        Me.lbl_SlurryInverseTime.BackColor = System.Drawing.Color.White
        Me.lbl_SlurryInverseTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_SlurryInverseTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_SlurryInverseTime.Location = New System.Drawing.Point(40, 40)
        Me.lbl_SlurryInverseTime.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.lbl_SlurryInverseTime.Name = "lbl_SlurryInverseTime"
        Me.lbl_SlurryInverseTime.Padding = New System.Windows.Forms.Padding(0, 4, 4, 4)
        Me.lbl_SlurryInverseTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_SlurryInverseTime.Size = New System.Drawing.Size(26, 21)
        Me.lbl_SlurryInverseTime.TabIndex = 1
        Me.lbl_SlurryInverseTime.Text = "-1"
        Me.lbl_SlurryInverseTime.Visible = False
        '
        'tab_Forces
        '
        Me.tab_Forces.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Window
        Me.tab_Forces.Appearance.PageClient.Options.UseBackColor = True
        Me.tab_Forces.AutoScroll = True
        Me.tab_Forces.Controls.Add(Me.pnl_ForcesAll)
        Me.tab_Forces.ImageOptions.Padding = New System.Windows.Forms.Padding(0, 0, 4, 0)
        Me.tab_Forces.Name = "tab_Forces"
        Me.tab_Forces.Padding = New System.Windows.Forms.Padding(5)
        Me.tab_Forces.Size = New System.Drawing.Size(451, 584)
        Me.tab_Forces.Text = "&Forces"
        '
        'pnl_ForcesAll
        '
        Me.pnl_ForcesAll.AutoSize = True
        Me.pnl_ForcesAll.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnl_ForcesAll.Controls.Add(Me.tl_Forces)
        Me.pnl_ForcesAll.Controls.Add(Me.pnl_ForceGrid)
        Me.pnl_ForcesAll.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl_ForcesAll.Location = New System.Drawing.Point(5, 5)
        Me.pnl_ForcesAll.Name = "pnl_ForcesAll"
        Me.pnl_ForcesAll.Padding = New System.Windows.Forms.Padding(3)
        Me.pnl_ForcesAll.Size = New System.Drawing.Size(441, 168)
        Me.pnl_ForcesAll.TabIndex = 0
        '
        'tl_Forces
        '
        Me.tl_Forces.AFTCellHeight = 20
        Me.tl_Forces.AFTColorLeft = System.Drawing.SystemColors.Control
        Me.tl_Forces.AFTColorRight = System.Drawing.Color.White
        Me.tl_Forces.AFTControlborder = 1
        Me.tl_Forces.AFTControlPadding = 4
        Me.tl_Forces.AFTHeightAdjust = 1
        Me.tl_Forces.AFTPerformLayout = True
        Me.tl_Forces.BackColor = System.Drawing.Color.DarkGray
        Me.tl_Forces.ColumnCount = 2
        Me.tl_Forces.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 140.0!))
        Me.tl_Forces.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 295.0!))
        Me.tl_Forces.Controls.Add(Me.pnl_ForcesScenario, 1, 3)
        Me.tl_Forces.Controls.Add(Me.pnl_ForcesScenarios, 0, 3)
        Me.tl_Forces.Controls.Add(Me.Label2, 1, 0)
        Me.tl_Forces.Controls.Add(Me.cmb_YUnits_ForcesY2, 1, 5)
        Me.tl_Forces.Controls.Add(Me.lbl_ForcesSets, 0, 0)
        Me.tl_Forces.Controls.Add(Me.lbl_ForcesYUnitsY2, 0, 5)
        Me.tl_Forces.Controls.Add(Me.tl_ForcesTimes, 1, 9)
        Me.tl_Forces.Controls.Add(Me.lbl_ForcesTimes, 0, 9)
        Me.tl_Forces.Controls.Add(Me.pnl_ForceSelected, 1, 1)
        Me.tl_Forces.Controls.Add(Me.frm_TimeFrameForce, 1, 7)
        Me.tl_Forces.Controls.Add(Me.lbl_ForcesTimeFrame, 0, 7)
        Me.tl_Forces.Controls.Add(Me.pnl_Forces, 0, 1)
        Me.tl_Forces.Controls.Add(Me.pnl_ForceWarningsList, 1, 2)
        Me.tl_Forces.Controls.Add(Me.pnl_ForcesWarnings, 0, 2)
        Me.tl_Forces.Controls.Add(Me.cmb_YUnits_Forces, 1, 4)
        Me.tl_Forces.Controls.Add(Me.lbl_ForcesYUnits, 0, 4)
        Me.tl_Forces.Controls.Add(Me.pnl_ForceComponentsChk, 1, 10)
        Me.tl_Forces.Controls.Add(Me.lbl_ForcesXUnits, 0, 6)
        Me.tl_Forces.Controls.Add(Me.cmb_XUnits_Forces, 1, 6)
        Me.tl_Forces.Controls.Add(Me.Panel3, 0, 10)
        Me.tl_Forces.Dock = System.Windows.Forms.DockStyle.Top
        Me.tl_Forces.Location = New System.Drawing.Point(3, 164)
        Me.tl_Forces.Name = "tl_Forces"
        Me.tl_Forces.RowCount = 11
        Me.tl_Forces.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tl_Forces.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tl_Forces.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tl_Forces.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tl_Forces.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tl_Forces.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tl_Forces.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tl_Forces.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tl_Forces.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tl_Forces.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tl_Forces.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.tl_Forces.Size = New System.Drawing.Size(435, 1)
        Me.tl_Forces.TabIndex = 3
        '
        'pnl_ForcesScenario
        '
        Me.pnl_ForcesScenario.AutoSize = True
        Me.pnl_ForcesScenario.BackColor = System.Drawing.Color.White
        Me.pnl_ForcesScenario.Controls.Add(Me.lbl_ForcesScenario)
        Me.pnl_ForcesScenario.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_ForcesScenario.Location = New System.Drawing.Point(141, 235)
        Me.pnl_ForcesScenario.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnl_ForcesScenario.Name = "pnl_ForcesScenario"
        Me.pnl_ForcesScenario.Padding = New System.Windows.Forms.Padding(0, 4, 4, 4)
        Me.pnl_ForcesScenario.Size = New System.Drawing.Size(293, 25)
        Me.pnl_ForcesScenario.TabIndex = 272
        Me.pnl_ForcesScenario.Text = "None"
        '
        'lbl_ForcesScenario
        '
        Me.lbl_ForcesScenario.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_ForcesScenario.Location = New System.Drawing.Point(0, 4)
        Me.lbl_ForcesScenario.Name = "lbl_ForcesScenario"
        Me.lbl_ForcesScenario.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.lbl_ForcesScenario.Size = New System.Drawing.Size(289, 17)
        Me.lbl_ForcesScenario.TabIndex = 0
        Me.lbl_ForcesScenario.Text = "None"
        '
        'pnl_ForcesScenarios
        '
        Me.pnl_ForcesScenarios.BackColor = System.Drawing.SystemColors.Control
        Me.pnl_ForcesScenarios.Controls.Add(Me.btn_ForcesScenario)
        Me.pnl_ForcesScenarios.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_ForcesScenarios.Location = New System.Drawing.Point(1, 235)
        Me.pnl_ForcesScenarios.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.pnl_ForcesScenarios.MinimumSize = New System.Drawing.Size(0, 21)
        Me.pnl_ForcesScenarios.Name = "pnl_ForcesScenarios"
        Me.pnl_ForcesScenarios.Padding = New System.Windows.Forms.Padding(4)
        Me.pnl_ForcesScenarios.Size = New System.Drawing.Size(139, 25)
        Me.pnl_ForcesScenarios.TabIndex = 269
        Me.pnl_ForcesScenarios.Text = "Label6"
        '
        'btn_ForcesScenario
        '
        Me.btn_ForcesScenario.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_ForcesScenario.AutoSize = True
        Me.btn_ForcesScenario.ContextMenuStrip = Me.mnuMultiScenario
        Me.btn_ForcesScenario.Location = New System.Drawing.Point(21, 1)
        Me.btn_ForcesScenario.Name = "btn_ForcesScenario"
        Me.btn_ForcesScenario.Size = New System.Drawing.Size(114, 23)
        Me.btn_ForcesScenario.SplitMenu = Nothing
        Me.btn_ForcesScenario.SplitMenuStrip = Me.mnuMultiScenario
        Me.btn_ForcesScenario.TabIndex = 0
        Me.btn_ForcesScenario.Text = "Multi-Scenario..."
        Me.btn_ForcesScenario.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btn_ForcesScenario.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(141, 1)
        Me.Label2.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.Label2.MinimumSize = New System.Drawing.Size(21, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(0, 4, 4, 4)
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(293, 21)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Graph Selected Force Sets:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmb_YUnits_ForcesY2
        '
        Me.cmb_YUnits_ForcesY2.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_YUnits_ForcesY2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_YUnits_ForcesY2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmb_YUnits_ForcesY2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_YUnits_ForcesY2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmb_YUnits_ForcesY2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmb_YUnits_ForcesY2.Location = New System.Drawing.Point(141, 283)
        Me.cmb_YUnits_ForcesY2.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.cmb_YUnits_ForcesY2.Name = "cmb_YUnits_ForcesY2"
        Me.cmb_YUnits_ForcesY2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmb_YUnits_ForcesY2.Size = New System.Drawing.Size(293, 21)
        Me.cmb_YUnits_ForcesY2.TabIndex = 9
        '
        'lbl_ForcesSets
        '
        Me.lbl_ForcesSets.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.lbl_ForcesSets.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_ForcesSets.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_ForcesSets.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_ForcesSets.Location = New System.Drawing.Point(1, 1)
        Me.lbl_ForcesSets.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_ForcesSets.MinimumSize = New System.Drawing.Size(21, 21)
        Me.lbl_ForcesSets.Name = "lbl_ForcesSets"
        Me.lbl_ForcesSets.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_ForcesSets.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_ForcesSets.Size = New System.Drawing.Size(139, 21)
        Me.lbl_ForcesSets.TabIndex = 0
        Me.lbl_ForcesSets.Text = "Force Sets:"
        Me.lbl_ForcesSets.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_ForcesYUnitsY2
        '
        Me.lbl_ForcesYUnitsY2.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_ForcesYUnitsY2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_ForcesYUnitsY2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_ForcesYUnitsY2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_ForcesYUnitsY2.Location = New System.Drawing.Point(1, 283)
        Me.lbl_ForcesYUnitsY2.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_ForcesYUnitsY2.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ForcesYUnitsY2.MinimumSize = New System.Drawing.Size(0, 20)
        Me.lbl_ForcesYUnitsY2.Name = "lbl_ForcesYUnitsY2"
        Me.lbl_ForcesYUnitsY2.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_ForcesYUnitsY2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_ForcesYUnitsY2.Size = New System.Drawing.Size(139, 21)
        Me.lbl_ForcesYUnitsY2.TabIndex = 8
        Me.lbl_ForcesYUnitsY2.Text = "Force Units Secondary Y:"
        Me.lbl_ForcesYUnitsY2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tl_ForcesTimes
        '
        Me.tl_ForcesTimes.BackColor = System.Drawing.Color.White
        Me.tl_ForcesTimes.ColumnCount = 2
        Me.tl_ForcesTimes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 53.08642!))
        Me.tl_ForcesTimes.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 46.91358!))
        Me.tl_ForcesTimes.Controls.Add(Me.txt_Stoptimeforce, 1, 0)
        Me.tl_ForcesTimes.Controls.Add(Me.txt_StartTimeForce, 0, 0)
        Me.tl_ForcesTimes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tl_ForcesTimes.Location = New System.Drawing.Point(141, 349)
        Me.tl_ForcesTimes.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.tl_ForcesTimes.Name = "tl_ForcesTimes"
        Me.tl_ForcesTimes.RowCount = 1
        Me.tl_ForcesTimes.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tl_ForcesTimes.Size = New System.Drawing.Size(293, 21)
        Me.tl_ForcesTimes.TabIndex = 15
        '
        'txt_Stoptimeforce
        '
        Me.txt_Stoptimeforce.AcceptsReturn = True
        Me.txt_Stoptimeforce.BackColor = System.Drawing.SystemColors.Window
        Me.txt_Stoptimeforce.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_Stoptimeforce.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_Stoptimeforce.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txt_Stoptimeforce.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_Stoptimeforce.Location = New System.Drawing.Point(158, 3)
        Me.txt_Stoptimeforce.MaxLength = 0
        Me.txt_Stoptimeforce.Name = "txt_Stoptimeforce"
        Me.txt_Stoptimeforce.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_Stoptimeforce.Size = New System.Drawing.Size(132, 13)
        Me.txt_Stoptimeforce.TabIndex = 1
        '
        'txt_StartTimeForce
        '
        Me.txt_StartTimeForce.AcceptsReturn = True
        Me.txt_StartTimeForce.BackColor = System.Drawing.SystemColors.Window
        Me.txt_StartTimeForce.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_StartTimeForce.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txt_StartTimeForce.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txt_StartTimeForce.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txt_StartTimeForce.Location = New System.Drawing.Point(3, 3)
        Me.txt_StartTimeForce.MaxLength = 0
        Me.txt_StartTimeForce.Name = "txt_StartTimeForce"
        Me.txt_StartTimeForce.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txt_StartTimeForce.Size = New System.Drawing.Size(149, 13)
        Me.txt_StartTimeForce.TabIndex = 0
        '
        'lbl_ForcesTimes
        '
        Me.lbl_ForcesTimes.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_ForcesTimes.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_ForcesTimes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_ForcesTimes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_ForcesTimes.Location = New System.Drawing.Point(1, 349)
        Me.lbl_ForcesTimes.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_ForcesTimes.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ForcesTimes.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ForcesTimes.Name = "lbl_ForcesTimes"
        Me.lbl_ForcesTimes.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_ForcesTimes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_ForcesTimes.Size = New System.Drawing.Size(139, 21)
        Me.lbl_ForcesTimes.TabIndex = 14
        Me.lbl_ForcesTimes.Text = "Start/Stop Times:"
        Me.lbl_ForcesTimes.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnl_ForceSelected
        '
        Me.pnl_ForceSelected.BackColor = System.Drawing.Color.White
        Me.pnl_ForceSelected.Controls.Add(Me.chklst_Forces)
        Me.pnl_ForceSelected.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_ForceSelected.Location = New System.Drawing.Point(141, 23)
        Me.pnl_ForceSelected.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnl_ForceSelected.Name = "pnl_ForceSelected"
        Me.pnl_ForceSelected.Padding = New System.Windows.Forms.Padding(4)
        Me.pnl_ForceSelected.Size = New System.Drawing.Size(293, 110)
        Me.pnl_ForceSelected.TabIndex = 3
        '
        'chklst_Forces
        '
        Me.chklst_Forces.BackColor = System.Drawing.SystemColors.Window
        Me.chklst_Forces.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.chklst_Forces.CheckOnClick = True
        Me.chklst_Forces.Cursor = System.Windows.Forms.Cursors.Default
        Me.chklst_Forces.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chklst_Forces.ForeColor = System.Drawing.SystemColors.WindowText
        Me.chklst_Forces.IntegralHeight = False
        Me.chklst_Forces.Location = New System.Drawing.Point(4, 4)
        Me.chklst_Forces.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.chklst_Forces.Name = "chklst_Forces"
        Me.chklst_Forces.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chklst_Forces.SelectedIndexLast = 0
        Me.chklst_Forces.Size = New System.Drawing.Size(285, 102)
        Me.chklst_Forces.TabIndex = 0
        '
        'frm_TimeFrameForce
        '
        Me.frm_TimeFrameForce.BackColor = System.Drawing.Color.White
        Me.frm_TimeFrameForce.Controls.Add(Me.opt_StartStoptimeForce_UserSpecified)
        Me.frm_TimeFrameForce.Controls.Add(Me.opt_StartStoptimeForce_AllTimes)
        Me.frm_TimeFrameForce.Controls.Add(Me.TableLayoutPanel1)
        Me.frm_TimeFrameForce.Dock = System.Windows.Forms.DockStyle.Fill
        Me.frm_TimeFrameForce.ForeColor = System.Drawing.SystemColors.ControlText
        Me.frm_TimeFrameForce.Location = New System.Drawing.Point(141, 327)
        Me.frm_TimeFrameForce.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.frm_TimeFrameForce.MaximumSize = New System.Drawing.Size(0, 21)
        Me.frm_TimeFrameForce.MinimumSize = New System.Drawing.Size(0, 21)
        Me.frm_TimeFrameForce.Name = "frm_TimeFrameForce"
        Me.frm_TimeFrameForce.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.frm_TimeFrameForce.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.frm_TimeFrameForce.Size = New System.Drawing.Size(293, 21)
        Me.frm_TimeFrameForce.TabIndex = 13
        Me.frm_TimeFrameForce.Text = "Graph Time Frame"
        '
        'opt_StartStoptimeForce_UserSpecified
        '
        Me.opt_StartStoptimeForce_UserSpecified.Cursor = System.Windows.Forms.Cursors.Default
        Me.opt_StartStoptimeForce_UserSpecified.Dock = System.Windows.Forms.DockStyle.Left
        Me.opt_StartStoptimeForce_UserSpecified.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opt_StartStoptimeForce_UserSpecified.Location = New System.Drawing.Point(74, 0)
        Me.opt_StartStoptimeForce_UserSpecified.Name = "opt_StartStoptimeForce_UserSpecified"
        Me.opt_StartStoptimeForce_UserSpecified.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opt_StartStoptimeForce_UserSpecified.Size = New System.Drawing.Size(123, 21)
        Me.opt_StartStoptimeForce_UserSpecified.TabIndex = 0
        Me.opt_StartStoptimeForce_UserSpecified.TabStop = True
        Me.opt_StartStoptimeForce_UserSpecified.Tag = "1"
        Me.opt_StartStoptimeForce_UserSpecified.Text = "&User Specified"
        Me.opt_StartStoptimeForce_UserSpecified.UseVisualStyleBackColor = False
        '
        'opt_StartStoptimeForce_AllTimes
        '
        Me.opt_StartStoptimeForce_AllTimes.Cursor = System.Windows.Forms.Cursors.Default
        Me.opt_StartStoptimeForce_AllTimes.Dock = System.Windows.Forms.DockStyle.Left
        Me.opt_StartStoptimeForce_AllTimes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.opt_StartStoptimeForce_AllTimes.Location = New System.Drawing.Point(4, 0)
        Me.opt_StartStoptimeForce_AllTimes.Name = "opt_StartStoptimeForce_AllTimes"
        Me.opt_StartStoptimeForce_AllTimes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.opt_StartStoptimeForce_AllTimes.Size = New System.Drawing.Size(70, 21)
        Me.opt_StartStoptimeForce_AllTimes.TabIndex = 2
        Me.opt_StartStoptimeForce_AllTimes.TabStop = True
        Me.opt_StartStoptimeForce_AllTimes.Tag = "0"
        Me.opt_StartStoptimeForce_AllTimes.Text = "All Tim&es"
        Me.opt_StartStoptimeForce_AllTimes.UseVisualStyleBackColor = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 53.08642!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 46.91358!))
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TextBox2, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(20, 47)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(210, 21)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'TextBox1
        '
        Me.TextBox1.AcceptsReturn = True
        Me.TextBox1.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox1.Location = New System.Drawing.Point(114, 3)
        Me.TextBox1.MaxLength = 0
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox1.Size = New System.Drawing.Size(93, 13)
        Me.TextBox1.TabIndex = 1
        '
        'TextBox2
        '
        Me.TextBox2.AcceptsReturn = True
        Me.TextBox2.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox2.Location = New System.Drawing.Point(8, 3)
        Me.TextBox2.Margin = New System.Windows.Forms.Padding(8, 3, 3, 3)
        Me.TextBox2.MaxLength = 0
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox2.Size = New System.Drawing.Size(100, 13)
        Me.TextBox2.TabIndex = 0
        '
        'lbl_ForcesTimeFrame
        '
        Me.lbl_ForcesTimeFrame.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_ForcesTimeFrame.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_ForcesTimeFrame.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl_ForcesTimeFrame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_ForcesTimeFrame.Location = New System.Drawing.Point(1, 327)
        Me.lbl_ForcesTimeFrame.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_ForcesTimeFrame.MaximumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ForcesTimeFrame.MinimumSize = New System.Drawing.Size(0, 21)
        Me.lbl_ForcesTimeFrame.Name = "lbl_ForcesTimeFrame"
        Me.lbl_ForcesTimeFrame.Padding = New System.Windows.Forms.Padding(4)
        Me.lbl_ForcesTimeFrame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_ForcesTimeFrame.Size = New System.Drawing.Size(139, 21)
        Me.lbl_ForcesTimeFrame.TabIndex = 12
        Me.lbl_ForcesTimeFrame.Text = "Time Frame:"
        Me.lbl_ForcesTimeFrame.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pnl_Forces
        '
        Me.pnl_Forces.BackColor = System.Drawing.SystemColors.Control
        Me.pnl_Forces.Controls.Add(Me.pnl_ForcesBtns)
        Me.pnl_Forces.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnl_Forces.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_Forces.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnl_Forces.Location = New System.Drawing.Point(1, 23)
        Me.pnl_Forces.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.pnl_Forces.MaximumSize = New System.Drawing.Size(0, 110)
        Me.pnl_Forces.MinimumSize = New System.Drawing.Size(21, 110)
        Me.pnl_Forces.Name = "pnl_Forces"
        Me.pnl_Forces.Padding = New System.Windows.Forms.Padding(4)
        Me.pnl_Forces.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnl_Forces.Size = New System.Drawing.Size(139, 110)
        Me.pnl_Forces.TabIndex = 2
        '
        'pnl_ForcesBtns
        '
        Me.pnl_ForcesBtns.Controls.Add(Me.btn_ForcesDetails)
        Me.pnl_ForcesBtns.Controls.Add(Me.btn_ForcesInvert)
        Me.pnl_ForcesBtns.Controls.Add(Me.btn_ForcesNone)
        Me.pnl_ForcesBtns.Controls.Add(Me.btn_ForcesAll)
        Me.pnl_ForcesBtns.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnl_ForcesBtns.Location = New System.Drawing.Point(82, 4)
        Me.pnl_ForcesBtns.Name = "pnl_ForcesBtns"
        Me.pnl_ForcesBtns.Padding = New System.Windows.Forms.Padding(0, 4, 0, 0)
        Me.pnl_ForcesBtns.Size = New System.Drawing.Size(53, 102)
        Me.pnl_ForcesBtns.TabIndex = 0
        '
        'btn_ForcesDetails
        '
        Me.btn_ForcesDetails.AutoSize = True
        Me.btn_ForcesDetails.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_ForcesDetails.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btn_ForcesDetails.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_ForcesDetails.Location = New System.Drawing.Point(0, 75)
        Me.btn_ForcesDetails.Name = "btn_ForcesDetails"
        Me.btn_ForcesDetails.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_ForcesDetails.Size = New System.Drawing.Size(53, 27)
        Me.btn_ForcesDetails.TabIndex = 3
        Me.btn_ForcesDetails.Text = "Details"
        Me.ToolTip1.SetToolTip(Me.btn_ForcesDetails, "Show Forces Grid")
        Me.btn_ForcesDetails.UseVisualStyleBackColor = False
        '
        'btn_ForcesInvert
        '
        Me.btn_ForcesInvert.BackColor = System.Drawing.SystemColors.Control
        Me.btn_ForcesInvert.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_ForcesInvert.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_ForcesInvert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_ForcesInvert.Location = New System.Drawing.Point(0, 46)
        Me.btn_ForcesInvert.Name = "btn_ForcesInvert"
        Me.btn_ForcesInvert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_ForcesInvert.Size = New System.Drawing.Size(53, 23)
        Me.btn_ForcesInvert.TabIndex = 2
        Me.btn_ForcesInvert.Text = "Invert"
        Me.btn_ForcesInvert.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btn_ForcesInvert, "Invert Selection")
        Me.btn_ForcesInvert.UseVisualStyleBackColor = False
        '
        'btn_ForcesNone
        '
        Me.btn_ForcesNone.BackColor = System.Drawing.SystemColors.Control
        Me.btn_ForcesNone.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_ForcesNone.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_ForcesNone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_ForcesNone.Location = New System.Drawing.Point(0, 25)
        Me.btn_ForcesNone.Name = "btn_ForcesNone"
        Me.btn_ForcesNone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_ForcesNone.Size = New System.Drawing.Size(53, 21)
        Me.btn_ForcesNone.TabIndex = 1
        Me.btn_ForcesNone.Text = "&None"
        Me.btn_ForcesNone.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btn_ForcesNone, "Select None")
        Me.btn_ForcesNone.UseVisualStyleBackColor = False
        '
        'btn_ForcesAll
        '
        Me.btn_ForcesAll.BackColor = System.Drawing.SystemColors.Control
        Me.btn_ForcesAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_ForcesAll.Dock = System.Windows.Forms.DockStyle.Top
        Me.btn_ForcesAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_ForcesAll.Location = New System.Drawing.Point(0, 4)
        Me.btn_ForcesAll.Name = "btn_ForcesAll"
        Me.btn_ForcesAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_ForcesAll.Size = New System.Drawing.Size(53, 21)
        Me.btn_ForcesAll.TabIndex = 0
        Me.btn_ForcesAll.Text = "&All"
        Me.btn_ForcesAll.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btn_ForcesAll, "Select All")
        Me.btn_ForcesAll.UseVisualStyleBackColor = False
        '
        'pnl_ForceWarningsList
        '
        Me.pnl_ForceWarningsList.BackColor = System.Drawing.Color.White
        Me.pnl_ForceWarningsList.Controls.Add(Me.lst_ForceWarnings)
        Me.pnl_ForceWarningsList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_ForceWarningsList.Location = New System.Drawing.Point(141, 134)
        Me.pnl_ForceWarningsList.Margin = New System.Windows.Forms.Padding(1, 1, 1, 0)
        Me.pnl_ForceWarningsList.Name = "pnl_ForceWarningsList"
        Me.pnl_ForceWarningsList.Padding = New System.Windows.Forms.Padding(4)
        Me.pnl_ForceWarningsList.Size = New System.Drawing.Size(293, 100)
        Me.pnl_ForceWarningsList.TabIndex = 5
        Me.pnl_ForceWarningsList.Visible = False
        '
        'lst_ForceWarnings
        '
        Me.lst_ForceWarnings.BackColor = System.Drawing.SystemColors.Window
        Me.lst_ForceWarnings.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lst_ForceWarnings.Cursor = System.Windows.Forms.Cursors.Default
        Me.lst_ForceWarnings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lst_ForceWarnings.ForeColor = System.Drawing.Color.Red
        Me.lst_ForceWarnings.HorizontalExtent = 1200
        Me.lst_ForceWarnings.HorizontalScrollbar = True
        Me.lst_ForceWarnings.IntegralHeight = False
        Me.lst_ForceWarnings.Location = New System.Drawing.Point(4, 4)
        Me.lst_ForceWarnings.Name = "lst_ForceWarnings"
        Me.lst_ForceWarnings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lst_ForceWarnings.SelectedIndexLast = 0
        Me.lst_ForceWarnings.Size = New System.Drawing.Size(285, 92)
        Me.lst_ForceWarnings.TabIndex = 0
        Me.lst_ForceWarnings.Visible = False
        '
        'pnl_ForcesWarnings
        '
        Me.pnl_ForcesWarnings.BackColor = System.Drawing.SystemColors.Control
        Me.pnl_ForcesWarnings.Controls.Add(Me.btn_ForcesWarningHelp)
        Me.pnl_ForcesWarnings.Controls.Add(Me.lbl_ForcesWarningsHeader)
        Me.pnl_ForcesWarnings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl_ForcesWarnings.Location = New System.Drawing.Point(1, 134)
        Me.pnl_ForcesWarnings.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.pnl_ForcesWarnings.Name = "pnl_ForcesWarnings"
        Me.pnl_ForcesWarnings.Padding = New System.Windows.Forms.Padding(4)
        Me.pnl_ForcesWarnings.Size = New System.Drawing.Size(139, 100)
        Me.pnl_ForcesWarnings.TabIndex = 4
        Me.pnl_ForcesWarnings.Visible = False
        '
        'btn_ForcesWarningHelp
        '
        Me.btn_ForcesWarningHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn_ForcesWarningHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn_ForcesWarningHelp.Location = New System.Drawing.Point(2, 76)
        Me.btn_ForcesWarningHelp.Name = "btn_ForcesWarningHelp"
        Me.btn_ForcesWarningHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn_ForcesWarningHelp.Size = New System.Drawing.Size(20, 20)
        Me.btn_ForcesWarningHelp.TabIndex = 1
        Me.btn_ForcesWarningHelp.Text = "?"
        Me.btn_ForcesWarningHelp.UseVisualStyleBackColor = False
        Me.btn_ForcesWarningHelp.Visible = False
        '
        'lbl_ForcesWarningsHeader
        '
        Me.lbl_ForcesWarningsHeader.BackColor = System.Drawing.SystemColors.Control
        Me.lbl_ForcesWarningsHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbl_ForcesWarningsHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.lbl_ForcesWarningsHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl_ForcesWarningsHeader.Location = New System.Drawing.Point(4, 4)
        Me.lbl_ForcesWarningsHeader.Margin = New System.Windows.Forms.Padding(1, 1, 0, 0)
        Me.lbl_ForcesWarningsHeader.MinimumSize = New System.Drawing.Size(21, 21)
        Me.lbl_ForcesWarningsHeader.Name = "lbl_ForcesWarningsHeader"
        Me.lbl_ForcesWarningsHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl_ForcesWarningsHeader.Size = New System.Drawing.Size(131, 21)
        Me.lbl_ForcesWarningsHeader.TabIndex = 0
        Me.lbl_ForcesWarningsHeader.Text = "Force Set Warnings:"
        Me.lbl_ForcesWarningsHeader.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmb_YUnits_Forces
        '
        Me.cmb_YUnits_Forces.BackColor = System.Drawing.SystemColors.Window
        Me.cmb_YUnits_Forces.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmb_YUnits_Forces.Dock = System.Windows.Forms.DockStyle.Fill
    End Sub
End Class
