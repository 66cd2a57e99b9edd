Partial Class ValveForm
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart3()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ValveForm))
		'
		'LBL_FL
		'
		Me.LBL_FL.Location = New System.Drawing.Point(203, 297)
		Me.LBL_FL.Name = "LBL_FL"
		Me.LBL_FL.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_FL.Size = New System.Drawing.Size(33, 15)
		Me.LBL_FL.TabIndex = 11
		Me.LBL_FL.Text = "F&L:"
		'
		'LBL_xt
		'
		Me.LBL_xt.BackColor = System.Drawing.Color.Transparent
		Me.LBL_xt.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_xt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_xt.Location = New System.Drawing.Point(203, 274)
		Me.LBL_xt.Name = "LBL_xt"
		Me.LBL_xt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_xt.Size = New System.Drawing.Size(33, 15)
		Me.LBL_xt.TabIndex = 9
		Me.LBL_xt.Text = "&Xt:"
		'
		'LBL_Loss
		'
		Me.LBL_Loss.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_Loss.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Loss.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Loss.Location = New System.Drawing.Point(203, 250)
		Me.LBL_Loss.Name = "LBL_Loss"
		Me.LBL_Loss.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Loss.Size = New System.Drawing.Size(36, 15)
		Me.LBL_Loss.TabIndex = 6
		Me.LBL_Loss.Text = "C&v:"
		'
		'FRM_ValveDef
		'
		Me.FRM_ValveDef.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_ValveDef.Controls.Add(Me.LBL_Abbreviations_Miller)
		Me.FRM_ValveDef.Controls.Add(Me.LBL_Abbreviations_Abbreviations)
		Me.FRM_ValveDef.Controls.Add(Me.LBL_Abbreviations_Dia)
		Me.FRM_ValveDef.Controls.Add(Me.LBL_Abbreviations_PctOpen)
		Me.FRM_ValveDef.Controls.Add(Me.LBL_Abbreviations_AreaRatio)
		Me.FRM_ValveDef.Controls.Add(Me.LBL_Abbreviations_Degrees)
		Me.FRM_ValveDef.Controls.Add(Me.LBL_Abbreviations_Crane)
		Me.FRM_ValveDef.Controls.Add(Me.LBL_Abbreviations_Idelchik)
		Me.FRM_ValveDef.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_ValveDef.Location = New System.Drawing.Point(381, 6)
		Me.FRM_ValveDef.Name = "FRM_ValveDef"
		Me.FRM_ValveDef.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_ValveDef.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_ValveDef.Size = New System.Drawing.Size(357, 83)
		Me.FRM_ValveDef.TabIndex = 21
		Me.FRM_ValveDef.TabStop = False
		Me.FRM_ValveDef.Text = "Handbook Database List Definitions"
		Me.FRM_ValveDef.Visible = False
		'
		'LBL_Abbreviations_Miller
		'
		Me.LBL_Abbreviations_Miller.AutoSize = True
		Me.LBL_Abbreviations_Miller.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Abbreviations_Miller.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Abbreviations_Miller.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Abbreviations_Miller.Location = New System.Drawing.Point(229, 54)
		Me.LBL_Abbreviations_Miller.Name = "LBL_Abbreviations_Miller"
		Me.LBL_Abbreviations_Miller.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Abbreviations_Miller.Size = New System.Drawing.Size(61, 13)
		Me.LBL_Abbreviations_Miller.TabIndex = 7
		Me.LBL_Abbreviations_Miller.Text = "(M) = Miller"
		'
		'LBL_Abbreviations_Abbreviations
		'
		Me.LBL_Abbreviations_Abbreviations.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Abbreviations_Abbreviations.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Abbreviations_Abbreviations.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Abbreviations_Abbreviations.Location = New System.Drawing.Point(8, 17)
		Me.LBL_Abbreviations_Abbreviations.Name = "LBL_Abbreviations_Abbreviations"
		Me.LBL_Abbreviations_Abbreviations.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Abbreviations_Abbreviations.Size = New System.Drawing.Size(123, 14)
		Me.LBL_Abbreviations_Abbreviations.TabIndex = 0
		Me.LBL_Abbreviations_Abbreviations.Text = "Abbreviations:"
		'
		'LBL_Abbreviations_Dia
		'
		Me.LBL_Abbreviations_Dia.AutoSize = True
		Me.LBL_Abbreviations_Dia.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Abbreviations_Dia.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Abbreviations_Dia.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Abbreviations_Dia.Location = New System.Drawing.Point(13, 37)
		Me.LBL_Abbreviations_Dia.Name = "LBL_Abbreviations_Dia"
		Me.LBL_Abbreviations_Dia.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Abbreviations_Dia.Size = New System.Drawing.Size(71, 13)
		Me.LBL_Abbreviations_Dia.TabIndex = 1
		Me.LBL_Abbreviations_Dia.Text = "D = Diameter"
		'
		'LBL_Abbreviations_PctOpen
		'
		Me.LBL_Abbreviations_PctOpen.AutoSize = True
		Me.LBL_Abbreviations_PctOpen.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Abbreviations_PctOpen.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Abbreviations_PctOpen.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Abbreviations_PctOpen.Location = New System.Drawing.Point(13, 54)
		Me.LBL_Abbreviations_PctOpen.Name = "LBL_Abbreviations_PctOpen"
		Me.LBL_Abbreviations_PctOpen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Abbreviations_PctOpen.Size = New System.Drawing.Size(101, 13)
		Me.LBL_Abbreviations_PctOpen.TabIndex = 2
		Me.LBL_Abbreviations_PctOpen.Text = "PO = Percent Open"
		'
		'LBL_Abbreviations_AreaRatio
		'
		Me.LBL_Abbreviations_AreaRatio.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Abbreviations_AreaRatio.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Abbreviations_AreaRatio.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Abbreviations_AreaRatio.Location = New System.Drawing.Point(125, 37)
		Me.LBL_Abbreviations_AreaRatio.Name = "LBL_Abbreviations_AreaRatio"
		Me.LBL_Abbreviations_AreaRatio.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Abbreviations_AreaRatio.Size = New System.Drawing.Size(93, 13)
		Me.LBL_Abbreviations_AreaRatio.TabIndex = 3
		Me.LBL_Abbreviations_AreaRatio.Text = "AR = Area Ratio"
		'
		'LBL_Abbreviations_Degrees
		'
		Me.LBL_Abbreviations_Degrees.AutoSize = True
		Me.LBL_Abbreviations_Degrees.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Abbreviations_Degrees.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Abbreviations_Degrees.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Abbreviations_Degrees.Location = New System.Drawing.Point(125, 54)
		Me.LBL_Abbreviations_Degrees.Name = "LBL_Abbreviations_Degrees"
		Me.LBL_Abbreviations_Degrees.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Abbreviations_Degrees.Size = New System.Drawing.Size(82, 13)
		Me.LBL_Abbreviations_Degrees.TabIndex = 4
		Me.LBL_Abbreviations_Degrees.Text = "deg. = degrees"
		'
		'LBL_Abbreviations_Crane
		'
		Me.LBL_Abbreviations_Crane.AutoSize = True
		Me.LBL_Abbreviations_Crane.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Abbreviations_Crane.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Abbreviations_Crane.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Abbreviations_Crane.Location = New System.Drawing.Point(229, 21)
		Me.LBL_Abbreviations_Crane.Name = "LBL_Abbreviations_Crane"
		Me.LBL_Abbreviations_Crane.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Abbreviations_Crane.Size = New System.Drawing.Size(65, 13)
		Me.LBL_Abbreviations_Crane.TabIndex = 5
		Me.LBL_Abbreviations_Crane.Text = "(C) = Crane"
		'
		'LBL_Abbreviations_Idelchik
		'
		Me.LBL_Abbreviations_Idelchik.AutoSize = True
		Me.LBL_Abbreviations_Idelchik.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Abbreviations_Idelchik.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Abbreviations_Idelchik.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Abbreviations_Idelchik.Location = New System.Drawing.Point(229, 37)
		Me.LBL_Abbreviations_Idelchik.Name = "LBL_Abbreviations_Idelchik"
		Me.LBL_Abbreviations_Idelchik.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Abbreviations_Idelchik.Size = New System.Drawing.Size(69, 13)
		Me.LBL_Abbreviations_Idelchik.TabIndex = 6
		Me.LBL_Abbreviations_Idelchik.Text = "(I) = Idelchik"
		'
		'FRM_ExitValve
		'
		Me.FRM_ExitValve.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_ExitValve.Controls.Add(Me.TXT_BackTemperature)
		Me.FRM_ExitValve.Controls.Add(Me.CMB_BackTemperatureUnits)
		Me.FRM_ExitValve.Controls.Add(Me.CMB_BackPressureUnits)
		Me.FRM_ExitValve.Controls.Add(Me.TXT_BackPressure)
		Me.FRM_ExitValve.Controls.Add(Me.OPT_BackPressureType_Pressure)
		Me.FRM_ExitValve.Controls.Add(Me.OPT_BackPressureType_Head)
		Me.FRM_ExitValve.Controls.Add(Me.LBL_BackTemperature)
		Me.FRM_ExitValve.Controls.Add(Me.LBL_BackPressure)
		Me.FRM_ExitValve.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_ExitValve.Location = New System.Drawing.Point(201, 418)
		Me.FRM_ExitValve.Name = "FRM_ExitValve"
		Me.FRM_ExitValve.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_ExitValve.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_ExitValve.Size = New System.Drawing.Size(359, 67)
		Me.FRM_ExitValve.TabIndex = 31
		Me.FRM_ExitValve.TabStop = False
		'
		'TXT_BackTemperature
		'
		Me.TXT_BackTemperature.AcceptsReturn = True
		Me.TXT_BackTemperature.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_BackTemperature.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_BackTemperature.Enabled = False
		Me.TXT_BackTemperature.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_BackTemperature.Location = New System.Drawing.Point(195, 41)
		Me.TXT_BackTemperature.MaxLength = 0
		Me.TXT_BackTemperature.Name = "TXT_BackTemperature"
		Me.TXT_BackTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_BackTemperature.Size = New System.Drawing.Size(55, 21)
		Me.TXT_BackTemperature.TabIndex = 6
		'
		'CMB_BackTemperatureUnits
		'
		Me.CMB_BackTemperatureUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_BackTemperatureUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_BackTemperatureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_BackTemperatureUnits.Enabled = False
		Me.CMB_BackTemperatureUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_BackTemperatureUnits.Location = New System.Drawing.Point(256, 41)
		Me.CMB_BackTemperatureUnits.Name = "CMB_BackTemperatureUnits"
		Me.CMB_BackTemperatureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_BackTemperatureUnits.Size = New System.Drawing.Size(96, 21)
		Me.CMB_BackTemperatureUnits.TabIndex = 7
		'
		'CMB_BackPressureUnits
		'
		Me.CMB_BackPressureUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_BackPressureUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_BackPressureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_BackPressureUnits.Enabled = False
		Me.CMB_BackPressureUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_BackPressureUnits.IntegralHeight = False
		Me.CMB_BackPressureUnits.Location = New System.Drawing.Point(256, 17)
		Me.CMB_BackPressureUnits.Name = "CMB_BackPressureUnits"
		Me.CMB_BackPressureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_BackPressureUnits.Size = New System.Drawing.Size(96, 21)
		Me.CMB_BackPressureUnits.TabIndex = 5
		'
		'TXT_BackPressure
		'
		Me.TXT_BackPressure.AcceptsReturn = True
		Me.TXT_BackPressure.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_BackPressure.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_BackPressure.Enabled = False
		Me.TXT_BackPressure.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_BackPressure.Location = New System.Drawing.Point(195, 17)
		Me.TXT_BackPressure.MaxLength = 0
		Me.TXT_BackPressure.Name = "TXT_BackPressure"
		Me.TXT_BackPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_BackPressure.Size = New System.Drawing.Size(55, 21)
		Me.TXT_BackPressure.TabIndex = 4
		'
		'OPT_BackPressureType_Pressure
		'
		Me.OPT_BackPressureType_Pressure.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_BackPressureType_Pressure.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_BackPressureType_Pressure.Enabled = False
		Me.OPT_BackPressureType_Pressure.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_BackPressureType_Pressure.Location = New System.Drawing.Point(12, 40)
		Me.OPT_BackPressureType_Pressure.Name = "OPT_BackPressureType_Pressure"
		Me.OPT_BackPressureType_Pressure.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_BackPressureType_Pressure.Size = New System.Drawing.Size(86, 19)
		Me.OPT_BackPressureType_Pressure.TabIndex = 1
		Me.OPT_BackPressureType_Pressure.TabStop = True
		Me.OPT_BackPressureType_Pressure.Tag = "1"
		Me.OPT_BackPressureType_Pressure.Text = "Pre&ssu&re"
		Me.OPT_BackPressureType_Pressure.UseVisualStyleBackColor = False
		'
		'OPT_BackPressureType_Head
		'
		Me.OPT_BackPressureType_Head.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_BackPressureType_Head.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_BackPressureType_Head.Enabled = False
		Me.OPT_BackPressureType_Head.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_BackPressureType_Head.Location = New System.Drawing.Point(12, 20)
		Me.OPT_BackPressureType_Head.Name = "OPT_BackPressureType_Head"
		Me.OPT_BackPressureType_Head.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_BackPressureType_Head.Size = New System.Drawing.Size(82, 18)
		Me.OPT_BackPressureType_Head.TabIndex = 0
		Me.OPT_BackPressureType_Head.TabStop = True
		Me.OPT_BackPressureType_Head.Tag = "0"
		Me.OPT_BackPressureType_Head.Text = "H&ead (HGL)"
		Me.OPT_BackPressureType_Head.UseVisualStyleBackColor = False
		'
		'LBL_BackTemperature
		'
		Me.LBL_BackTemperature.BackColor = System.Drawing.Color.Transparent
		Me.LBL_BackTemperature.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_BackTemperature.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_BackTemperature.Location = New System.Drawing.Point(104, 44)
		Me.LBL_BackTemperature.Name = "LBL_BackTemperature"
		Me.LBL_BackTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_BackTemperature.Size = New System.Drawing.Size(101, 16)
		Me.LBL_BackTemperature.TabIndex = 3
		Me.LBL_BackTemperature.Text = "Ex&it Temperature:"
		'
		'LBL_BackPressure
		'
		Me.LBL_BackPressure.BackColor = System.Drawing.Color.Transparent
		Me.LBL_BackPressure.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_BackPressure.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_BackPressure.Location = New System.Drawing.Point(104, 20)
		Me.LBL_BackPressure.Name = "LBL_BackPressure"
		Me.LBL_BackPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_BackPressure.Size = New System.Drawing.Size(105, 14)
		Me.LBL_BackPressure.TabIndex = 2
		Me.LBL_BackPressure.Text = "Ex&it Pressure:"
		'
		'LBL_Image
		'
		Me.LBL_Image.AutoSize = True
		Me.LBL_Image.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Image.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Image.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Image.Location = New System.Drawing.Point(380, 21)
		Me.LBL_Image.Name = "LBL_Image"
		Me.LBL_Image.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Image.Size = New System.Drawing.Size(100, 13)
		Me.LBL_Image.TabIndex = 23
		Me.LBL_Image.Text = "Darby 3-K Equation"
		'
		'IMG_3KEquation
		'
		Me.IMG_3KEquation.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.IMG_3KEquation.Image = My.Resources.Resources.Darby_3K_Equation
		Me.IMG_3KEquation.Location = New System.Drawing.Point(376, 20)
		Me.IMG_3KEquation.Name = "IMG_3KEquation"
		Me.IMG_3KEquation.Size = New System.Drawing.Size(212, 61)
		Me.IMG_3KEquation.TabIndex = 223
		Me.IMG_3KEquation.TabStop = False
		'
		'LBL_Loss3
		'
		Me.LBL_Loss3.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_Loss3.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Loss3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Loss3.Location = New System.Drawing.Point(589, 424)
		Me.LBL_Loss3.Name = "LBL_Loss3"
		Me.LBL_Loss3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Loss3.Size = New System.Drawing.Size(31, 15)
		Me.LBL_Loss3.TabIndex = 37
		Me.LBL_Loss3.Text = "Kd:"
		'
		'LBL_Loss2
		'
		Me.LBL_Loss2.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_Loss2.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Loss2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Loss2.Location = New System.Drawing.Point(589, 401)
		Me.LBL_Loss2.Name = "LBL_Loss2"
		Me.LBL_Loss2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Loss2.Size = New System.Drawing.Size(30, 15)
		Me.LBL_Loss2.TabIndex = 34
		Me.LBL_Loss2.Text = "Ki:"
		'
		'LBL_EquivLength_Note
		'
		Me.LBL_EquivLength_Note.BackColor = System.Drawing.Color.Transparent
		Me.LBL_EquivLength_Note.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_EquivLength_Note.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.LBL_EquivLength_Note.Location = New System.Drawing.Point(554, 373)
		Me.LBL_EquivLength_Note.Name = "LBL_EquivLength_Note"
		Me.LBL_EquivLength_Note.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_EquivLength_Note.Size = New System.Drawing.Size(213, 96)
		Me.LBL_EquivLength_Note.TabIndex = 33
		Me.LBL_EquivLength_Note.Text = resources.GetString("LBL_EquivLength_Note.Text")
		Me.LBL_EquivLength_Note.Visible = False
		'
		'TAB_Transient
		'
		Me.TAB_Transient.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
		Me.TAB_Transient.Appearance.PageClient.Options.UseBackColor = True
		Me.TAB_Transient.Controls.Add(Me._FRM_TabFolder_1)
		Me.TAB_Transient.Name = "TAB_Transient"
		Me.TAB_Transient.Size = New System.Drawing.Size(781, 500)
		Me.TAB_Transient.TabVisible = True
		Me.TAB_Transient.Text = "&Transient"
		'
		'_FRM_TabFolder_1
		'
		Me._FRM_TabFolder_1.BackColor = System.Drawing.SystemColors.Control
		Me._FRM_TabFolder_1.Controls.Add(Me.FRM_XtSource)
		Me._FRM_TabFolder_1.Controls.Add(Me.FRM_ApplyTransient)
		Me._FRM_TabFolder_1.Controls.Add(Me.FRM_Event)
		Me._FRM_TabFolder_1.Controls.Add(Me.FRM_TransientData)
		Me._FRM_TabFolder_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._FRM_TabFolder_1.Dock = System.Windows.Forms.DockStyle.Fill
		Me._FRM_TabFolder_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._FRM_TabFolder_1.Location = New System.Drawing.Point(0, 0)
		Me._FRM_TabFolder_1.Name = "_FRM_TabFolder_1"
		Me._FRM_TabFolder_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FRM_TabFolder_1.Size = New System.Drawing.Size(781, 500)
		Me._FRM_TabFolder_1.TabIndex = 0
		Me._FRM_TabFolder_1.Text = "Frame1"
		'
		'FRM_XtSource
		'
		Me.FRM_XtSource.Controls.Add(Me.BTN_FillXtFromOpenPctTable)
		Me.FRM_XtSource.Controls.Add(Me.OPT_XtSource_User)
		Me.FRM_XtSource.Controls.Add(Me.OPT_XtSource_OpenPct)
		Me.FRM_XtSource.Location = New System.Drawing.Point(647, 16)
		Me.FRM_XtSource.Name = "FRM_XtSource"
		Me.FRM_XtSource.Size = New System.Drawing.Size(119, 90)
		Me.FRM_XtSource.TabIndex = 3
		Me.FRM_XtSource.TabStop = False
		Me.FRM_XtSource.Text = "Xt Source"
		Me.FRM_XtSource.Visible = False
		'
		'OPT_XtSource_User
		'
		Me.OPT_XtSource_User.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_XtSource_User.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_XtSource_User.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_XtSource_User.Location = New System.Drawing.Point(6, 17)
		Me.OPT_XtSource_User.Name = "OPT_XtSource_User"
		Me.OPT_XtSource_User.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_XtSource_User.Size = New System.Drawing.Size(107, 19)
		Me.OPT_XtSource_User.TabIndex = 2
		Me.OPT_XtSource_User.TabStop = True
		Me.OPT_XtSource_User.Tag = "0"
		Me.OPT_XtSource_User.Text = "User"
		Me.OPT_XtSource_User.UseVisualStyleBackColor = False
		'
		'FRM_ApplyTransient
		'
		Me.FRM_ApplyTransient.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_ApplyTransient.Controls.Add(Me.OPT_ApplyTransient_None)
		Me.FRM_ApplyTransient.Controls.Add(Me.OPT_ApplyTransient_Ignore)
		Me.FRM_ApplyTransient.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_ApplyTransient.Location = New System.Drawing.Point(11, 16)
		Me.FRM_ApplyTransient.Name = "FRM_ApplyTransient"
		Me.FRM_ApplyTransient.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_ApplyTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_ApplyTransient.Size = New System.Drawing.Size(330, 63)
		Me.FRM_ApplyTransient.TabIndex = 0
		Me.FRM_ApplyTransient.TabStop = False
		Me.FRM_ApplyTransient.Text = "Transient Special Condition"
		'
		'OPT_ApplyTransient_None
		'
		Me.OPT_ApplyTransient_None.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_ApplyTransient_None.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_ApplyTransient_None.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_ApplyTransient_None.Location = New System.Drawing.Point(11, 17)
		Me.OPT_ApplyTransient_None.Name = "OPT_ApplyTransient_None"
		Me.OPT_ApplyTransient_None.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_ApplyTransient_None.Size = New System.Drawing.Size(121, 19)
		Me.OPT_ApplyTransient_None.TabIndex = 0
		Me.OPT_ApplyTransient_None.TabStop = True
		Me.OPT_ApplyTransient_None.Tag = "0"
		Me.OPT_ApplyTransient_None.Text = "&None"
		Me.OPT_ApplyTransient_None.UseVisualStyleBackColor = False
		'
		'OPT_ApplyTransient_Ignore
		'
		Me.OPT_ApplyTransient_Ignore.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_ApplyTransient_Ignore.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_ApplyTransient_Ignore.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_ApplyTransient_Ignore.Location = New System.Drawing.Point(11, 36)
		Me.OPT_ApplyTransient_Ignore.Name = "OPT_ApplyTransient_Ignore"
		Me.OPT_ApplyTransient_Ignore.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_ApplyTransient_Ignore.Size = New System.Drawing.Size(129, 19)
		Me.OPT_ApplyTransient_Ignore.TabIndex = 1
		Me.OPT_ApplyTransient_Ignore.TabStop = True
		Me.OPT_ApplyTransient_Ignore.Tag = "1"
		Me.OPT_ApplyTransient_Ignore.Text = "I&gnore Transient Data"
		Me.OPT_ApplyTransient_Ignore.UseVisualStyleBackColor = False
		'
		'FRM_Event
		'
		Me.FRM_Event.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Event.Controls.Add(Me.OPT_StartTransient_DualCyclic)
		Me.FRM_Event.Controls.Add(Me.OPT_StartTransient_Time)
		Me.FRM_Event.Controls.Add(Me.OPT_StartTransient_Single)
		Me.FRM_Event.Controls.Add(Me.OPT_StartTransient_DualSequential)
		Me.FRM_Event.Controls.Add(Me.TAB_Event)
		Me.FRM_Event.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Event.Location = New System.Drawing.Point(11, 83)
		Me.FRM_Event.Name = "FRM_Event"
		Me.FRM_Event.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_Event.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_Event.Size = New System.Drawing.Size(330, 368)
		Me.FRM_Event.TabIndex = 1
		Me.FRM_Event.TabStop = False
		Me.FRM_Event.Text = "Initiation of Transient"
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
		'OPT_StartTransient_Single
		'
		Me.OPT_StartTransient_Single.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_StartTransient_Single.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_StartTransient_Single.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_StartTransient_Single.Location = New System.Drawing.Point(22, 36)
		Me.OPT_StartTransient_Single.Name = "OPT_StartTransient_Single"
		Me.OPT_StartTransient_Single.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_StartTransient_Single.Size = New System.Drawing.Size(88, 19)
		Me.OPT_StartTransient_Single.TabIndex = 2
		Me.OPT_StartTransient_Single.TabStop = True
		Me.OPT_StartTransient_Single.Tag = "1"
		Me.OPT_StartTransient_Single.Text = "&Single Event"
		Me.OPT_StartTransient_Single.UseVisualStyleBackColor = False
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
		'TAB_Event
		'
		Me.TAB_Event.Alignment = System.Windows.Forms.TabAlignment.Bottom
		Me.TAB_Event.Controls.Add(Me.TAB_Event_FirstEvent)
		Me.TAB_Event.Controls.Add(Me.TAB_Event_SecondEvent)
		Me.TAB_Event.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Bottom
		Me.TAB_Event.ImageList = Nothing
		Me.TAB_Event.Location = New System.Drawing.Point(16, 60)
		Me.TAB_Event.Name = "TAB_Event"
		Me.TAB_Event.SelectedIndex = 0
		Me.TAB_Event.SelectedTab = Me.TAB_Event_FirstEvent
		Me.TAB_Event.SelectedTabPage = Me.TAB_Event_FirstEvent
		Me.TAB_Event.ShowTabHeader = DevExpress.Utils.DefaultBoolean.[True]
		Me.TAB_Event.ShowTabs = True
		Me.TAB_Event.Size = New System.Drawing.Size(298, 305)
		Me.TAB_Event.TabIndex = 4
		Me.TAB_Event.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.TAB_Event_FirstEvent, Me.TAB_Event_SecondEvent})
		Me.TAB_Event.TabsSpacing = 0
		'
		'TAB_Event_FirstEvent
		'
		Me.TAB_Event_FirstEvent.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
		Me.TAB_Event_FirstEvent.Appearance.PageClient.Options.UseBackColor = True
		Me.TAB_Event_FirstEvent.Controls.Add(Me.FRM_EventTab_FirstEvent)
		Me.TAB_Event_FirstEvent.Name = "TAB_Event_FirstEvent"
		Me.TAB_Event_FirstEvent.Size = New System.Drawing.Size(296, 280)
		Me.TAB_Event_FirstEvent.TabVisible = True
		Me.TAB_Event_FirstEvent.Text = "First Event"
		'
		'FRM_EventTab_FirstEvent
		'
		Me.FRM_EventTab_FirstEvent.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_EventTab_FirstEvent.Controls.Add(Me.CMB_EventParameter_FirstEvent)
		Me.FRM_EventTab_FirstEvent.Controls.Add(Me.CMB_EventValueUnits_FirstEvent)
		Me.FRM_EventTab_FirstEvent.Controls.Add(Me.TXT_EventValue_FirstEvent)
		Me.FRM_EventTab_FirstEvent.Controls.Add(Me.CMB_EventFirstLocation_FirstEvent)
		Me.FRM_EventTab_FirstEvent.Controls.Add(Me.CMB_EventFirstObject_FirstEvent)
		Me.FRM_EventTab_FirstEvent.Controls.Add(Me.CMB_EventSecondLocation_FirstEvent)
		Me.FRM_EventTab_FirstEvent.Controls.Add(Me.CMB_EventSecondObject_FirstEvent)
		Me.FRM_EventTab_FirstEvent.Controls.Add(Me.CMB_EventOperator_FirstEvent)
		Me.FRM_EventTab_FirstEvent.Controls.Add(Me.LBL_EventParameter_FirstEvent)
		Me.FRM_EventTab_FirstEvent.Controls.Add(Me.LBL_EventValue_FirstEvent)
		Me.FRM_EventTab_FirstEvent.Controls.Add(Me.LBL_EventFirstObject_FirstEvent)
		Me.FRM_EventTab_FirstEvent.Controls.Add(Me.LBL_EventSecondObject_FirstEvent)
		Me.FRM_EventTab_FirstEvent.Controls.Add(Me.LBL_Operator_FirstEvent)
		Me.FRM_EventTab_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
		Me.FRM_EventTab_FirstEvent.Dock = System.Windows.Forms.DockStyle.Fill
		Me.FRM_EventTab_FirstEvent.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_EventTab_FirstEvent.Location = New System.Drawing.Point(0, 0)
		Me.FRM_EventTab_FirstEvent.Name = "FRM_EventTab_FirstEvent"
		Me.FRM_EventTab_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_EventTab_FirstEvent.Size = New System.Drawing.Size(296, 280)
		Me.FRM_EventTab_FirstEvent.TabIndex = 0
		'
		'CMB_EventParameter_FirstEvent
		'
		Me.CMB_EventParameter_FirstEvent.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_EventParameter_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_EventParameter_FirstEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_EventParameter_FirstEvent.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_EventParameter_FirstEvent.Location = New System.Drawing.Point(86, 13)
		Me.CMB_EventParameter_FirstEvent.Name = "CMB_EventParameter_FirstEvent"
		Me.CMB_EventParameter_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_EventParameter_FirstEvent.Size = New System.Drawing.Size(201, 21)
		Me.CMB_EventParameter_FirstEvent.Sorted = True
		Me.CMB_EventParameter_FirstEvent.TabIndex = 1
		'
		'CMB_EventValueUnits_FirstEvent
		'
		Me.CMB_EventValueUnits_FirstEvent.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_EventValueUnits_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_EventValueUnits_FirstEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_EventValueUnits_FirstEvent.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_EventValueUnits_FirstEvent.Location = New System.Drawing.Point(140, 61)
		Me.CMB_EventValueUnits_FirstEvent.Name = "CMB_EventValueUnits_FirstEvent"
		Me.CMB_EventValueUnits_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_EventValueUnits_FirstEvent.Size = New System.Drawing.Size(112, 21)
		Me.CMB_EventValueUnits_FirstEvent.Sorted = True
		Me.CMB_EventValueUnits_FirstEvent.TabIndex = 6
		'
		'TXT_EventValue_FirstEvent
		'
		Me.TXT_EventValue_FirstEvent.AcceptsReturn = True
		Me.TXT_EventValue_FirstEvent.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_EventValue_FirstEvent.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_EventValue_FirstEvent.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_EventValue_FirstEvent.Location = New System.Drawing.Point(86, 61)
		Me.TXT_EventValue_FirstEvent.MaxLength = 0
		Me.TXT_EventValue_FirstEvent.Name = "TXT_EventValue_FirstEvent"
		Me.TXT_EventValue_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_EventValue_FirstEvent.Size = New System.Drawing.Size(51, 21)
		Me.TXT_EventValue_FirstEvent.TabIndex = 5
		'
		'CMB_EventFirstLocation_FirstEvent
		'
		Me.CMB_EventFirstLocation_FirstEvent.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_EventFirstLocation_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_EventFirstLocation_FirstEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_EventFirstLocation_FirstEvent.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_EventFirstLocation_FirstEvent.Location = New System.Drawing.Point(204, 86)
		Me.CMB_EventFirstLocation_FirstEvent.Name = "CMB_EventFirstLocation_FirstEvent"
		Me.CMB_EventFirstLocation_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_EventFirstLocation_FirstEvent.Size = New System.Drawing.Size(83, 21)
		Me.CMB_EventFirstLocation_FirstEvent.TabIndex = 9
		'
		'CMB_EventFirstObject_FirstEvent
		'
		Me.CMB_EventFirstObject_FirstEvent.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_EventFirstObject_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_EventFirstObject_FirstEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_EventFirstObject_FirstEvent.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_EventFirstObject_FirstEvent.Location = New System.Drawing.Point(86, 86)
		Me.CMB_EventFirstObject_FirstEvent.Name = "CMB_EventFirstObject_FirstEvent"
		Me.CMB_EventFirstObject_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_EventFirstObject_FirstEvent.Size = New System.Drawing.Size(115, 21)
		Me.CMB_EventFirstObject_FirstEvent.TabIndex = 8
		'
		'CMB_EventSecondLocation_FirstEvent
		'
		Me.CMB_EventSecondLocation_FirstEvent.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_EventSecondLocation_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_EventSecondLocation_FirstEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_EventSecondLocation_FirstEvent.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_EventSecondLocation_FirstEvent.Location = New System.Drawing.Point(204, 111)
		Me.CMB_EventSecondLocation_FirstEvent.Name = "CMB_EventSecondLocation_FirstEvent"
		Me.CMB_EventSecondLocation_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_EventSecondLocation_FirstEvent.Size = New System.Drawing.Size(83, 21)
		Me.CMB_EventSecondLocation_FirstEvent.TabIndex = 12
		'
		'CMB_EventSecondObject_FirstEvent
		'
		Me.CMB_EventSecondObject_FirstEvent.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_EventSecondObject_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_EventSecondObject_FirstEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_EventSecondObject_FirstEvent.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_EventSecondObject_FirstEvent.Location = New System.Drawing.Point(86, 111)
		Me.CMB_EventSecondObject_FirstEvent.Name = "CMB_EventSecondObject_FirstEvent"
		Me.CMB_EventSecondObject_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_EventSecondObject_FirstEvent.Size = New System.Drawing.Size(115, 21)
		Me.CMB_EventSecondObject_FirstEvent.TabIndex = 11
		'
		'CMB_EventOperator_FirstEvent
		'
		Me.CMB_EventOperator_FirstEvent.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_EventOperator_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_EventOperator_FirstEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_EventOperator_FirstEvent.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_EventOperator_FirstEvent.Location = New System.Drawing.Point(86, 37)
		Me.CMB_EventOperator_FirstEvent.Name = "CMB_EventOperator_FirstEvent"
		Me.CMB_EventOperator_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_EventOperator_FirstEvent.Size = New System.Drawing.Size(166, 21)
		Me.CMB_EventOperator_FirstEvent.TabIndex = 3
		'
		'LBL_EventParameter_FirstEvent
		'
		Me.LBL_EventParameter_FirstEvent.BackColor = System.Drawing.Color.Transparent
		Me.LBL_EventParameter_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_EventParameter_FirstEvent.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_EventParameter_FirstEvent.Location = New System.Drawing.Point(9, 17)
		Me.LBL_EventParameter_FirstEvent.Name = "LBL_EventParameter_FirstEvent"
		Me.LBL_EventParameter_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_EventParameter_FirstEvent.Size = New System.Drawing.Size(89, 16)
		Me.LBL_EventParameter_FirstEvent.TabIndex = 0
		Me.LBL_EventParameter_FirstEvent.Text = "Event Type:"
		'
		'LBL_EventValue_FirstEvent
		'
		Me.LBL_EventValue_FirstEvent.BackColor = System.Drawing.Color.Transparent
		Me.LBL_EventValue_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_EventValue_FirstEvent.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_EventValue_FirstEvent.Location = New System.Drawing.Point(9, 65)
		Me.LBL_EventValue_FirstEvent.Name = "LBL_EventValue_FirstEvent"
		Me.LBL_EventValue_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_EventValue_FirstEvent.Size = New System.Drawing.Size(65, 16)
		Me.LBL_EventValue_FirstEvent.TabIndex = 4
		Me.LBL_EventValue_FirstEvent.Text = "Value:"
		'
		'LBL_EventFirstObject_FirstEvent
		'
		Me.LBL_EventFirstObject_FirstEvent.BackColor = System.Drawing.Color.Transparent
		Me.LBL_EventFirstObject_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_EventFirstObject_FirstEvent.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_EventFirstObject_FirstEvent.Location = New System.Drawing.Point(9, 90)
		Me.LBL_EventFirstObject_FirstEvent.Name = "LBL_EventFirstObject_FirstEvent"
		Me.LBL_EventFirstObject_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_EventFirstObject_FirstEvent.Size = New System.Drawing.Size(79, 16)
		Me.LBL_EventFirstObject_FirstEvent.TabIndex = 7
		Me.LBL_EventFirstObject_FirstEvent.Text = "Junction:"
		'
		'LBL_EventSecondObject_FirstEvent
		'
		Me.LBL_EventSecondObject_FirstEvent.BackColor = System.Drawing.Color.Transparent
		Me.LBL_EventSecondObject_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_EventSecondObject_FirstEvent.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_EventSecondObject_FirstEvent.Location = New System.Drawing.Point(9, 115)
		Me.LBL_EventSecondObject_FirstEvent.Name = "LBL_EventSecondObject_FirstEvent"
		Me.LBL_EventSecondObject_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_EventSecondObject_FirstEvent.Size = New System.Drawing.Size(77, 16)
		Me.LBL_EventSecondObject_FirstEvent.TabIndex = 10
		Me.LBL_EventSecondObject_FirstEvent.Text = "Second Pipe:"
		'
		'LBL_Operator_FirstEvent
		'
		Me.LBL_Operator_FirstEvent.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Operator_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Operator_FirstEvent.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Operator_FirstEvent.Location = New System.Drawing.Point(9, 41)
		Me.LBL_Operator_FirstEvent.Name = "LBL_Operator_FirstEvent"
		Me.LBL_Operator_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Operator_FirstEvent.Size = New System.Drawing.Size(59, 16)
		Me.LBL_Operator_FirstEvent.TabIndex = 2
		Me.LBL_Operator_FirstEvent.Text = "Condition:"
		'
		'TAB_Event_SecondEvent
		'
		Me.TAB_Event_SecondEvent.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
		Me.TAB_Event_SecondEvent.Appearance.PageClient.Options.UseBackColor = True
		Me.TAB_Event_SecondEvent.Controls.Add(Me.FRM_EventTab_SecondEvent)
		Me.TAB_Event_SecondEvent.Name = "TAB_Event_SecondEvent"
		Me.TAB_Event_SecondEvent.Size = New System.Drawing.Size(296, 280)
		Me.TAB_Event_SecondEvent.TabVisible = True
		Me.TAB_Event_SecondEvent.Text = "S&econd Event"
		'
		'FRM_EventTab_SecondEvent
		'
		Me.FRM_EventTab_SecondEvent.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_EventTab_SecondEvent.Controls.Add(Me.CMB_EventOperator_SecondEvent)
		Me.FRM_EventTab_SecondEvent.Controls.Add(Me.CMB_EventSecondObject_SecondEvent)
		Me.FRM_EventTab_SecondEvent.Controls.Add(Me.CMB_EventSecondLocation_SecondEvent)
		Me.FRM_EventTab_SecondEvent.Controls.Add(Me.CMB_EventFirstObject_SecondEvent)
		Me.FRM_EventTab_SecondEvent.Controls.Add(Me.CMB_EventFirstLocation_SecondEvent)
		Me.FRM_EventTab_SecondEvent.Controls.Add(Me.TXT_EventValue_SecondEvent)
		Me.FRM_EventTab_SecondEvent.Controls.Add(Me.CMB_EventValueUnits_SecondEvent)
		Me.FRM_EventTab_SecondEvent.Controls.Add(Me.CMB_EventParameter_SecondEvent)
		Me.FRM_EventTab_SecondEvent.Controls.Add(Me.LBL_Operator_SecondEvent)
		Me.FRM_EventTab_SecondEvent.Controls.Add(Me.LBL_EventSecondObject_SecondEvent)
		Me.FRM_EventTab_SecondEvent.Controls.Add(Me.LBL_EventFirstObject_SecondEvent)
		Me.FRM_EventTab_SecondEvent.Controls.Add(Me.LBL_EventValue_SecondEvent)
		Me.FRM_EventTab_SecondEvent.Controls.Add(Me.LBL_EventParameter_SecondEvent)
		Me.FRM_EventTab_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
		Me.FRM_EventTab_SecondEvent.Dock = System.Windows.Forms.DockStyle.Fill
		Me.FRM_EventTab_SecondEvent.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_EventTab_SecondEvent.Location = New System.Drawing.Point(0, 0)
		Me.FRM_EventTab_SecondEvent.Name = "FRM_EventTab_SecondEvent"
		Me.FRM_EventTab_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_EventTab_SecondEvent.Size = New System.Drawing.Size(296, 280)
		Me.FRM_EventTab_SecondEvent.TabIndex = 0
		'
		'CMB_EventOperator_SecondEvent
		'
		Me.CMB_EventOperator_SecondEvent.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_EventOperator_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_EventOperator_SecondEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_EventOperator_SecondEvent.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_EventOperator_SecondEvent.Location = New System.Drawing.Point(86, 37)
		Me.CMB_EventOperator_SecondEvent.Name = "CMB_EventOperator_SecondEvent"
		Me.CMB_EventOperator_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_EventOperator_SecondEvent.Size = New System.Drawing.Size(166, 21)
		Me.CMB_EventOperator_SecondEvent.TabIndex = 3
		'
		'CMB_EventSecondObject_SecondEvent
		'
		Me.CMB_EventSecondObject_SecondEvent.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_EventSecondObject_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_EventSecondObject_SecondEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_EventSecondObject_SecondEvent.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_EventSecondObject_SecondEvent.Location = New System.Drawing.Point(86, 111)
		Me.CMB_EventSecondObject_SecondEvent.Name = "CMB_EventSecondObject_SecondEvent"
		Me.CMB_EventSecondObject_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_EventSecondObject_SecondEvent.Size = New System.Drawing.Size(115, 21)
		Me.CMB_EventSecondObject_SecondEvent.TabIndex = 11
		'
		'CMB_EventSecondLocation_SecondEvent
		'
		Me.CMB_EventSecondLocation_SecondEvent.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_EventSecondLocation_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_EventSecondLocation_SecondEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_EventSecondLocation_SecondEvent.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_EventSecondLocation_SecondEvent.Location = New System.Drawing.Point(204, 111)
		Me.CMB_EventSecondLocation_SecondEvent.Name = "CMB_EventSecondLocation_SecondEvent"
		Me.CMB_EventSecondLocation_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_EventSecondLocation_SecondEvent.Size = New System.Drawing.Size(83, 21)
		Me.CMB_EventSecondLocation_SecondEvent.TabIndex = 12
		'
		'CMB_EventFirstObject_SecondEvent
		'
		Me.CMB_EventFirstObject_SecondEvent.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_EventFirstObject_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_EventFirstObject_SecondEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_EventFirstObject_SecondEvent.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_EventFirstObject_SecondEvent.Location = New System.Drawing.Point(86, 86)
		Me.CMB_EventFirstObject_SecondEvent.Name = "CMB_EventFirstObject_SecondEvent"
		Me.CMB_EventFirstObject_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_EventFirstObject_SecondEvent.Size = New System.Drawing.Size(115, 21)
		Me.CMB_EventFirstObject_SecondEvent.TabIndex = 8
		'
		'CMB_EventFirstLocation_SecondEvent
		'
		Me.CMB_EventFirstLocation_SecondEvent.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_EventFirstLocation_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_EventFirstLocation_SecondEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_EventFirstLocation_SecondEvent.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_EventFirstLocation_SecondEvent.Location = New System.Drawing.Point(204, 86)
		Me.CMB_EventFirstLocation_SecondEvent.Name = "CMB_EventFirstLocation_SecondEvent"
		Me.CMB_EventFirstLocation_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_EventFirstLocation_SecondEvent.Size = New System.Drawing.Size(83, 21)
		Me.CMB_EventFirstLocation_SecondEvent.TabIndex = 9
		'
		'TXT_EventValue_SecondEvent
		'
		Me.TXT_EventValue_SecondEvent.AcceptsReturn = True
		Me.TXT_EventValue_SecondEvent.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_EventValue_SecondEvent.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_EventValue_SecondEvent.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_EventValue_SecondEvent.Location = New System.Drawing.Point(86, 61)
		Me.TXT_EventValue_SecondEvent.MaxLength = 0
		Me.TXT_EventValue_SecondEvent.Name = "TXT_EventValue_SecondEvent"
		Me.TXT_EventValue_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_EventValue_SecondEvent.Size = New System.Drawing.Size(51, 21)
		Me.TXT_EventValue_SecondEvent.TabIndex = 5
		'
		'CMB_EventValueUnits_SecondEvent
		'
		Me.CMB_EventValueUnits_SecondEvent.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_EventValueUnits_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_EventValueUnits_SecondEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_EventValueUnits_SecondEvent.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_EventValueUnits_SecondEvent.Location = New System.Drawing.Point(140, 61)
		Me.CMB_EventValueUnits_SecondEvent.Name = "CMB_EventValueUnits_SecondEvent"
		Me.CMB_EventValueUnits_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_EventValueUnits_SecondEvent.Size = New System.Drawing.Size(112, 21)
		Me.CMB_EventValueUnits_SecondEvent.Sorted = True
		Me.CMB_EventValueUnits_SecondEvent.TabIndex = 6
		'
		'CMB_EventParameter_SecondEvent
		'
		Me.CMB_EventParameter_SecondEvent.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_EventParameter_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_EventParameter_SecondEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
	End Sub
#End Region 
End Class
