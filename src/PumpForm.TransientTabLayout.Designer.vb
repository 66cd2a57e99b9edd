Partial Class PumpForm
    Inherits System.Windows.Forms.Form


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PumpForm))
        Me.OPT_DeratingMethod_Warman.Location = New System.Drawing.Point(13, 59)
        Me.OPT_DeratingMethod_Warman.Name = "OPT_DeratingMethod_Warman"
        Me.OPT_DeratingMethod_Warman.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_DeratingMethod_Warman.Size = New System.Drawing.Size(194, 18)
        Me.OPT_DeratingMethod_Warman.TabIndex = 2
        Me.OPT_DeratingMethod_Warman.TabStop = True
        Me.OPT_DeratingMethod_Warman.Tag = "2"
        Me.OPT_DeratingMethod_Warman.Text = "Warman"
        Me.OPT_DeratingMethod_Warman.UseVisualStyleBackColor = False
        '
        'OPT_DeratingMethod_None
        '
        Me.OPT_DeratingMethod_None.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_DeratingMethod_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_DeratingMethod_None.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_DeratingMethod_None.Location = New System.Drawing.Point(13, 21)
        Me.OPT_DeratingMethod_None.Name = "OPT_DeratingMethod_None"
        Me.OPT_DeratingMethod_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_DeratingMethod_None.Size = New System.Drawing.Size(194, 18)
        Me.OPT_DeratingMethod_None.TabIndex = 0
        Me.OPT_DeratingMethod_None.TabStop = True
        Me.OPT_DeratingMethod_None.Tag = "0"
        Me.OPT_DeratingMethod_None.Text = "None - Do Not De-Rate"
        Me.OPT_DeratingMethod_None.UseVisualStyleBackColor = False
        '
        'FRM_DeratingData
        '
        Me.FRM_DeratingData.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_DeratingData.Controls.Add(Me.CMB_DerateImpellerSizeUnits)
        Me.FRM_DeratingData.Controls.Add(Me.TXT_DerateImpellerSize)
        Me.FRM_DeratingData.Controls.Add(Me.TXT_DeratePercentFines)
        Me.FRM_DeratingData.Controls.Add(Me.OPT_DeratingImpellerLink_LinkToPumpCurve)
        Me.FRM_DeratingData.Controls.Add(Me.OPT_DeratingImpellerLink_Specify)
        Me.FRM_DeratingData.Controls.Add(Me.LBL_DerateImpellerSize)
        Me.FRM_DeratingData.Controls.Add(Me.LBL_DeratePercentFinesUnits)
        Me.FRM_DeratingData.Controls.Add(Me.LBL_DeratePercentFines)
        Me.FRM_DeratingData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_DeratingData.Location = New System.Drawing.Point(20, 125)
        Me.FRM_DeratingData.Name = "FRM_DeratingData"
        Me.FRM_DeratingData.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_DeratingData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_DeratingData.Size = New System.Drawing.Size(272, 110)
        Me.FRM_DeratingData.TabIndex = 1
        Me.FRM_DeratingData.TabStop = False
        Me.FRM_DeratingData.Text = "Head De-Rating Data"
        '
        'CMB_DerateImpellerSizeUnits
        '
        Me.CMB_DerateImpellerSizeUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_DerateImpellerSizeUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_DerateImpellerSizeUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_DerateImpellerSizeUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_DerateImpellerSizeUnits.Location = New System.Drawing.Point(169, 84)
        Me.CMB_DerateImpellerSizeUnits.Name = "CMB_DerateImpellerSizeUnits"
        Me.CMB_DerateImpellerSizeUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_DerateImpellerSizeUnits.Size = New System.Drawing.Size(96, 21)
        Me.CMB_DerateImpellerSizeUnits.TabIndex = 7
        '
        'TXT_DerateImpellerSize
        '
        Me.TXT_DerateImpellerSize.AcceptsReturn = True
        Me.TXT_DerateImpellerSize.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_DerateImpellerSize.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_DerateImpellerSize.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_DerateImpellerSize.Location = New System.Drawing.Point(99, 84)
        Me.TXT_DerateImpellerSize.MaxLength = 0
        Me.TXT_DerateImpellerSize.Name = "TXT_DerateImpellerSize"
        Me.TXT_DerateImpellerSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_DerateImpellerSize.Size = New System.Drawing.Size(66, 21)
        Me.TXT_DerateImpellerSize.TabIndex = 6
        '
        'TXT_DeratePercentFines
        '
        Me.TXT_DeratePercentFines.AcceptsReturn = True
        Me.TXT_DeratePercentFines.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_DeratePercentFines.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_DeratePercentFines.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_DeratePercentFines.Location = New System.Drawing.Point(99, 19)
        Me.TXT_DeratePercentFines.MaxLength = 0
        Me.TXT_DeratePercentFines.Name = "TXT_DeratePercentFines"
        Me.TXT_DeratePercentFines.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_DeratePercentFines.Size = New System.Drawing.Size(66, 21)
        Me.TXT_DeratePercentFines.TabIndex = 1
        '
        'OPT_DeratingImpellerLink_LinkToPumpCurve
        '
        Me.OPT_DeratingImpellerLink_LinkToPumpCurve.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_DeratingImpellerLink_LinkToPumpCurve.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_DeratingImpellerLink_LinkToPumpCurve.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_DeratingImpellerLink_LinkToPumpCurve.Location = New System.Drawing.Point(13, 45)
        Me.OPT_DeratingImpellerLink_LinkToPumpCurve.Name = "OPT_DeratingImpellerLink_LinkToPumpCurve"
        Me.OPT_DeratingImpellerLink_LinkToPumpCurve.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_DeratingImpellerLink_LinkToPumpCurve.Size = New System.Drawing.Size(254, 19)
        Me.OPT_DeratingImpellerLink_LinkToPumpCurve.TabIndex = 3
        Me.OPT_DeratingImpellerLink_LinkToPumpCurve.TabStop = True
        Me.OPT_DeratingImpellerLink_LinkToPumpCurve.Tag = "0"
        Me.OPT_DeratingImpellerLink_LinkToPumpCurve.Text = "Link to Pump Curve Configuration Impeller Data"
        Me.OPT_DeratingImpellerLink_LinkToPumpCurve.UseVisualStyleBackColor = False
        '
        'OPT_DeratingImpellerLink_Specify
        '
        Me.OPT_DeratingImpellerLink_Specify.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_DeratingImpellerLink_Specify.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_DeratingImpellerLink_Specify.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_DeratingImpellerLink_Specify.Location = New System.Drawing.Point(13, 63)
        Me.OPT_DeratingImpellerLink_Specify.Name = "OPT_DeratingImpellerLink_Specify"
        Me.OPT_DeratingImpellerLink_Specify.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_DeratingImpellerLink_Specify.Size = New System.Drawing.Size(254, 19)
        Me.OPT_DeratingImpellerLink_Specify.TabIndex = 4
        Me.OPT_DeratingImpellerLink_Specify.TabStop = True
        Me.OPT_DeratingImpellerLink_Specify.Tag = "1"
        Me.OPT_DeratingImpellerLink_Specify.Text = "Specify Impeller Size Directly"
        Me.OPT_DeratingImpellerLink_Specify.UseVisualStyleBackColor = False
        '
        'LBL_DerateImpellerSize
        '
        Me.LBL_DerateImpellerSize.BackColor = System.Drawing.Color.Transparent
        Me.LBL_DerateImpellerSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_DerateImpellerSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_DerateImpellerSize.Location = New System.Drawing.Point(16, 89)
        Me.LBL_DerateImpellerSize.Name = "LBL_DerateImpellerSize"
        Me.LBL_DerateImpellerSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_DerateImpellerSize.Size = New System.Drawing.Size(117, 19)
        Me.LBL_DerateImpellerSize.TabIndex = 5
        Me.LBL_DerateImpellerSize.Text = "Impeller Size:"
        '
        'LBL_DeratePercentFinesUnits
        '
        Me.LBL_DeratePercentFinesUnits.BackColor = System.Drawing.Color.Transparent
        Me.LBL_DeratePercentFinesUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_DeratePercentFinesUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_DeratePercentFinesUnits.Location = New System.Drawing.Point(170, 22)
        Me.LBL_DeratePercentFinesUnits.Name = "LBL_DeratePercentFinesUnits"
        Me.LBL_DeratePercentFinesUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_DeratePercentFinesUnits.Size = New System.Drawing.Size(52, 19)
        Me.LBL_DeratePercentFinesUnits.TabIndex = 2
        Me.LBL_DeratePercentFinesUnits.Text = "%"
        '
        'LBL_DeratePercentFines
        '
        Me.LBL_DeratePercentFines.BackColor = System.Drawing.Color.Transparent
        Me.LBL_DeratePercentFines.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_DeratePercentFines.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_DeratePercentFines.Location = New System.Drawing.Point(16, 22)
        Me.LBL_DeratePercentFines.Name = "LBL_DeratePercentFines"
        Me.LBL_DeratePercentFines.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_DeratePercentFines.Size = New System.Drawing.Size(117, 19)
        Me.LBL_DeratePercentFines.TabIndex = 0
        Me.LBL_DeratePercentFines.Text = "Percent Fines:"
        '
        'TAB_Transient
        '
        Me.TAB_Transient.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Transient.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_Transient.Controls.Add(Me._FRM_TabFolder_4)
        Me.TAB_Transient.Name = "TAB_Transient"
        Me.TAB_Transient.Size = New System.Drawing.Size(822, 540)
        Me.TAB_Transient.TabVisible = True
        Me.TAB_Transient.Text = "&Transient"
        '
        '_FRM_TabFolder_4
        '
        Me._FRM_TabFolder_4.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_4.Controls.Add(Me.LBL_wInertDisableInfo)
        Me._FRM_TabFolder_4.Controls.Add(Me.LBL_trans_WithInert)
        Me._FRM_TabFolder_4.Controls.Add(Me.LBL_trans_WithoutInert)
        Me._FRM_TabFolder_4.Controls.Add(Me.LBL_trans_vTime)
        Me._FRM_TabFolder_4.Controls.Add(Me.LBL_trans_Startup)
        Me._FRM_TabFolder_4.Controls.Add(Me.LBL_trans_Trip)
        Me._FRM_TabFolder_4.Controls.Add(Me.LBL_trans_None)
        Me._FRM_TabFolder_4.Controls.Add(Me.OPT_Trans_vTime)
        Me._FRM_TabFolder_4.Controls.Add(Me.OPT_Trans_Startup)
        Me._FRM_TabFolder_4.Controls.Add(Me.OPT_Trans_Trip)
        Me._FRM_TabFolder_4.Controls.Add(Me.FRM_TransientData)
        Me._FRM_TabFolder_4.Controls.Add(Me.FRM_Event)
        Me._FRM_TabFolder_4.Controls.Add(Me.LBL_trans_wInertSep)
        Me._FRM_TabFolder_4.Controls.Add(Me.FRM_ApplyTransient)
        Me._FRM_TabFolder_4.Controls.Add(Me.LBL_trans_woutInertSep)
        Me._FRM_TabFolder_4.Controls.Add(Me.CMB_TransientModel)
        Me._FRM_TabFolder_4.Controls.Add(Me.OPT_Trans_None)
        Me._FRM_TabFolder_4.Controls.Add(Me.LBL_TransientModel)
        Me._FRM_TabFolder_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_4.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_4.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_4.Name = "_FRM_TabFolder_4"
        Me._FRM_TabFolder_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_4.Size = New System.Drawing.Size(822, 540)
        Me._FRM_TabFolder_4.TabIndex = 0
        Me._FRM_TabFolder_4.Text = "Frame1"
        '
        'LBL_wInertDisableInfo
        '
        Me.LBL_wInertDisableInfo.AutoSize = True
        Me.LBL_wInertDisableInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL_wInertDisableInfo.ForeColor = System.Drawing.Color.Blue
        Me.LBL_wInertDisableInfo.Location = New System.Drawing.Point(732, 340)
        Me.LBL_wInertDisableInfo.Name = "LBL_wInertDisableInfo"
        Me.LBL_wInertDisableInfo.Size = New System.Drawing.Size(132, 13)
        Me.LBL_wInertDisableInfo.TabIndex = 343
        Me.LBL_wInertDisableInfo.Text = "(Why are these Disabled?)"
        Me.LBL_wInertDisableInfo.Visible = False
        '
        'LBL_trans_WithInert
        '
        Me.LBL_trans_WithInert.AutoSize = True
        Me.LBL_trans_WithInert.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_trans_WithInert.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LBL_trans_WithInert.ForeColor = System.Drawing.SystemColors.MenuText
        Me.LBL_trans_WithInert.Location = New System.Drawing.Point(558, 4)
        Me.LBL_trans_WithInert.Name = "LBL_trans_WithInert"
        Me.LBL_trans_WithInert.Size = New System.Drawing.Size(66, 15)
        Me.LBL_trans_WithInert.TabIndex = 19
        Me.LBL_trans_WithInert.Text = "With Inertia"
        Me.LBL_trans_WithInert.Visible = False
        '
        'LBL_trans_WithoutInert
        '
        Me.LBL_trans_WithoutInert.AutoSize = True
        Me.LBL_trans_WithoutInert.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_trans_WithoutInert.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LBL_trans_WithoutInert.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LBL_trans_WithoutInert.Location = New System.Drawing.Point(556, 21)
        Me.LBL_trans_WithoutInert.Name = "LBL_trans_WithoutInert"
        Me.LBL_trans_WithoutInert.Size = New System.Drawing.Size(82, 15)
        Me.LBL_trans_WithoutInert.TabIndex = 20
        Me.LBL_trans_WithoutInert.Text = "Without Inertia"
        Me.LBL_trans_WithoutInert.Visible = False
        '
        'LBL_trans_vTime
        '
        Me.LBL_trans_vTime.AutoSize = True
        Me.LBL_trans_vTime.Location = New System.Drawing.Point(726, 321)
        Me.LBL_trans_vTime.Name = "LBL_trans_vTime"
        Me.LBL_trans_vTime.Size = New System.Drawing.Size(90, 13)
        Me.LBL_trans_vTime.TabIndex = 28
        Me.LBL_trans_vTime.Text = "Setpoint vs. Time"
        Me.LBL_trans_vTime.Visible = False
        '
        'LBL_trans_Startup
        '
        Me.LBL_trans_Startup.AutoSize = True
        Me.LBL_trans_Startup.Location = New System.Drawing.Point(748, 242)
        Me.LBL_trans_Startup.Name = "LBL_trans_Startup"
        Me.LBL_trans_Startup.Size = New System.Drawing.Size(43, 13)
        Me.LBL_trans_Startup.TabIndex = 27
        Me.LBL_trans_Startup.Text = "Startup"
        Me.LBL_trans_Startup.Visible = False
        '
        'LBL_trans_Trip
        '
        Me.LBL_trans_Trip.AutoSize = True
        Me.LBL_trans_Trip.Location = New System.Drawing.Point(756, 169)
        Me.LBL_trans_Trip.Name = "LBL_trans_Trip"
        Me.LBL_trans_Trip.Size = New System.Drawing.Size(25, 13)
        Me.LBL_trans_Trip.TabIndex = 26
        Me.LBL_trans_Trip.Text = "Trip"
        Me.LBL_trans_Trip.Visible = False
        '
        'LBL_trans_None
        '
        Me.LBL_trans_None.AutoSize = True
        Me.LBL_trans_None.Location = New System.Drawing.Point(748, 91)
        Me.LBL_trans_None.Name = "LBL_trans_None"
        Me.LBL_trans_None.Size = New System.Drawing.Size(32, 13)
        Me.LBL_trans_None.TabIndex = 25
        Me.LBL_trans_None.Text = "None"
        Me.LBL_trans_None.Visible = False
        '
        'OPT_Trans_vTime
        '
        Me.OPT_Trans_vTime.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_Trans_vTime.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Trans_vTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Trans_vTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Trans_vTime.Location = New System.Drawing.Point(735, 258)
        Me.OPT_Trans_vTime.Name = "OPT_Trans_vTime"
        Me.OPT_Trans_vTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Trans_vTime.Size = New System.Drawing.Size(60, 60)
        Me.OPT_Trans_vTime.TabIndex = 24
        Me.OPT_Trans_vTime.TabStop = True
        Me.OPT_Trans_vTime.Tag = "0"
        Me.OPT_Trans_vTime.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OPT_Trans_vTime.UseVisualStyleBackColor = False
        Me.OPT_Trans_vTime.Visible = False
        '
        'OPT_Trans_Startup
        '
        Me.OPT_Trans_Startup.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_Trans_Startup.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Trans_Startup.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Trans_Startup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Trans_Startup.Location = New System.Drawing.Point(735, 184)
        Me.OPT_Trans_Startup.Name = "OPT_Trans_Startup"
        Me.OPT_Trans_Startup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Trans_Startup.Size = New System.Drawing.Size(60, 60)
        Me.OPT_Trans_Startup.TabIndex = 23
        Me.OPT_Trans_Startup.TabStop = True
        Me.OPT_Trans_Startup.Tag = "0"
        Me.OPT_Trans_Startup.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OPT_Trans_Startup.UseVisualStyleBackColor = False
        Me.OPT_Trans_Startup.Visible = False
        '
        'OPT_Trans_Trip
        '
        Me.OPT_Trans_Trip.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_Trans_Trip.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Trans_Trip.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Trans_Trip.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Trans_Trip.Location = New System.Drawing.Point(735, 110)
        Me.OPT_Trans_Trip.Name = "OPT_Trans_Trip"
        Me.OPT_Trans_Trip.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Trans_Trip.Size = New System.Drawing.Size(60, 60)
        Me.OPT_Trans_Trip.TabIndex = 22
        Me.OPT_Trans_Trip.TabStop = True
        Me.OPT_Trans_Trip.Tag = "0"
        Me.OPT_Trans_Trip.Text = "                                  "
        Me.OPT_Trans_Trip.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OPT_Trans_Trip.UseVisualStyleBackColor = False
        Me.OPT_Trans_Trip.Visible = False
        '
        'FRM_TransientData
        '
        Me.FRM_TransientData.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_TransientData.Controls.Add(Me.BTN_Help_TransData)
        Me.FRM_TransientData.Controls.Add(Me.CMB_TorqueUnits)
        Me.FRM_TransientData.Controls.Add(Me.OPT_AbsoluteTransient_Relative)
        Me.FRM_TransientData.Controls.Add(Me.OPT_AbsoluteTransient_Absolute)
        Me.FRM_TransientData.Controls.Add(Me.TAB_TransientData)
        Me.FRM_TransientData.Controls.Add(Me.LBL_TorqueUnits)
        Me.FRM_TransientData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_TransientData.Location = New System.Drawing.Point(381, 46)
        Me.FRM_TransientData.Name = "FRM_TransientData"
        Me.FRM_TransientData.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_TransientData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_TransientData.Size = New System.Drawing.Size(345, 461)
        Me.FRM_TransientData.TabIndex = 4
        Me.FRM_TransientData.TabStop = False
        Me.FRM_TransientData.Text = "Transient Data"
        '
        'BTN_Help_TransData
        '
        Me.BTN_Help_TransData.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Help_TransData.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Help_TransData.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_Help_TransData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Help_TransData.Location = New System.Drawing.Point(322, 9)
        Me.BTN_Help_TransData.Name = "BTN_Help_TransData"
        Me.BTN_Help_TransData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Help_TransData.Size = New System.Drawing.Size(20, 20)
        Me.BTN_Help_TransData.TabIndex = 3
        Me.BTN_Help_TransData.Text = "?"
        Me.BTN_Help_TransData.UseVisualStyleBackColor = False
        '
        'CMB_TorqueUnits
        '
        Me.CMB_TorqueUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_TorqueUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_TorqueUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_TorqueUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_TorqueUnits.Location = New System.Drawing.Point(98, 17)
        Me.CMB_TorqueUnits.Name = "CMB_TorqueUnits"
        Me.CMB_TorqueUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_TorqueUnits.Size = New System.Drawing.Size(83, 21)
        Me.CMB_TorqueUnits.TabIndex = 1
        Me.CMB_TorqueUnits.Visible = False
        '
        'OPT_AbsoluteTransient_Relative
        '
        Me.OPT_AbsoluteTransient_Relative.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_AbsoluteTransient_Relative.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_AbsoluteTransient_Relative.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_AbsoluteTransient_Relative.Location = New System.Drawing.Point(16, 36)
        Me.OPT_AbsoluteTransient_Relative.Name = "OPT_AbsoluteTransient_Relative"
        Me.OPT_AbsoluteTransient_Relative.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_AbsoluteTransient_Relative.Size = New System.Drawing.Size(193, 19)
        Me.OPT_AbsoluteTransient_Relative.TabIndex = 3
        Me.OPT_AbsoluteTransient_Relative.TabStop = True
        Me.OPT_AbsoluteTransient_Relative.Tag = "1"
        Me.OPT_AbsoluteTransient_Relative.Text = "Relative To Steady-State Val&ue"
        Me.OPT_AbsoluteTransient_Relative.UseVisualStyleBackColor = False
        '
        'OPT_AbsoluteTransient_Absolute
        '
        Me.OPT_AbsoluteTransient_Absolute.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_AbsoluteTransient_Absolute.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_AbsoluteTransient_Absolute.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_AbsoluteTransient_Absolute.Location = New System.Drawing.Point(16, 17)
        Me.OPT_AbsoluteTransient_Absolute.Name = "OPT_AbsoluteTransient_Absolute"
        Me.OPT_AbsoluteTransient_Absolute.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_AbsoluteTransient_Absolute.Size = New System.Drawing.Size(102, 19)
        Me.OPT_AbsoluteTransient_Absolute.TabIndex = 0
        Me.OPT_AbsoluteTransient_Absolute.TabStop = True
        Me.OPT_AbsoluteTransient_Absolute.Tag = "0"
        Me.OPT_AbsoluteTransient_Absolute.Text = "Absolute Val&ues"
        Me.OPT_AbsoluteTransient_Absolute.UseVisualStyleBackColor = False
        '
        'TAB_TransientData
        '
        Me.TAB_TransientData.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TAB_TransientData.Controls.Add(Me.TAB_TransientData_FirstTransient)
        Me.TAB_TransientData.Controls.Add(Me.TAB_TransientData_SecondTransient)
        Me.TAB_TransientData.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Bottom
        Me.TAB_TransientData.ImageList = Nothing
        Me.TAB_TransientData.Location = New System.Drawing.Point(16, 61)
        Me.TAB_TransientData.Name = "TAB_TransientData"
        Me.TAB_TransientData.SelectedIndex = 0
        Me.TAB_TransientData.SelectedTab = Me.TAB_TransientData_FirstTransient
        Me.TAB_TransientData.SelectedTabPage = Me.TAB_TransientData_FirstTransient
        Me.TAB_TransientData.ShowTabHeader = DevExpress.Utils.DefaultBoolean.[True]
        Me.TAB_TransientData.ShowTabs = True
        Me.TAB_TransientData.Size = New System.Drawing.Size(319, 397)
        Me.TAB_TransientData.TabIndex = 0
        Me.TAB_TransientData.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.TAB_TransientData_FirstTransient, Me.TAB_TransientData_SecondTransient})
        Me.TAB_TransientData.TabsSpacing = 0
        '
        'TAB_TransientData_FirstTransient
        '
        Me.TAB_TransientData_FirstTransient.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_TransientData_FirstTransient.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_TransientData_FirstTransient.Controls.Add(Me.FRM_TransientTab_FirstTransient)
        Me.TAB_TransientData_FirstTransient.Name = "TAB_TransientData_FirstTransient"
        Me.TAB_TransientData_FirstTransient.Size = New System.Drawing.Size(317, 372)
        Me.TAB_TransientData_FirstTransient.TabVisible = True
        Me.TAB_TransientData_FirstTransient.Text = "&First Transient"
        '
        'FRM_TransientTab_FirstTransient
        '
        Me.FRM_TransientTab_FirstTransient.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_TransientTab_FirstTransient.Controls.Add(Me.BTN_EditTransGrid_FirstTransient)
        Me.FRM_TransientTab_FirstTransient.Controls.Add(Me.CHK_RepeatTransient_FirstTransient)
        Me.FRM_TransientTab_FirstTransient.Controls.Add(Me.GRD_TransientData_FirstTransient)
        Me.FRM_TransientTab_FirstTransient.Controls.Add(Me.BTN_ShowGraph_FirstTransient)
        Me.FRM_TransientTab_FirstTransient.Cursor = System.Windows.Forms.Cursors.Default
        Me.FRM_TransientTab_FirstTransient.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FRM_TransientTab_FirstTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_TransientTab_FirstTransient.Location = New System.Drawing.Point(0, 0)
        Me.FRM_TransientTab_FirstTransient.Name = "FRM_TransientTab_FirstTransient"
        Me.FRM_TransientTab_FirstTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_TransientTab_FirstTransient.Size = New System.Drawing.Size(317, 372)
        Me.FRM_TransientTab_FirstTransient.TabIndex = 0
        Me.FRM_TransientTab_FirstTransient.Text = "Frame1"
        '
        'BTN_EditTransGrid_FirstTransient
        '
        Me.BTN_EditTransGrid_FirstTransient.ContextMenuStrip = Me.mEditGrid
        Me.BTN_EditTransGrid_FirstTransient.Image = My.Resources.Resources.aft16_Table_Draw
        Me.BTN_EditTransGrid_FirstTransient.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_EditTransGrid_FirstTransient.Location = New System.Drawing.Point(5, 320)
        Me.BTN_EditTransGrid_FirstTransient.Name = "BTN_EditTransGrid_FirstTransient"
        Me.BTN_EditTransGrid_FirstTransient.Size = New System.Drawing.Size(90, 23)
        Me.BTN_EditTransGrid_FirstTransient.SplitMenu = Nothing
        Me.BTN_EditTransGrid_FirstTransient.SplitMenuStrip = Me.mEditGrid
        Me.BTN_EditTransGrid_FirstTransient.TabIndex = 302
        Me.BTN_EditTransGrid_FirstTransient.Text = "        Edit Table"
        Me.BTN_EditTransGrid_FirstTransient.UseVisualStyleBackColor = True
        '
        'mEditGrid
        '
        Me.mEditGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mPaste, Me.mClear, Me.mImport, Me.mCopy, Me.ToolStripSeparator1, Me.mAddTime, Me.ToolStripSeparator2, Me.mChangeMaxDataPoints})
        Me.mEditGrid.Name = "ContextMenuStrip1"
        Me.mEditGrid.Size = New System.Drawing.Size(292, 148)
        '
        'mPaste
        '
        Me.mPaste.Image = My.Resources.Resources.aft16_Paste
        Me.mPaste.Name = "mPaste"
        Me.mPaste.Size = New System.Drawing.Size(291, 22)
        Me.mPaste.Text = "&Paste"
        '
        'mClear
        '
        Me.mClear.Image = My.Resources.Resources.aft16_Eraser_2
        Me.mClear.Name = "mClear"
        Me.mClear.Size = New System.Drawing.Size(291, 22)
        Me.mClear.Text = "Clear All Data"
        '
        'mImport
        '
        Me.mImport.Name = "mImport"
        Me.mImport.Size = New System.Drawing.Size(291, 22)
        Me.mImport.Text = "Import From File..."
        '
        'mCopy
        '
        Me.mCopy.Image = My.Resources.Resources.aft16_Copy
        Me.mCopy.Name = "mCopy"
        Me.mCopy.Size = New System.Drawing.Size(291, 22)
        Me.mCopy.Text = "C&opy to Clipboard"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(288, 6)
        '
        'mAddTime
        '
        Me.mAddTime.Name = "mAddTime"
        Me.mAddTime.Size = New System.Drawing.Size(291, 22)
        Me.mAddTime.Text = "Add Time Offset"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(288, 6)
        '
        'mChangeMaxDataPoints
        '
        Me.mChangeMaxDataPoints.Name = "mChangeMaxDataPoints"
        Me.mChangeMaxDataPoints.Size = New System.Drawing.Size(291, 22)
        Me.mChangeMaxDataPoints.Text = "Change Maximum Allowed Data Points..."
        '
        'CHK_RepeatTransient_FirstTransient
        '
        Me.CHK_RepeatTransient_FirstTransient.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_RepeatTransient_FirstTransient.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_RepeatTransient_FirstTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_RepeatTransient_FirstTransient.Location = New System.Drawing.Point(5, 344)
        Me.CHK_RepeatTransient_FirstTransient.Name = "CHK_RepeatTransient_FirstTransient"
        Me.CHK_RepeatTransient_FirstTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_RepeatTransient_FirstTransient.Size = New System.Drawing.Size(116, 23)
        Me.CHK_RepeatTransient_FirstTransient.TabIndex = 3
        Me.CHK_RepeatTransient_FirstTransient.Text = "&Repeat Transient"
        Me.CHK_RepeatTransient_FirstTransient.UseVisualStyleBackColor = False
        '
        'GRD_TransientData_FirstTransient
        '
        Me.GRD_TransientData_FirstTransient.AllowUserResizing = C1.Win.C1FlexGrid.Classic.AllowUserResizeSettings.flexResizeNone
        Me.GRD_TransientData_FirstTransient.ColumnInfo = "10,1,0,0,0,100,Columns:"
        Me.GRD_TransientData_FirstTransient.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_TransientData_FirstTransient.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.GRD_TransientData_FirstTransient.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_TransientData_FirstTransient.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.GRD_TransientData_FirstTransient.Location = New System.Drawing.Point(14, 5)
        Me.GRD_TransientData_FirstTransient.Name = "GRD_TransientData_FirstTransient"
        Me.GRD_TransientData_FirstTransient.NodeClosedPicture = Nothing
        Me.GRD_TransientData_FirstTransient.NodeOpenPicture = Nothing
        Me.GRD_TransientData_FirstTransient.OutlineCol = -1
        Me.GRD_TransientData_FirstTransient.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.GRD_TransientData_FirstTransient.ShowThemedHeaders = C1.Win.C1FlexGrid.ShowThemedHeadersEnum.Columns
        Me.GRD_TransientData_FirstTransient.Size = New System.Drawing.Size(281, 309)
        Me.GRD_TransientData_FirstTransient.StyleInfo = resources.GetString("GRD_TransientData_FirstTransient.StyleInfo")
        Me.GRD_TransientData_FirstTransient.TabIndex = 4
        Me.GRD_TransientData_FirstTransient.TreeColor = System.Drawing.Color.DarkGray
        '
        'BTN_ShowGraph_FirstTransient
        '
        Me.BTN_ShowGraph_FirstTransient.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ShowGraph_FirstTransient.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ShowGraph_FirstTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ShowGraph_FirstTransient.Location = New System.Drawing.Point(98, 320)
        Me.BTN_ShowGraph_FirstTransient.Name = "BTN_ShowGraph_FirstTransient"
        Me.BTN_ShowGraph_FirstTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ShowGraph_FirstTransient.Size = New System.Drawing.Size(93, 23)
        Me.BTN_ShowGraph_FirstTransient.TabIndex = 1
        Me.BTN_ShowGraph_FirstTransient.Text = "Sho&w Graph..."
        Me.BTN_ShowGraph_FirstTransient.UseVisualStyleBackColor = False
        '
        'TAB_TransientData_SecondTransient
        '
        Me.TAB_TransientData_SecondTransient.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_TransientData_SecondTransient.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_TransientData_SecondTransient.Controls.Add(Me.FRM_TransientTab_SecondTransient)
        Me.TAB_TransientData_SecondTransient.Name = "TAB_TransientData_SecondTransient"
        Me.TAB_TransientData_SecondTransient.Size = New System.Drawing.Size(317, 372)
        Me.TAB_TransientData_SecondTransient.TabVisible = True
        Me.TAB_TransientData_SecondTransient.Text = "S&econd Transient"
        '
        'FRM_TransientTab_SecondTransient
        '
        Me.FRM_TransientTab_SecondTransient.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_TransientTab_SecondTransient.Controls.Add(Me.BTN_EditTransGrid_SecondTransient)
        Me.FRM_TransientTab_SecondTransient.Controls.Add(Me.BTN_ShowGraph_SecondTransient)
        Me.FRM_TransientTab_SecondTransient.Controls.Add(Me.CHK_RepeatTransient_SecondTransient)
        Me.FRM_TransientTab_SecondTransient.Controls.Add(Me.GRD_TransientData_SecondTransient)
        Me.FRM_TransientTab_SecondTransient.Cursor = System.Windows.Forms.Cursors.Default
        Me.FRM_TransientTab_SecondTransient.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FRM_TransientTab_SecondTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_TransientTab_SecondTransient.Location = New System.Drawing.Point(0, 0)
        Me.FRM_TransientTab_SecondTransient.Name = "FRM_TransientTab_SecondTransient"
        Me.FRM_TransientTab_SecondTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_TransientTab_SecondTransient.Size = New System.Drawing.Size(317, 372)
        Me.FRM_TransientTab_SecondTransient.TabIndex = 0
        Me.FRM_TransientTab_SecondTransient.Text = "Frame1"
        '
        'BTN_EditTransGrid_SecondTransient
        '
        Me.BTN_EditTransGrid_SecondTransient.ContextMenuStrip = Me.mEditGrid
        Me.BTN_EditTransGrid_SecondTransient.Image = My.Resources.Resources.aft16_Table_Draw
        Me.BTN_EditTransGrid_SecondTransient.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_EditTransGrid_SecondTransient.Location = New System.Drawing.Point(5, 320)
        Me.BTN_EditTransGrid_SecondTransient.Name = "BTN_EditTransGrid_SecondTransient"
        Me.BTN_EditTransGrid_SecondTransient.Size = New System.Drawing.Size(90, 23)
        Me.BTN_EditTransGrid_SecondTransient.SplitMenu = Nothing
        Me.BTN_EditTransGrid_SecondTransient.SplitMenuStrip = Me.mEditGrid
        Me.BTN_EditTransGrid_SecondTransient.TabIndex = 304
        Me.BTN_EditTransGrid_SecondTransient.Text = "        Edit Table"
        Me.BTN_EditTransGrid_SecondTransient.UseVisualStyleBackColor = True
        '
        'BTN_ShowGraph_SecondTransient
        '
        Me.BTN_ShowGraph_SecondTransient.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ShowGraph_SecondTransient.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ShowGraph_SecondTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ShowGraph_SecondTransient.Location = New System.Drawing.Point(98, 320)
        Me.BTN_ShowGraph_SecondTransient.Name = "BTN_ShowGraph_SecondTransient"
        Me.BTN_ShowGraph_SecondTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ShowGraph_SecondTransient.Size = New System.Drawing.Size(93, 23)
        Me.BTN_ShowGraph_SecondTransient.TabIndex = 1
        Me.BTN_ShowGraph_SecondTransient.Text = "Sho&w Graph..."
        Me.BTN_ShowGraph_SecondTransient.UseVisualStyleBackColor = False
        '
        'CHK_RepeatTransient_SecondTransient
        '
        Me.CHK_RepeatTransient_SecondTransient.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_RepeatTransient_SecondTransient.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_RepeatTransient_SecondTransient.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_RepeatTransient_SecondTransient.Location = New System.Drawing.Point(5, 344)
        Me.CHK_RepeatTransient_SecondTransient.Name = "CHK_RepeatTransient_SecondTransient"
        Me.CHK_RepeatTransient_SecondTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_RepeatTransient_SecondTransient.Size = New System.Drawing.Size(116, 23)
        Me.CHK_RepeatTransient_SecondTransient.TabIndex = 3
        Me.CHK_RepeatTransient_SecondTransient.Text = "&Repeat Transient"
        Me.CHK_RepeatTransient_SecondTransient.UseVisualStyleBackColor = False
        '
        'GRD_TransientData_SecondTransient
        '
        Me.GRD_TransientData_SecondTransient.AllowUserResizing = C1.Win.C1FlexGrid.Classic.AllowUserResizeSettings.flexResizeNone
        Me.GRD_TransientData_SecondTransient.ColumnInfo = "10,1,0,0,0,100,Columns:"
        Me.GRD_TransientData_SecondTransient.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_TransientData_SecondTransient.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.GRD_TransientData_SecondTransient.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_TransientData_SecondTransient.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.GRD_TransientData_SecondTransient.Location = New System.Drawing.Point(14, 5)
        Me.GRD_TransientData_SecondTransient.Name = "GRD_TransientData_SecondTransient"
        Me.GRD_TransientData_SecondTransient.NodeClosedPicture = Nothing
        Me.GRD_TransientData_SecondTransient.NodeOpenPicture = Nothing
        Me.GRD_TransientData_SecondTransient.OutlineCol = -1
        Me.GRD_TransientData_SecondTransient.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.GRD_TransientData_SecondTransient.ShowThemedHeaders = C1.Win.C1FlexGrid.ShowThemedHeadersEnum.Columns
        Me.GRD_TransientData_SecondTransient.Size = New System.Drawing.Size(281, 309)
        Me.GRD_TransientData_SecondTransient.StyleInfo = resources.GetString("GRD_TransientData_SecondTransient.StyleInfo")
        Me.GRD_TransientData_SecondTransient.TabIndex = 4
        Me.GRD_TransientData_SecondTransient.TreeColor = System.Drawing.Color.DarkGray
        '
        'LBL_TorqueUnits
        '
        Me.LBL_TorqueUnits.BackColor = System.Drawing.Color.Transparent
        Me.LBL_TorqueUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_TorqueUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_TorqueUnits.Location = New System.Drawing.Point(16, 20)
        Me.LBL_TorqueUnits.Name = "LBL_TorqueUnits"
        Me.LBL_TorqueUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_TorqueUnits.Size = New System.Drawing.Size(108, 19)
        Me.LBL_TorqueUnits.TabIndex = 2
        Me.LBL_TorqueUnits.Text = "Torque Units:"
        Me.LBL_TorqueUnits.Visible = False
        '
        'FRM_Event
        '
        Me.FRM_Event.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Event.Controls.Add(Me.OPT_StartTransient_DualSequential)
        Me.FRM_Event.Controls.Add(Me.OPT_StartTransient_Single)
        Me.FRM_Event.Controls.Add(Me.OPT_StartTransient_Time)
        Me.FRM_Event.Controls.Add(Me.OPT_StartTransient_DualCyclic)
        Me.FRM_Event.Controls.Add(Me.TAB_Event)
        Me.FRM_Event.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Event.Location = New System.Drawing.Point(11, 114)
        Me.FRM_Event.Name = "FRM_Event"
        Me.FRM_Event.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Event.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Event.Size = New System.Drawing.Size(360, 370)
        Me.FRM_Event.TabIndex = 3
        Me.FRM_Event.TabStop = False
        Me.FRM_Event.Text = "Initiation of Transient"
        '
        'OPT_StartTransient_DualSequential
        '
        Me.OPT_StartTransient_DualSequential.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_StartTransient_DualSequential.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_StartTransient_DualSequential.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_StartTransient_DualSequential.Location = New System.Drawing.Point(118, 36)
        Me.OPT_StartTransient_DualSequential.Name = "OPT_StartTransient_DualSequential"
        Me.OPT_StartTransient_DualSequential.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_StartTransient_DualSequential.Size = New System.Drawing.Size(137, 19)
        Me.OPT_StartTransient_DualSequential.TabIndex = 3
        Me.OPT_StartTransient_DualSequential.TabStop = True
        Me.OPT_StartTransient_DualSequential.Tag = "3"
        Me.OPT_StartTransient_DualSequential.Text = "Dual Event Se&quential"
        Me.OPT_StartTransient_DualSequential.UseVisualStyleBackColor = False
        '
        'OPT_StartTransient_Single
        '
        Me.OPT_StartTransient_Single.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_StartTransient_Single.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_StartTransient_Single.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_StartTransient_Single.Location = New System.Drawing.Point(22, 36)
        Me.OPT_StartTransient_Single.Name = "OPT_StartTransient_Single"
        Me.OPT_StartTransient_Single.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_StartTransient_Single.Size = New System.Drawing.Size(89, 19)
        Me.OPT_StartTransient_Single.TabIndex = 2
        Me.OPT_StartTransient_Single.TabStop = True
        Me.OPT_StartTransient_Single.Tag = "1"
        Me.OPT_StartTransient_Single.Text = "&Single Event"
        Me.OPT_StartTransient_Single.UseVisualStyleBackColor = False
        '
        'OPT_StartTransient_Time
        '
        Me.OPT_StartTransient_Time.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_StartTransient_Time.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_StartTransient_Time.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_StartTransient_Time.Location = New System.Drawing.Point(22, 18)
        Me.OPT_StartTransient_Time.Name = "OPT_StartTransient_Time"
        Me.OPT_StartTransient_Time.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_StartTransient_Time.Size = New System.Drawing.Size(49, 19)
        Me.OPT_StartTransient_Time.TabIndex = 0
        Me.OPT_StartTransient_Time.TabStop = True
        Me.OPT_StartTransient_Time.Tag = "0"
        Me.OPT_StartTransient_Time.Text = "T&ime"
        Me.OPT_StartTransient_Time.UseVisualStyleBackColor = False
        '
        'OPT_StartTransient_DualCyclic
        '
        Me.OPT_StartTransient_DualCyclic.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_StartTransient_DualCyclic.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_StartTransient_DualCyclic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_StartTransient_DualCyclic.Location = New System.Drawing.Point(118, 18)
        Me.OPT_StartTransient_DualCyclic.Name = "OPT_StartTransient_DualCyclic"
        Me.OPT_StartTransient_DualCyclic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_StartTransient_DualCyclic.Size = New System.Drawing.Size(153, 19)
        Me.OPT_StartTransient_DualCyclic.TabIndex = 1
        Me.OPT_StartTransient_DualCyclic.TabStop = True
        Me.OPT_StartTransient_DualCyclic.Tag = "2"
        Me.OPT_StartTransient_DualCyclic.Text = "Dual Event C&yclic"
        Me.OPT_StartTransient_DualCyclic.UseVisualStyleBackColor = False
        '
        'TAB_Event
        '
        Me.TAB_Event.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TAB_Event.Controls.Add(Me.TAB_Event_FirstEvent)
        Me.TAB_Event.Controls.Add(Me.TAB_Event_SecondEvent)
        Me.TAB_Event.Controls.Add(Me.TAB_Event_InertialData)
        Me.TAB_Event.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Bottom
        Me.TAB_Event.ImageList = Nothing
        Me.TAB_Event.Location = New System.Drawing.Point(16, 60)
        Me.TAB_Event.Name = "TAB_Event"
        Me.TAB_Event.SelectedIndex = 2
        Me.TAB_Event.SelectedTab = Me.TAB_Event_InertialData
        Me.TAB_Event.SelectedTabPage = Me.TAB_Event_InertialData
        Me.TAB_Event.ShowTabHeader = DevExpress.Utils.DefaultBoolean.[True]
        Me.TAB_Event.ShowTabs = True
        Me.TAB_Event.Size = New System.Drawing.Size(333, 300)
        Me.TAB_Event.TabIndex = 4
        Me.TAB_Event.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.TAB_Event_FirstEvent, Me.TAB_Event_SecondEvent, Me.TAB_Event_InertialData})
        Me.TAB_Event.TabsSpacing = 0
        '
        'TAB_Event_FirstEvent
        '
        Me.TAB_Event_FirstEvent.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Event_FirstEvent.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_Event_FirstEvent.Controls.Add(Me.FRM_EventTab_FirstEvent)
        Me.TAB_Event_FirstEvent.Name = "TAB_Event_FirstEvent"
        Me.TAB_Event_FirstEvent.Size = New System.Drawing.Size(331, 275)
        Me.TAB_Event_FirstEvent.TabVisible = True
        Me.TAB_Event_FirstEvent.Text = "First Event"
        '
        'FRM_EventTab_FirstEvent
        '
        Me.FRM_EventTab_FirstEvent.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_EventTab_FirstEvent.Controls.Add(Me.CMB_EventOperator_FirstEvent)
        Me.FRM_EventTab_FirstEvent.Controls.Add(Me.CMB_EventSecondObject_FirstEvent)
        Me.FRM_EventTab_FirstEvent.Controls.Add(Me.CMB_EventSecondLocation_FirstEvent)
        Me.FRM_EventTab_FirstEvent.Controls.Add(Me.CMB_EventFirstObject_FirstEvent)
        Me.FRM_EventTab_FirstEvent.Controls.Add(Me.CMB_EventFirstLocation_FirstEvent)
        Me.FRM_EventTab_FirstEvent.Controls.Add(Me.TXT_EventValue_FirstEvent)
        Me.FRM_EventTab_FirstEvent.Controls.Add(Me.CMB_EventValueUnits_FirstEvent)
        Me.FRM_EventTab_FirstEvent.Controls.Add(Me.CMB_EventParameter_FirstEvent)
        Me.FRM_EventTab_FirstEvent.Controls.Add(Me.LBL_Operator_FirstEvent)
        Me.FRM_EventTab_FirstEvent.Controls.Add(Me.LBL_EventSecondObject_FirstEvent)
        Me.FRM_EventTab_FirstEvent.Controls.Add(Me.LBL_EventFirstObject_FirstEvent)
        Me.FRM_EventTab_FirstEvent.Controls.Add(Me.LBL_EventValue_FirstEvent)
        Me.FRM_EventTab_FirstEvent.Controls.Add(Me.LBL_EventParameter_FirstEvent)
        Me.FRM_EventTab_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.FRM_EventTab_FirstEvent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FRM_EventTab_FirstEvent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_EventTab_FirstEvent.Location = New System.Drawing.Point(0, 0)
        Me.FRM_EventTab_FirstEvent.Name = "FRM_EventTab_FirstEvent"
        Me.FRM_EventTab_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_EventTab_FirstEvent.Size = New System.Drawing.Size(331, 275)
        Me.FRM_EventTab_FirstEvent.TabIndex = 256
        '
        'CMB_EventOperator_FirstEvent
        '
        Me.CMB_EventOperator_FirstEvent.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_EventOperator_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_EventOperator_FirstEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_EventOperator_FirstEvent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_EventOperator_FirstEvent.Location = New System.Drawing.Point(86, 33)
        Me.CMB_EventOperator_FirstEvent.Name = "CMB_EventOperator_FirstEvent"
        Me.CMB_EventOperator_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_EventOperator_FirstEvent.Size = New System.Drawing.Size(166, 21)
        Me.CMB_EventOperator_FirstEvent.TabIndex = 264
        '
        'CMB_EventSecondObject_FirstEvent
        '
        Me.CMB_EventSecondObject_FirstEvent.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_EventSecondObject_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_EventSecondObject_FirstEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_EventSecondObject_FirstEvent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_EventSecondObject_FirstEvent.Location = New System.Drawing.Point(86, 107)
        Me.CMB_EventSecondObject_FirstEvent.Name = "CMB_EventSecondObject_FirstEvent"
        Me.CMB_EventSecondObject_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_EventSecondObject_FirstEvent.Size = New System.Drawing.Size(115, 21)
        Me.CMB_EventSecondObject_FirstEvent.TabIndex = 263
        '
        'CMB_EventSecondLocation_FirstEvent
        '
        Me.CMB_EventSecondLocation_FirstEvent.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_EventSecondLocation_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_EventSecondLocation_FirstEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_EventSecondLocation_FirstEvent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_EventSecondLocation_FirstEvent.Location = New System.Drawing.Point(204, 107)
        Me.CMB_EventSecondLocation_FirstEvent.Name = "CMB_EventSecondLocation_FirstEvent"
        Me.CMB_EventSecondLocation_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_EventSecondLocation_FirstEvent.Size = New System.Drawing.Size(83, 21)
        Me.CMB_EventSecondLocation_FirstEvent.TabIndex = 262
        '
        'CMB_EventFirstObject_FirstEvent
        '
        Me.CMB_EventFirstObject_FirstEvent.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_EventFirstObject_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_EventFirstObject_FirstEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    End Sub

End Class
