Partial Class ReliefValveForm
    Inherits System.Windows.Forms.Form

    '----------------------------------------------------------------------------------------------
    '   Purpose: This function intializes the 2nd part of the form.
    '----------------------------------------------------------------------------------------------
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReliefValveForm))
        Dim ChartTitle4 As DevExpress.XtraCharts.ChartTitle = New DevExpress.XtraCharts.ChartTitle
        Dim ChartTitle5 As DevExpress.XtraCharts.ChartTitle = New DevExpress.XtraCharts.ChartTitle
        '
        'CHK_RemoteSensing
        '
        Me.CHK_RemoteSensing.Size = New System.Drawing.Size(103, 17)
        Me.CHK_RemoteSensing.TabIndex = 6
        Me.CHK_RemoteSensing.Text = "Remote Sensing"
        Me.CHK_RemoteSensing.UseVisualStyleBackColor = True
        '
        'LBL_PressureControlType
        '
        Me.LBL_PressureControlType.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_PressureControlType.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_PressureControlType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_PressureControlType.Location = New System.Drawing.Point(11, 21)
        Me.LBL_PressureControlType.Name = "LBL_PressureControlType"
        Me.LBL_PressureControlType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_PressureControlType.Size = New System.Drawing.Size(80, 14)
        Me.LBL_PressureControlType.TabIndex = 0
        Me.LBL_PressureControlType.Text = "Pressure Type:"
        '
        'FRM_ExitPressure
        '
        Me.FRM_ExitPressure.Controls.Add(Me.TXT_BackPressure)
        Me.FRM_ExitPressure.Controls.Add(Me.CMB_BackPressureUnits)
        Me.FRM_ExitPressure.Controls.Add(Me.LBL_BackPressure)
        Me.FRM_ExitPressure.Location = New System.Drawing.Point(11, 38)
        Me.FRM_ExitPressure.Name = "FRM_ExitPressure"
        Me.FRM_ExitPressure.Size = New System.Drawing.Size(334, 38)
        Me.FRM_ExitPressure.TabIndex = 3
        Me.FRM_ExitPressure.TabStop = False
        '
        'TXT_BackPressure
        '
        Me.TXT_BackPressure.AcceptsReturn = True
        Me.TXT_BackPressure.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_BackPressure.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_BackPressure.Enabled = False
        Me.TXT_BackPressure.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_BackPressure.Location = New System.Drawing.Point(104, 12)
        Me.TXT_BackPressure.MaxLength = 0
        Me.TXT_BackPressure.Name = "TXT_BackPressure"
        Me.TXT_BackPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_BackPressure.Size = New System.Drawing.Size(67, 21)
        Me.TXT_BackPressure.TabIndex = 1
        '
        'CMB_BackPressureUnits
        '
        Me.CMB_BackPressureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_BackPressureUnits.Location = New System.Drawing.Point(177, 12)
        Me.CMB_BackPressureUnits.Name = "CMB_BackPressureUnits"
        Me.CMB_BackPressureUnits.Size = New System.Drawing.Size(100, 21)
        Me.CMB_BackPressureUnits.TabIndex = 2
        '
        'LBL_BackPressure
        '
        Me.LBL_BackPressure.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_BackPressure.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_BackPressure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_BackPressure.Location = New System.Drawing.Point(10, 16)
        Me.LBL_BackPressure.Name = "LBL_BackPressure"
        Me.LBL_BackPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_BackPressure.Size = New System.Drawing.Size(113, 13)
        Me.LBL_BackPressure.TabIndex = 0
        Me.LBL_BackPressure.Text = "Exit Press&ure:"
        '
        'FRM_Pressure
        '
        Me.FRM_Pressure.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Pressure.Controls.Add(Me.CHK_ConstantBackpressure)
        Me.FRM_Pressure.Controls.Add(Me.FRM_CrackingPressures)
        Me.FRM_Pressure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Pressure.Location = New System.Drawing.Point(11, 75)
        Me.FRM_Pressure.Name = "FRM_Pressure"
        Me.FRM_Pressure.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Pressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Pressure.Size = New System.Drawing.Size(334, 127)
        Me.FRM_Pressure.TabIndex = 4
        Me.FRM_Pressure.TabStop = False
        '
        'CHK_ConstantBackpressure
        '
        Me.CHK_ConstantBackpressure.AutoSize = True
        Me.CHK_ConstantBackpressure.Location = New System.Drawing.Point(10, 13)
        Me.CHK_ConstantBackpressure.Name = "CHK_ConstantBackpressure"
        Me.CHK_ConstantBackpressure.Size = New System.Drawing.Size(191, 17)
        Me.CHK_ConstantBackpressure.TabIndex = 0
        Me.CHK_ConstantBackpressure.Text = "Constant Backpressure (Balanced)"
        Me.CHK_ConstantBackpressure.UseVisualStyleBackColor = True
        '
        'FRM_CrackingPressures
        '
        Me.FRM_CrackingPressures.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_CrackingPressures.Controls.Add(Me.PIC_Overpressure)
        Me.FRM_CrackingPressures.Controls.Add(Me.PIC_SetPressure)
        Me.FRM_CrackingPressures.Controls.Add(Me.PIC_Blowdown)
        Me.FRM_CrackingPressures.Controls.Add(Me.CMB_PressureUnits)
        Me.FRM_CrackingPressures.Controls.Add(Me.TXT_Pressure)
        Me.FRM_CrackingPressures.Controls.Add(Me.LBL_OverPressure)
        Me.FRM_CrackingPressures.Controls.Add(Me.TXT_Overpressure)
        Me.FRM_CrackingPressures.Controls.Add(Me.LBL_PressureControl)
        Me.FRM_CrackingPressures.Controls.Add(Me.CMB_OverpressureUnits)
        Me.FRM_CrackingPressures.Controls.Add(Me.TXT_BlowdownPressure)
        Me.FRM_CrackingPressures.Controls.Add(Me.LBL_BlowdownPressure)
        Me.FRM_CrackingPressures.Controls.Add(Me.CMB_BlowdownPressureUnits)
        Me.FRM_CrackingPressures.Cursor = System.Windows.Forms.Cursors.Default
        Me.FRM_CrackingPressures.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_CrackingPressures.Location = New System.Drawing.Point(3, 34)
        Me.FRM_CrackingPressures.Name = "FRM_CrackingPressures"
        Me.FRM_CrackingPressures.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_CrackingPressures.Size = New System.Drawing.Size(328, 86)
        Me.FRM_CrackingPressures.TabIndex = 1
        Me.FRM_CrackingPressures.Text = "Frame1"
        '
        'PIC_Overpressure
        '
        Me.PIC_Overpressure.BackColor = System.Drawing.Color.Red
        Me.PIC_Overpressure.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PIC_Overpressure.Location = New System.Drawing.Point(9, 9)
        Me.PIC_Overpressure.Name = "PIC_Overpressure"
        Me.PIC_Overpressure.Size = New System.Drawing.Size(15, 15)
        Me.PIC_Overpressure.TabIndex = 114
        Me.PIC_Overpressure.TabStop = False
        '
        'PIC_SetPressure
        '
        Me.PIC_SetPressure.BackColor = System.Drawing.Color.Green
        Me.PIC_SetPressure.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PIC_SetPressure.Location = New System.Drawing.Point(9, 35)
        Me.PIC_SetPressure.Name = "PIC_SetPressure"
        Me.PIC_SetPressure.Size = New System.Drawing.Size(15, 15)
        Me.PIC_SetPressure.TabIndex = 113
        Me.PIC_SetPressure.TabStop = False
        '
        'PIC_Blowdown
        '
        Me.PIC_Blowdown.BackColor = System.Drawing.Color.Blue
        Me.PIC_Blowdown.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PIC_Blowdown.Location = New System.Drawing.Point(9, 61)
        Me.PIC_Blowdown.Name = "PIC_Blowdown"
        Me.PIC_Blowdown.Size = New System.Drawing.Size(15, 15)
        Me.PIC_Blowdown.TabIndex = 112
        Me.PIC_Blowdown.TabStop = False
        '
        'CMB_PressureUnits
        '
        Me.CMB_PressureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_PressureUnits.Location = New System.Drawing.Point(225, 33)
        Me.CMB_PressureUnits.Name = "CMB_PressureUnits"
        Me.CMB_PressureUnits.Size = New System.Drawing.Size(100, 21)
        Me.CMB_PressureUnits.TabIndex = 5
        '
        'TXT_Pressure
        '
        Me.TXT_Pressure.AcceptsReturn = True
        Me.TXT_Pressure.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Pressure.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Pressure.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Pressure.Location = New System.Drawing.Point(152, 33)
        Me.TXT_Pressure.MaxLength = 0
        Me.TXT_Pressure.Name = "TXT_Pressure"
        Me.TXT_Pressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Pressure.Size = New System.Drawing.Size(67, 21)
        Me.TXT_Pressure.TabIndex = 4
        '
        'LBL_OverPressure
        '
        Me.LBL_OverPressure.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_OverPressure.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_OverPressure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_OverPressure.Location = New System.Drawing.Point(26, 9)
        Me.LBL_OverPressure.Name = "LBL_OverPressure"
        Me.LBL_OverPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_OverPressure.Size = New System.Drawing.Size(111, 14)
        Me.LBL_OverPressure.TabIndex = 0
        Me.LBL_OverPressure.Text = "Overpressure (dP):"
        '
        'TXT_Overpressure
        '
        Me.TXT_Overpressure.AcceptsReturn = True
        Me.TXT_Overpressure.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Overpressure.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Overpressure.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Overpressure.Location = New System.Drawing.Point(152, 7)
        Me.TXT_Overpressure.MaxLength = 0
        Me.TXT_Overpressure.Name = "TXT_Overpressure"
        Me.TXT_Overpressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Overpressure.Size = New System.Drawing.Size(67, 21)
        Me.TXT_Overpressure.TabIndex = 1
        '
        'LBL_PressureControl
        '
        Me.LBL_PressureControl.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_PressureControl.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_PressureControl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_PressureControl.Location = New System.Drawing.Point(26, 35)
        Me.LBL_PressureControl.Name = "LBL_PressureControl"
        Me.LBL_PressureControl.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_PressureControl.Size = New System.Drawing.Size(111, 14)
        Me.LBL_PressureControl.TabIndex = 3
        Me.LBL_PressureControl.Text = "Set Pressure (dP):"
        '
        'CMB_OverpressureUnits
        '
        Me.CMB_OverpressureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_OverpressureUnits.Location = New System.Drawing.Point(225, 7)
        Me.CMB_OverpressureUnits.Name = "CMB_OverpressureUnits"
        Me.CMB_OverpressureUnits.Size = New System.Drawing.Size(100, 21)
        Me.CMB_OverpressureUnits.TabIndex = 2
        '
        'TXT_BlowdownPressure
        '
        Me.TXT_BlowdownPressure.AcceptsReturn = True
        Me.TXT_BlowdownPressure.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_BlowdownPressure.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_BlowdownPressure.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_BlowdownPressure.Location = New System.Drawing.Point(152, 59)
        Me.TXT_BlowdownPressure.MaxLength = 0
        Me.TXT_BlowdownPressure.Name = "TXT_BlowdownPressure"
        Me.TXT_BlowdownPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_BlowdownPressure.Size = New System.Drawing.Size(67, 21)
        Me.TXT_BlowdownPressure.TabIndex = 7
        '
        'LBL_BlowdownPressure
        '
        Me.LBL_BlowdownPressure.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_BlowdownPressure.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_BlowdownPressure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_BlowdownPressure.Location = New System.Drawing.Point(26, 61)
        Me.LBL_BlowdownPressure.Name = "LBL_BlowdownPressure"
        Me.LBL_BlowdownPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_BlowdownPressure.Size = New System.Drawing.Size(128, 14)
        Me.LBL_BlowdownPressure.TabIndex = 6
        Me.LBL_BlowdownPressure.Text = "Blowdown Pressure (dP):"
        '
        'CMB_BlowdownPressureUnits
        '
        Me.CMB_BlowdownPressureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_BlowdownPressureUnits.Location = New System.Drawing.Point(225, 59)
        Me.CMB_BlowdownPressureUnits.Name = "CMB_BlowdownPressureUnits"
        Me.CMB_BlowdownPressureUnits.Size = New System.Drawing.Size(100, 21)
        Me.CMB_BlowdownPressureUnits.TabIndex = 8
        '
        'OPT_PressureControlType_Pressure
        '
        Me.OPT_PressureControlType_Pressure.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_PressureControlType_Pressure.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_PressureControlType_Pressure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_PressureControlType_Pressure.Location = New System.Drawing.Point(178, 20)
        Me.OPT_PressureControlType_Pressure.Name = "OPT_PressureControlType_Pressure"
        Me.OPT_PressureControlType_Pressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_PressureControlType_Pressure.Size = New System.Drawing.Size(69, 17)
        Me.OPT_PressureControlType_Pressure.TabIndex = 2
        Me.OPT_PressureControlType_Pressure.TabStop = True
        Me.OPT_PressureControlType_Pressure.Tag = "1"
        Me.OPT_PressureControlType_Pressure.Text = "Pressure"
        Me.OPT_PressureControlType_Pressure.UseVisualStyleBackColor = False
        '
        'OPT_PressureControlType_Head
        '
        Me.OPT_PressureControlType_Head.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_PressureControlType_Head.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_PressureControlType_Head.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_PressureControlType_Head.Location = New System.Drawing.Point(92, 20)
        Me.OPT_PressureControlType_Head.Name = "OPT_PressureControlType_Head"
        Me.OPT_PressureControlType_Head.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_PressureControlType_Head.Size = New System.Drawing.Size(84, 17)
        Me.OPT_PressureControlType_Head.TabIndex = 1
        Me.OPT_PressureControlType_Head.TabStop = True
        Me.OPT_PressureControlType_Head.Tag = "0"
        Me.OPT_PressureControlType_Head.Text = "Head (HGL)"
        Me.OPT_PressureControlType_Head.UseVisualStyleBackColor = False
        '
        'FRM_RemoteSensing
        '
        Me.FRM_RemoteSensing.Controls.Add(Me.OPT_RemoteOutlet)
        Me.FRM_RemoteSensing.Controls.Add(Me.OPT_RemoteInlet)
        Me.FRM_RemoteSensing.Controls.Add(Me.CMB_RemotePipe)
        Me.FRM_RemoteSensing.Controls.Add(Me.LBL_RemotePipe)
        Me.FRM_RemoteSensing.Controls.Add(Me.FRM_RemoteSetPoints)
        Me.FRM_RemoteSensing.Location = New System.Drawing.Point(359, 38)
        Me.FRM_RemoteSensing.Name = "FRM_RemoteSensing"
        Me.FRM_RemoteSensing.Size = New System.Drawing.Size(275, 164)
        Me.FRM_RemoteSensing.TabIndex = 5
        Me.FRM_RemoteSensing.TabStop = False
        '
        'OPT_RemoteOutlet
        '
        Me.OPT_RemoteOutlet.AutoSize = True
        Me.OPT_RemoteOutlet.Location = New System.Drawing.Point(105, 139)
        Me.OPT_RemoteOutlet.Name = "OPT_RemoteOutlet"
        Me.OPT_RemoteOutlet.Size = New System.Drawing.Size(55, 17)
        Me.OPT_RemoteOutlet.TabIndex = 4
        Me.OPT_RemoteOutlet.TabStop = True
        Me.OPT_RemoteOutlet.Tag = "1"
        Me.OPT_RemoteOutlet.Text = "Outlet"
        Me.OPT_RemoteOutlet.UseVisualStyleBackColor = True
        '
        'OPT_RemoteInlet
        '
        Me.OPT_RemoteInlet.AutoSize = True
        Me.OPT_RemoteInlet.Location = New System.Drawing.Point(50, 139)
        Me.OPT_RemoteInlet.Name = "OPT_RemoteInlet"
        Me.OPT_RemoteInlet.Size = New System.Drawing.Size(47, 17)
        Me.OPT_RemoteInlet.TabIndex = 3
        Me.OPT_RemoteInlet.TabStop = True
        Me.OPT_RemoteInlet.Tag = "0"
        Me.OPT_RemoteInlet.Text = "Inlet"
        Me.OPT_RemoteInlet.UseVisualStyleBackColor = True
        '
        'CMB_RemotePipe
        '
        Me.CMB_RemotePipe.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_RemotePipe.Location = New System.Drawing.Point(40, 115)
        Me.CMB_RemotePipe.Name = "CMB_RemotePipe"
        Me.CMB_RemotePipe.Size = New System.Drawing.Size(216, 21)
        Me.CMB_RemotePipe.TabIndex = 2
        '
        'LBL_RemotePipe
        '
        Me.LBL_RemotePipe.AutoSize = True
        Me.LBL_RemotePipe.Location = New System.Drawing.Point(8, 119)
        Me.LBL_RemotePipe.Name = "LBL_RemotePipe"
        Me.LBL_RemotePipe.Size = New System.Drawing.Size(31, 13)
        Me.LBL_RemotePipe.TabIndex = 1
        Me.LBL_RemotePipe.Text = "Pipe:"
        '
        'FRM_RemoteSetPoints
        '
        Me.FRM_RemoteSetPoints.Controls.Add(Me.LBL_SurgeAnticipation)
        Me.FRM_RemoteSetPoints.Controls.Add(Me.CHK_SurgeAnticipation)
        Me.FRM_RemoteSetPoints.Controls.Add(Me.LBL_RemoteSetpoint_Low)
        Me.FRM_RemoteSetPoints.Controls.Add(Me.TXT_RemoteSetpoint_Low)
        Me.FRM_RemoteSetPoints.Controls.Add(Me.LBL_RemoteSetpoint_High)
        Me.FRM_RemoteSetPoints.Controls.Add(Me.CMB_RemoteSetpointUnits_Low)
        Me.FRM_RemoteSetPoints.Controls.Add(Me.TXT_RemoteSetpoint_High)
        Me.FRM_RemoteSetPoints.Controls.Add(Me.CMB_RemoteSetpointUnits_High)
        Me.FRM_RemoteSetPoints.Location = New System.Drawing.Point(8, 20)
        Me.FRM_RemoteSetPoints.Name = "FRM_RemoteSetPoints"
        Me.FRM_RemoteSetPoints.Size = New System.Drawing.Size(257, 89)
        Me.FRM_RemoteSetPoints.TabIndex = 0
        Me.FRM_RemoteSetPoints.TabStop = False
        Me.FRM_RemoteSetPoints.Text = "Setpoints"
        '
        'LBL_SurgeAnticipation
        '
        Me.LBL_SurgeAnticipation.AutoSize = True
        Me.LBL_SurgeAnticipation.Location = New System.Drawing.Point(28, 68)
        Me.LBL_SurgeAnticipation.Name = "LBL_SurgeAnticipation"
        Me.LBL_SurgeAnticipation.Size = New System.Drawing.Size(102, 13)
        Me.LBL_SurgeAnticipation.TabIndex = 7
        Me.LBL_SurgeAnticipation.Text = "(Surge Anticipation)"
        '
        'CHK_SurgeAnticipation
        '
        Me.CHK_SurgeAnticipation.AutoSize = True
        Me.CHK_SurgeAnticipation.Location = New System.Drawing.Point(6, 50)
        Me.CHK_SurgeAnticipation.Name = "CHK_SurgeAnticipation"
        Me.CHK_SurgeAnticipation.Size = New System.Drawing.Size(15, 14)
        Me.CHK_SurgeAnticipation.TabIndex = 3
        Me.CHK_SurgeAnticipation.UseVisualStyleBackColor = True
        '
        'LBL_RemoteSetpoint_Low
        '
        Me.LBL_RemoteSetpoint_Low.AutoSize = True
        Me.LBL_RemoteSetpoint_Low.Location = New System.Drawing.Point(21, 50)
        Me.LBL_RemoteSetpoint_Low.Name = "LBL_RemoteSetpoint_Low"
        Me.LBL_RemoteSetpoint_Low.Size = New System.Drawing.Size(75, 13)
        Me.LBL_RemoteSetpoint_Low.TabIndex = 4
        Me.LBL_RemoteSetpoint_Low.Text = "Low Pressure:"
        '
        'TXT_RemoteSetpoint_Low
        '
        Me.TXT_RemoteSetpoint_Low.AcceptsReturn = True
        Me.TXT_RemoteSetpoint_Low.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_RemoteSetpoint_Low.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_RemoteSetpoint_Low.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_RemoteSetpoint_Low.Location = New System.Drawing.Point(98, 47)
        Me.TXT_RemoteSetpoint_Low.MaxLength = 0
        Me.TXT_RemoteSetpoint_Low.Name = "TXT_RemoteSetpoint_Low"
        Me.TXT_RemoteSetpoint_Low.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_RemoteSetpoint_Low.Size = New System.Drawing.Size(55, 21)
        Me.TXT_RemoteSetpoint_Low.TabIndex = 5
        '
        'LBL_RemoteSetpoint_High
        '
        Me.LBL_RemoteSetpoint_High.AutoSize = True
        Me.LBL_RemoteSetpoint_High.Location = New System.Drawing.Point(19, 24)
        Me.LBL_RemoteSetpoint_High.Name = "LBL_RemoteSetpoint_High"
        Me.LBL_RemoteSetpoint_High.Size = New System.Drawing.Size(77, 13)
        Me.LBL_RemoteSetpoint_High.TabIndex = 0
        Me.LBL_RemoteSetpoint_High.Text = "High Pressure:"
        '
        'CMB_RemoteSetpointUnits_Low
        '
        Me.CMB_RemoteSetpointUnits_Low.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_RemoteSetpointUnits_Low.Location = New System.Drawing.Point(160, 47)
        Me.CMB_RemoteSetpointUnits_Low.Name = "CMB_RemoteSetpointUnits_Low"
        Me.CMB_RemoteSetpointUnits_Low.Size = New System.Drawing.Size(88, 21)
        Me.CMB_RemoteSetpointUnits_Low.TabIndex = 6
        '
        'TXT_RemoteSetpoint_High
        '
        Me.TXT_RemoteSetpoint_High.AcceptsReturn = True
        Me.TXT_RemoteSetpoint_High.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_RemoteSetpoint_High.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_RemoteSetpoint_High.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_RemoteSetpoint_High.Location = New System.Drawing.Point(98, 21)
        Me.TXT_RemoteSetpoint_High.MaxLength = 0
        Me.TXT_RemoteSetpoint_High.Name = "TXT_RemoteSetpoint_High"
        Me.TXT_RemoteSetpoint_High.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_RemoteSetpoint_High.Size = New System.Drawing.Size(55, 21)
        Me.TXT_RemoteSetpoint_High.TabIndex = 1
        '
        'CMB_RemoteSetpointUnits_High
        '
        Me.CMB_RemoteSetpointUnits_High.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_RemoteSetpointUnits_High.Location = New System.Drawing.Point(160, 21)
        Me.CMB_RemoteSetpointUnits_High.Name = "CMB_RemoteSetpointUnits_High"
        Me.CMB_RemoteSetpointUnits_High.Size = New System.Drawing.Size(88, 21)
        Me.CMB_RemoteSetpointUnits_High.TabIndex = 2
        '
        'TAB_LossModel
        '
        Me.TAB_LossModel.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_LossModel.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_LossModel.Controls.Add(Me.Panel4)
        Me.TAB_LossModel.Name = "TAB_LossModel"
        Me.TAB_LossModel.Size = New System.Drawing.Size(690, 485)
        Me.TAB_LossModel.TabVisible = True
        Me.TAB_LossModel.Text = "Loss Model"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.SystemColors.Control
        Me.Panel4.Controls.Add(Me.TAB_Curve)
        Me.Panel4.Controls.Add(Me.FRM_LossModel)
        Me.Panel4.Controls.Add(Me.FRM_RestrictedArea)
        Me.Panel4.Controls.Add(Me.FRM_CdALoss)
        Me.Panel4.Controls.Add(Me.FRM_RateLimits)
        Me.Panel4.Controls.Add(Me.FRM_Loss)
        Me.Panel4.Controls.Add(Me.TXT_BaseArea)
        Me.Panel4.Controls.Add(Me.FRM_BaseAreaType)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(690, 485)
        Me.Panel4.TabIndex = 16
        '
        'TAB_Curve
        '
        Me.TAB_Curve.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TAB_Curve.Controls.Add(Me.TAB_Curve_LossMultipliers)
        Me.TAB_Curve.Controls.Add(Me.TAB_Curve_Graph)
        Me.TAB_Curve.Controls.Add(Me.TAB_Curve_ParametersAndConstants)
        Me.TAB_Curve.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Bottom
        Me.TAB_Curve.ImageList = Nothing
        Me.TAB_Curve.Location = New System.Drawing.Point(200, 16)
        Me.TAB_Curve.Name = "TAB_Curve"
        Me.TAB_Curve.SelectedIndex = 0
        Me.TAB_Curve.SelectedTab = Me.TAB_Curve_LossMultipliers
        Me.TAB_Curve.SelectedTabPage = Me.TAB_Curve_LossMultipliers
        Me.TAB_Curve.ShowTabHeader = DevExpress.Utils.DefaultBoolean.[True]
        Me.TAB_Curve.ShowTabs = True
        Me.TAB_Curve.Size = New System.Drawing.Size(353, 228)
        Me.TAB_Curve.TabIndex = 5
        Me.TAB_Curve.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.TAB_Curve_LossMultipliers, Me.TAB_Curve_Graph, Me.TAB_Curve_ParametersAndConstants})
        Me.TAB_Curve.TabsSpacing = 0
        '
        'TAB_Curve_LossMultipliers
        '
        Me.TAB_Curve_LossMultipliers.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Curve_LossMultipliers.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_Curve_LossMultipliers.Controls.Add(Me.Panel3)
        Me.TAB_Curve_LossMultipliers.Controls.Add(Me.TXT_Check)
        Me.TAB_Curve_LossMultipliers.Controls.Add(Me.BTN_ScaleMultiplier)
        Me.TAB_Curve_LossMultipliers.Controls.Add(Me.BTN_GetNominalID)
        Me.TAB_Curve_LossMultipliers.Name = "TAB_Curve_LossMultipliers"
        Me.TAB_Curve_LossMultipliers.Size = New System.Drawing.Size(351, 203)
        Me.TAB_Curve_LossMultipliers.TabVisible = True
        Me.TAB_Curve_LossMultipliers.Text = "Loss Multi&pliers"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.SystemColors.Control
        Me.Panel3.Controls.Add(Me.BTN_EditLossGrid)
        Me.Panel3.Controls.Add(Me.LBL_MultiplierDiameterUnits)
        Me.Panel3.Controls.Add(Me.GRD_LossMultiplier)
        Me.Panel3.Controls.Add(Me.LBL_OptionalColor)
        Me.Panel3.Controls.Add(Me.CMB_MultiplierDiameterUnits)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(351, 203)
        Me.Panel3.TabIndex = 8
        '
        'BTN_EditLossGrid
        '
        Me.BTN_EditLossGrid.ContextMenuStrip = Me.mEditGrid
        Me.BTN_EditLossGrid.Image = My.Resources.Resources.aft16_Table_Draw
        Me.BTN_EditLossGrid.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_EditLossGrid.Location = New System.Drawing.Point(254, 156)
        Me.BTN_EditLossGrid.Name = "BTN_EditLossGrid"
        Me.BTN_EditLossGrid.Size = New System.Drawing.Size(90, 23)
        Me.BTN_EditLossGrid.SplitMenu = Nothing
        Me.BTN_EditLossGrid.SplitMenuStrip = Me.mEditGrid
        Me.BTN_EditLossGrid.TabIndex = 207
        Me.BTN_EditLossGrid.Text = "          Edit Table"
        Me.BTN_EditLossGrid.UseVisualStyleBackColor = True
        '
        'mEditGrid
        '
        Me.mEditGrid.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.mEditGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mPaste, Me.mClear, Me.mImport, Me.mCopy, Me.ToolStripSeparator1, Me.mAddTime, Me.mCvVsTime, Me.ToolStripSeparator2, Me.mChangeMaxDataPoints})
        Me.mEditGrid.Name = "ContextMenuStrip1"
        Me.mEditGrid.Size = New System.Drawing.Size(296, 198)
        '
        'mPaste
        '
        Me.mPaste.Image = My.Resources.Resources.aft16_Paste
        Me.mPaste.Name = "mPaste"
        Me.mPaste.Size = New System.Drawing.Size(295, 26)
        Me.mPaste.Text = "&Paste"
        '
        'mClear
        '
        Me.mClear.Image = My.Resources.Resources.aft16_Eraser_2
        Me.mClear.Name = "mClear"
        Me.mClear.Size = New System.Drawing.Size(295, 26)
        Me.mClear.Text = "Clear All Data"
        '
        'mImport
        '
        Me.mImport.Name = "mImport"
        Me.mImport.Size = New System.Drawing.Size(295, 26)
        Me.mImport.Text = "Import From File..."
        '
        'mCopy
        '
        Me.mCopy.Image = My.Resources.Resources.aft16_Copy
        Me.mCopy.Name = "mCopy"
        Me.mCopy.Size = New System.Drawing.Size(295, 26)
        Me.mCopy.Text = "C&opy to Clipboard"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(292, 6)
        '
        'mAddTime
        '
        Me.mAddTime.Name = "mAddTime"
        Me.mAddTime.Size = New System.Drawing.Size(295, 26)
        Me.mAddTime.Text = "Add Time Offset"
        '
        'mCvVsTime
        '
        Me.mCvVsTime.Name = "mCvVsTime"
        Me.mCvVsTime.Size = New System.Drawing.Size(295, 26)
        Me.mCvVsTime.Text = "Create Cv vs. Time From Open Percent..."
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(292, 6)
        '
        'mChangeMaxDataPoints
        '
        Me.mChangeMaxDataPoints.Name = "mChangeMaxDataPoints"
        Me.mChangeMaxDataPoints.Size = New System.Drawing.Size(295, 26)
        Me.mChangeMaxDataPoints.Text = "Change Maximum Allowed Data Points..."
        '
        'LBL_MultiplierDiameterUnits
        '
        Me.LBL_MultiplierDiameterUnits.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_MultiplierDiameterUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_MultiplierDiameterUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_MultiplierDiameterUnits.Location = New System.Drawing.Point(8, 140)
        Me.LBL_MultiplierDiameterUnits.Name = "LBL_MultiplierDiameterUnits"
        Me.LBL_MultiplierDiameterUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_MultiplierDiameterUnits.Size = New System.Drawing.Size(81, 13)
        Me.LBL_MultiplierDiameterUnits.TabIndex = 1
        Me.LBL_MultiplierDiameterUnits.Text = "Diameter Units:"
        '
        'GRD_LossMultiplier
        '
        Me.GRD_LossMultiplier.ColumnInfo = "10,1,0,0,0,100,Columns:"
        Me.GRD_LossMultiplier.ExtendLastCol = True
        Me.GRD_LossMultiplier.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.GRD_LossMultiplier.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_LossMultiplier.Location = New System.Drawing.Point(6, 7)
        Me.GRD_LossMultiplier.Name = "GRD_LossMultiplier"
        Me.GRD_LossMultiplier.NodeClosedPicture = Nothing
        Me.GRD_LossMultiplier.NodeOpenPicture = Nothing
        Me.GRD_LossMultiplier.OutlineCol = -1
        Me.GRD_LossMultiplier.Size = New System.Drawing.Size(333, 126)
        Me.GRD_LossMultiplier.StyleInfo = resources.GetString("GRD_LossMultiplier.StyleInfo")
        Me.GRD_LossMultiplier.TabIndex = 0
        Me.GRD_LossMultiplier.TreeColor = System.Drawing.Color.DarkGray
        '
        'LBL_OptionalColor
        '
        Me.LBL_OptionalColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LBL_OptionalColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LBL_OptionalColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_OptionalColor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LBL_OptionalColor.Location = New System.Drawing.Point(270, 137)
        Me.LBL_OptionalColor.Name = "LBL_OptionalColor"
        Me.LBL_OptionalColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_OptionalColor.Size = New System.Drawing.Size(74, 15)
        Me.LBL_OptionalColor.TabIndex = 3
        Me.LBL_OptionalColor.Text = "Optional Data"
        Me.LBL_OptionalColor.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'CMB_MultiplierDiameterUnits
        '
        Me.CMB_MultiplierDiameterUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_MultiplierDiameterUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_MultiplierDiameterUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_MultiplierDiameterUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_MultiplierDiameterUnits.Location = New System.Drawing.Point(90, 137)
        Me.CMB_MultiplierDiameterUnits.Name = "CMB_MultiplierDiameterUnits"
        Me.CMB_MultiplierDiameterUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_MultiplierDiameterUnits.Size = New System.Drawing.Size(87, 21)
        Me.CMB_MultiplierDiameterUnits.TabIndex = 2
        '
        'TXT_Check
        '
        Me.TXT_Check.AcceptsReturn = True
        Me.TXT_Check.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Check.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Check.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Check.Location = New System.Drawing.Point(296, 179)
        Me.TXT_Check.MaxLength = 0
        Me.TXT_Check.Name = "TXT_Check"
        Me.TXT_Check.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Check.Size = New System.Drawing.Size(49, 21)
        Me.TXT_Check.TabIndex = 42
        Me.TXT_Check.Visible = False
        '
        'BTN_ScaleMultiplier
        '
        Me.BTN_ScaleMultiplier.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ScaleMultiplier.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ScaleMultiplier.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ScaleMultiplier.Location = New System.Drawing.Point(137, 177)
        Me.BTN_ScaleMultiplier.Name = "BTN_ScaleMultiplier"
        Me.BTN_ScaleMultiplier.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ScaleMultiplier.Size = New System.Drawing.Size(126, 21)
        Me.BTN_ScaleMultiplier.TabIndex = 5
        Me.BTN_ScaleMultiplier.Text = "Calculate Multipliers"
        Me.BTN_ScaleMultiplier.UseVisualStyleBackColor = False
        '
        'BTN_GetNominalID
        '
        Me.BTN_GetNominalID.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_GetNominalID.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_GetNominalID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_GetNominalID.Location = New System.Drawing.Point(3, 177)
        Me.BTN_GetNominalID.Name = "BTN_GetNominalID"
        Me.BTN_GetNominalID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_GetNominalID.Size = New System.Drawing.Size(129, 21)
        Me.BTN_GetNominalID.TabIndex = 4
        Me.BTN_GetNominalID.Text = "Get Nominal D&iameter..."
        Me.BTN_GetNominalID.UseVisualStyleBackColor = False
        '
        'TAB_Curve_Graph
        '
        Me.TAB_Curve_Graph.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Curve_Graph.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_Curve_Graph.Controls.Add(Me.Panel2)
        Me.TAB_Curve_Graph.Name = "TAB_Curve_Graph"
        Me.TAB_Curve_Graph.Size = New System.Drawing.Size(351, 203)
        Me.TAB_Curve_Graph.TabVisible = True
        Me.TAB_Curve_Graph.Text = "&Graph"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.Panel2.Controls.Add(Me.LBL_MaxXValue)
        Me.Panel2.Controls.Add(Me.GRA_Curve)
        Me.Panel2.Controls.Add(Me.BTN_UpdateGraph)
        Me.Panel2.Controls.Add(Me.TXT_MaxAxisValue)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(351, 203)
        Me.Panel2.TabIndex = 8
        '
        'LBL_MaxXValue
        '
        Me.LBL_MaxXValue.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_MaxXValue.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_MaxXValue.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_MaxXValue.Location = New System.Drawing.Point(22, 5)
        Me.LBL_MaxXValue.Name = "LBL_MaxXValue"
        Me.LBL_MaxXValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_MaxXValue.Size = New System.Drawing.Size(100, 16)
        Me.LBL_MaxXValue.TabIndex = 48
        Me.LBL_MaxXValue.Text = "Max &X-Axis Value:"
        Me.LBL_MaxXValue.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GRA_Curve
        '
        Me.GRA_Curve.AutoLayout = False
        Me.GRA_Curve.BackColor = System.Drawing.SystemColors.Window
        Me.GRA_Curve.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.GRA_Curve.Legend.Name = "Default Legend"
        Me.GRA_Curve.Location = New System.Drawing.Point(5, 28)
        Me.GRA_Curve.Name = "GRA_Curve"
        Me.GRA_Curve.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        Me.GRA_Curve.Size = New System.Drawing.Size(323, 161)
        Me.GRA_Curve.TabIndex = 51
        ChartTitle4.Text = ""
        ChartTitle5.Text = ""
        Me.GRA_Curve.Titles.AddRange(New DevExpress.XtraCharts.ChartTitle() {ChartTitle4, ChartTitle5})
        '
        'BTN_UpdateGraph
        '
        Me.BTN_UpdateGraph.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_UpdateGraph.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_UpdateGraph.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_UpdateGraph.Location = New System.Drawing.Point(194, 3)
        Me.BTN_UpdateGraph.Name = "BTN_UpdateGraph"
        Me.BTN_UpdateGraph.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_UpdateGraph.Size = New System.Drawing.Size(110, 22)
        Me.BTN_UpdateGraph.TabIndex = 50
        Me.BTN_UpdateGraph.Text = "Up&date Graph"
        Me.BTN_UpdateGraph.UseVisualStyleBackColor = False
        '
        'TXT_MaxAxisValue
        '
        Me.TXT_MaxAxisValue.AcceptsReturn = True
        Me.TXT_MaxAxisValue.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_MaxAxisValue.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_MaxAxisValue.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_MaxAxisValue.Location = New System.Drawing.Point(125, 3)
        Me.TXT_MaxAxisValue.MaxLength = 0
        Me.TXT_MaxAxisValue.Name = "TXT_MaxAxisValue"
        Me.TXT_MaxAxisValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_MaxAxisValue.Size = New System.Drawing.Size(61, 21)
        Me.TXT_MaxAxisValue.TabIndex = 49
        '
        'TAB_Curve_ParametersAndConstants
        '
        Me.TAB_Curve_ParametersAndConstants.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Curve_ParametersAndConstants.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_Curve_ParametersAndConstants.Controls.Add(Me.Panel1)
        Me.TAB_Curve_ParametersAndConstants.Name = "TAB_Curve_ParametersAndConstants"
        Me.TAB_Curve_ParametersAndConstants.Size = New System.Drawing.Size(351, 203)
        Me.TAB_Curve_ParametersAndConstants.TabVisible = True
        Me.TAB_Curve_ParametersAndConstants.Text = "Parameter&s and Constants"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.IMG_Equation)
        Me.Panel1.Controls.Add(Me.GRD_Constants)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(351, 203)
        Me.Panel1.TabIndex = 8
        '
        'IMG_Equation
        '
        Me.IMG_Equation.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IMG_Equation.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Equation.Location = New System.Drawing.Point(3, 9)
        Me.IMG_Equation.Name = "IMG_Equation"
        Me.IMG_Equation.Size = New System.Drawing.Size(162, 22)
        Me.IMG_Equation.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.IMG_Equation.TabIndex = 0
        Me.IMG_Equation.TabStop = False
        '
        'GRD_Constants
        '
        Me.GRD_Constants.Cols = 2
        Me.GRD_Constants.ColumnInfo = "2,1,0,0,0,100,Columns:"
        Me.GRD_Constants.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_Constants.ExtendLastCol = True
        Me.GRD_Constants.FixedRows = 0
        Me.GRD_Constants.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.GRD_Constants.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_Constants.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.GRD_Constants.Location = New System.Drawing.Point(3, 43)
        Me.GRD_Constants.Name = "GRD_Constants"
        Me.GRD_Constants.NodeClosedPicture = Nothing
        Me.GRD_Constants.NodeOpenPicture = Nothing
        Me.GRD_Constants.OutlineCol = -1
        Me.GRD_Constants.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
        Me.GRD_Constants.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.GRD_Constants.Size = New System.Drawing.Size(318, 150)
        Me.GRD_Constants.StyleInfo = resources.GetString("GRD_Constants.StyleInfo")
        Me.GRD_Constants.TabIndex = 52
        Me.GRD_Constants.TreeColor = System.Drawing.Color.DarkGray
        '
        'FRM_LossModel
        '
        Me.FRM_LossModel.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_LossModel.Controls.Add(Me.OPT_Loss_CdAConstant)
        Me.FRM_LossModel.Controls.Add(Me.BTN_ConstantsArrow)
        Me.FRM_LossModel.Controls.Add(Me.FRM_VariableLossData)
        Me.FRM_LossModel.Controls.Add(Me.OPT_Loss_KvVariable)
        Me.FRM_LossModel.Controls.Add(Me.BTN_CVInfo)
        Me.FRM_LossModel.Controls.Add(Me.OPT_Loss_KvConstant)
        Me.FRM_LossModel.Controls.Add(Me.OPT_Loss_CvVariable)
        Me.FRM_LossModel.Controls.Add(Me.OPT_Loss_ResistanceCurve)
        Me.FRM_LossModel.Controls.Add(Me.OPT_Loss_KConstant)
        Me.FRM_LossModel.Controls.Add(Me.OPT_Loss_CvConstant)
        Me.FRM_LossModel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_LossModel.Location = New System.Drawing.Point(7, 8)
        Me.FRM_LossModel.Name = "FRM_LossModel"
        Me.FRM_LossModel.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_LossModel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_LossModel.Size = New System.Drawing.Size(183, 287)
        Me.FRM_LossModel.TabIndex = 0
        Me.FRM_LossModel.TabStop = False
        Me.FRM_LossModel.Text = "Loss Model"
        '
        'OPT_Loss_CdAConstant
        '
        Me.OPT_Loss_CdAConstant.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Loss_CdAConstant.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Loss_CdAConstant.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Loss_CdAConstant.Location = New System.Drawing.Point(12, 55)
        Me.OPT_Loss_CdAConstant.Name = "OPT_Loss_CdAConstant"
        Me.OPT_Loss_CdAConstant.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Loss_CdAConstant.Size = New System.Drawing.Size(118, 18)
        Me.OPT_Loss_CdAConstant.TabIndex = 9
        Me.OPT_Loss_CdAConstant.TabStop = True
        Me.OPT_Loss_CdAConstant.Tag = "12"
        Me.OPT_Loss_CdAConstant.Text = "CdA (Constant)"
        Me.OPT_Loss_CdAConstant.UseVisualStyleBackColor = False
        '
        'BTN_ConstantsArrow
        '
        Me.BTN_ConstantsArrow.AutoSize = True
        Me.BTN_ConstantsArrow.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ConstantsArrow.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ConstantsArrow.Enabled = False
        Me.BTN_ConstantsArrow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ConstantsArrow.Location = New System.Drawing.Point(34, 118)
        Me.BTN_ConstantsArrow.Name = "BTN_ConstantsArrow"
        Me.BTN_ConstantsArrow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ConstantsArrow.Size = New System.Drawing.Size(139, 27)
        Me.BTN_ConstantsArrow.TabIndex = 6
        Me.BTN_ConstantsArrow.Text = "&Enter Curve Data..."
        Me.BTN_ConstantsArrow.UseVisualStyleBackColor = False
        '
        'FRM_VariableLossData
        '
        Me.FRM_VariableLossData.Controls.Add(Me.BTN_Constants)
        Me.FRM_VariableLossData.Controls.Add(Me.TXT_FullOpenLoss)
        Me.FRM_VariableLossData.Controls.Add(Me.OPT_LinearLoss)
        Me.FRM_VariableLossData.Controls.Add(Me.LBL_FullOpenLoss)
        Me.FRM_VariableLossData.Controls.Add(Me.OPT_NonlinearLoss)
        Me.FRM_VariableLossData.Location = New System.Drawing.Point(7, 166)
        Me.FRM_VariableLossData.Name = "FRM_VariableLossData"
        Me.FRM_VariableLossData.Size = New System.Drawing.Size(168, 113)
        Me.FRM_VariableLossData.TabIndex = 8
        Me.FRM_VariableLossData.TabStop = False
        Me.FRM_VariableLossData.Text = "Variable Data"
        '
        'BTN_Constants
        '
        Me.BTN_Constants.AutoSize = True
        Me.BTN_Constants.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Constants.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Constants.Enabled = False
        Me.BTN_Constants.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Constants.Location = New System.Drawing.Point(27, 83)
        Me.BTN_Constants.Name = "BTN_Constants"
        Me.BTN_Constants.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Constants.Size = New System.Drawing.Size(139, 27)
        Me.BTN_Constants.TabIndex = 4
        Me.BTN_Constants.Text = "&Enter Curve Data..."
        Me.BTN_Constants.UseVisualStyleBackColor = False
        '
        'TXT_FullOpenLoss
        '
        Me.TXT_FullOpenLoss.AcceptsReturn = True
        Me.TXT_FullOpenLoss.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_FullOpenLoss.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_FullOpenLoss.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_FullOpenLoss.Location = New System.Drawing.Point(95, 40)
        Me.TXT_FullOpenLoss.MaxLength = 0
        Me.TXT_FullOpenLoss.Name = "TXT_FullOpenLoss"
        Me.TXT_FullOpenLoss.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_FullOpenLoss.Size = New System.Drawing.Size(67, 21)
        Me.TXT_FullOpenLoss.TabIndex = 2
        '
        'OPT_LinearLoss
        '
        Me.OPT_LinearLoss.Location = New System.Drawing.Point(8, 19)
        Me.OPT_LinearLoss.Name = "OPT_LinearLoss"
        Me.OPT_LinearLoss.Size = New System.Drawing.Size(150, 17)
        Me.OPT_LinearLoss.TabIndex = 0
        Me.OPT_LinearLoss.TabStop = True
        Me.OPT_LinearLoss.Tag = "0"
        Me.OPT_LinearLoss.Text = "Linear based on setpoints"
        Me.OPT_LinearLoss.UseVisualStyleBackColor = True
        '
        'LBL_FullOpenLoss
        '
        Me.LBL_FullOpenLoss.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_FullOpenLoss.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_FullOpenLoss.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_FullOpenLoss.Location = New System.Drawing.Point(24, 43)
        Me.LBL_FullOpenLoss.Name = "LBL_FullOpenLoss"
        Me.LBL_FullOpenLoss.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_FullOpenLoss.Size = New System.Drawing.Size(72, 15)
        Me.LBL_FullOpenLoss.TabIndex = 1
        Me.LBL_FullOpenLoss.Text = "Full Open Cv:"
        '
        'OPT_NonlinearLoss
        '
        Me.OPT_NonlinearLoss.AutoSize = True
        Me.OPT_NonlinearLoss.Location = New System.Drawing.Point(8, 64)
        Me.OPT_NonlinearLoss.Name = "OPT_NonlinearLoss"
        Me.OPT_NonlinearLoss.Size = New System.Drawing.Size(74, 17)
        Me.OPT_NonlinearLoss.TabIndex = 3
        Me.OPT_NonlinearLoss.TabStop = True
        Me.OPT_NonlinearLoss.Tag = "1"
        Me.OPT_NonlinearLoss.Text = "Non-linear"
        Me.OPT_NonlinearLoss.UseVisualStyleBackColor = True
        '
        'OPT_Loss_KvVariable
        '
        Me.OPT_Loss_KvVariable.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Loss_KvVariable.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Loss_KvVariable.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Loss_KvVariable.Location = New System.Drawing.Point(12, 134)
        Me.OPT_Loss_KvVariable.Name = "OPT_Loss_KvVariable"
        Me.OPT_Loss_KvVariable.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Loss_KvVariable.Size = New System.Drawing.Size(111, 19)
        Me.OPT_Loss_KvVariable.TabIndex = 7
        Me.OPT_Loss_KvVariable.TabStop = True
        Me.OPT_Loss_KvVariable.Tag = "8"
        Me.OPT_Loss_KvVariable.Text = "&Kv (Variable)"
        Me.OPT_Loss_KvVariable.UseVisualStyleBackColor = False
        '
        'BTN_CVInfo
        '
        Me.BTN_CVInfo.BackColor = System.Drawing.SystemColors.Control
    End Sub

End Class
