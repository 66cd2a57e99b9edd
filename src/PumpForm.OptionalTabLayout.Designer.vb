Partial Class PumpForm
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart7()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PumpForm))
		OPT_MultiplePumps_Series.Size = New System.Drawing.Size(68, 19)
		OPT_MultiplePumps_Series.TabIndex = 2
		OPT_MultiplePumps_Series.TabStop = True
		OPT_MultiplePumps_Series.Tag = "2"
		OPT_MultiplePumps_Series.Text = "Series"
		OPT_MultiplePumps_Series.UseVisualStyleBackColor = False
		'
		'LBL_NumPumps
		'
		LBL_NumPumps.BackColor = System.Drawing.Color.Transparent
		LBL_NumPumps.Cursor = System.Windows.Forms.Cursors.Default
		LBL_NumPumps.ForeColor = System.Drawing.SystemColors.ControlText
		LBL_NumPumps.Location = New System.Drawing.Point(84, 51)
		LBL_NumPumps.Name = "LBL_NumPumps"
		LBL_NumPumps.RightToLeft = System.Windows.Forms.RightToLeft.No
		LBL_NumPumps.Size = New System.Drawing.Size(59, 17)
		LBL_NumPumps.TabIndex = 3
		LBL_NumPumps.Text = "Number:"
		'
		'FRM_Design
		'
		FRM_Design.BackColor = System.Drawing.SystemColors.Control
		FRM_Design.Controls.Add(TXT_DesignFactorJct)
		FRM_Design.Controls.Add(LBL_DesignFactor)
		FRM_Design.ForeColor = System.Drawing.SystemColors.ControlText
		FRM_Design.Location = New System.Drawing.Point(15, 121)
		FRM_Design.Name = "FRM_Design"
		FRM_Design.Padding = New System.Windows.Forms.Padding(0)
		FRM_Design.RightToLeft = System.Windows.Forms.RightToLeft.No
		FRM_Design.Size = New System.Drawing.Size(204, 45)
		FRM_Design.TabIndex = 4
		FRM_Design.TabStop = False
		FRM_Design.Text = "Design Factor"
		'
		'TXT_DesignFactorJct
		'
		TXT_DesignFactorJct.AcceptsReturn = True
		TXT_DesignFactorJct.BackColor = System.Drawing.SystemColors.Window
		TXT_DesignFactorJct.Cursor = System.Windows.Forms.Cursors.IBeam
		TXT_DesignFactorJct.ForeColor = System.Drawing.SystemColors.WindowText
		TXT_DesignFactorJct.Location = New System.Drawing.Point(161, 16)
		TXT_DesignFactorJct.MaxLength = 0
		TXT_DesignFactorJct.Name = "TXT_DesignFactorJct"
		TXT_DesignFactorJct.RightToLeft = System.Windows.Forms.RightToLeft.No
		TXT_DesignFactorJct.Size = New System.Drawing.Size(33, 21)
		TXT_DesignFactorJct.TabIndex = 1
		TXT_DesignFactorJct.Text = "1"
		'
		'LBL_DesignFactor
		'
		LBL_DesignFactor.BackColor = System.Drawing.SystemColors.Control
		LBL_DesignFactor.Cursor = System.Windows.Forms.Cursors.Default
		LBL_DesignFactor.ForeColor = System.Drawing.SystemColors.ControlText
		LBL_DesignFactor.Location = New System.Drawing.Point(11, 21)
		LBL_DesignFactor.Name = "LBL_DesignFactor"
		LBL_DesignFactor.RightToLeft = System.Windows.Forms.RightToLeft.No
		LBL_DesignFactor.Size = New System.Drawing.Size(174, 16)
		LBL_DesignFactor.TabIndex = 0
		LBL_DesignFactor.Text = "Pump Added Pre&ssure/Head:"
		'
		'FRM_InitialPressure
		'
		FRM_InitialPressure.BackColor = System.Drawing.SystemColors.Control
		FRM_InitialPressure.Controls.Add(TXT_InitialTemperature)
		FRM_InitialPressure.Controls.Add(CMB_InitialTemperatureUnits)
		FRM_InitialPressure.Controls.Add(OPT_InitialPressure_Head)
		FRM_InitialPressure.Controls.Add(OPT_InitialPressure_Pressure)
		FRM_InitialPressure.Controls.Add(CMB_InitialPressureUnits)
		FRM_InitialPressure.Controls.Add(TXT_InitialPressure)
		FRM_InitialPressure.Controls.Add(LBL_InitialTemperature)
		FRM_InitialPressure.Controls.Add(LBL_InitialPressure)
		FRM_InitialPressure.ForeColor = System.Drawing.SystemColors.ControlText
		FRM_InitialPressure.Location = New System.Drawing.Point(15, 14)
		FRM_InitialPressure.Name = "FRM_InitialPressure"
		FRM_InitialPressure.Padding = New System.Windows.Forms.Padding(0)
		FRM_InitialPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
		FRM_InitialPressure.Size = New System.Drawing.Size(204, 100)
		FRM_InitialPressure.TabIndex = 0
		FRM_InitialPressure.TabStop = False
		FRM_InitialPressure.Text = "Initial Guesses"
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
		'OPT_InitialPressure_Head
		'
		OPT_InitialPressure_Head.BackColor = System.Drawing.SystemColors.Control
		OPT_InitialPressure_Head.Cursor = System.Windows.Forms.Cursors.Default
		OPT_InitialPressure_Head.ForeColor = System.Drawing.SystemColors.ControlText
		OPT_InitialPressure_Head.Location = New System.Drawing.Point(16, 16)
		OPT_InitialPressure_Head.Name = "OPT_InitialPressure_Head"
		OPT_InitialPressure_Head.RightToLeft = System.Windows.Forms.RightToLeft.No
		OPT_InitialPressure_Head.Size = New System.Drawing.Size(82, 17)
		OPT_InitialPressure_Head.TabIndex = 0
		OPT_InitialPressure_Head.TabStop = True
		OPT_InitialPressure_Head.Tag = "0"
		OPT_InitialPressure_Head.Text = "Hea&d (HGL)"
		OPT_InitialPressure_Head.UseVisualStyleBackColor = False
		'
		'OPT_InitialPressure_Pressure
		'
		OPT_InitialPressure_Pressure.BackColor = System.Drawing.SystemColors.Control
		OPT_InitialPressure_Pressure.Cursor = System.Windows.Forms.Cursors.Default
		OPT_InitialPressure_Pressure.ForeColor = System.Drawing.SystemColors.ControlText
		OPT_InitialPressure_Pressure.Location = New System.Drawing.Point(107, 16)
		OPT_InitialPressure_Pressure.Name = "OPT_InitialPressure_Pressure"
		OPT_InitialPressure_Pressure.RightToLeft = System.Windows.Forms.RightToLeft.No
		OPT_InitialPressure_Pressure.Size = New System.Drawing.Size(73, 17)
		OPT_InitialPressure_Pressure.TabIndex = 1
		OPT_InitialPressure_Pressure.TabStop = True
		OPT_InitialPressure_Pressure.Tag = "1"
		OPT_InitialPressure_Pressure.Text = "Pressu&re"
		OPT_InitialPressure_Pressure.UseVisualStyleBackColor = False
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
		LBL_InitialPressure.TabIndex = 2
		LBL_InitialPressure.Text = "Initial Pressu&re:"
		'
		'FRM_Display
		'
		FRM_Display.BackColor = System.Drawing.SystemColors.Control
		FRM_Display.Controls.Add(CHK_DisplayNumber)
		FRM_Display.Controls.Add(CHK_DisplayName)
		FRM_Display.ForeColor = System.Drawing.SystemColors.ControlText
		FRM_Display.Location = New System.Drawing.Point(230, 14)
		FRM_Display.Name = "FRM_Display"
		FRM_Display.Padding = New System.Windows.Forms.Padding(0)
		FRM_Display.RightToLeft = System.Windows.Forms.RightToLeft.No
		FRM_Display.Size = New System.Drawing.Size(135, 100)
		FRM_Display.TabIndex = 1
		FRM_Display.TabStop = False
		FRM_Display.Text = "Display on Workspace"
		'
		'CHK_DisplayNumber
		'
		CHK_DisplayNumber.BackColor = System.Drawing.SystemColors.Control
		CHK_DisplayNumber.Cursor = System.Windows.Forms.Cursors.Default
		CHK_DisplayNumber.ForeColor = System.Drawing.SystemColors.ControlText
		CHK_DisplayNumber.Location = New System.Drawing.Point(10, 19)
		CHK_DisplayNumber.Name = "CHK_DisplayNumber"
		CHK_DisplayNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
		CHK_DisplayNumber.Size = New System.Drawing.Size(111, 19)
		CHK_DisplayNumber.TabIndex = 0
		CHK_DisplayNumber.Text = "Junction Numb&er"
		CHK_DisplayNumber.UseVisualStyleBackColor = False
		'
		'CHK_DisplayName
		'
		CHK_DisplayName.BackColor = System.Drawing.SystemColors.Control
		CHK_DisplayName.Cursor = System.Windows.Forms.Cursors.Default
		CHK_DisplayName.ForeColor = System.Drawing.SystemColors.ControlText
		CHK_DisplayName.Location = New System.Drawing.Point(10, 44)
		CHK_DisplayName.Name = "CHK_DisplayName"
		CHK_DisplayName.RightToLeft = System.Windows.Forms.RightToLeft.No
		CHK_DisplayName.Size = New System.Drawing.Size(111, 19)
		CHK_DisplayName.TabIndex = 1
		CHK_DisplayName.Text = "J&unction Name"
		CHK_DisplayName.UseVisualStyleBackColor = False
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
		FRM_Icon.Location = New System.Drawing.Point(15, 173)
		FRM_Icon.Name = "FRM_Icon"
		FRM_Icon.Padding = New System.Windows.Forms.Padding(0)
		FRM_Icon.RightToLeft = System.Windows.Forms.RightToLeft.No
		FRM_Icon.Size = New System.Drawing.Size(204, 100)
		FRM_Icon.TabIndex = 5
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
		IMG_Icon.TabIndex = 208
		IMG_Icon.TabStop = False
		'
		'FRM_Viscosity
		'
		FRM_Viscosity.BackColor = System.Drawing.SystemColors.Control
		FRM_Viscosity.Controls.Add(LBL_Visc_RatedRPM)
		FRM_Viscosity.Controls.Add(FRM_BEPFlow)
		FRM_Viscosity.Controls.Add(OPT_HeadCorrection_AssumeFlowAtBEP)
		FRM_Viscosity.Controls.Add(OPT_HeadCorrection_BaseCorrectionOnBEP)
		FRM_Viscosity.Controls.Add(OPT_HeadCorrection_WarmanDerating)
		FRM_Viscosity.Controls.Add(TXT_RatedPumpSpeedRPM)
		FRM_Viscosity.Controls.Add(LBL_HeadCorrection)
		FRM_Viscosity.Controls.Add(LBL_RatedPumpSpeedRPM)
		FRM_Viscosity.ForeColor = System.Drawing.SystemColors.ControlText
		FRM_Viscosity.Location = New System.Drawing.Point(230, 121)
		FRM_Viscosity.Name = "FRM_Viscosity"
		FRM_Viscosity.Padding = New System.Windows.Forms.Padding(0)
		FRM_Viscosity.RightToLeft = System.Windows.Forms.RightToLeft.No
		FRM_Viscosity.Size = New System.Drawing.Size(219, 217)
		FRM_Viscosity.TabIndex = 6
		FRM_Viscosity.TabStop = False
		'
		'LBL_Visc_RatedRPM
		'
		LBL_Visc_RatedRPM.AutoSize = True
		LBL_Visc_RatedRPM.Enabled = False
		LBL_Visc_RatedRPM.Location = New System.Drawing.Point(114, 169)
		LBL_Visc_RatedRPM.Name = "LBL_Visc_RatedRPM"
		LBL_Visc_RatedRPM.Size = New System.Drawing.Size(36, 13)
		LBL_Visc_RatedRPM.TabIndex = 7
		LBL_Visc_RatedRPM.Text = "speed"
		LBL_Visc_RatedRPM.Visible = False
		'
		'FRM_BEPFlow
		'
		FRM_BEPFlow.BackColor = System.Drawing.SystemColors.Control
		FRM_BEPFlow.Controls.Add(OPT_BEPFlow_UserSpecified)
		FRM_BEPFlow.Controls.Add(OPT_BEPFlow_Calculated)
		FRM_BEPFlow.Controls.Add(TXT_MaxEffFlowRate)
		FRM_BEPFlow.Controls.Add(CMB_MaxEffFlowRateUnits)
		FRM_BEPFlow.ForeColor = System.Drawing.SystemColors.ControlText
		FRM_BEPFlow.Location = New System.Drawing.Point(12, 78)
		FRM_BEPFlow.Name = "FRM_BEPFlow"
		FRM_BEPFlow.Padding = New System.Windows.Forms.Padding(0)
		FRM_BEPFlow.RightToLeft = System.Windows.Forms.RightToLeft.No
		FRM_BEPFlow.Size = New System.Drawing.Size(195, 84)
		FRM_BEPFlow.TabIndex = 3
		FRM_BEPFlow.TabStop = False
		FRM_BEPFlow.Text = "Flow Rate At Best Efficiency Point"
		'
		'OPT_BEPFlow_UserSpecified
		'
		OPT_BEPFlow_UserSpecified.BackColor = System.Drawing.SystemColors.Control
		OPT_BEPFlow_UserSpecified.Cursor = System.Windows.Forms.Cursors.Default
		OPT_BEPFlow_UserSpecified.ForeColor = System.Drawing.SystemColors.ControlText
		OPT_BEPFlow_UserSpecified.Location = New System.Drawing.Point(8, 35)
		OPT_BEPFlow_UserSpecified.Name = "OPT_BEPFlow_UserSpecified"
		OPT_BEPFlow_UserSpecified.RightToLeft = System.Windows.Forms.RightToLeft.No
		OPT_BEPFlow_UserSpecified.Size = New System.Drawing.Size(106, 17)
		OPT_BEPFlow_UserSpecified.TabIndex = 1
		OPT_BEPFlow_UserSpecified.TabStop = True
		OPT_BEPFlow_UserSpecified.Tag = "0"
		OPT_BEPFlow_UserSpecified.Text = "User Speci&fied"
		OPT_BEPFlow_UserSpecified.UseVisualStyleBackColor = False
		'
		'OPT_BEPFlow_Calculated
		'
		OPT_BEPFlow_Calculated.BackColor = System.Drawing.SystemColors.Control
		OPT_BEPFlow_Calculated.Cursor = System.Windows.Forms.Cursors.Default
		OPT_BEPFlow_Calculated.ForeColor = System.Drawing.SystemColors.ControlText
		OPT_BEPFlow_Calculated.Location = New System.Drawing.Point(8, 15)
		OPT_BEPFlow_Calculated.Name = "OPT_BEPFlow_Calculated"
		OPT_BEPFlow_Calculated.RightToLeft = System.Windows.Forms.RightToLeft.No
		OPT_BEPFlow_Calculated.Size = New System.Drawing.Size(108, 19)
		OPT_BEPFlow_Calculated.TabIndex = 0
		OPT_BEPFlow_Calculated.TabStop = True
		OPT_BEPFlow_Calculated.Tag = "1"
		OPT_BEPFlow_Calculated.Text = "&Calculated"
		OPT_BEPFlow_Calculated.UseVisualStyleBackColor = False
		'
		'TXT_MaxEffFlowRate
		'
		TXT_MaxEffFlowRate.AcceptsReturn = True
		TXT_MaxEffFlowRate.BackColor = System.Drawing.SystemColors.Window
		TXT_MaxEffFlowRate.Cursor = System.Windows.Forms.Cursors.IBeam
		TXT_MaxEffFlowRate.ForeColor = System.Drawing.SystemColors.WindowText
		TXT_MaxEffFlowRate.Location = New System.Drawing.Point(21, 58)
		TXT_MaxEffFlowRate.MaxLength = 0
		TXT_MaxEffFlowRate.Name = "TXT_MaxEffFlowRate"
		TXT_MaxEffFlowRate.RightToLeft = System.Windows.Forms.RightToLeft.No
		TXT_MaxEffFlowRate.Size = New System.Drawing.Size(65, 21)
		TXT_MaxEffFlowRate.TabIndex = 2
		'
		'CMB_MaxEffFlowRateUnits
		'
		CMB_MaxEffFlowRateUnits.BackColor = System.Drawing.SystemColors.Window
		CMB_MaxEffFlowRateUnits.Cursor = System.Windows.Forms.Cursors.Default
		CMB_MaxEffFlowRateUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		CMB_MaxEffFlowRateUnits.ForeColor = System.Drawing.SystemColors.WindowText
		CMB_MaxEffFlowRateUnits.Location = New System.Drawing.Point(92, 58)
		CMB_MaxEffFlowRateUnits.Name = "CMB_MaxEffFlowRateUnits"
		CMB_MaxEffFlowRateUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		CMB_MaxEffFlowRateUnits.Size = New System.Drawing.Size(96, 21)
		CMB_MaxEffFlowRateUnits.TabIndex = 3
		'
		'OPT_HeadCorrection_AssumeFlowAtBEP
		'
		OPT_HeadCorrection_AssumeFlowAtBEP.BackColor = System.Drawing.SystemColors.Control
		OPT_HeadCorrection_AssumeFlowAtBEP.Cursor = System.Windows.Forms.Cursors.Default
		OPT_HeadCorrection_AssumeFlowAtBEP.ForeColor = System.Drawing.SystemColors.ControlText
		OPT_HeadCorrection_AssumeFlowAtBEP.Location = New System.Drawing.Point(9, 36)
		OPT_HeadCorrection_AssumeFlowAtBEP.Name = "OPT_HeadCorrection_AssumeFlowAtBEP"
		OPT_HeadCorrection_AssumeFlowAtBEP.RightToLeft = System.Windows.Forms.RightToLeft.No
		OPT_HeadCorrection_AssumeFlowAtBEP.Size = New System.Drawing.Size(205, 19)
		OPT_HeadCorrection_AssumeFlowAtBEP.TabIndex = 1
		OPT_HeadCorrection_AssumeFlowAtBEP.TabStop = True
		OPT_HeadCorrection_AssumeFlowAtBEP.Tag = "0"
		OPT_HeadCorrection_AssumeFlowAtBEP.Text = "Assum&e Calculated Flow Is At BEP"
		OPT_HeadCorrection_AssumeFlowAtBEP.UseVisualStyleBackColor = False
		'
		'OPT_HeadCorrection_BaseCorrectionOnBEP
		'
		OPT_HeadCorrection_BaseCorrectionOnBEP.BackColor = System.Drawing.SystemColors.Control
		OPT_HeadCorrection_BaseCorrectionOnBEP.Cursor = System.Windows.Forms.Cursors.Default
		OPT_HeadCorrection_BaseCorrectionOnBEP.ForeColor = System.Drawing.SystemColors.ControlText
		OPT_HeadCorrection_BaseCorrectionOnBEP.Location = New System.Drawing.Point(9, 56)
		OPT_HeadCorrection_BaseCorrectionOnBEP.Name = "OPT_HeadCorrection_BaseCorrectionOnBEP"
		OPT_HeadCorrection_BaseCorrectionOnBEP.RightToLeft = System.Windows.Forms.RightToLeft.No
		OPT_HeadCorrection_BaseCorrectionOnBEP.Size = New System.Drawing.Size(207, 19)
		OPT_HeadCorrection_BaseCorrectionOnBEP.TabIndex = 2
		OPT_HeadCorrection_BaseCorrectionOnBEP.TabStop = True
		OPT_HeadCorrection_BaseCorrectionOnBEP.Tag = "1"
		OPT_HeadCorrection_BaseCorrectionOnBEP.Text = "Base Correctio&n On Flow Data At BEP"
		OPT_HeadCorrection_BaseCorrectionOnBEP.UseVisualStyleBackColor = False
		'
		'OPT_HeadCorrection_WarmanDerating
		'
		OPT_HeadCorrection_WarmanDerating.BackColor = System.Drawing.SystemColors.Control
		OPT_HeadCorrection_WarmanDerating.Cursor = System.Windows.Forms.Cursors.Default
		OPT_HeadCorrection_WarmanDerating.ForeColor = System.Drawing.SystemColors.ControlText
		OPT_HeadCorrection_WarmanDerating.Location = New System.Drawing.Point(9, 187)
		OPT_HeadCorrection_WarmanDerating.Name = "OPT_HeadCorrection_WarmanDerating"
		OPT_HeadCorrection_WarmanDerating.RightToLeft = System.Windows.Forms.RightToLeft.No
		OPT_HeadCorrection_WarmanDerating.Size = New System.Drawing.Size(205, 19)
		OPT_HeadCorrection_WarmanDerating.TabIndex = 6
		OPT_HeadCorrection_WarmanDerating.TabStop = True
		OPT_HeadCorrection_WarmanDerating.Tag = "9"
		OPT_HeadCorrection_WarmanDerating.Text = "Use Warman Pump Derating"
		OPT_HeadCorrection_WarmanDerating.UseVisualStyleBackColor = False
		OPT_HeadCorrection_WarmanDerating.Visible = False
		'
		'TXT_RatedPumpSpeedRPM
		'
		TXT_RatedPumpSpeedRPM.AcceptsReturn = True
		TXT_RatedPumpSpeedRPM.BackColor = System.Drawing.SystemColors.Window
		TXT_RatedPumpSpeedRPM.Cursor = System.Windows.Forms.Cursors.IBeam
		TXT_RatedPumpSpeedRPM.ForeColor = System.Drawing.SystemColors.WindowText
		TXT_RatedPumpSpeedRPM.Location = New System.Drawing.Point(112, 166)
		TXT_RatedPumpSpeedRPM.MaxLength = 0
		TXT_RatedPumpSpeedRPM.Name = "TXT_RatedPumpSpeedRPM"
		TXT_RatedPumpSpeedRPM.RightToLeft = System.Windows.Forms.RightToLeft.No
		TXT_RatedPumpSpeedRPM.Size = New System.Drawing.Size(53, 21)
		TXT_RatedPumpSpeedRPM.TabIndex = 5
		'
		'LBL_HeadCorrection
		'
		LBL_HeadCorrection.BackColor = System.Drawing.Color.Transparent
		LBL_HeadCorrection.Cursor = System.Windows.Forms.Cursors.Default
		LBL_HeadCorrection.ForeColor = System.Drawing.SystemColors.ControlText
		LBL_HeadCorrection.Location = New System.Drawing.Point(7, 21)
		LBL_HeadCorrection.Name = "LBL_HeadCorrection"
		LBL_HeadCorrection.RightToLeft = System.Windows.Forms.RightToLeft.No
		LBL_HeadCorrection.Size = New System.Drawing.Size(200, 24)
		LBL_HeadCorrection.TabIndex = 0
		LBL_HeadCorrection.Text = "Head Correction (ANSI/HI 9.6.7-2015):"
		'
		'LBL_RatedPumpSpeedRPM
		'
		LBL_RatedPumpSpeedRPM.BackColor = System.Drawing.SystemColors.Control
		LBL_RatedPumpSpeedRPM.Cursor = System.Windows.Forms.Cursors.Default
		LBL_RatedPumpSpeedRPM.ForeColor = System.Drawing.SystemColors.ControlText
		LBL_RatedPumpSpeedRPM.Location = New System.Drawing.Point(12, 169)
		LBL_RatedPumpSpeedRPM.Name = "LBL_RatedPumpSpeedRPM"
		LBL_RatedPumpSpeedRPM.RightToLeft = System.Windows.Forms.RightToLeft.No
		LBL_RatedPumpSpeedRPM.Size = New System.Drawing.Size(99, 18)
		LBL_RatedPumpSpeedRPM.TabIndex = 4
		LBL_RatedPumpSpeedRPM.Text = "Rated Speed (rpm): "
		'
		'FRM_AddEfficiencyData
		'
		FRM_AddEfficiencyData.BackColor = System.Drawing.SystemColors.Control
		FRM_AddEfficiencyData.Controls.Add(CMB_EffPowerUnits)
		FRM_AddEfficiencyData.Controls.Add(GRD_EfficiencyData)
		FRM_AddEfficiencyData.Controls.Add(LBL_EffPowerUnits)
		FRM_AddEfficiencyData.Controls.Add(LBL_OptionalColor)
		FRM_AddEfficiencyData.Controls.Add(BTN_EditLossGrid)
		FRM_AddEfficiencyData.ForeColor = System.Drawing.SystemColors.ControlText
		FRM_AddEfficiencyData.Location = New System.Drawing.Point(455, 121)
		FRM_AddEfficiencyData.Name = "FRM_AddEfficiencyData"
		FRM_AddEfficiencyData.Padding = New System.Windows.Forms.Padding(0)
		FRM_AddEfficiencyData.RightToLeft = System.Windows.Forms.RightToLeft.No
		FRM_AddEfficiencyData.Size = New System.Drawing.Size(304, 165)
		FRM_AddEfficiencyData.TabIndex = 9
		FRM_AddEfficiencyData.TabStop = False
		FRM_AddEfficiencyData.Text = "Additional Efficiency Data"
		'
		'CMB_EffPowerUnits
		'
		CMB_EffPowerUnits.BackColor = System.Drawing.SystemColors.Window
		CMB_EffPowerUnits.Cursor = System.Windows.Forms.Cursors.Default
		CMB_EffPowerUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		CMB_EffPowerUnits.ForeColor = System.Drawing.SystemColors.WindowText
		CMB_EffPowerUnits.Location = New System.Drawing.Point(87, 110)
		CMB_EffPowerUnits.Name = "CMB_EffPowerUnits"
		CMB_EffPowerUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		CMB_EffPowerUnits.Size = New System.Drawing.Size(96, 21)
		CMB_EffPowerUnits.TabIndex = 1
		'
		'GRD_EfficiencyData
		'
		GRD_EfficiencyData.ColumnInfo = "10,1,0,0,0,100,Columns:"
		GRD_EfficiencyData.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
		GRD_EfficiencyData.Font = New System.Drawing.Font("Tahoma", 8.25!)
		GRD_EfficiencyData.GridColorFixed = System.Drawing.SystemColors.ControlDark
		GRD_EfficiencyData.Location = New System.Drawing.Point(15, 19)
		GRD_EfficiencyData.Name = "GRD_EfficiencyData"
		GRD_EfficiencyData.NodeClosedPicture = Nothing
		GRD_EfficiencyData.NodeOpenPicture = Nothing
		GRD_EfficiencyData.OutlineCol = -1
		GRD_EfficiencyData.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
		GRD_EfficiencyData.Size = New System.Drawing.Size(277, 86)
		GRD_EfficiencyData.StyleInfo = resources.GetString("GRD_EfficiencyData.StyleInfo")
		GRD_EfficiencyData.TabIndex = 4
		GRD_EfficiencyData.TreeColor = System.Drawing.Color.DarkGray
		'
		'LBL_EffPowerUnits
		'
		LBL_EffPowerUnits.BackColor = System.Drawing.SystemColors.Control
		LBL_EffPowerUnits.Cursor = System.Windows.Forms.Cursors.Default
		LBL_EffPowerUnits.ForeColor = System.Drawing.SystemColors.ControlText
		LBL_EffPowerUnits.Location = New System.Drawing.Point(15, 112)
		LBL_EffPowerUnits.Name = "LBL_EffPowerUnits"
		LBL_EffPowerUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		LBL_EffPowerUnits.Size = New System.Drawing.Size(84, 16)
		LBL_EffPowerUnits.TabIndex = 0
		LBL_EffPowerUnits.Text = "Power Units:"
		'
		'LBL_OptionalColor
		'
		LBL_OptionalColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		LBL_OptionalColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		LBL_OptionalColor.Cursor = System.Windows.Forms.Cursors.Default
		LBL_OptionalColor.ForeColor = System.Drawing.SystemColors.WindowText
		LBL_OptionalColor.Location = New System.Drawing.Point(144, 139)
		LBL_OptionalColor.Name = "LBL_OptionalColor"
		LBL_OptionalColor.RightToLeft = System.Windows.Forms.RightToLeft.No
		LBL_OptionalColor.Size = New System.Drawing.Size(89, 15)
		LBL_OptionalColor.TabIndex = 3
		LBL_OptionalColor.Text = "Optional Data"
		LBL_OptionalColor.TextAlign = System.Drawing.ContentAlignment.TopCenter
		LBL_OptionalColor.Visible = False
		'
		'BTN_EditLossGrid
		'
		BTN_EditLossGrid.ContextMenuStrip = mEditGrid
		BTN_EditLossGrid.Image = My.Resources.Resources.aft16_Table_Draw
		BTN_EditLossGrid.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		BTN_EditLossGrid.Location = New System.Drawing.Point(14, 135)
		BTN_EditLossGrid.Name = "BTN_EditLossGrid"
		BTN_EditLossGrid.Size = New System.Drawing.Size(100, 23)
		BTN_EditLossGrid.SplitMenu = Nothing
		BTN_EditLossGrid.SplitMenuStrip = mEditGrid
		BTN_EditLossGrid.TabIndex = 186
		BTN_EditLossGrid.Text = "          Edit Table"
		BTN_EditLossGrid.UseVisualStyleBackColor = True
		'
		'FRM_SpecialCondition
		'
		FRM_SpecialCondition.BackColor = System.Drawing.SystemColors.Control
		FRM_SpecialCondition.Controls.Add(OPT_SpecialCondition_OffWithFlow)
		FRM_SpecialCondition.Controls.Add(OPT_SpecialCondition_None)
		FRM_SpecialCondition.Controls.Add(OPT_SpecialCondition_OffNoFlow)
		FRM_SpecialCondition.ForeColor = System.Drawing.SystemColors.ControlText
		FRM_SpecialCondition.Location = New System.Drawing.Point(375, 14)
		FRM_SpecialCondition.Name = "FRM_SpecialCondition"
		FRM_SpecialCondition.Padding = New System.Windows.Forms.Padding(0)
		FRM_SpecialCondition.RightToLeft = System.Windows.Forms.RightToLeft.No
		FRM_SpecialCondition.Size = New System.Drawing.Size(181, 100)
		FRM_SpecialCondition.TabIndex = 2
		FRM_SpecialCondition.TabStop = False
		FRM_SpecialCondition.Text = "Special Condition"
		'
		'OPT_SpecialCondition_OffWithFlow
		'
		OPT_SpecialCondition_OffWithFlow.BackColor = System.Drawing.SystemColors.Control
		OPT_SpecialCondition_OffWithFlow.Cursor = System.Windows.Forms.Cursors.Default
		OPT_SpecialCondition_OffWithFlow.ForeColor = System.Drawing.SystemColors.ControlText
		OPT_SpecialCondition_OffWithFlow.Location = New System.Drawing.Point(10, 59)
		OPT_SpecialCondition_OffWithFlow.Name = "OPT_SpecialCondition_OffWithFlow"
		OPT_SpecialCondition_OffWithFlow.RightToLeft = System.Windows.Forms.RightToLeft.No
		OPT_SpecialCondition_OffWithFlow.Size = New System.Drawing.Size(162, 19)
		OPT_SpecialCondition_OffWithFlow.TabIndex = 2
		OPT_SpecialCondition_OffWithFlow.TabStop = True
		OPT_SpecialCondition_OffWithFlow.Tag = "2"
		OPT_SpecialCondition_OffWithFlow.Text = "Pump O&ff With Flow Through"
		OPT_SpecialCondition_OffWithFlow.UseVisualStyleBackColor = False
		'
		'OPT_SpecialCondition_None
		'
		OPT_SpecialCondition_None.BackColor = System.Drawing.SystemColors.Control
		OPT_SpecialCondition_None.Cursor = System.Windows.Forms.Cursors.Default
		OPT_SpecialCondition_None.ForeColor = System.Drawing.SystemColors.ControlText
		OPT_SpecialCondition_None.Location = New System.Drawing.Point(10, 19)
		OPT_SpecialCondition_None.Name = "OPT_SpecialCondition_None"
		OPT_SpecialCondition_None.RightToLeft = System.Windows.Forms.RightToLeft.No
		OPT_SpecialCondition_None.Size = New System.Drawing.Size(71, 19)
		OPT_SpecialCondition_None.TabIndex = 0
		OPT_SpecialCondition_None.TabStop = True
		OPT_SpecialCondition_None.Tag = "0"
		OPT_SpecialCondition_None.Text = "&None"
		OPT_SpecialCondition_None.UseVisualStyleBackColor = False
		'
		'OPT_SpecialCondition_OffNoFlow
		'
		OPT_SpecialCondition_OffNoFlow.BackColor = System.Drawing.SystemColors.Control
		OPT_SpecialCondition_OffNoFlow.Cursor = System.Windows.Forms.Cursors.Default
		OPT_SpecialCondition_OffNoFlow.ForeColor = System.Drawing.SystemColors.ControlText
		OPT_SpecialCondition_OffNoFlow.Location = New System.Drawing.Point(10, 39)
		OPT_SpecialCondition_OffNoFlow.Name = "OPT_SpecialCondition_OffNoFlow"
		OPT_SpecialCondition_OffNoFlow.RightToLeft = System.Windows.Forms.RightToLeft.No
		OPT_SpecialCondition_OffNoFlow.Size = New System.Drawing.Size(138, 19)
		OPT_SpecialCondition_OffNoFlow.TabIndex = 1
		OPT_SpecialCondition_OffNoFlow.TabStop = True
		OPT_SpecialCondition_OffNoFlow.Tag = "1"
		OPT_SpecialCondition_OffNoFlow.Text = "Pump Off &No Flow"
		OPT_SpecialCondition_OffNoFlow.UseVisualStyleBackColor = False
		'
		'FRM_ImpellerDia
		'
		FRM_ImpellerDia.BackColor = System.Drawing.SystemColors.Control
		FRM_ImpellerDia.Controls.Add(TXT_MinImpellerDia)
		FRM_ImpellerDia.Controls.Add(TXT_MaxImpellerDia)
		FRM_ImpellerDia.Controls.Add(CMB_ImpellerDiaUnits)
		FRM_ImpellerDia.Controls.Add(LBL_MinImpellerDia)
		FRM_ImpellerDia.Controls.Add(LBL_MaxImpellerDia)
		FRM_ImpellerDia.ForeColor = System.Drawing.SystemColors.ControlText
		FRM_ImpellerDia.Location = New System.Drawing.Point(414, 301)
		FRM_ImpellerDia.Name = "FRM_ImpellerDia"
		FRM_ImpellerDia.Padding = New System.Windows.Forms.Padding(0)
		FRM_ImpellerDia.RightToLeft = System.Windows.Forms.RightToLeft.No
		FRM_ImpellerDia.Size = New System.Drawing.Size(349, 71)
		FRM_ImpellerDia.TabIndex = 10
		FRM_ImpellerDia.TabStop = False
		FRM_ImpellerDia.Text = "Impeller Diameter"
		FRM_ImpellerDia.Visible = False
		'
		'TXT_MinImpellerDia
		'
		TXT_MinImpellerDia.AcceptsReturn = True
		TXT_MinImpellerDia.BackColor = System.Drawing.SystemColors.Window
		TXT_MinImpellerDia.Cursor = System.Windows.Forms.Cursors.IBeam
		TXT_MinImpellerDia.ForeColor = System.Drawing.SystemColors.WindowText
		TXT_MinImpellerDia.Location = New System.Drawing.Point(126, 43)
		TXT_MinImpellerDia.MaxLength = 0
		TXT_MinImpellerDia.Name = "TXT_MinImpellerDia"
		TXT_MinImpellerDia.RightToLeft = System.Windows.Forms.RightToLeft.No
		TXT_MinImpellerDia.Size = New System.Drawing.Size(75, 21)
		TXT_MinImpellerDia.TabIndex = 4
		'
		'TXT_MaxImpellerDia
		'
		TXT_MaxImpellerDia.AcceptsReturn = True
		TXT_MaxImpellerDia.BackColor = System.Drawing.SystemColors.Window
		TXT_MaxImpellerDia.Cursor = System.Windows.Forms.Cursors.IBeam
		TXT_MaxImpellerDia.ForeColor = System.Drawing.SystemColors.WindowText
		TXT_MaxImpellerDia.Location = New System.Drawing.Point(126, 19)
		TXT_MaxImpellerDia.MaxLength = 0
		TXT_MaxImpellerDia.Name = "TXT_MaxImpellerDia"
		TXT_MaxImpellerDia.RightToLeft = System.Windows.Forms.RightToLeft.No
		TXT_MaxImpellerDia.Size = New System.Drawing.Size(75, 21)
		TXT_MaxImpellerDia.TabIndex = 1
		'
		'CMB_ImpellerDiaUnits
		'
		CMB_ImpellerDiaUnits.BackColor = System.Drawing.SystemColors.Window
		CMB_ImpellerDiaUnits.Cursor = System.Windows.Forms.Cursors.Default
		CMB_ImpellerDiaUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		CMB_ImpellerDiaUnits.ForeColor = System.Drawing.SystemColors.WindowText
		CMB_ImpellerDiaUnits.Location = New System.Drawing.Point(210, 19)
		CMB_ImpellerDiaUnits.Name = "CMB_ImpellerDiaUnits"
		CMB_ImpellerDiaUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		CMB_ImpellerDiaUnits.Size = New System.Drawing.Size(123, 21)
		CMB_ImpellerDiaUnits.TabIndex = 2
		'
		'LBL_MinImpellerDia
		'
		LBL_MinImpellerDia.BackColor = System.Drawing.SystemColors.Control
		LBL_MinImpellerDia.Cursor = System.Windows.Forms.Cursors.Default
		LBL_MinImpellerDia.ForeColor = System.Drawing.SystemColors.ControlText
		LBL_MinImpellerDia.Location = New System.Drawing.Point(16, 45)
		LBL_MinImpellerDia.Name = "LBL_MinImpellerDia"
		LBL_MinImpellerDia.RightToLeft = System.Windows.Forms.RightToLeft.No
		LBL_MinImpellerDia.Size = New System.Drawing.Size(97, 16)
		LBL_MinImpellerDia.TabIndex = 3
		LBL_MinImpellerDia.Text = "Minimum Diameter:"
		'
		'LBL_MaxImpellerDia
		'
		LBL_MaxImpellerDia.BackColor = System.Drawing.SystemColors.Control
		LBL_MaxImpellerDia.Cursor = System.Windows.Forms.Cursors.Default
		LBL_MaxImpellerDia.ForeColor = System.Drawing.SystemColors.ControlText
		LBL_MaxImpellerDia.Location = New System.Drawing.Point(16, 21)
		LBL_MaxImpellerDia.Name = "LBL_MaxImpellerDia"
		LBL_MaxImpellerDia.RightToLeft = System.Windows.Forms.RightToLeft.No
		LBL_MaxImpellerDia.Size = New System.Drawing.Size(97, 16)
		LBL_MaxImpellerDia.TabIndex = 0
		LBL_MaxImpellerDia.Text = "Maximum Diameter:"
		'
		'FRM_ShaftSize
		'
		FRM_ShaftSize.BackColor = System.Drawing.SystemColors.Control
		FRM_ShaftSize.Controls.Add(CMB_ShaftSizeUnits)
		FRM_ShaftSize.Controls.Add(TXT_ShaftSize)
		FRM_ShaftSize.ForeColor = System.Drawing.SystemColors.ControlText
		FRM_ShaftSize.Location = New System.Drawing.Point(276, 305)
		FRM_ShaftSize.Name = "FRM_ShaftSize"
		FRM_ShaftSize.Padding = New System.Windows.Forms.Padding(0)
		FRM_ShaftSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		FRM_ShaftSize.Size = New System.Drawing.Size(349, 56)
		FRM_ShaftSize.TabIndex = 8
		FRM_ShaftSize.TabStop = False
		FRM_ShaftSize.Text = "Shaft Size"
		FRM_ShaftSize.Visible = False
		'
		'CMB_ShaftSizeUnits
		'
		CMB_ShaftSizeUnits.BackColor = System.Drawing.SystemColors.Window
		CMB_ShaftSizeUnits.Cursor = System.Windows.Forms.Cursors.Default
		CMB_ShaftSizeUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		CMB_ShaftSizeUnits.ForeColor = System.Drawing.SystemColors.WindowText
		CMB_ShaftSizeUnits.Location = New System.Drawing.Point(101, 22)
		CMB_ShaftSizeUnits.Name = "CMB_ShaftSizeUnits"
		CMB_ShaftSizeUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		CMB_ShaftSizeUnits.Size = New System.Drawing.Size(123, 21)
		CMB_ShaftSizeUnits.TabIndex = 1
		'
		'TXT_ShaftSize
		'
		TXT_ShaftSize.AcceptsReturn = True
		TXT_ShaftSize.BackColor = System.Drawing.SystemColors.Window
		TXT_ShaftSize.Cursor = System.Windows.Forms.Cursors.IBeam
		TXT_ShaftSize.ForeColor = System.Drawing.SystemColors.WindowText
		TXT_ShaftSize.Location = New System.Drawing.Point(16, 22)
		TXT_ShaftSize.MaxLength = 0
		TXT_ShaftSize.Name = "TXT_ShaftSize"
		TXT_ShaftSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		TXT_ShaftSize.Size = New System.Drawing.Size(75, 21)
		TXT_ShaftSize.TabIndex = 0
		'
		'TAB_DesignAlerts
		'
		TAB_DesignAlerts.Controls.Add(_FRM_DesignAlerts)
		TAB_DesignAlerts.Name = "TAB_DesignAlerts"
		TAB_DesignAlerts.Size = New System.Drawing.Size(822, 540)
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
		_FRM_DesignAlerts.Size = New System.Drawing.Size(822, 540)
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
		BTN_DAInvert.Location = New System.Drawing.Point(110, 167)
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
		BTN_DAAll.Location = New System.Drawing.Point(28, 167)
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
		BTN_DANone.Location = New System.Drawing.Point(69, 167)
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
		BTN_DAManager.Location = New System.Drawing.Point(321, 167)
		BTN_DAManager.Name = "BTN_DAManager"
		BTN_DAManager.RightToLeft = System.Windows.Forms.RightToLeft.No
		BTN_DAManager.Size = New System.Drawing.Size(155, 27)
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
		LST_DesignAlerts.Size = New System.Drawing.Size(448, 84)
		LST_DesignAlerts.TabIndex = 1
		'
		'TAB_Sizing
		'
		TAB_Sizing.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
		TAB_Sizing.Appearance.PageClient.Options.UseBackColor = True
		TAB_Sizing.Controls.Add(_FRM_TabFolder_6)
		TAB_Sizing.Name = "TAB_Sizing"
		TAB_Sizing.Size = New System.Drawing.Size(822, 540)
		TAB_Sizing.TabVisible = True
		TAB_Sizing.Text = "Si&zing"
		'
		'_FRM_TabFolder_6
		'
		_FRM_TabFolder_6.BackColor = System.Drawing.SystemColors.Control
		_FRM_TabFolder_6.Controls.Add(FRM_Linking)
		_FRM_TabFolder_6.Controls.Add(LST_Constraints)
		_FRM_TabFolder_6.Controls.Add(FRM_Sizing)
		_FRM_TabFolder_6.Controls.Add(LST_PumpList)
		_FRM_TabFolder_6.Controls.Add(BTN_SetJctCost)
		_FRM_TabFolder_6.Controls.Add(LST_CostsInfo)
		_FRM_TabFolder_6.Controls.Add(BTN_SelectConstraint_Invert)
		_FRM_TabFolder_6.Controls.Add(BTN_SelectConstraint_All)
		_FRM_TabFolder_6.Controls.Add(BTN_SelectConstraint_None)
		_FRM_TabFolder_6.Controls.Add(BTN_SizingSummary)
	End Sub
#End Region
End Class
