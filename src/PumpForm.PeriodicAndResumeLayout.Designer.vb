Partial Class PumpForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart9()
        Dim ChartTitle2 As DevExpress.XtraCharts.ChartTitle = New DevExpress.XtraCharts.ChartTitle()
        Me.OPT_HydroModel_4Q_UserSelected.UseVisualStyleBackColor = True
        Me.OPT_HydroModel_4Q_Automatic.AutoSize = True
        Me.OPT_HydroModel_4Q_Automatic.Location = New System.Drawing.Point(25, 21)
        Me.OPT_HydroModel_4Q_Automatic.Name = "OPT_HydroModel_4Q_Automatic"
        Me.OPT_HydroModel_4Q_Automatic.Size = New System.Drawing.Size(132, 17)
        Me.OPT_HydroModel_4Q_Automatic.TabIndex = 0
        Me.OPT_HydroModel_4Q_Automatic.TabStop = True
        Me.OPT_HydroModel_4Q_Automatic.Text = "Automatically Selected"
        Me.OPT_HydroModel_4Q_Automatic.UseVisualStyleBackColor = True
        '
        'LBL_4QDataSet
        '
        Me.LBL_4QDataSet.AutoSize = True
        Me.LBL_4QDataSet.Location = New System.Drawing.Point(23, 69)
        Me.LBL_4QDataSet.Name = "LBL_4QDataSet"
        Me.LBL_4QDataSet.Size = New System.Drawing.Size(126, 13)
        Me.LBL_4QDataSet.TabIndex = 341
        Me.LBL_4QDataSet.Text = "Selected Data Set: None"
        Me.LBL_4QDataSet.Visible = False
        '
        'LBL_MCDisableInfo
        '
        Me.LBL_MCDisableInfo.AutoSize = True
        Me.LBL_MCDisableInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL_MCDisableInfo.ForeColor = System.Drawing.Color.Blue
        Me.LBL_MCDisableInfo.Location = New System.Drawing.Point(143, 23)
        Me.LBL_MCDisableInfo.Name = "LBL_MCDisableInfo"
        Me.LBL_MCDisableInfo.Size = New System.Drawing.Size(114, 13)
        Me.LBL_MCDisableInfo.TabIndex = 339
        Me.LBL_MCDisableInfo.Text = "(Why is this Disabled?)"
        Me.LBL_MCDisableInfo.Visible = False
        '
        'BTN_Help_4Q
        '
        Me.BTN_Help_4Q.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Help_4Q.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Help_4Q.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_Help_4Q.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Help_4Q.Location = New System.Drawing.Point(270, 10)
        Me.BTN_Help_4Q.Name = "BTN_Help_4Q"
        Me.BTN_Help_4Q.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Help_4Q.Size = New System.Drawing.Size(20, 20)
        Me.BTN_Help_4Q.TabIndex = 330
        Me.BTN_Help_4Q.Text = "?"
        Me.BTN_Help_4Q.UseVisualStyleBackColor = False
        '
        'OPT_HydroModel_MC
        '
        Me.OPT_HydroModel_MC.AutoSize = True
        Me.OPT_HydroModel_MC.Location = New System.Drawing.Point(18, 21)
        Me.OPT_HydroModel_MC.Name = "OPT_HydroModel_MC"
        Me.OPT_HydroModel_MC.Size = New System.Drawing.Size(129, 17)
        Me.OPT_HydroModel_MC.TabIndex = 1
        Me.OPT_HydroModel_MC.TabStop = True
        Me.OPT_HydroModel_MC.Text = "Standard Pump Curve"
        Me.OPT_HydroModel_MC.UseVisualStyleBackColor = True
        '
        'windowSize
        '
        Me.windowSize.AutoSize = True
        Me.windowSize.Location = New System.Drawing.Point(896, 16)
        Me.windowSize.Name = "windowSize"
        Me.windowSize.Size = New System.Drawing.Size(328, 13)
        Me.windowSize.TabIndex = 32
        Me.windowSize.Text = "form prod. dimensions: 868,742 - this is hard-coded in the load event"
        Me.windowSize.Visible = False
        '
        'TIM_AnimDiag
        '
        Me.TIM_AnimDiag.Interval = 20
        '
        'LBL_FixedCond_NomFlow
        '
        Me.LBL_FixedCond_NomFlow.AutoSize = True
        Me.LBL_FixedCond_NomFlow.Location = New System.Drawing.Point(902, 670)
        Me.LBL_FixedCond_NomFlow.Name = "LBL_FixedCond_NomFlow"
        Me.LBL_FixedCond_NomFlow.Size = New System.Drawing.Size(73, 13)
        Me.LBL_FixedCond_NomFlow.TabIndex = 34
        Me.LBL_FixedCond_NomFlow.Text = "Nominal Flow:"
        '
        'LBL_FixedCond_NumHeads
        '
        Me.LBL_FixedCond_NumHeads.AutoSize = True
        Me.LBL_FixedCond_NumHeads.Location = New System.Drawing.Point(3, 4)
        Me.LBL_FixedCond_NumHeads.Name = "LBL_FixedCond_NumHeads"
        Me.LBL_FixedCond_NumHeads.Size = New System.Drawing.Size(93, 13)
        Me.LBL_FixedCond_NumHeads.TabIndex = 35
        Me.LBL_FixedCond_NumHeads.Text = "Number of Heads:"
        '
        'LBL_FixedCond_PeriodicRPM
        '
        Me.LBL_FixedCond_PeriodicRPM.AutoSize = True
        Me.LBL_FixedCond_PeriodicRPM.Location = New System.Drawing.Point(3, 29)
        Me.LBL_FixedCond_PeriodicRPM.Name = "LBL_FixedCond_PeriodicRPM"
        Me.LBL_FixedCond_PeriodicRPM.Size = New System.Drawing.Size(90, 13)
        Me.LBL_FixedCond_PeriodicRPM.TabIndex = 36
        Me.LBL_FixedCond_PeriodicRPM.Text = "Operating Speed:"
        '
        'TXT_FixedCond_NomFlow
        '
        Me.TXT_FixedCond_NomFlow.Location = New System.Drawing.Point(981, 665)
        Me.TXT_FixedCond_NomFlow.Name = "TXT_FixedCond_NomFlow"
        Me.TXT_FixedCond_NomFlow.Size = New System.Drawing.Size(64, 20)
        Me.TXT_FixedCond_NomFlow.TabIndex = 37
        '
        'TXT_FixedCond_NumHeads
        '
        Me.TXT_FixedCond_NumHeads.Location = New System.Drawing.Point(981, 639)
        Me.TXT_FixedCond_NumHeads.Name = "TXT_FixedCond_NumHeads"
        Me.TXT_FixedCond_NumHeads.Size = New System.Drawing.Size(64, 20)
        Me.TXT_FixedCond_NumHeads.TabIndex = 38
        '
        'TXT_FixedCond_PeriodicRPM
        '
        Me.TXT_FixedCond_PeriodicRPM.Location = New System.Drawing.Point(107, 26)
        Me.TXT_FixedCond_PeriodicRPM.Name = "TXT_FixedCond_PeriodicRPM"
        Me.TXT_FixedCond_PeriodicRPM.Size = New System.Drawing.Size(64, 20)
        Me.TXT_FixedCond_PeriodicRPM.TabIndex = 39
        '
        'PNL_FixedCond_PeriodicControls
        '
        Me.PNL_FixedCond_PeriodicControls.Controls.Add(Me.CMB_RodLengthUnits)
        Me.PNL_FixedCond_PeriodicControls.Controls.Add(Me.CMB_StrokeUnits)
        Me.PNL_FixedCond_PeriodicControls.Controls.Add(Me.CMB_BoreUnits)
        Me.PNL_FixedCond_PeriodicControls.Controls.Add(Me.LBL_FixedCond_PeriodicRPMUnits)
        Me.PNL_FixedCond_PeriodicControls.Controls.Add(Me.TXT_RodLength)
        Me.PNL_FixedCond_PeriodicControls.Controls.Add(Me.CMB_NumHeads)
        Me.PNL_FixedCond_PeriodicControls.Controls.Add(Me.LBL_RodLength)
        Me.PNL_FixedCond_PeriodicControls.Controls.Add(Me.LBL_FixedCond_PeriodicRPM)
        Me.PNL_FixedCond_PeriodicControls.Controls.Add(Me.TXT_FixedCond_PeriodicRPM)
        Me.PNL_FixedCond_PeriodicControls.Controls.Add(Me.TXT_Stroke)
        Me.PNL_FixedCond_PeriodicControls.Controls.Add(Me.LBL_FixedCond_NumHeads)
        Me.PNL_FixedCond_PeriodicControls.Controls.Add(Me.LBL_Stroke)
        Me.PNL_FixedCond_PeriodicControls.Controls.Add(Me.LBL_Bore)
        Me.PNL_FixedCond_PeriodicControls.Controls.Add(Me.TXT_Bore)
        Me.PNL_FixedCond_PeriodicControls.Location = New System.Drawing.Point(899, 512)
        Me.PNL_FixedCond_PeriodicControls.Name = "PNL_FixedCond_PeriodicControls"
        Me.PNL_FixedCond_PeriodicControls.Size = New System.Drawing.Size(296, 120)
        Me.PNL_FixedCond_PeriodicControls.TabIndex = 40
        Me.PNL_FixedCond_PeriodicControls.Visible = False
        '
        'CMB_RodLengthUnits
        '
        Me.CMB_RodLengthUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_RodLengthUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_RodLengthUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_RodLengthUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_RodLengthUnits.Location = New System.Drawing.Point(177, 99)
        Me.CMB_RodLengthUnits.Name = "CMB_RodLengthUnits"
        Me.CMB_RodLengthUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_RodLengthUnits.Size = New System.Drawing.Size(93, 21)
        Me.CMB_RodLengthUnits.TabIndex = 349
        Me.CMB_RodLengthUnits.Visible = False
        '
        'CMB_StrokeUnits
        '
        Me.CMB_StrokeUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_StrokeUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_StrokeUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_StrokeUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_StrokeUnits.Location = New System.Drawing.Point(177, 74)
        Me.CMB_StrokeUnits.Name = "CMB_StrokeUnits"
        Me.CMB_StrokeUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_StrokeUnits.Size = New System.Drawing.Size(93, 21)
        Me.CMB_StrokeUnits.TabIndex = 346
        Me.CMB_StrokeUnits.Visible = False
        '
        'CMB_BoreUnits
        '
        Me.CMB_BoreUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_BoreUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_BoreUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_BoreUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_BoreUnits.Location = New System.Drawing.Point(177, 50)
        Me.CMB_BoreUnits.Name = "CMB_BoreUnits"
        Me.CMB_BoreUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_BoreUnits.Size = New System.Drawing.Size(93, 21)
        Me.CMB_BoreUnits.TabIndex = 343
        Me.CMB_BoreUnits.Visible = False
        '
        'LBL_FixedCond_PeriodicRPMUnits
        '
        Me.LBL_FixedCond_PeriodicRPMUnits.AutoSize = True
        Me.LBL_FixedCond_PeriodicRPMUnits.Location = New System.Drawing.Point(177, 29)
        Me.LBL_FixedCond_PeriodicRPMUnits.Name = "LBL_FixedCond_PeriodicRPMUnits"
        Me.LBL_FixedCond_PeriodicRPMUnits.Size = New System.Drawing.Size(24, 13)
        Me.LBL_FixedCond_PeriodicRPMUnits.TabIndex = 41
        Me.LBL_FixedCond_PeriodicRPMUnits.Text = "rpm"
        '
        'CMB_NumHeads
        '
        Me.CMB_NumHeads.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_NumHeads.FormattingEnabled = True
        Me.CMB_NumHeads.Location = New System.Drawing.Point(107, 1)
        Me.CMB_NumHeads.Name = "CMB_NumHeads"
        Me.CMB_NumHeads.Size = New System.Drawing.Size(41, 21)
        Me.CMB_NumHeads.TabIndex = 40
        '
        'FRM_PeriodicGraph
        '
        Me.FRM_PeriodicGraph.Controls.Add(Me.BTN_CopySet)
        Me.FRM_PeriodicGraph.Controls.Add(Me.BTN_CopyImage)
        Me.FRM_PeriodicGraph.Controls.Add(Me.GRA_Periodic)
        Me.FRM_PeriodicGraph.Location = New System.Drawing.Point(1274, 406)
        Me.FRM_PeriodicGraph.Name = "FRM_PeriodicGraph"
        Me.FRM_PeriodicGraph.Size = New System.Drawing.Size(445, 294)
        Me.FRM_PeriodicGraph.TabIndex = 42
        Me.FRM_PeriodicGraph.TabStop = False
        Me.FRM_PeriodicGraph.Text = "Periodic Flow Rate (One Period Shown)"
        Me.FRM_PeriodicGraph.Visible = False
        '
        'BTN_CopySet
        '
        Me.BTN_CopySet.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_CopySet.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_CopySet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_CopySet.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_CopySet.Location = New System.Drawing.Point(11, 259)
        Me.BTN_CopySet.Name = "BTN_CopySet"
        Me.BTN_CopySet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_CopySet.Size = New System.Drawing.Size(83, 28)
        Me.BTN_CopySet.TabIndex = 339
        Me.BTN_CopySet.Text = "     Copy Data"
        Me.BTN_CopySet.UseVisualStyleBackColor = False
        '
        'BTN_CopyImage
        '
        Me.BTN_CopyImage.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_CopyImage.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_CopyImage.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_CopyImage.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_CopyImage.Location = New System.Drawing.Point(100, 259)
        Me.BTN_CopyImage.Name = "BTN_CopyImage"
        Me.BTN_CopyImage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_CopyImage.Size = New System.Drawing.Size(92, 28)
        Me.BTN_CopyImage.TabIndex = 340
        Me.BTN_CopyImage.Text = "     Copy Image"
        Me.BTN_CopyImage.UseVisualStyleBackColor = False
        '
        'GRA_Periodic
        '
        Me.GRA_Periodic.AutoLayout = False
        Me.GRA_Periodic.BackColor = System.Drawing.SystemColors.Window
        Me.GRA_Periodic.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.GRA_Periodic.Legend.Name = "Default Legend"
        Me.GRA_Periodic.Location = New System.Drawing.Point(11, 19)
        Me.GRA_Periodic.Name = "GRA_Periodic"
        Me.GRA_Periodic.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        Me.GRA_Periodic.Size = New System.Drawing.Size(425, 235)
        Me.GRA_Periodic.TabIndex = 42
        ChartTitle2.Text = ""
        Me.GRA_Periodic.Titles.AddRange(New DevExpress.XtraCharts.ChartTitle() {ChartTitle2})
        '
        'TXT_4QOP_OP
        '
        Me.TXT_4QOP_OP.Location = New System.Drawing.Point(4, 18)
        Me.TXT_4QOP_OP.Name = "TXT_4QOP_OP"
        Me.TXT_4QOP_OP.ReadOnly = True
        Me.TXT_4QOP_OP.Size = New System.Drawing.Size(100, 20)
        Me.TXT_4QOP_OP.TabIndex = 46
        '
        'LBL_4QOP_Sample
        '
        Me.LBL_4QOP_Sample.AutoSize = True
        Me.LBL_4QOP_Sample.Location = New System.Drawing.Point(2, 2)
        Me.LBL_4QOP_Sample.Name = "LBL_4QOP_Sample"
        Me.LBL_4QOP_Sample.Size = New System.Drawing.Size(121, 13)
        Me.LBL_4QOP_Sample.TabIndex = 337
        Me.LBL_4QOP_Sample.Text = "Sample Operating Point:"
        '
        'CMB_FixedCond_NomFlowSlurry
        '
        Me.CMB_FixedCond_NomFlowSlurry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_FixedCond_NomFlowSlurry.FormattingEnabled = True
        Me.CMB_FixedCond_NomFlowSlurry.Location = New System.Drawing.Point(1150, 664)
        Me.CMB_FixedCond_NomFlowSlurry.Name = "CMB_FixedCond_NomFlowSlurry"
        Me.CMB_FixedCond_NomFlowSlurry.Size = New System.Drawing.Size(109, 21)
        Me.CMB_FixedCond_NomFlowSlurry.TabIndex = 41
        '
        'CMB_FixedCond_NomFlowUnits
        '
        Me.CMB_FixedCond_NomFlowUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_FixedCond_NomFlowUnits.FormattingEnabled = True
        Me.CMB_FixedCond_NomFlowUnits.Location = New System.Drawing.Point(1051, 665)
        Me.CMB_FixedCond_NomFlowUnits.Name = "CMB_FixedCond_NomFlowUnits"
        Me.CMB_FixedCond_NomFlowUnits.Size = New System.Drawing.Size(93, 21)
        Me.CMB_FixedCond_NomFlowUnits.TabIndex = 40
        '
        'FRM_Trans_StartupGridOptions
        '
        Me.FRM_Trans_StartupGridOptions.Controls.Add(Me.LBL_Trans_Startup_RatedSpeed)
        Me.FRM_Trans_StartupGridOptions.Controls.Add(Me.LBL_Trans_StartupSpeedRPM)
        Me.FRM_Trans_StartupGridOptions.Controls.Add(Me.TXT_Trans_StartupSpeedSyncRPM)
        Me.FRM_Trans_StartupGridOptions.Controls.Add(Me.LBL_Trans_StartupSpeedSync)
        Me.FRM_Trans_StartupGridOptions.Controls.Add(Me.OPT_Trans_StartupSpeedSyncMotor)
        Me.FRM_Trans_StartupGridOptions.Controls.Add(Me.OPT_Trans_StartupSpeedRatedPump)
        Me.FRM_Trans_StartupGridOptions.Controls.Add(Me.OPT_Trans_StartupSpeedShaft)
        Me.FRM_Trans_StartupGridOptions.Location = New System.Drawing.Point(1274, 104)
        Me.FRM_Trans_StartupGridOptions.Name = "FRM_Trans_StartupGridOptions"
        Me.FRM_Trans_StartupGridOptions.Size = New System.Drawing.Size(250, 106)
        Me.FRM_Trans_StartupGridOptions.TabIndex = 340
        Me.FRM_Trans_StartupGridOptions.TabStop = False
        Me.FRM_Trans_StartupGridOptions.Text = "Speed"
        '
        'LBL_Trans_Startup_RatedSpeed
        '
        Me.LBL_Trans_Startup_RatedSpeed.AutoSize = True
        Me.LBL_Trans_Startup_RatedSpeed.Enabled = False
        Me.LBL_Trans_Startup_RatedSpeed.Location = New System.Drawing.Point(149, 41)
        Me.LBL_Trans_Startup_RatedSpeed.Name = "LBL_Trans_Startup_RatedSpeed"
        Me.LBL_Trans_Startup_RatedSpeed.Size = New System.Drawing.Size(38, 13)
        Me.LBL_Trans_Startup_RatedSpeed.TabIndex = 342
        Me.LBL_Trans_Startup_RatedSpeed.Text = "(x rpm)"
        '
        'LBL_Trans_StartupSpeedRPM
        '
        Me.LBL_Trans_StartupSpeedRPM.AutoSize = True
        Me.LBL_Trans_StartupSpeedRPM.Location = New System.Drawing.Point(220, 81)
        Me.LBL_Trans_StartupSpeedRPM.Name = "LBL_Trans_StartupSpeedRPM"
        Me.LBL_Trans_StartupSpeedRPM.Size = New System.Drawing.Size(24, 13)
        Me.LBL_Trans_StartupSpeedRPM.TabIndex = 341
        Me.LBL_Trans_StartupSpeedRPM.Text = "rpm"
        '
        'TXT_Trans_StartupSpeedSyncRPM
        '
        Me.TXT_Trans_StartupSpeedSyncRPM.Location = New System.Drawing.Point(165, 78)
        Me.TXT_Trans_StartupSpeedSyncRPM.Name = "TXT_Trans_StartupSpeedSyncRPM"
        Me.TXT_Trans_StartupSpeedSyncRPM.Size = New System.Drawing.Size(49, 20)
        Me.TXT_Trans_StartupSpeedSyncRPM.TabIndex = 4
        '
        'LBL_Trans_StartupSpeedSync
        '
        Me.LBL_Trans_StartupSpeedSync.AutoSize = True
        Me.LBL_Trans_StartupSpeedSync.Location = New System.Drawing.Point(23, 81)
        Me.LBL_Trans_StartupSpeedSync.Name = "LBL_Trans_StartupSpeedSync"
        Me.LBL_Trans_StartupSpeedSync.Size = New System.Drawing.Size(136, 13)
        Me.LBL_Trans_StartupSpeedSync.TabIndex = 3
        Me.LBL_Trans_StartupSpeedSync.Text = "Synchronous Motor Speed:"
        '
        'OPT_Trans_StartupSpeedSyncMotor
        '
        Me.OPT_Trans_StartupSpeedSyncMotor.AutoSize = True
        Me.OPT_Trans_StartupSpeedSyncMotor.Location = New System.Drawing.Point(7, 58)
        Me.OPT_Trans_StartupSpeedSyncMotor.Name = "OPT_Trans_StartupSpeedSyncMotor"
        Me.OPT_Trans_StartupSpeedSyncMotor.Size = New System.Drawing.Size(169, 17)
        Me.OPT_Trans_StartupSpeedSyncMotor.TabIndex = 2
        Me.OPT_Trans_StartupSpeedSyncMotor.TabStop = True
        Me.OPT_Trans_StartupSpeedSyncMotor.Text = "Percent of Synchronous Motor"
        Me.OPT_Trans_StartupSpeedSyncMotor.UseVisualStyleBackColor = True
        '
        'OPT_Trans_StartupSpeedRatedPump
        '
        Me.OPT_Trans_StartupSpeedRatedPump.AutoSize = True
        Me.OPT_Trans_StartupSpeedRatedPump.Location = New System.Drawing.Point(7, 39)
        Me.OPT_Trans_StartupSpeedRatedPump.Name = "OPT_Trans_StartupSpeedRatedPump"
        Me.OPT_Trans_StartupSpeedRatedPump.Size = New System.Drawing.Size(136, 17)
        Me.OPT_Trans_StartupSpeedRatedPump.TabIndex = 1
        Me.OPT_Trans_StartupSpeedRatedPump.TabStop = True
        Me.OPT_Trans_StartupSpeedRatedPump.Text = "Percent of Rated Pump"
        Me.OPT_Trans_StartupSpeedRatedPump.UseVisualStyleBackColor = True
        '
        'OPT_Trans_StartupSpeedShaft
        '
        Me.OPT_Trans_StartupSpeedShaft.AutoSize = True
        Me.OPT_Trans_StartupSpeedShaft.Location = New System.Drawing.Point(7, 20)
        Me.OPT_Trans_StartupSpeedShaft.Name = "OPT_Trans_StartupSpeedShaft"
        Me.OPT_Trans_StartupSpeedShaft.Size = New System.Drawing.Size(76, 17)
        Me.OPT_Trans_StartupSpeedShaft.TabIndex = 0
        Me.OPT_Trans_StartupSpeedShaft.TabStop = True
        Me.OPT_Trans_StartupSpeedShaft.Text = "Shaft (rpm)"
        Me.OPT_Trans_StartupSpeedShaft.UseVisualStyleBackColor = True
        '
        'BTN_Category_PAT_Temp
        '
        Me.BTN_Category_PAT_Temp.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.BTN_Category_PAT_Temp.Location = New System.Drawing.Point(1791, 218)
        Me.BTN_Category_PAT_Temp.Name = "BTN_Category_PAT_Temp"
        Me.BTN_Category_PAT_Temp.Size = New System.Drawing.Size(60, 60)
        Me.BTN_Category_PAT_Temp.TabIndex = 341
        Me.BTN_Category_PAT_Temp.UseVisualStyleBackColor = False
        Me.BTN_Category_PAT_Temp.Visible = False
        '
        'CMB_SameAs
        '
        Me.CMB_SameAs.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_SameAs.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_SameAs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_SameAs.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_SameAs.Location = New System.Drawing.Point(126, 82)
        Me.CMB_SameAs.Name = "CMB_SameAs"
        Me.CMB_SameAs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_SameAs.Size = New System.Drawing.Size(220, 21)
        Me.CMB_SameAs.TabIndex = 12
        '
        'CMB_Name
        '
        Me.CMB_Name.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_Name.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_Name.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_Name.Location = New System.Drawing.Point(126, 35)
        Me.CMB_Name.Name = "CMB_Name"
        Me.CMB_Name.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_Name.Size = New System.Drawing.Size(220, 21)
        Me.CMB_Name.Sorted = True
        Me.CMB_Name.TabIndex = 8
        '
        'CMB_CustomList
        '
        Me.CMB_CustomList.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_CustomList.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_CustomList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_CustomList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_CustomList.Location = New System.Drawing.Point(126, 58)
        Me.CMB_CustomList.Name = "CMB_CustomList"
        Me.CMB_CustomList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_CustomList.Size = New System.Drawing.Size(220, 21)
        Me.CMB_CustomList.Sorted = True
        Me.CMB_CustomList.TabIndex = 10
        '
        'TT_PmpfrmImages
        '
        Me.TT_PmpfrmImages.AutoClose = 6000
        Me.TT_PmpfrmImages.BackColor = System.Drawing.Color.White
        Me.TT_PmpfrmImages.Delay = 20
        '
        'FLY_InfoPopup
        '
        Me.FLY_InfoPopup.Appearance.BackColor = System.Drawing.Color.Black
        Me.FLY_InfoPopup.Appearance.Options.UseBackColor = True
        Me.FLY_InfoPopup.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FLY_InfoPopup.Controls.Add(Me.FlyoutPanelControl4)
        Me.FLY_InfoPopup.Location = New System.Drawing.Point(1033, 223)
        Me.FLY_InfoPopup.Name = "FLY_InfoPopup"
        Me.FLY_InfoPopup.Options.AnimationType = DevExpress.Utils.Win.PopupToolWindowAnimation.Slide
        Me.FLY_InfoPopup.Options.CloseOnOuterClick = True
        Me.FLY_InfoPopup.OptionsBeakPanel.BackColor = System.Drawing.Color.Black
        Me.FLY_InfoPopup.OptionsBeakPanel.BeakLocation = CType(3, DevExpress.Utils.BeakPanelBeakLocation)
        Me.FLY_InfoPopup.OptionsBeakPanel.BorderColor = System.Drawing.Color.Black
        Me.FLY_InfoPopup.Size = New System.Drawing.Size(150, 73)
        Me.FLY_InfoPopup.TabIndex = 342
        '
        'FlyoutPanelControl4
        '
        Me.FlyoutPanelControl4.Controls.Add(Me.LBL_InfoPopup)
        Me.FlyoutPanelControl4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlyoutPanelControl4.FlyoutPanel = Me.FLY_InfoPopup
        Me.FlyoutPanelControl4.Location = New System.Drawing.Point(0, 0)
        Me.FlyoutPanelControl4.Name = "FlyoutPanelControl4"
        Me.FlyoutPanelControl4.Size = New System.Drawing.Size(148, 71)
        Me.FlyoutPanelControl4.TabIndex = 0
        '
        'LBL_InfoPopup
        '
        Me.LBL_InfoPopup.BackColor = System.Drawing.SystemColors.Info
        Me.LBL_InfoPopup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LBL_InfoPopup.ForeColor = System.Drawing.Color.Blue
        Me.LBL_InfoPopup.Location = New System.Drawing.Point(2, 2)
        Me.LBL_InfoPopup.Name = "LBL_InfoPopup"
        Me.LBL_InfoPopup.Size = New System.Drawing.Size(144, 67)
        Me.LBL_InfoPopup.TabIndex = 0
        Me.LBL_InfoPopup.Text = "Info Text"
        '
        'PNL_4QOP
        '
        Me.PNL_4QOP.Controls.Add(Me.TXT_4QOP_OP)
        Me.PNL_4QOP.Controls.Add(Me.LBL_4QOP_Sample)
        Me.PNL_4QOP.Location = New System.Drawing.Point(1274, 52)
        Me.PNL_4QOP.Name = "PNL_4QOP"
        Me.PNL_4QOP.Size = New System.Drawing.Size(125, 44)
        Me.PNL_4QOP.TabIndex = 343
        Me.PNL_4QOP.Visible = False
        '
        'PumpForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(1970, 703)
        Me.Controls.Add(Me.PNL_4QOP)
        Me.Controls.Add(Me.FLY_InfoPopup)
        Me.Controls.Add(Me.FRM_HydroModel)
        Me.Controls.Add(Me.BTN_Category_PAT_Temp)
        Me.Controls.Add(Me.FRM_Trans_StartupGridOptions)
        Me.Controls.Add(Me.LBL_Inert_RPM)
        Me.Controls.Add(Me.TXT_Inert_PumpSpeed)
        Me.Controls.Add(Me.LBL_Inert_PumpSpeed)
        Me.Controls.Add(Me.TXT_FixedCond_NumHeads)
        Me.Controls.Add(Me.CMB_FixedCond_NomFlowSlurry)
        Me.Controls.Add(Me.FRM_PeriodicGraph)
        Me.Controls.Add(Me.CMB_FixedCond_NomFlowUnits)
        Me.Controls.Add(Me.PNL_FixedCond_PeriodicControls)
        Me.Controls.Add(Me.windowSize)
        Me.Controls.Add(Me.FRM_Trans_InertialChar)
        Me.Controls.Add(Me.TXT_FixedCond_NomFlow)
        Me.Controls.Add(Me.FRM_TurbineCurve)
        Me.Controls.Add(Me.LBL_FixedCond_NomFlow)
        Me.Controls.Add(Me.PNL_PumpDiagram)
        Me.Controls.Add(Me.FRM_Elevation)
        Me.Controls.Add(Me.FRM_Pipes)
        Me.Controls.Add(Me.TAB_Specs)
        Me.Controls.Add(Me.CMB_SameAs)
        Me.Controls.Add(Me.BTN_Jump)
        Me.Controls.Add(Me.CMB_Name)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_Help)
        Me.Controls.Add(Me.TXT_JctNumber)
        Me.Controls.Add(Me.CMB_CustomList)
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
        Me.Location = New System.Drawing.Point(74, 210)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PumpForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Pump Properties"
        Me.FRM_Elevation.ResumeLayout(False)
        Me.FRM_Elevation.PerformLayout()
        Me.FRM_Pipes.ResumeLayout(False)
        Me.FRM_Pipes.PerformLayout()
        CType(Me.TAB_Specs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_Specs.ResumeLayout(False)
        Me.TAB_PumpModel.ResumeLayout(False)
        Me._FRM_TabFolder_0.ResumeLayout(False)
        Me.FRM_PumpSizing.ResumeLayout(False)
        Me.FRM_PDAccHead.ResumeLayout(False)
        Me.FRM_PDAccHead.PerformLayout()
        Me.FRM_FixedCondition.ResumeLayout(False)
        Me.FRM_AssignedFlowPressure.ResumeLayout(False)
        Me.FRM_AssignedFlowPressure.PerformLayout()
        Me.FRM_InterstageBleedFlow.ResumeLayout(False)
        Me.FRM_InterstageBleedFlow.PerformLayout()
        CType(Me.PIC_MultiStagePump, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FRM_SubmergedPump.ResumeLayout(False)
        Me.FRM_SubmergedPump.PerformLayout()
        Me.FRM_Stagnation.ResumeLayout(False)
        Me.FRM_CompressionThermodynamics.ResumeLayout(False)
        Me.FRM_CompressionThermodynamics.PerformLayout()
        Me.FRM_PipingGroup.ResumeLayout(False)
        Me.FRM_ImpellerRatio.ResumeLayout(False)
        Me.FRM_ImpellerRatio.PerformLayout()
        Me.FRM_Type.ResumeLayout(False)
        Me.FRM_CloseVelocity.ResumeLayout(False)
        Me.FRM_CloseVelocity.PerformLayout()
        Me.FRM_PumpCurve.ResumeLayout(False)
        Me.FRM_PumpCurve.PerformLayout()
        CType(Me.TAB_Curve, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_Curve.ResumeLayout(False)
        Me.TAB_Curve_PumpGraph.ResumeLayout(False)
        Me.pnl_Tab_Curve_PumpGraph.ResumeLayout(False)
        Me.pnl_Tab_Curve_PumpGraph.PerformLayout()
        CType(Me.GRA_Curve, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_Curve_NPSHRGraph.ResumeLayout(False)
        Me.pnl_TAB_Curve_NPSHRGraph.ResumeLayout(False)
        Me.pnl_TAB_Curve_NPSHRGraph.PerformLayout()
        CType(Me.GRA_NPSHR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_Curve_EfficiencyGraph.ResumeLayout(False)
        Me.pnl_TAB_Curve_EfficiencyGraph.ResumeLayout(False)
        Me.pnl_TAB_Curve_EfficiencyGraph.PerformLayout()
        CType(Me.GRA_Efficiency, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_Curve_ParametersAndConstants.ResumeLayout(False)
        Me.pnl_TAB_Curve_ParametersAndConstants.ResumeLayout(False)
        Me.pnl_TAB_Curve_ParametersAndConstants.PerformLayout()
        CType(Me.IMG_Equation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRD_Constants, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_VariableSpeed.ResumeLayout(False)
        Me._FRM_TabFolder_1.ResumeLayout(False)
        Me.FRM_Speed.ResumeLayout(False)
        Me.FRM_Speed.PerformLayout()
        Me.FRM_Control.ResumeLayout(False)
        Me.FRM_Control.PerformLayout()
        Me.FRM_ControlExceed.ResumeLayout(False)
        Me.FRM_StagnationControl.ResumeLayout(False)
        Me.TAB_Thermal.ResumeLayout(False)
        Me._FRM_TabFolder_2.ResumeLayout(False)
        Me.FRM_Thermal.ResumeLayout(False)
        Me.FRM_Thermal.PerformLayout()
        Me.TAB_DeRating.ResumeLayout(False)
        Me._FRM_TabFolder_3.ResumeLayout(False)
        Me.FRM_UserDeratingFactors.ResumeLayout(False)
        Me.FRM_UserDeratingFactors.PerformLayout()
        Me.FRM_EffDerating.ResumeLayout(False)
        Me.FRM_EffDerating.PerformLayout()
        Me.FRM_DeratingMethod.ResumeLayout(False)
        Me.FRM_DeratingData.ResumeLayout(False)
        Me.FRM_DeratingData.PerformLayout()
        Me.TAB_Transient.ResumeLayout(False)
        Me._FRM_TabFolder_4.ResumeLayout(False)
        Me._FRM_TabFolder_4.PerformLayout()
        Me.FRM_TransientData.ResumeLayout(False)
        CType(Me.TAB_TransientData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_TransientData.ResumeLayout(False)
        Me.TAB_TransientData_FirstTransient.ResumeLayout(False)
        Me.FRM_TransientTab_FirstTransient.ResumeLayout(False)
        Me.mEditGrid.ResumeLayout(False)
        CType(Me.GRD_TransientData_FirstTransient, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_TransientData_SecondTransient.ResumeLayout(False)
        Me.FRM_TransientTab_SecondTransient.ResumeLayout(False)
        CType(Me.GRD_TransientData_SecondTransient, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FRM_Event.ResumeLayout(False)
        CType(Me.TAB_Event, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_Event.ResumeLayout(False)
        Me.TAB_Event_FirstEvent.ResumeLayout(False)
        Me.FRM_EventTab_FirstEvent.ResumeLayout(False)
        Me.FRM_EventTab_FirstEvent.PerformLayout()
        Me.TAB_Event_SecondEvent.ResumeLayout(False)
        Me.FRM_EventTab_SecondEvent.ResumeLayout(False)
        Me.FRM_EventTab_SecondEvent.PerformLayout()
        Me.TAB_Event_InertialData.ResumeLayout(False)
        Me.FRM_EventTab_InertialData.ResumeLayout(False)
        Me.FRM_EventTab_InertialData.PerformLayout()
        Me.FRM_RatedConditions.ResumeLayout(False)
        CType(Me.IMG_AngleTypeDisabled_TypeB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMG_AngleTypeDisabled_TypeA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMG_AngleTypeEnabled_TypeA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMG_AngleTypeEnabled_TypeB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FRM_ApplyTransient.ResumeLayout(False)
        Me.TAB_Optional.ResumeLayout(False)
        Me._FRM_TabFolder_5.ResumeLayout(False)
        Me.FRM_NumParallelPumps.ResumeLayout(False)
        Me.FRM_Design.ResumeLayout(False)
        Me.FRM_Design.PerformLayout()
        Me.FRM_InitialPressure.ResumeLayout(False)
        Me.FRM_InitialPressure.PerformLayout()
        Me.FRM_Display.ResumeLayout(False)
        Me.FRM_Icon.ResumeLayout(False)
        CType(Me.IMG_Icon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FRM_Viscosity.ResumeLayout(False)
        Me.FRM_Viscosity.PerformLayout()
        Me.FRM_BEPFlow.ResumeLayout(False)
        Me.FRM_BEPFlow.PerformLayout()
        Me.FRM_AddEfficiencyData.ResumeLayout(False)
        CType(Me.GRD_EfficiencyData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FRM_SpecialCondition.ResumeLayout(False)
        Me.FRM_ImpellerDia.ResumeLayout(False)
        Me.FRM_ImpellerDia.PerformLayout()
        Me.FRM_ShaftSize.ResumeLayout(False)
        Me.FRM_ShaftSize.PerformLayout()
        Me.TAB_DesignAlerts.ResumeLayout(False)
        Me._FRM_DesignAlerts.ResumeLayout(False)
        Me.TAB_Sizing.ResumeLayout(False)
        Me._FRM_TabFolder_6.ResumeLayout(False)
        Me.FRM_Linking.ResumeLayout(False)
        Me.FRM_Sizing.ResumeLayout(False)
        Me.TAB_Notes.ResumeLayout(False)
        Me._FRM_TabFolder_7.ResumeLayout(False)
        Me._FRM_TabFolder_7.PerformLayout()
        Me.TAB_Status.ResumeLayout(False)
        Me._FRM_TabFolder_8.ResumeLayout(False)
        Me.PNL_PumpDataSpace.ResumeLayout(False)
        Me.mForQuadCompare.ResumeLayout(False)
        Me.FRM_Trans_InertialChar.ResumeLayout(False)
        Me.FRM_Trans_InertialChar.PerformLayout()
        Me.PNL_PumpDiagram.ResumeLayout(False)
        Me.FRM_PumpDiagram.ResumeLayout(False)
        CType(Me.IMG_DiagramReference, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FRM_DiagGraph.ResumeLayout(False)
        CType(Me.IMG_4Q, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMG_Diagram, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FRM_TurbineCurve.ResumeLayout(False)
        Me.FRM_TurbineCurve.PerformLayout()
        Me.FRM_HydroModel.ResumeLayout(False)
        Me.FRM_HydroModel.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.PNL_FixedCond_PeriodicControls.ResumeLayout(False)
        Me.PNL_FixedCond_PeriodicControls.PerformLayout()
        Me.FRM_PeriodicGraph.ResumeLayout(False)
        CType(Me.GRA_Periodic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FRM_Trans_StartupGridOptions.ResumeLayout(False)
        Me.FRM_Trans_StartupGridOptions.PerformLayout()
        CType(Me.FLY_InfoPopup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FLY_InfoPopup.ResumeLayout(False)
        CType(Me.FlyoutPanelControl4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlyoutPanelControl4.ResumeLayout(False)
        Me.PNL_4QOP.ResumeLayout(False)
        Me.PNL_4QOP.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
