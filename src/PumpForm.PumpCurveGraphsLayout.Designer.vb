Partial Class PumpForm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart3()
        Dim chartTitle1 As DevExpress.XtraCharts.ChartTitle = New DevExpress.XtraCharts.ChartTitle()
        Dim chartTitle2 As DevExpress.XtraCharts.ChartTitle = New DevExpress.XtraCharts.ChartTitle()
        Dim chartTitle3 As DevExpress.XtraCharts.ChartTitle = New DevExpress.XtraCharts.ChartTitle()
        FRM_Stagnation.Padding = New System.Windows.Forms.Padding(0)
        FRM_Stagnation.RightToLeft = System.Windows.Forms.RightToLeft.No
        FRM_Stagnation.Size = New System.Drawing.Size(296, 41)
        FRM_Stagnation.TabIndex = 1
        FRM_Stagnation.TabStop = False
        FRM_Stagnation.Text = "Added Pressure"
        OPT_Stagnation_Stagnation.BackColor = System.Drawing.SystemColors.Control
        OPT_Stagnation_Stagnation.Checked = True
        OPT_Stagnation_Stagnation.Cursor = System.Windows.Forms.Cursors.Default
        OPT_Stagnation_Stagnation.ForeColor = System.Drawing.SystemColors.ControlText
        OPT_Stagnation_Stagnation.Location = New System.Drawing.Point(16, 17)
        OPT_Stagnation_Stagnation.Name = "OPT_Stagnation_Stagnation"
        OPT_Stagnation_Stagnation.RightToLeft = System.Windows.Forms.RightToLeft.No
        OPT_Stagnation_Stagnation.Size = New System.Drawing.Size(99, 18)
        OPT_Stagnation_Stagnation.TabIndex = 0
        OPT_Stagnation_Stagnation.TabStop = True
        OPT_Stagnation_Stagnation.Tag = "0"
        OPT_Stagnation_Stagnation.Text = "Sta&gnation"
        OPT_Stagnation_Stagnation.UseVisualStyleBackColor = False
        OPT_Stagnation_Static.BackColor = System.Drawing.SystemColors.Control
        OPT_Stagnation_Static.Cursor = System.Windows.Forms.Cursors.Default
        OPT_Stagnation_Static.ForeColor = System.Drawing.SystemColors.ControlText
        OPT_Stagnation_Static.Location = New System.Drawing.Point(122, 17)
        OPT_Stagnation_Static.Name = "OPT_Stagnation_Static"
        OPT_Stagnation_Static.RightToLeft = System.Windows.Forms.RightToLeft.No
        OPT_Stagnation_Static.Size = New System.Drawing.Size(79, 18)
        OPT_Stagnation_Static.TabIndex = 1
        OPT_Stagnation_Static.TabStop = True
        OPT_Stagnation_Static.Tag = "1"
        OPT_Stagnation_Static.Text = "Stat&ic"
        OPT_Stagnation_Static.UseVisualStyleBackColor = False
        CHK_PreventBackRotation.BackColor = System.Drawing.SystemColors.Control
        CHK_PreventBackRotation.Cursor = System.Windows.Forms.Cursors.Default
        CHK_PreventBackRotation.ForeColor = System.Drawing.SystemColors.ControlText
        CHK_PreventBackRotation.Location = New System.Drawing.Point(322, 379)
        CHK_PreventBackRotation.Name = "CHK_PreventBackRotation"
        CHK_PreventBackRotation.RightToLeft = System.Windows.Forms.RightToLeft.No
        CHK_PreventBackRotation.Size = New System.Drawing.Size(241, 19)
        CHK_PreventBackRotation.TabIndex = 14
        CHK_PreventBackRotation.Text = "Do Not Allow Backwards Rotation"
        CHK_PreventBackRotation.UseVisualStyleBackColor = False
        FRM_CompressionThermodynamics.BackColor = System.Drawing.SystemColors.Control
        FRM_CompressionThermodynamics.Controls.Add(TXT_PolytropicConstant)
        FRM_CompressionThermodynamics.Controls.Add(OPT_Thermal_Polytropic)
        FRM_CompressionThermodynamics.Controls.Add(OPT_Thermal_Adiabatic)
        FRM_CompressionThermodynamics.Controls.Add(OPT_Thermal_FromEfficiencyData)
        FRM_CompressionThermodynamics.Controls.Add(LBL_PolytropicConstant)
        FRM_CompressionThermodynamics.Controls.Add(LBL_ThermalComment)
        FRM_CompressionThermodynamics.ForeColor = System.Drawing.SystemColors.ControlText
        FRM_CompressionThermodynamics.Location = New System.Drawing.Point(218, 29)
        FRM_CompressionThermodynamics.Name = "FRM_CompressionThermodynamics"
        FRM_CompressionThermodynamics.Padding = New System.Windows.Forms.Padding(0)
        FRM_CompressionThermodynamics.RightToLeft = System.Windows.Forms.RightToLeft.No
        FRM_CompressionThermodynamics.Size = New System.Drawing.Size(296, 110)
        FRM_CompressionThermodynamics.TabIndex = 9
        FRM_CompressionThermodynamics.TabStop = False
        FRM_CompressionThermodynamics.Text = "Compression Process Thermodynamics"
        TXT_PolytropicConstant.AcceptsReturn = True
        TXT_PolytropicConstant.BackColor = System.Drawing.SystemColors.Window
        TXT_PolytropicConstant.Cursor = System.Windows.Forms.Cursors.IBeam
        TXT_PolytropicConstant.ForeColor = System.Drawing.SystemColors.WindowText
        TXT_PolytropicConstant.Location = New System.Drawing.Point(153, 37)
        TXT_PolytropicConstant.MaxLength = 0
        TXT_PolytropicConstant.Name = "TXT_PolytropicConstant"
        TXT_PolytropicConstant.RightToLeft = System.Windows.Forms.RightToLeft.No
        TXT_PolytropicConstant.Size = New System.Drawing.Size(67, 21)
        TXT_PolytropicConstant.TabIndex = 3
        OPT_Thermal_Polytropic.BackColor = System.Drawing.SystemColors.Control
        OPT_Thermal_Polytropic.Cursor = System.Windows.Forms.Cursors.Default
        OPT_Thermal_Polytropic.ForeColor = System.Drawing.SystemColors.ControlText
        OPT_Thermal_Polytropic.Location = New System.Drawing.Point(16, 37)
        OPT_Thermal_Polytropic.Name = "OPT_Thermal_Polytropic"
        OPT_Thermal_Polytropic.RightToLeft = System.Windows.Forms.RightToLeft.No
        OPT_Thermal_Polytropic.Size = New System.Drawing.Size(73, 18)
        OPT_Thermal_Polytropic.TabIndex = 1
        OPT_Thermal_Polytropic.TabStop = True
        OPT_Thermal_Polytropic.Tag = "1"
        OPT_Thermal_Polytropic.Text = "Pol&ytropic"
        OPT_Thermal_Polytropic.UseVisualStyleBackColor = False
        OPT_Thermal_Adiabatic.BackColor = System.Drawing.SystemColors.Control
        OPT_Thermal_Adiabatic.Checked = True
        OPT_Thermal_Adiabatic.Cursor = System.Windows.Forms.Cursors.Default
        OPT_Thermal_Adiabatic.ForeColor = System.Drawing.SystemColors.ControlText
        OPT_Thermal_Adiabatic.Location = New System.Drawing.Point(16, 19)
        OPT_Thermal_Adiabatic.Name = "OPT_Thermal_Adiabatic"
        OPT_Thermal_Adiabatic.RightToLeft = System.Windows.Forms.RightToLeft.No
        OPT_Thermal_Adiabatic.Size = New System.Drawing.Size(85, 18)
        OPT_Thermal_Adiabatic.TabIndex = 0
        OPT_Thermal_Adiabatic.TabStop = True
        OPT_Thermal_Adiabatic.Tag = "0"
        OPT_Thermal_Adiabatic.Text = "A&diabatic"
        OPT_Thermal_Adiabatic.UseVisualStyleBackColor = False
        OPT_Thermal_FromEfficiencyData.BackColor = System.Drawing.SystemColors.Control
        OPT_Thermal_FromEfficiencyData.Cursor = System.Windows.Forms.Cursors.Default
        OPT_Thermal_FromEfficiencyData.ForeColor = System.Drawing.SystemColors.ControlText
        OPT_Thermal_FromEfficiencyData.Location = New System.Drawing.Point(16, 56)
        OPT_Thermal_FromEfficiencyData.Name = "OPT_Thermal_FromEfficiencyData"
        OPT_Thermal_FromEfficiencyData.RightToLeft = System.Windows.Forms.RightToLeft.No
        OPT_Thermal_FromEfficiencyData.Size = New System.Drawing.Size(205, 18)
        OPT_Thermal_FromEfficiencyData.TabIndex = 4
        OPT_Thermal_FromEfficiencyData.TabStop = True
        OPT_Thermal_FromEfficiencyData.Tag = "2"
        OPT_Thermal_FromEfficiencyData.Text = "&Determine From Efficiency Data"
        OPT_Thermal_FromEfficiencyData.UseVisualStyleBackColor = False
        LBL_PolytropicConstant.BackColor = System.Drawing.SystemColors.Control
        LBL_PolytropicConstant.Cursor = System.Windows.Forms.Cursors.Default
        LBL_PolytropicConstant.Enabled = False
        LBL_PolytropicConstant.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_PolytropicConstant.Location = New System.Drawing.Point(103, 39)
        LBL_PolytropicConstant.Name = "LBL_PolytropicConstant"
        LBL_PolytropicConstant.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_PolytropicConstant.Size = New System.Drawing.Size(65, 16)
        LBL_PolytropicConstant.TabIndex = 2
        LBL_PolytropicConstant.Text = "Co&nstant:"
        LBL_ThermalComment.BackColor = System.Drawing.SystemColors.Control
        LBL_ThermalComment.Cursor = System.Windows.Forms.Cursors.Default
        LBL_ThermalComment.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        LBL_ThermalComment.Location = New System.Drawing.Point(28, 76)
        LBL_ThermalComment.Name = "LBL_ThermalComment"
        LBL_ThermalComment.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_ThermalComment.Size = New System.Drawing.Size(236, 31)
        LBL_ThermalComment.TabIndex = 5
        LBL_ThermalComment.Text = "Comment"
        FRM_PipingGroup.BackColor = System.Drawing.SystemColors.Control
        FRM_PipingGroup.Controls.Add(CMB_PipingGroup)
        FRM_PipingGroup.ForeColor = System.Drawing.SystemColors.ControlText
        FRM_PipingGroup.Location = New System.Drawing.Point(549, 379)
        FRM_PipingGroup.Name = "FRM_PipingGroup"
        FRM_PipingGroup.Padding = New System.Windows.Forms.Padding(0)
        FRM_PipingGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        FRM_PipingGroup.Size = New System.Drawing.Size(257, 64)
        FRM_PipingGroup.TabIndex = 10
        FRM_PipingGroup.TabStop = False
        FRM_PipingGroup.Text = "Group For Pump Correction"
        CMB_PipingGroup.BackColor = System.Drawing.SystemColors.Window
        CMB_PipingGroup.Cursor = System.Windows.Forms.Cursors.Default
        CMB_PipingGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CMB_PipingGroup.ForeColor = System.Drawing.SystemColors.WindowText
        CMB_PipingGroup.Location = New System.Drawing.Point(10, 28)
        CMB_PipingGroup.Name = "CMB_PipingGroup"
        CMB_PipingGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        CMB_PipingGroup.Size = New System.Drawing.Size(233, 21)
        CMB_PipingGroup.TabIndex = 0
        FRM_ImpellerRatio.RENVEVIALineColor = System.Drawing.Color.LightGray
        FRM_ImpellerRatio.RENVEVIAText = "Impeller Modifications"
        FRM_ImpellerRatio.BackColor = System.Drawing.SystemColors.Control
        FRM_ImpellerRatio.Controls.Add(LBL_ImpellerNotAvailable)
        FRM_ImpellerRatio.Controls.Add(TXT_ImpellerTrim)
        FRM_ImpellerRatio.Controls.Add(OPT_ImpellerRatio_RatioAsPercent)
        FRM_ImpellerRatio.Controls.Add(TXT_ImpellerRatio)
        FRM_ImpellerRatio.Controls.Add(OPT_ImpellerRatio_ActualImpeller)
        FRM_ImpellerRatio.Controls.Add(LBL_ImpellerTrimUnits)
        FRM_ImpellerRatio.ForeColor = System.Drawing.SystemColors.ControlText
        FRM_ImpellerRatio.Location = New System.Drawing.Point(12, 153)
        FRM_ImpellerRatio.Name = "FRM_ImpellerRatio"
        FRM_ImpellerRatio.RightToLeft = System.Windows.Forms.RightToLeft.No
        FRM_ImpellerRatio.Size = New System.Drawing.Size(296, 74)
        FRM_ImpellerRatio.TabIndex = 8
        LBL_ImpellerNotAvailable.Location = New System.Drawing.Point(24, 22)
        LBL_ImpellerNotAvailable.Name = "LBL_ImpellerNotAvailable"
        LBL_ImpellerNotAvailable.Size = New System.Drawing.Size(207, 15)
        LBL_ImpellerNotAvailable.TabIndex = 5
        LBL_ImpellerNotAvailable.Text = "Not available with the interstage bleed option"
        LBL_ImpellerNotAvailable.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        LBL_ImpellerNotAvailable.Visible = False
        TXT_ImpellerTrim.AcceptsReturn = True
        TXT_ImpellerTrim.BackColor = System.Drawing.SystemColors.Control
        TXT_ImpellerTrim.Cursor = System.Windows.Forms.Cursors.Arrow
        TXT_ImpellerTrim.ForeColor = System.Drawing.SystemColors.WindowText
        TXT_ImpellerTrim.Location = New System.Drawing.Point(130, 48)
        TXT_ImpellerTrim.MaxLength = 0
        TXT_ImpellerTrim.Name = "TXT_ImpellerTrim"
        TXT_ImpellerTrim.ReadOnly = True
        TXT_ImpellerTrim.RightToLeft = System.Windows.Forms.RightToLeft.No
        TXT_ImpellerTrim.Size = New System.Drawing.Size(50, 21)
        TXT_ImpellerTrim.TabIndex = 3
        OPT_ImpellerRatio_RatioAsPercent.BackColor = System.Drawing.SystemColors.Control
        OPT_ImpellerRatio_RatioAsPercent.Cursor = System.Windows.Forms.Cursors.Default
        OPT_ImpellerRatio_RatioAsPercent.ForeColor = System.Drawing.SystemColors.ControlText
        OPT_ImpellerRatio_RatioAsPercent.Location = New System.Drawing.Point(12, 26)
        OPT_ImpellerRatio_RatioAsPercent.Name = "OPT_ImpellerRatio_RatioAsPercent"
        OPT_ImpellerRatio_RatioAsPercent.RightToLeft = System.Windows.Forms.RightToLeft.No
        OPT_ImpellerRatio_RatioAsPercent.Size = New System.Drawing.Size(106, 19)
        OPT_ImpellerRatio_RatioAsPercent.TabIndex = 0
        OPT_ImpellerRatio_RatioAsPercent.TabStop = True
        OPT_ImpellerRatio_RatioAsPercent.Tag = "1"
        OPT_ImpellerRatio_RatioAsPercent.Text = "Ratio as Percent"
        OPT_ImpellerRatio_RatioAsPercent.UseVisualStyleBackColor = False
        TXT_ImpellerRatio.AcceptsReturn = True
        TXT_ImpellerRatio.BackColor = System.Drawing.SystemColors.Control
        TXT_ImpellerRatio.Cursor = System.Windows.Forms.Cursors.Arrow
        TXT_ImpellerRatio.ForeColor = System.Drawing.SystemColors.WindowText
        TXT_ImpellerRatio.Location = New System.Drawing.Point(130, 24)
        TXT_ImpellerRatio.MaxLength = 0
        TXT_ImpellerRatio.Name = "TXT_ImpellerRatio"
        TXT_ImpellerRatio.ReadOnly = True
        TXT_ImpellerRatio.RightToLeft = System.Windows.Forms.RightToLeft.No
        TXT_ImpellerRatio.Size = New System.Drawing.Size(50, 21)
        TXT_ImpellerRatio.TabIndex = 1
        OPT_ImpellerRatio_ActualImpeller.BackColor = System.Drawing.SystemColors.Control
        OPT_ImpellerRatio_ActualImpeller.Cursor = System.Windows.Forms.Cursors.Default
        OPT_ImpellerRatio_ActualImpeller.ForeColor = System.Drawing.SystemColors.ControlText
        OPT_ImpellerRatio_ActualImpeller.Location = New System.Drawing.Point(12, 47)
        OPT_ImpellerRatio_ActualImpeller.Name = "OPT_ImpellerRatio_ActualImpeller"
        OPT_ImpellerRatio_ActualImpeller.RightToLeft = System.Windows.Forms.RightToLeft.No
        OPT_ImpellerRatio_ActualImpeller.Size = New System.Drawing.Size(114, 19)
        OPT_ImpellerRatio_ActualImpeller.TabIndex = 2
        OPT_ImpellerRatio_ActualImpeller.TabStop = True
        OPT_ImpellerRatio_ActualImpeller.Tag = "2"
        OPT_ImpellerRatio_ActualImpeller.Text = "Actual Impeller Trim"
        OPT_ImpellerRatio_ActualImpeller.UseVisualStyleBackColor = False
        LBL_ImpellerTrimUnits.BackColor = System.Drawing.Color.Transparent
        LBL_ImpellerTrimUnits.Cursor = System.Windows.Forms.Cursors.Default
        LBL_ImpellerTrimUnits.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_ImpellerTrimUnits.Location = New System.Drawing.Point(186, 51)
        LBL_ImpellerTrimUnits.Name = "LBL_ImpellerTrimUnits"
        LBL_ImpellerTrimUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_ImpellerTrimUnits.Size = New System.Drawing.Size(77, 15)
        LBL_ImpellerTrimUnits.TabIndex = 4
        LBL_ImpellerTrimUnits.Text = "inches"
        LBL_PD.Location = New System.Drawing.Point(99, 75)
        LBL_PD.Name = "LBL_PD"
        LBL_PD.Size = New System.Drawing.Size(81, 29)
        LBL_PD.TabIndex = 4
        LBL_PD.Text = "Positive Displacement"
        LBL_PD.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        LBL_Centrifugal.Location = New System.Drawing.Point(9, 75)
        LBL_Centrifugal.Name = "LBL_Centrifugal"
        LBL_Centrifugal.Size = New System.Drawing.Size(78, 28)
        LBL_Centrifugal.TabIndex = 3
        LBL_Centrifugal.Text = "Centrifugal (Rotodynamic)"
        LBL_Centrifugal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        OPT_Category_PD.Appearance = System.Windows.Forms.Appearance.Button
        OPT_Category_PD.BackColor = System.Drawing.SystemColors.Control
        OPT_Category_PD.Cursor = System.Windows.Forms.Cursors.Default
        OPT_Category_PD.ForeColor = System.Drawing.SystemColors.ControlText
        OPT_Category_PD.Location = New System.Drawing.Point(108, 14)
        OPT_Category_PD.Name = "OPT_Category_PD"
        OPT_Category_PD.RightToLeft = System.Windows.Forms.RightToLeft.No
        OPT_Category_PD.Size = New System.Drawing.Size(60, 60)
        OPT_Category_PD.TabIndex = 1
        OPT_Category_PD.TabStop = True
        OPT_Category_PD.Tag = "0"
        OPT_Category_PD.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        OPT_Category_PD.UseVisualStyleBackColor = False
        OPT_Category_Centrifugal.Appearance = System.Windows.Forms.Appearance.Button
        OPT_Category_Centrifugal.BackColor = System.Drawing.SystemColors.Control
        OPT_Category_Centrifugal.Cursor = System.Windows.Forms.Cursors.Default
        OPT_Category_Centrifugal.ForeColor = System.Drawing.SystemColors.ControlText
        OPT_Category_Centrifugal.Location = New System.Drawing.Point(19, 14)
        OPT_Category_Centrifugal.Name = "OPT_Category_Centrifugal"
        OPT_Category_Centrifugal.RightToLeft = System.Windows.Forms.RightToLeft.No
        OPT_Category_Centrifugal.Size = New System.Drawing.Size(60, 60)
        OPT_Category_Centrifugal.TabIndex = 0
        OPT_Category_Centrifugal.TabStop = True
        OPT_Category_Centrifugal.Tag = "0"
        OPT_Category_Centrifugal.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        OPT_Category_Centrifugal.UseVisualStyleBackColor = False
        FRM_Type.BackColor = System.Drawing.SystemColors.Control
        FRM_Type.Controls.Add(OPT_Type_Sizing)
        FRM_Type.Controls.Add(OPT_Type_PumpCurve)
        FRM_Type.ForeColor = System.Drawing.SystemColors.ControlText
        FRM_Type.Location = New System.Drawing.Point(12, 109)
        FRM_Type.Name = "FRM_Type"
        FRM_Type.Padding = New System.Windows.Forms.Padding(0)
        FRM_Type.RightToLeft = System.Windows.Forms.RightToLeft.No
        FRM_Type.Size = New System.Drawing.Size(296, 42)
        FRM_Type.TabIndex = 6
        FRM_Type.TabStop = False
        FRM_Type.Text = "Analysis Type"
        OPT_Type_Sizing.BackColor = System.Drawing.SystemColors.Control
        OPT_Type_Sizing.Cursor = System.Windows.Forms.Cursors.Default
        OPT_Type_Sizing.ForeColor = System.Drawing.SystemColors.ControlText
        OPT_Type_Sizing.Location = New System.Drawing.Point(120, 13)
        OPT_Type_Sizing.Name = "OPT_Type_Sizing"
        OPT_Type_Sizing.RightToLeft = System.Windows.Forms.RightToLeft.No
        OPT_Type_Sizing.Size = New System.Drawing.Size(90, 25)
        OPT_Type_Sizing.TabIndex = 1
        OPT_Type_Sizing.TabStop = True
        OPT_Type_Sizing.Tag = "0"
        OPT_Type_Sizing.Text = "Sizing"
        OPT_Type_Sizing.UseVisualStyleBackColor = False
        OPT_Type_PumpCurve.BackColor = System.Drawing.SystemColors.Control
        OPT_Type_PumpCurve.Cursor = System.Windows.Forms.Cursors.Default
        OPT_Type_PumpCurve.ForeColor = System.Drawing.SystemColors.ControlText
        OPT_Type_PumpCurve.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        OPT_Type_PumpCurve.Location = New System.Drawing.Point(15, 14)
        OPT_Type_PumpCurve.Name = "OPT_Type_PumpCurve"
        OPT_Type_PumpCurve.RightToLeft = System.Windows.Forms.RightToLeft.No
        OPT_Type_PumpCurve.Size = New System.Drawing.Size(206, 25)
        OPT_Type_PumpCurve.TabIndex = 0
        OPT_Type_PumpCurve.TabStop = True
        OPT_Type_PumpCurve.Tag = "0"
        OPT_Type_PumpCurve.Text = "P&ump Curve"
        OPT_Type_PumpCurve.UseVisualStyleBackColor = False
        FRM_CloseVelocity.RENVEVIALineColor = System.Drawing.Color.LightGray
        FRM_CloseVelocity.RENVEVIAText = "Check Valve at Discharge (No Backflow Allowed)"
        FRM_CloseVelocity.BackColor = System.Drawing.SystemColors.Control
        FRM_CloseVelocity.Controls.Add(LBL_CheckValveNotAvaiable)
        FRM_CloseVelocity.Controls.Add(OPT_DeltaPressureType_Head)
        FRM_CloseVelocity.Controls.Add(OPT_DeltaPressureType_Pressure)
        FRM_CloseVelocity.Controls.Add(CMB_CloseVelocityUnits)
        FRM_CloseVelocity.Controls.Add(TXT_CloseVelocity)
        FRM_CloseVelocity.Controls.Add(TXT_DeltaPressure)
        FRM_CloseVelocity.Controls.Add(CMB_DeltaPressureUnits)
        FRM_CloseVelocity.Controls.Add(LBL_CloseVelocity)
        FRM_CloseVelocity.Controls.Add(LBL_DeltaPressure)
        FRM_CloseVelocity.ForeColor = System.Drawing.SystemColors.ControlText
        FRM_CloseVelocity.Location = New System.Drawing.Point(322, 402)
        FRM_CloseVelocity.Name = "FRM_CloseVelocity"
        FRM_CloseVelocity.RightToLeft = System.Windows.Forms.RightToLeft.No
        FRM_CloseVelocity.Size = New System.Drawing.Size(296, 94)
        FRM_CloseVelocity.TabIndex = 15
        LBL_CheckValveNotAvaiable.Location = New System.Drawing.Point(24, 22)
        LBL_CheckValveNotAvaiable.Name = "LBL_CheckValveNotAvaiable"
        LBL_CheckValveNotAvaiable.Size = New System.Drawing.Size(241, 15)
        LBL_CheckValveNotAvaiable.TabIndex = 8
        LBL_CheckValveNotAvaiable.Text = "Set only at the interstage bleed discharge"
        LBL_CheckValveNotAvaiable.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        LBL_CheckValveNotAvaiable.Visible = False
        OPT_DeltaPressureType_Head.BackColor = System.Drawing.SystemColors.Control
        OPT_DeltaPressureType_Head.Cursor = System.Windows.Forms.Cursors.Default
        OPT_DeltaPressureType_Head.ForeColor = System.Drawing.SystemColors.ControlText
        OPT_DeltaPressureType_Head.Location = New System.Drawing.Point(15, 70)
        OPT_DeltaPressureType_Head.Name = "OPT_DeltaPressureType_Head"
        OPT_DeltaPressureType_Head.RightToLeft = System.Windows.Forms.RightToLeft.No
        OPT_DeltaPressureType_Head.Size = New System.Drawing.Size(51, 17)
        OPT_DeltaPressureType_Head.TabIndex = 4
        OPT_DeltaPressureType_Head.TabStop = True
        OPT_DeltaPressureType_Head.Tag = "0"
        OPT_DeltaPressureType_Head.Text = "Hea&d"
        OPT_DeltaPressureType_Head.UseVisualStyleBackColor = False
        OPT_DeltaPressureType_Pressure.BackColor = System.Drawing.SystemColors.Control
        OPT_DeltaPressureType_Pressure.Cursor = System.Windows.Forms.Cursors.Default
        OPT_DeltaPressureType_Pressure.ForeColor = System.Drawing.SystemColors.ControlText
        OPT_DeltaPressureType_Pressure.Location = New System.Drawing.Point(71, 70)
        OPT_DeltaPressureType_Pressure.Name = "OPT_DeltaPressureType_Pressure"
        OPT_DeltaPressureType_Pressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        OPT_DeltaPressureType_Pressure.Size = New System.Drawing.Size(67, 19)
        OPT_DeltaPressureType_Pressure.TabIndex = 5
        OPT_DeltaPressureType_Pressure.TabStop = True
        OPT_DeltaPressureType_Pressure.Tag = "1"
        OPT_DeltaPressureType_Pressure.Text = "Pressu&re"
        OPT_DeltaPressureType_Pressure.UseVisualStyleBackColor = False
        CMB_CloseVelocityUnits.BackColor = System.Drawing.SystemColors.Control
        CMB_CloseVelocityUnits.Cursor = System.Windows.Forms.Cursors.Default
        CMB_CloseVelocityUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CMB_CloseVelocityUnits.ForeColor = System.Drawing.SystemColors.WindowText
        CMB_CloseVelocityUnits.Location = New System.Drawing.Point(195, 27)
        CMB_CloseVelocityUnits.Name = "CMB_CloseVelocityUnits"
        CMB_CloseVelocityUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        CMB_CloseVelocityUnits.Size = New System.Drawing.Size(91, 21)
        CMB_CloseVelocityUnits.TabIndex = 2
        TXT_CloseVelocity.AcceptsReturn = True
        TXT_CloseVelocity.BackColor = System.Drawing.SystemColors.Control
        TXT_CloseVelocity.Cursor = System.Windows.Forms.Cursors.Arrow
        TXT_CloseVelocity.ForeColor = System.Drawing.SystemColors.WindowText
        TXT_CloseVelocity.Location = New System.Drawing.Point(138, 27)
        TXT_CloseVelocity.MaxLength = 0
        TXT_CloseVelocity.Name = "TXT_CloseVelocity"
        TXT_CloseVelocity.ReadOnly = True
        TXT_CloseVelocity.RightToLeft = System.Windows.Forms.RightToLeft.No
        TXT_CloseVelocity.Size = New System.Drawing.Size(51, 21)
        TXT_CloseVelocity.TabIndex = 1
        TXT_DeltaPressure.AcceptsReturn = True
        TXT_DeltaPressure.BackColor = System.Drawing.SystemColors.Control
        TXT_DeltaPressure.Cursor = System.Windows.Forms.Cursors.Arrow
        TXT_DeltaPressure.ForeColor = System.Drawing.SystemColors.WindowText
        TXT_DeltaPressure.Location = New System.Drawing.Point(138, 53)
        TXT_DeltaPressure.MaxLength = 0
        TXT_DeltaPressure.Name = "TXT_DeltaPressure"
        TXT_DeltaPressure.ReadOnly = True
        TXT_DeltaPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        TXT_DeltaPressure.Size = New System.Drawing.Size(51, 21)
        TXT_DeltaPressure.TabIndex = 6
        CMB_DeltaPressureUnits.BackColor = System.Drawing.SystemColors.Control
        CMB_DeltaPressureUnits.Cursor = System.Windows.Forms.Cursors.Default
        CMB_DeltaPressureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CMB_DeltaPressureUnits.ForeColor = System.Drawing.SystemColors.WindowText
        CMB_DeltaPressureUnits.Location = New System.Drawing.Point(195, 53)
        CMB_DeltaPressureUnits.Name = "CMB_DeltaPressureUnits"
        CMB_DeltaPressureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        CMB_DeltaPressureUnits.Size = New System.Drawing.Size(91, 21)
        CMB_DeltaPressureUnits.TabIndex = 7
        LBL_CloseVelocity.BackColor = System.Drawing.Color.Transparent
        LBL_CloseVelocity.Cursor = System.Windows.Forms.Cursors.Default
        LBL_CloseVelocity.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_CloseVelocity.Location = New System.Drawing.Point(6, 30)
        LBL_CloseVelocity.Name = "LBL_CloseVelocity"
        LBL_CloseVelocity.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_CloseVelocity.Size = New System.Drawing.Size(126, 20)
        LBL_CloseVelocity.TabIndex = 0
        LBL_CloseVelocity.Text = "For&ward Velocity to Close"
        LBL_DeltaPressure.BackColor = System.Drawing.Color.Transparent
        LBL_DeltaPressure.Cursor = System.Windows.Forms.Cursors.Default
        LBL_DeltaPressure.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_DeltaPressure.Location = New System.Drawing.Point(6, 55)
        LBL_DeltaPressure.Name = "LBL_DeltaPressure"
        LBL_DeltaPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_DeltaPressure.Size = New System.Drawing.Size(139, 13)
        LBL_DeltaPressure.TabIndex = 3
        LBL_DeltaPressure.Text = "Delta Pressure to Re-Open"
        FRM_PumpCurve.Controls.Add(LBL_InterstagePumpCurve)
        FRM_PumpCurve.Controls.Add(BTN_PumpConfig)
        FRM_PumpCurve.Controls.Add(TAB_Curve)
        FRM_PumpCurve.Controls.Add(CMB_PumpConfig_RPM)
        FRM_PumpCurve.Controls.Add(LBL_RPM)
        FRM_PumpCurve.Controls.Add(CMB_PumpConfig_Impeller)
        FRM_PumpCurve.Controls.Add(LBL_ImpellerDia)
        FRM_PumpCurve.Controls.Add(LBL_ConfigName)
        FRM_PumpCurve.Controls.Add(LBL_ConfigNameHeader)
        FRM_PumpCurve.Location = New System.Drawing.Point(322, 15)
        FRM_PumpCurve.Name = "FRM_PumpCurve"
        FRM_PumpCurve.Size = New System.Drawing.Size(484, 362)
        FRM_PumpCurve.TabIndex = 12
        FRM_PumpCurve.TabStop = False
        FRM_PumpCurve.Text = "Pump Curve"
        LBL_InterstagePumpCurve.BackColor = System.Drawing.Color.Transparent
        LBL_InterstagePumpCurve.CausesValidation = False
        LBL_InterstagePumpCurve.Cursor = System.Windows.Forms.Cursors.Default
        LBL_InterstagePumpCurve.ForeColor = System.Drawing.Color.Blue
        LBL_InterstagePumpCurve.Location = New System.Drawing.Point(14, 45)
        LBL_InterstagePumpCurve.Name = "LBL_InterstagePumpCurve"
        LBL_InterstagePumpCurve.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_InterstagePumpCurve.Size = New System.Drawing.Size(190, 26)
        LBL_InterstagePumpCurve.TabIndex = 327
        LBL_InterstagePumpCurve.Text = "This pump curve is for stages upstream of the bleed flow"
        LBL_InterstagePumpCurve.UseCompatibleTextRendering = True
        BTN_PumpConfig.AutoSize = True
        BTN_PumpConfig.BackColor = System.Drawing.SystemColors.Control
        BTN_PumpConfig.Cursor = System.Windows.Forms.Cursors.Default
        BTN_PumpConfig.ForeColor = System.Drawing.SystemColors.ControlText
        BTN_PumpConfig.Location = New System.Drawing.Point(14, 20)
        BTN_PumpConfig.MaximumSize = New System.Drawing.Size(108, 23)
        BTN_PumpConfig.MinimumSize = New System.Drawing.Size(108, 23)
        BTN_PumpConfig.Name = "BTN_PumpConfig"
        BTN_PumpConfig.RightToLeft = System.Windows.Forms.RightToLeft.No
        BTN_PumpConfig.Size = New System.Drawing.Size(108, 23)
        BTN_PumpConfig.TabIndex = 0
        BTN_PumpConfig.Text = "E&nter Curve Data..."
        BTN_PumpConfig.UseVisualStyleBackColor = False
        TAB_Curve.Alignment = System.Windows.Forms.TabAlignment.Bottom
        TAB_Curve.Controls.Add(TAB_Curve_PumpGraph)
        TAB_Curve.Controls.Add(TAB_Curve_NPSHRGraph)
        TAB_Curve.Controls.Add(TAB_Curve_EfficiencyGraph)
        TAB_Curve.Controls.Add(TAB_Curve_ParametersAndConstants)
        TAB_Curve.HeaderLocation = CType(3, DevExpress.XtraTab.TabHeaderLocation)
        TAB_Curve.ImageList = Nothing
        TAB_Curve.Location = New System.Drawing.Point(14, 103)
        TAB_Curve.Name = "TAB_Curve"
        TAB_Curve.SelectedIndex = 0
        TAB_Curve.SelectedTab = TAB_Curve_PumpGraph
        TAB_Curve.SelectedTabPage = Me.TAB_Curve_PumpGraph
        TAB_Curve.ShowTabHeader = DevExpress.Utils.DefaultBoolean.[True]
        TAB_Curve.ShowTabs = True
        TAB_Curve.Size = New System.Drawing.Size(456, 243)
        TAB_Curve.TabIndex = 7
        Me.TAB_Curve.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.TAB_Curve_PumpGraph, Me.TAB_Curve_NPSHRGraph, Me.TAB_Curve_EfficiencyGraph, Me.TAB_Curve_ParametersAndConstants})
        TAB_Curve.TabsSpacing = 0
        TAB_Curve_PumpGraph.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        TAB_Curve_PumpGraph.Appearance.PageClient.Options.UseBackColor = True
        TAB_Curve_PumpGraph.Controls.Add(pnl_Tab_Curve_PumpGraph)
        TAB_Curve_PumpGraph.Name = "TAB_Curve_PumpGraph"
        TAB_Curve_PumpGraph.Size = New System.Drawing.Size(454, 218)
        TAB_Curve_PumpGraph.TabVisible = True
        TAB_Curve_PumpGraph.Text = "Pump  Graph"
        pnl_Tab_Curve_PumpGraph.BackColor = System.Drawing.SystemColors.Control
        pnl_Tab_Curve_PumpGraph.Controls.Add(TRK_4QOP)
        pnl_Tab_Curve_PumpGraph.Controls.Add(LBL_MaxAxis_Pump)
        pnl_Tab_Curve_PumpGraph.Controls.Add(BTN_UpdateGraph_Pump)
        pnl_Tab_Curve_PumpGraph.Controls.Add(GRA_Curve)
        pnl_Tab_Curve_PumpGraph.Controls.Add(TXT_MaxAxisValue_Pump)
        pnl_Tab_Curve_PumpGraph.Dock = System.Windows.Forms.DockStyle.Fill
        pnl_Tab_Curve_PumpGraph.Location = New System.Drawing.Point(0, 0)
        pnl_Tab_Curve_PumpGraph.Name = "pnl_Tab_Curve_PumpGraph"
        pnl_Tab_Curve_PumpGraph.Padding = New System.Windows.Forms.Padding(8)
        pnl_Tab_Curve_PumpGraph.Size = New System.Drawing.Size(454, 218)
        pnl_Tab_Curve_PumpGraph.TabIndex = 4
        TRK_4QOP.BackColor = System.Drawing.Color.White
        TRK_4QOP.BorderRoundRectSize = New System.Drawing.Size(4, 4)
        TRK_4QOP.ColorBarInner = System.Drawing.SystemColors.Control
        TRK_4QOP.ColorBarOuter = System.Drawing.SystemColors.Control
        TRK_4QOP.ColorBarPen = System.Drawing.SystemColors.ControlDark
        TRK_4QOP.ColorElapsedInner = System.Drawing.Color.LawnGreen
        TRK_4QOP.ColorElapsedOuter = System.Drawing.Color.LimeGreen
        TRK_4QOP.ColorScheme = AFTTrackBar.ColorSchemes.AFTGreen
        TRK_4QOP.ColorThumbInner = System.Drawing.SystemColors.Control
        TRK_4QOP.ColorThumbOuter = System.Drawing.SystemColors.Control
        TRK_4QOP.ColorThumbPen = System.Drawing.SystemColors.ControlDark
        TRK_4QOP.LargeChange = CType(5, UInt32)
        TRK_4QOP.Location = New System.Drawing.Point(52, 58)
        TRK_4QOP.Name = "TRK_4QOP"
        TRK_4QOP.Size = New System.Drawing.Size(354, 10)
        TRK_4QOP.SmallChange = CType(1, UInt32)
        TRK_4QOP.TabIndex = 43
        TRK_4QOP.Text = "RenveviaTrackBar1"
        TRK_4QOP.ThumbRoundRectSize = New System.Drawing.Size(4, 4)
        TRK_4QOP.Visible = False
        LBL_MaxAxis_Pump.BackColor = System.Drawing.SystemColors.Control
        LBL_MaxAxis_Pump.Cursor = System.Windows.Forms.Cursors.Default
        LBL_MaxAxis_Pump.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_MaxAxis_Pump.Location = New System.Drawing.Point(22, 13)
        LBL_MaxAxis_Pump.Name = "LBL_MaxAxis_Pump"
        LBL_MaxAxis_Pump.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_MaxAxis_Pump.Size = New System.Drawing.Size(101, 13)
        LBL_MaxAxis_Pump.TabIndex = 4
        LBL_MaxAxis_Pump.Text = "Max X-Axis Value:"
        LBL_MaxAxis_Pump.TextAlign = System.Drawing.ContentAlignment.TopRight
        BTN_UpdateGraph_Pump.AutoSize = True
        BTN_UpdateGraph_Pump.BackColor = System.Drawing.SystemColors.Control
        BTN_UpdateGraph_Pump.Cursor = System.Windows.Forms.Cursors.Default
        BTN_UpdateGraph_Pump.Enabled = False
        BTN_UpdateGraph_Pump.ForeColor = System.Drawing.SystemColors.ControlText
        BTN_UpdateGraph_Pump.Location = New System.Drawing.Point(198, 7)
        BTN_UpdateGraph_Pump.Name = "BTN_UpdateGraph_Pump"
        BTN_UpdateGraph_Pump.RightToLeft = System.Windows.Forms.RightToLeft.No
        BTN_UpdateGraph_Pump.Size = New System.Drawing.Size(111, 23)
        BTN_UpdateGraph_Pump.TabIndex = 2
        BTN_UpdateGraph_Pump.Text = "Update &Graph"
        BTN_UpdateGraph_Pump.UseVisualStyleBackColor = False
        GRA_Curve.AutoLayout = False
        GRA_Curve.BackColor = System.Drawing.SystemColors.Window
        GRA_Curve.BorderStyle = System.Windows.Forms.BorderStyle.None
        GRA_Curve.Dock = System.Windows.Forms.DockStyle.Bottom
        GRA_Curve.Legend.Name = "Default Legend"
        GRA_Curve.Location = New System.Drawing.Point(8, 41)
        GRA_Curve.Name = "GRA_Curve"
        GRA_Curve.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        GRA_Curve.Size = New System.Drawing.Size(438, 169)
        GRA_Curve.TabIndex = 3
        chartTitle1.Text = ""
        GRA_Curve.Titles.AddRange(New DevExpress.XtraCharts.ChartTitle() {chartTitle1})
        TXT_MaxAxisValue_Pump.AcceptsReturn = True
        TXT_MaxAxisValue_Pump.BackColor = System.Drawing.SystemColors.Window
        TXT_MaxAxisValue_Pump.Cursor = System.Windows.Forms.Cursors.IBeam
        TXT_MaxAxisValue_Pump.ForeColor = System.Drawing.SystemColors.WindowText
        TXT_MaxAxisValue_Pump.Location = New System.Drawing.Point(129, 8)
        TXT_MaxAxisValue_Pump.MaxLength = 0
        TXT_MaxAxisValue_Pump.Name = "TXT_MaxAxisValue_Pump"
        TXT_MaxAxisValue_Pump.RightToLeft = System.Windows.Forms.RightToLeft.No
        TXT_MaxAxisValue_Pump.Size = New System.Drawing.Size(61, 21)
        TXT_MaxAxisValue_Pump.TabIndex = 1
        TAB_Curve_NPSHRGraph.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        TAB_Curve_NPSHRGraph.Appearance.PageClient.Options.UseBackColor = True
        TAB_Curve_NPSHRGraph.Controls.Add(pnl_TAB_Curve_NPSHRGraph)
        TAB_Curve_NPSHRGraph.Name = "TAB_Curve_NPSHRGraph"
        TAB_Curve_NPSHRGraph.Size = New System.Drawing.Size(454, 218)
        TAB_Curve_NPSHRGraph.TabVisible = True
        TAB_Curve_NPSHRGraph.Text = "NPSHR Graph"
        pnl_TAB_Curve_NPSHRGraph.BackColor = System.Drawing.SystemColors.Control
        pnl_TAB_Curve_NPSHRGraph.Controls.Add(LBL_MaxAxis_NPSHR)
        pnl_TAB_Curve_NPSHRGraph.Controls.Add(TXT_MaxAxisValue_NPSHR)
        pnl_TAB_Curve_NPSHRGraph.Controls.Add(GRA_NPSHR)
        pnl_TAB_Curve_NPSHRGraph.Controls.Add(BTN_UpdateGraph_NPSHR)
        pnl_TAB_Curve_NPSHRGraph.Dock = System.Windows.Forms.DockStyle.Fill
        pnl_TAB_Curve_NPSHRGraph.Location = New System.Drawing.Point(0, 0)
        pnl_TAB_Curve_NPSHRGraph.Name = "pnl_TAB_Curve_NPSHRGraph"
        pnl_TAB_Curve_NPSHRGraph.Padding = New System.Windows.Forms.Padding(8)
        pnl_TAB_Curve_NPSHRGraph.Size = New System.Drawing.Size(454, 218)
        pnl_TAB_Curve_NPSHRGraph.TabIndex = 63
        LBL_MaxAxis_NPSHR.BackColor = System.Drawing.SystemColors.Control
        LBL_MaxAxis_NPSHR.Cursor = System.Windows.Forms.Cursors.Default
        LBL_MaxAxis_NPSHR.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_MaxAxis_NPSHR.Location = New System.Drawing.Point(22, 13)
        LBL_MaxAxis_NPSHR.Name = "LBL_MaxAxis_NPSHR"
        LBL_MaxAxis_NPSHR.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_MaxAxis_NPSHR.Size = New System.Drawing.Size(101, 13)
        LBL_MaxAxis_NPSHR.TabIndex = 63
        LBL_MaxAxis_NPSHR.Text = "Max X-Axis Value:"
        LBL_MaxAxis_NPSHR.TextAlign = System.Drawing.ContentAlignment.TopRight
        TXT_MaxAxisValue_NPSHR.AcceptsReturn = True
        TXT_MaxAxisValue_NPSHR.BackColor = System.Drawing.SystemColors.Window
        TXT_MaxAxisValue_NPSHR.Cursor = System.Windows.Forms.Cursors.IBeam
        TXT_MaxAxisValue_NPSHR.ForeColor = System.Drawing.SystemColors.WindowText
        TXT_MaxAxisValue_NPSHR.Location = New System.Drawing.Point(129, 8)
        TXT_MaxAxisValue_NPSHR.MaxLength = 0
        TXT_MaxAxisValue_NPSHR.Name = "TXT_MaxAxisValue_NPSHR"
        TXT_MaxAxisValue_NPSHR.RightToLeft = System.Windows.Forms.RightToLeft.No
        TXT_MaxAxisValue_NPSHR.Size = New System.Drawing.Size(61, 21)
        TXT_MaxAxisValue_NPSHR.TabIndex = 60
        GRA_NPSHR.AutoLayout = False
        GRA_NPSHR.BackColor = System.Drawing.SystemColors.Window
        GRA_NPSHR.BorderStyle = System.Windows.Forms.BorderStyle.None
        GRA_NPSHR.Dock = System.Windows.Forms.DockStyle.Bottom
        GRA_NPSHR.Legend.Name = "Default Legend"
        GRA_NPSHR.Location = New System.Drawing.Point(8, 41)
        GRA_NPSHR.Name = "GRA_NPSHR"
        GRA_NPSHR.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        GRA_NPSHR.Size = New System.Drawing.Size(438, 169)
        GRA_NPSHR.TabIndex = 62
        chartTitle2.Text = ""
        GRA_NPSHR.Titles.AddRange(New DevExpress.XtraCharts.ChartTitle() {chartTitle2})
        BTN_UpdateGraph_NPSHR.BackColor = System.Drawing.SystemColors.Control
        BTN_UpdateGraph_NPSHR.Cursor = System.Windows.Forms.Cursors.Default
        BTN_UpdateGraph_NPSHR.Enabled = False
        BTN_UpdateGraph_NPSHR.ForeColor = System.Drawing.SystemColors.ControlText
        BTN_UpdateGraph_NPSHR.Location = New System.Drawing.Point(198, 7)
        BTN_UpdateGraph_NPSHR.Name = "BTN_UpdateGraph_NPSHR"
        BTN_UpdateGraph_NPSHR.RightToLeft = System.Windows.Forms.RightToLeft.No
        BTN_UpdateGraph_NPSHR.Size = New System.Drawing.Size(110, 23)
        BTN_UpdateGraph_NPSHR.TabIndex = 61
        BTN_UpdateGraph_NPSHR.Text = "Update Graph"
        BTN_UpdateGraph_NPSHR.UseVisualStyleBackColor = False
        TAB_Curve_EfficiencyGraph.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        TAB_Curve_EfficiencyGraph.Appearance.PageClient.Options.UseBackColor = True
        TAB_Curve_EfficiencyGraph.Controls.Add(pnl_TAB_Curve_EfficiencyGraph)
        TAB_Curve_EfficiencyGraph.Name = "TAB_Curve_EfficiencyGraph"
        TAB_Curve_EfficiencyGraph.Size = New System.Drawing.Size(454, 218)
        TAB_Curve_EfficiencyGraph.TabVisible = True
        TAB_Curve_EfficiencyGraph.Text = "Efficiency  Graph"
        pnl_TAB_Curve_EfficiencyGraph.BackColor = System.Drawing.SystemColors.Control
        pnl_TAB_Curve_EfficiencyGraph.Controls.Add(LBL_MaxAxis_Efficiency)
        pnl_TAB_Curve_EfficiencyGraph.Controls.Add(BTN_UpdateGraph_Efficiency)
        pnl_TAB_Curve_EfficiencyGraph.Controls.Add(GRA_Efficiency)
        pnl_TAB_Curve_EfficiencyGraph.Controls.Add(TXT_MaxAxisValue_Efficiency)
        pnl_TAB_Curve_EfficiencyGraph.Dock = System.Windows.Forms.DockStyle.Fill
        pnl_TAB_Curve_EfficiencyGraph.Location = New System.Drawing.Point(0, 0)
        pnl_TAB_Curve_EfficiencyGraph.Name = "pnl_TAB_Curve_EfficiencyGraph"
        pnl_TAB_Curve_EfficiencyGraph.Padding = New System.Windows.Forms.Padding(8)
        pnl_TAB_Curve_EfficiencyGraph.Size = New System.Drawing.Size(454, 218)
        pnl_TAB_Curve_EfficiencyGraph.TabIndex = 67
        LBL_MaxAxis_Efficiency.BackColor = System.Drawing.SystemColors.Control
        LBL_MaxAxis_Efficiency.Cursor = System.Windows.Forms.Cursors.Default
        LBL_MaxAxis_Efficiency.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_MaxAxis_Efficiency.Location = New System.Drawing.Point(22, 13)
        LBL_MaxAxis_Efficiency.Name = "LBL_MaxAxis_Efficiency"
        LBL_MaxAxis_Efficiency.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_MaxAxis_Efficiency.Size = New System.Drawing.Size(101, 13)
        LBL_MaxAxis_Efficiency.TabIndex = 67
        LBL_MaxAxis_Efficiency.Text = "Max X-Axis Value:"
        LBL_MaxAxis_Efficiency.TextAlign = System.Drawing.ContentAlignment.TopRight
        BTN_UpdateGraph_Efficiency.BackColor = System.Drawing.SystemColors.Control
        BTN_UpdateGraph_Efficiency.Cursor = System.Windows.Forms.Cursors.Default
        BTN_UpdateGraph_Efficiency.Enabled = False
        BTN_UpdateGraph_Efficiency.ForeColor = System.Drawing.SystemColors.ControlText
        BTN_UpdateGraph_Efficiency.Location = New System.Drawing.Point(198, 7)
        BTN_UpdateGraph_Efficiency.Name = "BTN_UpdateGraph_Efficiency"
        BTN_UpdateGraph_Efficiency.RightToLeft = System.Windows.Forms.RightToLeft.No
        BTN_UpdateGraph_Efficiency.Size = New System.Drawing.Size(110, 23)
        BTN_UpdateGraph_Efficiency.TabIndex = 65
        BTN_UpdateGraph_Efficiency.Text = "Update Graph"
        BTN_UpdateGraph_Efficiency.UseVisualStyleBackColor = False
        GRA_Efficiency.AutoLayout = False
        GRA_Efficiency.BackColor = System.Drawing.SystemColors.Window
        GRA_Efficiency.BorderStyle = System.Windows.Forms.BorderStyle.None
        GRA_Efficiency.Dock = System.Windows.Forms.DockStyle.Bottom
        GRA_Efficiency.Legend.Name = "Default Legend"
        GRA_Efficiency.Location = New System.Drawing.Point(8, 41)
        GRA_Efficiency.Name = "GRA_Efficiency"
        GRA_Efficiency.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        GRA_Efficiency.Size = New System.Drawing.Size(438, 169)
        GRA_Efficiency.TabIndex = 66
        chartTitle3.Text = ""
        GRA_Efficiency.Titles.AddRange(New DevExpress.XtraCharts.ChartTitle() {chartTitle3})
        TXT_MaxAxisValue_Efficiency.AcceptsReturn = True
        TXT_MaxAxisValue_Efficiency.BackColor = System.Drawing.SystemColors.Window
        TXT_MaxAxisValue_Efficiency.Cursor = System.Windows.Forms.Cursors.IBeam
        TXT_MaxAxisValue_Efficiency.ForeColor = System.Drawing.SystemColors.WindowText
        TXT_MaxAxisValue_Efficiency.Location = New System.Drawing.Point(129, 8)
        TXT_MaxAxisValue_Efficiency.MaxLength = 0
        TXT_MaxAxisValue_Efficiency.Name = "TXT_MaxAxisValue_Efficiency"
        TXT_MaxAxisValue_Efficiency.RightToLeft = System.Windows.Forms.RightToLeft.No
        TXT_MaxAxisValue_Efficiency.Size = New System.Drawing.Size(61, 21)
        TXT_MaxAxisValue_Efficiency.TabIndex = 64
        TAB_Curve_ParametersAndConstants.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        TAB_Curve_ParametersAndConstants.Appearance.PageClient.Options.UseBackColor = True
        TAB_Curve_ParametersAndConstants.Controls.Add(pnl_TAB_Curve_ParametersAndConstants)
        TAB_Curve_ParametersAndConstants.Name = "TAB_Curve_ParametersAndConstants"
        TAB_Curve_ParametersAndConstants.Size = New System.Drawing.Size(454, 218)
        TAB_Curve_ParametersAndConstants.TabVisible = True
        TAB_Curve_ParametersAndConstants.Text = "Parameters and Constants"
        pnl_TAB_Curve_ParametersAndConstants.BackColor = System.Drawing.SystemColors.Control
        pnl_TAB_Curve_ParametersAndConstants.Controls.Add(IMG_Equation)
        pnl_TAB_Curve_ParametersAndConstants.Controls.Add(LBL_AffinityExponent)
        pnl_TAB_Curve_ParametersAndConstants.Controls.Add(GRD_Constants)
        pnl_TAB_Curve_ParametersAndConstants.Controls.Add(LBL_EndofCurve)
        pnl_TAB_Curve_ParametersAndConstants.Dock = System.Windows.Forms.DockStyle.Fill
        pnl_TAB_Curve_ParametersAndConstants.Location = New System.Drawing.Point(0, 0)
        pnl_TAB_Curve_ParametersAndConstants.Name = "pnl_TAB_Curve_ParametersAndConstants"
    End Sub
#End Region
End Class
