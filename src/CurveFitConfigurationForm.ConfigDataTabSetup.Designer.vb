Partial Class CurveFitConfigurationForm
	Inherits System.Windows.Forms.Form

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponentPart2()
		Dim resources As System.ComponentModel.ComponentResourceManager
		resources = New System.ComponentModel.ComponentResourceManager(GetType(CurveFitConfigurationForm))
		Me.CMB_UserRefDensityUnits.Sorted = True
		Me.CMB_UserRefDensityUnits.TabIndex = 5
		Me.OPT_UserSpecified.AutoSize = True
		Me.OPT_UserSpecified.Location = New System.Drawing.Point(14, 44)
		Me.OPT_UserSpecified.Name = "OPT_UserSpecified"
		Me.OPT_UserSpecified.Size = New System.Drawing.Size(94, 17)
		Me.OPT_UserSpecified.TabIndex = 3
		Me.OPT_UserSpecified.TabStop = True
		Me.OPT_UserSpecified.Text = "User Specified"
		Me.OPT_UserSpecified.UseVisualStyleBackColor = True
		Me.TXT_UserRefDensity.Location = New System.Drawing.Point(114, 43)
		Me.TXT_UserRefDensity.Name = "TXT_UserRefDensity"
		Me.TXT_UserRefDensity.Size = New System.Drawing.Size(61, 20)
		Me.TXT_UserRefDensity.TabIndex = 4
		Me.OPT_WaterSTP.AutoSize = True
		Me.OPT_WaterSTP.Location = New System.Drawing.Point(110, 21)
		Me.OPT_WaterSTP.Name = "OPT_WaterSTP"
		Me.OPT_WaterSTP.Size = New System.Drawing.Size(89, 17)
		Me.OPT_WaterSTP.TabIndex = 1
		Me.OPT_WaterSTP.TabStop = True
		Me.OPT_WaterSTP.Text = "Water @STP"
		Me.OPT_WaterSTP.UseVisualStyleBackColor = True
		Me.PNL_RawDataTop.Controls.Add(Me.BTN_CreateQuadratic)
		Me.PNL_RawDataTop.Controls.Add(Me.BTN_GraphXYData)
		Me.PNL_RawDataTop.Controls.Add(Me.LBL_RawData)
		Me.PNL_RawDataTop.Controls.Add(Me.LBL_OptionalColor)
		Me.PNL_RawDataTop.Dock = System.Windows.Forms.DockStyle.Top
		Me.PNL_RawDataTop.Location = New System.Drawing.Point(10, 10)
		Me.PNL_RawDataTop.Name = "PNL_RawDataTop"
		Me.PNL_RawDataTop.Size = New System.Drawing.Size(584, 45)
		Me.PNL_RawDataTop.TabIndex = 0
		Me.BTN_CreateQuadratic.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_CreateQuadratic.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_CreateQuadratic.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_CreateQuadratic.Location = New System.Drawing.Point(106, 13)
		Me.BTN_CreateQuadratic.Name = "BTN_CreateQuadratic"
		Me.BTN_CreateQuadratic.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_CreateQuadratic.Size = New System.Drawing.Size(95, 21)
		Me.BTN_CreateQuadratic.TabIndex = 1
		Me.BTN_CreateQuadratic.Text = "Fill As Quadratic"
		Me.BTN_CreateQuadratic.UseVisualStyleBackColor = False
		Me.BTN_CreateQuadratic.Visible = False
		Me.BTN_GraphXYData.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_GraphXYData.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_GraphXYData.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_GraphXYData.Location = New System.Drawing.Point(201, 13)
		Me.BTN_GraphXYData.Name = "BTN_GraphXYData"
		Me.BTN_GraphXYData.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_GraphXYData.Size = New System.Drawing.Size(89, 21)
		Me.BTN_GraphXYData.TabIndex = 2
		Me.BTN_GraphXYData.Text = "Graph Data"
		Me.BTN_GraphXYData.UseVisualStyleBackColor = False
		Me.BTN_GraphXYData.Visible = False
		Me.LBL_RawData.AutoSize = True
		Me.LBL_RawData.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_RawData.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_RawData.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_RawData.Location = New System.Drawing.Point(-1, 21)
		Me.LBL_RawData.Name = "LBL_RawData"
		Me.LBL_RawData.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_RawData.Size = New System.Drawing.Size(58, 13)
		Me.LBL_RawData.TabIndex = 0
		Me.LBL_RawData.Text = "Raw Data:"
		Me.LBL_OptionalColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.LBL_OptionalColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.LBL_OptionalColor.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_OptionalColor.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LBL_OptionalColor.Location = New System.Drawing.Point(227, 19)
		Me.LBL_OptionalColor.Name = "LBL_OptionalColor"
		Me.LBL_OptionalColor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_OptionalColor.Size = New System.Drawing.Size(89, 15)
		Me.LBL_OptionalColor.TabIndex = 3
		Me.LBL_OptionalColor.Text = "Optional Data"
		Me.LBL_OptionalColor.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.PNL_CurveFit.Controls.Add(Me.GRD_Constants)
		Me.PNL_CurveFit.Controls.Add(Me.FRM_CurveFitTo)
		Me.PNL_CurveFit.Dock = System.Windows.Forms.DockStyle.Right
		Me.PNL_CurveFit.Location = New System.Drawing.Point(594, 10)
		Me.PNL_CurveFit.Name = "PNL_CurveFit"
		Me.PNL_CurveFit.Size = New System.Drawing.Size(173, 350)
		Me.PNL_CurveFit.TabIndex = 55
		Me.GRD_Constants.ColumnInfo = "10,1,0,0,0,95,Columns:"
		Me.GRD_Constants.Dock = System.Windows.Forms.DockStyle.Fill
		Me.GRD_Constants.GridColorFixed = System.Drawing.SystemColors.ControlDark
		Me.GRD_Constants.Location = New System.Drawing.Point(0, 249)
		Me.GRD_Constants.Name = "GRD_Constants"
		Me.GRD_Constants.NodeClosedPicture = Nothing
		Me.GRD_Constants.NodeOpenPicture = Nothing
		Me.GRD_Constants.OutlineCol = -1
		Me.GRD_Constants.Size = New System.Drawing.Size(173, 101)
		Me.GRD_Constants.TabIndex = 1
		Me.GRD_Constants.TreeColor = System.Drawing.Color.DarkGray
		Me.FRM_CurveFitTo.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_CurveFitTo.Controls.Add(Me.BTN_Select_None)
		Me.FRM_CurveFitTo.Controls.Add(Me.BTN_Select_All)
		Me.FRM_CurveFitTo.Controls.Add(Me.BTN_Select_Invert)
		Me.FRM_CurveFitTo.Controls.Add(Me.LST_CurveFitComponents)
		Me.FRM_CurveFitTo.Controls.Add(Me.CMB_CurveOrder)
		Me.FRM_CurveFitTo.Controls.Add(Me.LST_CurveFitType)
		Me.FRM_CurveFitTo.Controls.Add(Me.BTN_PerformCurveFit)
		Me.FRM_CurveFitTo.Controls.Add(Me.LBL_CurveOrder)
		Me.FRM_CurveFitTo.Controls.Add(Me.LBL_CurveFitType)
		Me.FRM_CurveFitTo.Dock = System.Windows.Forms.DockStyle.Top
		Me.FRM_CurveFitTo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_CurveFitTo.Location = New System.Drawing.Point(0, 0)
		Me.FRM_CurveFitTo.Name = "FRM_CurveFitTo"
		Me.FRM_CurveFitTo.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_CurveFitTo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_CurveFitTo.Size = New System.Drawing.Size(173, 249)
		Me.FRM_CurveFitTo.TabIndex = 0
		Me.FRM_CurveFitTo.TabStop = False
		Me.FRM_CurveFitTo.Text = "Cu&rve Fitting"
		Me.LST_CurveFitComponents.BackColor = System.Drawing.SystemColors.Window
		Me.LST_CurveFitComponents.CheckOnClick = True
		Me.LST_CurveFitComponents.Cursor = System.Windows.Forms.Cursors.Default
		Me.LST_CurveFitComponents.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LST_CurveFitComponents.IntegralHeight = False
		Me.LST_CurveFitComponents.Items.AddRange(New Object() {"1", "2", "3"})
		Me.LST_CurveFitComponents.Location = New System.Drawing.Point(9, 67)
		Me.LST_CurveFitComponents.Name = "LST_CurveFitComponents"
		Me.LST_CurveFitComponents.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LST_CurveFitComponents.SelectedIndexLast = 0
		Me.LST_CurveFitComponents.Size = New System.Drawing.Size(158, 50)
		Me.LST_CurveFitComponents.TabIndex = 2
		Me.CMB_CurveOrder.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_CurveOrder.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_CurveOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_CurveOrder.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_CurveOrder.Location = New System.Drawing.Point(7, 168)
		Me.CMB_CurveOrder.Name = "CMB_CurveOrder"
		Me.CMB_CurveOrder.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_CurveOrder.Size = New System.Drawing.Size(80, 21)
		Me.CMB_CurveOrder.Sorted = True
		Me.CMB_CurveOrder.TabIndex = 7
		Me.LST_CurveFitType.BackColor = System.Drawing.SystemColors.Window
		Me.LST_CurveFitType.Cursor = System.Windows.Forms.Cursors.Default
		Me.LST_CurveFitType.ForeColor = System.Drawing.SystemColors.WindowText
		Me.LST_CurveFitType.Location = New System.Drawing.Point(8, 31)
		Me.LST_CurveFitType.Name = "LST_CurveFitType"
		Me.LST_CurveFitType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LST_CurveFitType.SelectedIndexLast = 0
		Me.LST_CurveFitType.Size = New System.Drawing.Size(160, 30)
		Me.LST_CurveFitType.TabIndex = 1
		Me.BTN_PerformCurveFit.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_PerformCurveFit.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_PerformCurveFit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_PerformCurveFit.Image = CType(resources.GetObject("BTN_PerformCurveFit.Image"), System.Drawing.Image)
		Me.BTN_PerformCurveFit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.BTN_PerformCurveFit.Location = New System.Drawing.Point(7, 195)
		Me.BTN_PerformCurveFit.Name = "BTN_PerformCurveFit"
		Me.BTN_PerformCurveFit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_PerformCurveFit.Size = New System.Drawing.Size(161, 44)
		Me.BTN_PerformCurveFit.TabIndex = 8
		Me.BTN_PerformCurveFit.Text = "          Generate Curve &Fit Now"
		Me.BTN_PerformCurveFit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.BTN_PerformCurveFit.UseVisualStyleBackColor = False
		Me.LBL_CurveOrder.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_CurveOrder.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_CurveOrder.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_CurveOrder.Location = New System.Drawing.Point(7, 154)
		Me.LBL_CurveOrder.Name = "LBL_CurveOrder"
		Me.LBL_CurveOrder.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_CurveOrder.Size = New System.Drawing.Size(82, 18)
		Me.LBL_CurveOrder.TabIndex = 6
		Me.LBL_CurveOrder.Text = "Curve Fit Order:"
		Me.LBL_CurveFitType.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_CurveFitType.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_CurveFitType.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_CurveFitType.Location = New System.Drawing.Point(8, 17)
		Me.LBL_CurveFitType.Name = "LBL_CurveFitType"
		Me.LBL_CurveFitType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_CurveFitType.Size = New System.Drawing.Size(115, 15)
		Me.LBL_CurveFitType.TabIndex = 0
		Me.LBL_CurveFitType.Text = "Curve Fit Type:"
		Me.TAB_ConfigData.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
		Me.TAB_ConfigData.Appearance.PageClient.Options.UseBackColor = True
		Me.TAB_ConfigData.Controls.Add(Me._FRM_TabFolder_1)
		Me.TAB_ConfigData.Name = "TAB_ConfigData"
		Me.TAB_ConfigData.Size = New System.Drawing.Size(777, 370)
		Me.TAB_ConfigData.TabVisible = True
		Me.TAB_ConfigData.Text = "Configuration Data"
		Me._FRM_TabFolder_1.BackColor = System.Drawing.SystemColors.Control
		Me._FRM_TabFolder_1.Controls.Add(Me.FRM_AOR)
		Me._FRM_TabFolder_1.Controls.Add(Me.FRM_POR)
		Me._FRM_TabFolder_1.Controls.Add(Me.FRM_ParticleSize)
		Me._FRM_TabFolder_1.Controls.Add(Me.FRM_MExponent)
		Me._FRM_TabFolder_1.Controls.Add(Me.FRM_TermVelParam)
		Me._FRM_TabFolder_1.Controls.Add(Me.FRM_BEP)
		Me._FRM_TabFolder_1.Controls.Add(Me.FRM_Runout)
		Me._FRM_TabFolder_1.Controls.Add(Me.FRM_NPSH)
		Me._FRM_TabFolder_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._FRM_TabFolder_1.Dock = System.Windows.Forms.DockStyle.Fill
		Me._FRM_TabFolder_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._FRM_TabFolder_1.Location = New System.Drawing.Point(0, 0)
		Me._FRM_TabFolder_1.Name = "_FRM_TabFolder_1"
		Me._FRM_TabFolder_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FRM_TabFolder_1.Size = New System.Drawing.Size(777, 370)
		Me._FRM_TabFolder_1.TabIndex = 0
        Me._FRM_TabFolder_1.Text = "Frame1"
		Me.FRM_AOR.Controls.Add(Me.LBL_AORFlowUnitsUpper)
		Me.FRM_AOR.Controls.Add(Me.LBL_AORFlowUnitsLower)
		Me.FRM_AOR.Controls.Add(Me.LBL_AORFlowUnits)
		Me.FRM_AOR.Controls.Add(Me.TXT_AORHighFlowMinSpeed)
		Me.FRM_AOR.Controls.Add(Me.TXT_AORHighFlowFullSpeed)
		Me.FRM_AOR.Controls.Add(Me.OPT_AORUserSpec)
		Me.FRM_AOR.Controls.Add(Me.OPT_AORNone)
		Me.FRM_AOR.Controls.Add(Me.TXT_AORLowFlowMinSpeed)
		Me.FRM_AOR.Controls.Add(Me.TXT_AORLowFlowFullSpeed)
		Me.FRM_AOR.Controls.Add(Me.LBL_AORLowFlow)
		Me.FRM_AOR.Controls.Add(Me.LBL_AORMinSpeed)
		Me.FRM_AOR.Controls.Add(Me.LBL_AORFullSpeed)
		Me.FRM_AOR.Controls.Add(Me.LBL_AORHighFlow)
		Me.FRM_AOR.Location = New System.Drawing.Point(588, 241)
		Me.FRM_AOR.Name = "FRM_AOR"
		Me.FRM_AOR.Size = New System.Drawing.Size(200, 188)
		Me.FRM_AOR.TabIndex = 7
		Me.FRM_AOR.TabStop = False
		Me.FRM_AOR.Text = "Allowable Operating Region (AOR)"
		Me.FRM_AOR.Visible = False
		Me.LBL_AORFlowUnitsUpper.AutoSize = True
		Me.LBL_AORFlowUnitsUpper.Location = New System.Drawing.Point(160, 45)
		Me.LBL_AORFlowUnitsUpper.Name = "LBL_AORFlowUnitsUpper"
		Me.LBL_AORFlowUnitsUpper.Size = New System.Drawing.Size(27, 13)
		Me.LBL_AORFlowUnitsUpper.TabIndex = 3
		Me.LBL_AORFlowUnitsUpper.Text = "gpm"
		Me.LBL_AORFlowUnitsUpper.Visible = False
		Me.LBL_AORFlowUnitsLower.AutoSize = True
		Me.LBL_AORFlowUnitsLower.Location = New System.Drawing.Point(127, 44)
		Me.LBL_AORFlowUnitsLower.Name = "LBL_AORFlowUnitsLower"
		Me.LBL_AORFlowUnitsLower.Size = New System.Drawing.Size(27, 13)
		Me.LBL_AORFlowUnitsLower.TabIndex = 2
		Me.LBL_AORFlowUnitsLower.Text = "gpm"
		Me.LBL_AORFlowUnitsLower.Visible = False
		Me.LBL_AORFlowUnits.AutoSize = True
		Me.LBL_AORFlowUnits.Location = New System.Drawing.Point(11, 76)
		Me.LBL_AORFlowUnits.Name = "LBL_AORFlowUnits"
		Me.LBL_AORFlowUnits.Size = New System.Drawing.Size(62, 13)
		Me.LBL_AORFlowUnits.TabIndex = 4
		Me.LBL_AORFlowUnits.Text = "Flow Units: "
		Me.TXT_AORHighFlowMinSpeed.Location = New System.Drawing.Point(134, 149)
		Me.TXT_AORHighFlowMinSpeed.Name = "TXT_AORHighFlowMinSpeed"
		Me.TXT_AORHighFlowMinSpeed.Size = New System.Drawing.Size(58, 20)
		Me.TXT_AORHighFlowMinSpeed.TabIndex = 12
		Me.TXT_AORHighFlowFullSpeed.Location = New System.Drawing.Point(134, 123)
		Me.TXT_AORHighFlowFullSpeed.Name = "TXT_AORHighFlowFullSpeed"
		Me.TXT_AORHighFlowFullSpeed.Size = New System.Drawing.Size(58, 20)
		Me.TXT_AORHighFlowFullSpeed.TabIndex = 9
		Me.OPT_AORUserSpec.AutoSize = True
		Me.OPT_AORUserSpec.Location = New System.Drawing.Point(14, 41)
		Me.OPT_AORUserSpec.Name = "OPT_AORUserSpec"
		Me.OPT_AORUserSpec.Size = New System.Drawing.Size(94, 17)
		Me.OPT_AORUserSpec.TabIndex = 1
		Me.OPT_AORUserSpec.TabStop = True
		Me.OPT_AORUserSpec.Text = "User Specified"
		Me.OPT_AORUserSpec.UseVisualStyleBackColor = True
		Me.OPT_AORNone.AutoSize = True
		Me.OPT_AORNone.Location = New System.Drawing.Point(14, 20)
		Me.OPT_AORNone.Name = "OPT_AORNone"
		Me.OPT_AORNone.Size = New System.Drawing.Size(51, 17)
		Me.OPT_AORNone.TabIndex = 0
		Me.OPT_AORNone.TabStop = True
		Me.OPT_AORNone.Text = "None"
		Me.OPT_AORNone.UseVisualStyleBackColor = True
		Me.TXT_AORLowFlowMinSpeed.Location = New System.Drawing.Point(71, 149)
		Me.TXT_AORLowFlowMinSpeed.Name = "TXT_AORLowFlowMinSpeed"
		Me.TXT_AORLowFlowMinSpeed.Size = New System.Drawing.Size(58, 20)
		Me.TXT_AORLowFlowMinSpeed.TabIndex = 11
		Me.TXT_AORLowFlowFullSpeed.Location = New System.Drawing.Point(71, 123)
		Me.TXT_AORLowFlowFullSpeed.Name = "TXT_AORLowFlowFullSpeed"
		Me.TXT_AORLowFlowFullSpeed.Size = New System.Drawing.Size(58, 20)
		Me.TXT_AORLowFlowFullSpeed.TabIndex = 8
		Me.LBL_AORLowFlow.AutoSize = True
		Me.LBL_AORLowFlow.Location = New System.Drawing.Point(74, 104)
		Me.LBL_AORLowFlow.Name = "LBL_AORLowFlow"
		Me.LBL_AORLowFlow.Size = New System.Drawing.Size(52, 13)
		Me.LBL_AORLowFlow.TabIndex = 5
		Me.LBL_AORLowFlow.Text = "Low Flow"
		Me.LBL_AORMinSpeed.AutoSize = True
		Me.LBL_AORMinSpeed.Location = New System.Drawing.Point(11, 152)
		Me.LBL_AORMinSpeed.Name = "LBL_AORMinSpeed"
		Me.LBL_AORMinSpeed.Size = New System.Drawing.Size(58, 13)
		Me.LBL_AORMinSpeed.TabIndex = 10
		Me.LBL_AORMinSpeed.Text = "Min Speed"
		Me.LBL_AORFullSpeed.AutoSize = True
		Me.LBL_AORFullSpeed.Location = New System.Drawing.Point(11, 126)
		Me.LBL_AORFullSpeed.Name = "LBL_AORFullSpeed"
		Me.LBL_AORFullSpeed.Size = New System.Drawing.Size(57, 13)
		Me.LBL_AORFullSpeed.TabIndex = 7
		Me.LBL_AORFullSpeed.Text = "Full Speed"
		Me.LBL_AORHighFlow.AutoSize = True
		Me.LBL_AORHighFlow.Location = New System.Drawing.Point(135, 104)
		Me.LBL_AORHighFlow.Name = "LBL_AORHighFlow"
		Me.LBL_AORHighFlow.Size = New System.Drawing.Size(54, 13)
		Me.LBL_AORHighFlow.TabIndex = 6
		Me.LBL_AORHighFlow.Text = "High Flow"
		Me.FRM_POR.Controls.Add(Me.OPT_PORAPI610)
		Me.FRM_POR.Controls.Add(Me.OPT_PORNone)
		Me.FRM_POR.Controls.Add(Me.LBL_SpecificSpeed)
		Me.FRM_POR.Controls.Add(Me.TXT_PORHigh)
		Me.FRM_POR.Controls.Add(Me.CMB_HIStandard)
		Me.FRM_POR.Controls.Add(Me.OPT_PORUserSpec)
		Me.FRM_POR.Controls.Add(Me.TXT_PORLow)
		Me.FRM_POR.Controls.Add(Me.OPT_PORHIStandard)
		Me.FRM_POR.Controls.Add(Me.LBL_PORHighBEPQ)
		Me.FRM_POR.Controls.Add(Me.LBL_PORHighEnd)
		Me.FRM_POR.Controls.Add(Me.LBL_PORLowBEPQ)
		Me.FRM_POR.Controls.Add(Me.LBL_PORLowEnd)
		Me.FRM_POR.Location = New System.Drawing.Point(588, 9)
		Me.FRM_POR.Name = "FRM_POR"
		Me.FRM_POR.Size = New System.Drawing.Size(200, 225)
		Me.FRM_POR.TabIndex = 0
		Me.FRM_POR.TabStop = False
		Me.FRM_POR.Text = "Preferred Operating Region (POR)"
		Me.FRM_POR.Visible = False
		Me.OPT_PORAPI610.Location = New System.Drawing.Point(14, 107)
		Me.OPT_PORAPI610.Name = "OPT_PORAPI610"
		Me.OPT_PORAPI610.Size = New System.Drawing.Size(184, 37)
		Me.OPT_PORAPI610.TabIndex = 11
		Me.OPT_PORAPI610.TabStop = True
		Me.OPT_PORAPI610.Text = "ANSI/API 610 11th edition (2010) (ISO 13709:2009)"
		Me.OPT_PORAPI610.UseVisualStyleBackColor = True
		Me.OPT_PORNone.AutoSize = True
		Me.OPT_PORNone.Location = New System.Drawing.Point(14, 20)
		Me.OPT_PORNone.Name = "OPT_PORNone"
		Me.OPT_PORNone.Size = New System.Drawing.Size(51, 17)
		Me.OPT_PORNone.TabIndex = 0
		Me.OPT_PORNone.TabStop = True
		Me.OPT_PORNone.Text = "None"
		Me.OPT_PORNone.UseVisualStyleBackColor = True
		Me.LBL_SpecificSpeed.AutoSize = True
		Me.LBL_SpecificSpeed.Location = New System.Drawing.Point(29, 61)
		Me.LBL_SpecificSpeed.Name = "LBL_SpecificSpeed"
		Me.LBL_SpecificSpeed.Size = New System.Drawing.Size(158, 13)
		Me.LBL_SpecificSpeed.TabIndex = 2
		Me.LBL_SpecificSpeed.Text = "Specific Speed (US Customary):"
		Me.TXT_PORHigh.Location = New System.Drawing.Point(66, 196)
		Me.TXT_PORHigh.Name = "TXT_PORHigh"
		Me.TXT_PORHigh.Size = New System.Drawing.Size(58, 20)
		Me.TXT_PORHigh.TabIndex = 9
		Me.CMB_HIStandard.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_HIStandard.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_HIStandard.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_HIStandard.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_HIStandard.Location = New System.Drawing.Point(30, 80)
		Me.CMB_HIStandard.Name = "CMB_HIStandard"
		Me.CMB_HIStandard.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_HIStandard.Size = New System.Drawing.Size(157, 21)
		Me.CMB_HIStandard.Sorted = True
		Me.CMB_HIStandard.TabIndex = 3
		Me.OPT_PORUserSpec.AutoSize = True
		Me.OPT_PORUserSpec.Location = New System.Drawing.Point(14, 144)
		Me.OPT_PORUserSpec.Name = "OPT_PORUserSpec"
		Me.OPT_PORUserSpec.Size = New System.Drawing.Size(94, 17)
		Me.OPT_PORUserSpec.TabIndex = 4
		Me.OPT_PORUserSpec.TabStop = True
		Me.OPT_PORUserSpec.Text = "User Specified"
		Me.OPT_PORUserSpec.UseVisualStyleBackColor = True
		Me.TXT_PORLow.Location = New System.Drawing.Point(66, 170)
		Me.TXT_PORLow.Name = "TXT_PORLow"
		Me.TXT_PORLow.Size = New System.Drawing.Size(58, 20)
		Me.TXT_PORLow.TabIndex = 6
		Me.OPT_PORHIStandard.AutoSize = True
		Me.OPT_PORHIStandard.Location = New System.Drawing.Point(14, 41)
		Me.OPT_PORHIStandard.Name = "OPT_PORHIStandard"
		Me.OPT_PORHIStandard.Size = New System.Drawing.Size(172, 17)
		Me.OPT_PORHIStandard.TabIndex = 1
		Me.OPT_PORHIStandard.TabStop = True
		Me.OPT_PORHIStandard.Text = "ANSI/HI Standard (9.6.3-2017)"
		Me.OPT_PORHIStandard.UseVisualStyleBackColor = True
		Me.LBL_PORHighBEPQ.AutoSize = True
		Me.LBL_PORHighBEPQ.Location = New System.Drawing.Point(128, 199)
		Me.LBL_PORHighBEPQ.Name = "LBL_PORHighBEPQ"
		Me.LBL_PORHighBEPQ.Size = New System.Drawing.Size(59, 13)
		Me.LBL_PORHighBEPQ.TabIndex = 10
		Me.LBL_PORHighBEPQ.Text = "% of BEPQ"
		Me.LBL_PORHighEnd.AutoSize = True
		Me.LBL_PORHighEnd.Location = New System.Drawing.Point(12, 199)
		Me.LBL_PORHighEnd.Name = "LBL_PORHighEnd"
		Me.LBL_PORHighEnd.Size = New System.Drawing.Size(51, 13)
		Me.LBL_PORHighEnd.TabIndex = 8
		Me.LBL_PORHighEnd.Text = "High End"
		Me.LBL_PORLowBEPQ.AutoSize = True
		Me.LBL_PORLowBEPQ.Location = New System.Drawing.Point(128, 173)
		Me.LBL_PORLowBEPQ.Name = "LBL_PORLowBEPQ"
		Me.LBL_PORLowBEPQ.Size = New System.Drawing.Size(59, 13)
		Me.LBL_PORLowBEPQ.TabIndex = 7
		Me.LBL_PORLowBEPQ.Text = "% of BEPQ"
		Me.LBL_PORLowEnd.AutoSize = True
		Me.LBL_PORLowEnd.Location = New System.Drawing.Point(12, 173)
		Me.LBL_PORLowEnd.Name = "LBL_PORLowEnd"
		Me.LBL_PORLowEnd.Size = New System.Drawing.Size(49, 13)
		Me.LBL_PORLowEnd.TabIndex = 5
		Me.LBL_PORLowEnd.Text = "Low End"
		Me.FRM_ParticleSize.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_ParticleSize.Controls.Add(Me.CMB_D50_Units)
		Me.FRM_ParticleSize.Controls.Add(Me.TXT_D50)
		Me.FRM_ParticleSize.Controls.Add(Me.TXT_D85)
		Me.FRM_ParticleSize.Controls.Add(Me.CHK_UseMeshData)
		Me.FRM_ParticleSize.Controls.Add(Me.FRM_MeshData)
		Me.FRM_ParticleSize.Controls.Add(Me.LBL_D50)
		Me.FRM_ParticleSize.Controls.Add(Me.LBL_D85)
		Me.FRM_ParticleSize.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_ParticleSize.Location = New System.Drawing.Point(242, 11)
		Me.FRM_ParticleSize.Name = "FRM_ParticleSize"
		Me.FRM_ParticleSize.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_ParticleSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_ParticleSize.Size = New System.Drawing.Size(341, 276)
		Me.FRM_ParticleSize.TabIndex = 5
		Me.FRM_ParticleSize.TabStop = False
		Me.FRM_ParticleSize.Text = "Particle Size"
		Me.FRM_ParticleSize.Visible = False
		Me.CMB_D50_Units.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_D50_Units.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_D50_Units.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_D50_Units.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_D50_Units.Location = New System.Drawing.Point(206, 26)
		Me.CMB_D50_Units.Name = "CMB_D50_Units"
		Me.CMB_D50_Units.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_D50_Units.Size = New System.Drawing.Size(105, 21)
		Me.CMB_D50_Units.TabIndex = 4
		Me.TXT_D50.AcceptsReturn = True
		Me.TXT_D50.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_D50.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_D50.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_D50.Location = New System.Drawing.Point(118, 13)
		Me.TXT_D50.MaxLength = 0
		Me.TXT_D50.Name = "TXT_D50"
		Me.TXT_D50.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_D50.Size = New System.Drawing.Size(81, 20)
		Me.TXT_D50.TabIndex = 1
		Me.TXT_D85.AcceptsReturn = True
		Me.TXT_D85.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_D85.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_D85.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_D85.Location = New System.Drawing.Point(118, 37)
		Me.TXT_D85.MaxLength = 0
		Me.TXT_D85.Name = "TXT_D85"
		Me.TXT_D85.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_D85.Size = New System.Drawing.Size(81, 20)
		Me.TXT_D85.TabIndex = 3
		Me.CHK_UseMeshData.BackColor = System.Drawing.SystemColors.Control
		Me.CHK_UseMeshData.Cursor = System.Windows.Forms.Cursors.Default
		Me.CHK_UseMeshData.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CHK_UseMeshData.Location = New System.Drawing.Point(20, 69)
		Me.CHK_UseMeshData.Name = "CHK_UseMeshData"
		Me.CHK_UseMeshData.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CHK_UseMeshData.Size = New System.Drawing.Size(189, 18)
		Me.CHK_UseMeshData.TabIndex = 6
		Me.CHK_UseMeshData.Text = "Use Particle Size Distribution Table"
		Me.CHK_UseMeshData.UseVisualStyleBackColor = False
		Me.FRM_MeshData.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_MeshData.Controls.Add(Me.TXT_CheckPct)
		Me.FRM_MeshData.Controls.Add(Me.GRD_MeshData)
		Me.FRM_MeshData.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_MeshData.Location = New System.Drawing.Point(10, 71)
		Me.FRM_MeshData.Name = "FRM_MeshData"
		Me.FRM_MeshData.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_MeshData.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_MeshData.Size = New System.Drawing.Size(318, 194)
		Me.FRM_MeshData.TabIndex = 5
		Me.FRM_MeshData.TabStop = False
		Me.TXT_CheckPct.AcceptsReturn = True
		Me.TXT_CheckPct.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_CheckPct.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_CheckPct.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_CheckPct.Location = New System.Drawing.Point(206, 7)
		Me.TXT_CheckPct.MaxLength = 0
		Me.TXT_CheckPct.Name = "TXT_CheckPct"
		Me.TXT_CheckPct.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_CheckPct.Size = New System.Drawing.Size(49, 20)
		Me.TXT_CheckPct.TabIndex = 0
		Me.TXT_CheckPct.Visible = False
		Me.GRD_MeshData.ColumnInfo = "10,1,0,0,0,95,Columns:"
		Me.GRD_MeshData.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
		Me.GRD_MeshData.GridColorFixed = System.Drawing.SystemColors.ControlDark
		Me.GRD_MeshData.Location = New System.Drawing.Point(22, 22)
		Me.GRD_MeshData.Name = "GRD_MeshData"
		Me.GRD_MeshData.NodeClosedPicture = Nothing
		Me.GRD_MeshData.NodeOpenPicture = Nothing
		Me.GRD_MeshData.OutlineCol = -1
		Me.GRD_MeshData.Size = New System.Drawing.Size(279, 161)
		Me.GRD_MeshData.TabIndex = 1
		Me.GRD_MeshData.TreeColor = System.Drawing.Color.DarkGray
		Me.LBL_D50.AutoSize = True
		Me.LBL_D50.BackColor = System.Drawing.Color.Transparent
		Me.LBL_D50.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_D50.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_D50.Location = New System.Drawing.Point(6, 15)
		Me.LBL_D50.Name = "LBL_D50"
		Me.LBL_D50.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_D50.Size = New System.Drawing.Size(110, 13)
		Me.LBL_D50.TabIndex = 0
		Me.LBL_D50.Text = "d50 (mass mean dia.):"
		Me.LBL_D85.AutoSize = True
		Me.LBL_D85.BackColor = System.Drawing.Color.Transparent
		Me.LBL_D85.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_D85.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_D85.Location = New System.Drawing.Point(6, 39)
		Me.LBL_D85.Name = "LBL_D85"
		Me.LBL_D85.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_D85.Size = New System.Drawing.Size(77, 13)
		Me.LBL_D85.TabIndex = 2
		Me.LBL_D85.Text = "d85 (85% dia.):"
		Me.FRM_MExponent.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_MExponent.Controls.Add(Me.TXT_MValue)
		Me.FRM_MExponent.Controls.Add(Me.BTN_SlurryCalcM)
		Me.FRM_MExponent.Controls.Add(Me.OPT_MCalc_User)
		Me.FRM_MExponent.Controls.Add(Me.OPT_MCalc_Calculated)
		Me.FRM_MExponent.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_MExponent.Location = New System.Drawing.Point(15, 80)
		Me.FRM_MExponent.Name = "FRM_MExponent"
		Me.FRM_MExponent.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_MExponent.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_MExponent.Size = New System.Drawing.Size(221, 92)
		Me.FRM_MExponent.TabIndex = 2
		Me.FRM_MExponent.TabStop = False
		Me.FRM_MExponent.Text = "M (Stratification Ratio Exponent)"
		Me.FRM_MExponent.Visible = False
		Me.TXT_MValue.AcceptsReturn = True
		Me.TXT_MValue.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_MValue.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_MValue.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_MValue.Location = New System.Drawing.Point(128, 37)
		Me.TXT_MValue.MaxLength = 0
		Me.TXT_MValue.Name = "TXT_MValue"
		Me.TXT_MValue.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_MValue.Size = New System.Drawing.Size(57, 20)
		Me.TXT_MValue.TabIndex = 2
		Me.BTN_SlurryCalcM.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_SlurryCalcM.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_SlurryCalcM.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_SlurryCalcM.Location = New System.Drawing.Point(30, 62)
		Me.BTN_SlurryCalcM.Name = "BTN_SlurryCalcM"
		Me.BTN_SlurryCalcM.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_SlurryCalcM.Size = New System.Drawing.Size(95, 21)
		Me.BTN_SlurryCalcM.TabIndex = 3
		Me.BTN_SlurryCalcM.Text = "M Curve Fit..."
		Me.BTN_SlurryCalcM.UseVisualStyleBackColor = False
		Me.OPT_MCalc_User.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_MCalc_User.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_MCalc_User.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_MCalc_User.Location = New System.Drawing.Point(16, 39)
		Me.OPT_MCalc_User.Name = "OPT_MCalc_User"
		Me.OPT_MCalc_User.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_MCalc_User.Size = New System.Drawing.Size(91, 17)
		Me.OPT_MCalc_User.TabIndex = 1
		Me.OPT_MCalc_User.TabStop = True
		Me.OPT_MCalc_User.Text = "User Specified"
		Me.OPT_MCalc_User.UseVisualStyleBackColor = False
		Me.OPT_MCalc_Calculated.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_MCalc_Calculated.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_MCalc_Calculated.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_MCalc_Calculated.Location = New System.Drawing.Point(16, 20)
		Me.OPT_MCalc_Calculated.Name = "OPT_MCalc_Calculated"
		Me.OPT_MCalc_Calculated.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_MCalc_Calculated.Size = New System.Drawing.Size(91, 17)
		Me.OPT_MCalc_Calculated.TabIndex = 0
		Me.OPT_MCalc_Calculated.TabStop = True
		Me.OPT_MCalc_Calculated.Text = "Calculated"
		Me.OPT_MCalc_Calculated.UseVisualStyleBackColor = False
		Me.FRM_TermVelParam.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_TermVelParam.Controls.Add(Me.TXT_SolidTermVelParam)
		Me.FRM_TermVelParam.Controls.Add(Me.OPT_TermVelParam_VtVts)
		Me.FRM_TermVelParam.Controls.Add(Me.OPT_TermVelParam_ShapeFactorK)
		Me.FRM_TermVelParam.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_TermVelParam.Location = New System.Drawing.Point(15, 11)
		Me.FRM_TermVelParam.Name = "FRM_TermVelParam"
		Me.FRM_TermVelParam.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_TermVelParam.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_TermVelParam.Size = New System.Drawing.Size(221, 62)
		Me.FRM_TermVelParam.TabIndex = 0
		Me.FRM_TermVelParam.TabStop = False
		Me.FRM_TermVelParam.Text = "Terminal Velocity Parameter"
		Me.FRM_TermVelParam.Visible = False
		Me.TXT_SolidTermVelParam.AcceptsReturn = True
		Me.TXT_SolidTermVelParam.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_SolidTermVelParam.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_SolidTermVelParam.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_SolidTermVelParam.Location = New System.Drawing.Point(128, 26)
		Me.TXT_SolidTermVelParam.MaxLength = 0
		Me.TXT_SolidTermVelParam.Name = "TXT_SolidTermVelParam"
		Me.TXT_SolidTermVelParam.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_SolidTermVelParam.Size = New System.Drawing.Size(57, 20)
		Me.TXT_SolidTermVelParam.TabIndex = 1
		Me.OPT_TermVelParam_VtVts.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_TermVelParam_VtVts.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_TermVelParam_VtVts.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_TermVelParam_VtVts.Location = New System.Drawing.Point(16, 39)
		Me.OPT_TermVelParam_VtVts.Name = "OPT_TermVelParam_VtVts"
		Me.OPT_TermVelParam_VtVts.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_TermVelParam_VtVts.Size = New System.Drawing.Size(109, 17)
		Me.OPT_TermVelParam_VtVts.TabIndex = 2
		Me.OPT_TermVelParam_VtVts.TabStop = True
		Me.OPT_TermVelParam_VtVts.Text = "Vt / Vts (Xi)"
		Me.OPT_TermVelParam_VtVts.UseVisualStyleBackColor = False
		Me.OPT_TermVelParam_ShapeFactorK.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_TermVelParam_ShapeFactorK.Checked = True
		Me.OPT_TermVelParam_ShapeFactorK.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_TermVelParam_ShapeFactorK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_TermVelParam_ShapeFactorK.Location = New System.Drawing.Point(16, 20)
		Me.OPT_TermVelParam_ShapeFactorK.Name = "OPT_TermVelParam_ShapeFactorK"
		Me.OPT_TermVelParam_ShapeFactorK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_TermVelParam_ShapeFactorK.Size = New System.Drawing.Size(109, 17)
		Me.OPT_TermVelParam_ShapeFactorK.TabIndex = 0
		Me.OPT_TermVelParam_ShapeFactorK.TabStop = True
		Me.OPT_TermVelParam_ShapeFactorK.Text = "Shape Factor (K)"
		Me.OPT_TermVelParam_ShapeFactorK.UseVisualStyleBackColor = False
		Me.FRM_BEP.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_BEP.Controls.Add(Me.OPT_BEP_UserSpecified)
		Me.FRM_BEP.Controls.Add(Me.OPT_BEP_Calculate)
		Me.FRM_BEP.Controls.Add(Me.TXT_BEP)
		Me.FRM_BEP.Controls.Add(Me.LBL_BEPUnits)
		Me.FRM_BEP.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_BEP.Location = New System.Drawing.Point(16, 9)
		Me.FRM_BEP.Name = "FRM_BEP"
		Me.FRM_BEP.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_BEP.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_BEP.Size = New System.Drawing.Size(250, 91)
		Me.FRM_BEP.TabIndex = 1
		Me.FRM_BEP.TabStop = False
		Me.FRM_BEP.Text = "Best Efficiency Point (BEP)"
		Me.FRM_BEP.Visible = False
		Me.OPT_BEP_UserSpecified.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_BEP_UserSpecified.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_BEP_UserSpecified.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_BEP_UserSpecified.Location = New System.Drawing.Point(14, 37)
		Me.OPT_BEP_UserSpecified.Name = "OPT_BEP_UserSpecified"
		Me.OPT_BEP_UserSpecified.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_BEP_UserSpecified.Size = New System.Drawing.Size(161, 19)
		Me.OPT_BEP_UserSpecified.TabIndex = 1
		Me.OPT_BEP_UserSpecified.TabStop = True
		Me.OPT_BEP_UserSpecified.Text = "User Specified"
		Me.OPT_BEP_UserSpecified.UseVisualStyleBackColor = False
		Me.OPT_BEP_Calculate.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_BEP_Calculate.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_BEP_Calculate.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_BEP_Calculate.Location = New System.Drawing.Point(14, 18)
		Me.OPT_BEP_Calculate.Name = "OPT_BEP_Calculate"
		Me.OPT_BEP_Calculate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_BEP_Calculate.Size = New System.Drawing.Size(204, 19)
		Me.OPT_BEP_Calculate.TabIndex = 0
		Me.OPT_BEP_Calculate.TabStop = True
		Me.OPT_BEP_Calculate.Text = "Calculate from Efficiency/Power Data"
		Me.OPT_BEP_Calculate.UseVisualStyleBackColor = False
		Me.TXT_BEP.AcceptsReturn = True
		Me.TXT_BEP.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_BEP.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_BEP.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_BEP.Location = New System.Drawing.Point(18, 63)
		Me.TXT_BEP.MaxLength = 0
		Me.TXT_BEP.Name = "TXT_BEP"
		Me.TXT_BEP.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_BEP.Size = New System.Drawing.Size(85, 20)
		Me.TXT_BEP.TabIndex = 2
		Me.LBL_BEPUnits.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_BEPUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_BEPUnits.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_BEPUnits.Location = New System.Drawing.Point(115, 67)
		Me.LBL_BEPUnits.Name = "LBL_BEPUnits"
		Me.LBL_BEPUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_BEPUnits.Size = New System.Drawing.Size(98, 15)
		Me.LBL_BEPUnits.TabIndex = 3
		Me.FRM_Runout.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Runout.Controls.Add(Me.TXT_RunoutFlowRate)
		Me.FRM_Runout.Controls.Add(Me.LBL_RunOutUnits)
		Me.FRM_Runout.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Runout.Location = New System.Drawing.Point(16, 111)
		Me.FRM_Runout.Name = "FRM_Runout"
		Me.FRM_Runout.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_Runout.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_Runout.Size = New System.Drawing.Size(250, 52)
		Me.FRM_Runout.TabIndex = 3
		Me.FRM_Runout.TabStop = False
		Me.FRM_Runout.Text = "End Of Cu&rve Flow Rate (optional)"
		Me.FRM_Runout.Visible = False
		Me.TXT_RunoutFlowRate.AcceptsReturn = True
		Me.TXT_RunoutFlowRate.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_RunoutFlowRate.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_RunoutFlowRate.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_RunoutFlowRate.Location = New System.Drawing.Point(18, 23)
		Me.TXT_RunoutFlowRate.MaxLength = 0
		Me.TXT_RunoutFlowRate.Name = "TXT_RunoutFlowRate"
		Me.TXT_RunoutFlowRate.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_RunoutFlowRate.Size = New System.Drawing.Size(85, 20)
		Me.TXT_RunoutFlowRate.TabIndex = 0
		Me.LBL_RunOutUnits.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_RunOutUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_RunOutUnits.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_RunOutUnits.Location = New System.Drawing.Point(115, 27)
		Me.LBL_RunOutUnits.Name = "LBL_RunOutUnits"
		Me.LBL_RunOutUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_RunOutUnits.Size = New System.Drawing.Size(98, 15)
		Me.LBL_RunOutUnits.TabIndex = 1
		Me.FRM_NPSH.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_NPSH.Controls.Add(Me.TXT_NPSHVarSpeed)
		Me.FRM_NPSH.Controls.Add(Me.LBL_NPSH)
		Me.FRM_NPSH.Controls.Add(Me.LBL_Affinity)
		Me.FRM_NPSH.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_NPSH.Location = New System.Drawing.Point(16, 171)
		Me.FRM_NPSH.Name = "FRM_NPSH"
		Me.FRM_NPSH.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_NPSH.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_NPSH.Size = New System.Drawing.Size(250, 160)
		Me.FRM_NPSH.TabIndex = 4
		Me.FRM_NPSH.TabStop = False
		Me.FRM_NPSH.Text = "NPSHR Affinity Exponent At Operating Speed"
		Me.FRM_NPSH.Visible = False
		Me.TXT_NPSHVarSpeed.AcceptsReturn = True
		Me.TXT_NPSHVarSpeed.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_NPSHVarSpeed.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_NPSHVarSpeed.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TXT_NPSHVarSpeed.Location = New System.Drawing.Point(35, 25)
		Me.TXT_NPSHVarSpeed.MaxLength = 0
		Me.TXT_NPSHVarSpeed.Name = "TXT_NPSHVarSpeed"
		Me.TXT_NPSHVarSpeed.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_NPSHVarSpeed.Size = New System.Drawing.Size(68, 20)
		Me.TXT_NPSHVarSpeed.TabIndex = 1
		Me.LBL_NPSH.BackColor = System.Drawing.Color.Transparent
		Me.LBL_NPSH.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_NPSH.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.LBL_NPSH.Location = New System.Drawing.Point(8, 57)
		Me.LBL_NPSH.Name = "LBL_NPSH"
		Me.LBL_NPSH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_NPSH.Size = New System.Drawing.Size(235, 100)
		Me.LBL_NPSH.TabIndex = 2
        Me.LBL_NPSH.Text = resources.GetString("LBL_NPSH.Text")
		Me.LBL_Affinity.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Affinity.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Affinity.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Affinity.Location = New System.Drawing.Point(9, 28)
		Me.LBL_Affinity.Name = "LBL_Affinity"
		Me.LBL_Affinity.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Affinity.Size = New System.Drawing.Size(33, 13)
		Me.LBL_Affinity.TabIndex = 0
		Me.LBL_Affinity.Text = "&k ="
        Me.TAB_EnthalpyData.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
		Me.TAB_EnthalpyData.Appearance.PageClient.Options.UseBackColor = True
		Me.TAB_EnthalpyData.Controls.Add(Me._FRM_TabFolder_2)
		Me.TAB_EnthalpyData.Name = "TAB_EnthalpyData"
		Me.TAB_EnthalpyData.Size = New System.Drawing.Size(777, 370)
		Me.TAB_EnthalpyData.TabVisible = True
		Me.TAB_EnthalpyData.Text = "Enthalpy Data"
	End Sub
End Class
