Partial Class PumpForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        '
        'TAB_Specs
        '
        Me.TAB_Specs.Size = New System.Drawing.Size(824, 565)
        Me.TAB_Specs.TabIndex = 15
        Me.TAB_Specs.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.TAB_PumpModel, Me.TAB_VariableSpeed, Me.TAB_Thermal, Me.TAB_DeRating, Me.TAB_Transient, Me.TAB_Optional, Me.TAB_DesignAlerts, Me.TAB_Sizing, Me.TAB_Notes, Me.TAB_Status})
        Me.TAB_Specs.TabsSpacing = 0
        '
        'TAB_PumpModel
        '
        Me.TAB_PumpModel.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_PumpModel.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_PumpModel.Controls.Add(Me._FRM_TabFolder_0)
        Me.TAB_PumpModel.Name = "TAB_PumpModel"
        Me.TAB_PumpModel.Size = New System.Drawing.Size(822, 540)
        Me.TAB_PumpModel.TabVisible = True
        Me.TAB_PumpModel.Text = "Pump Mode&l"
        '
        '_FRM_TabFolder_0
        '
        Me._FRM_TabFolder_0.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_PAT)
        Me._FRM_TabFolder_0.Controls.Add(Me.OPT_Category_PAT)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_PumpSizing)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_Fan)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_InterstageBleedFlow)
        Me._FRM_TabFolder_0.Controls.Add(Me.OPT_Category_Fan)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_SubmergedPump)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_Stagnation)
        Me._FRM_TabFolder_0.Controls.Add(Me.CHK_PreventBackRotation)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_CompressionThermodynamics)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_PipingGroup)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_ImpellerRatio)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_PD)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_Centrifugal)
        Me._FRM_TabFolder_0.Controls.Add(Me.OPT_Category_PD)
        Me._FRM_TabFolder_0.Controls.Add(Me.OPT_Category_Centrifugal)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_Type)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_CloseVelocity)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_PumpCurve)
        Me._FRM_TabFolder_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_0.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_0.Name = "_FRM_TabFolder_0"
        Me._FRM_TabFolder_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_0.Size = New System.Drawing.Size(822, 540)
        Me._FRM_TabFolder_0.TabIndex = 0
        Me._FRM_TabFolder_0.Text = "Frame1"
        '
        'LBL_PAT
        '
        Me.LBL_PAT.Location = New System.Drawing.Point(137, 75)
        Me.LBL_PAT.Name = "LBL_PAT"
        Me.LBL_PAT.Size = New System.Drawing.Size(81, 29)
        Me.LBL_PAT.TabIndex = 35
        Me.LBL_PAT.Text = "Pump As Turbine"
        Me.LBL_PAT.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.LBL_PAT.Visible = False
        '
        'OPT_Category_PAT
        '
        Me.OPT_Category_PAT.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_Category_PAT.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Category_PAT.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Category_PAT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Category_PAT.Location = New System.Drawing.Point(130, 15)
        Me.OPT_Category_PAT.Name = "OPT_Category_PAT"
        Me.OPT_Category_PAT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Category_PAT.Size = New System.Drawing.Size(60, 60)
        Me.OPT_Category_PAT.TabIndex = 34
        Me.OPT_Category_PAT.TabStop = True
        Me.OPT_Category_PAT.Tag = "0"
        Me.OPT_Category_PAT.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OPT_Category_PAT.UseVisualStyleBackColor = False
        Me.OPT_Category_PAT.Visible = False
        '
        'FRM_PumpSizing
        '
        Me.FRM_PumpSizing.Controls.Add(Me.FRM_PDAccHead)
        Me.FRM_PumpSizing.Controls.Add(Me.FRM_FixedCondition)
        Me.FRM_PumpSizing.Controls.Add(Me.FRM_AssignedFlowPressure)
        Me.FRM_PumpSizing.Location = New System.Drawing.Point(322, 15)
        Me.FRM_PumpSizing.Name = "FRM_PumpSizing"
        Me.FRM_PumpSizing.Size = New System.Drawing.Size(484, 97)
        Me.FRM_PumpSizing.TabIndex = 13
        Me.FRM_PumpSizing.TabStop = False
        Me.FRM_PumpSizing.Text = "Pump Sizing"
        '
        'FRM_PDAccHead
        '
        Me.FRM_PDAccHead.RENVEVIALineColor = System.Drawing.Color.LightGray
        Me.FRM_PDAccHead.RENVEVIAText = "Acceleration Head/Pressure Parameters"
        Me.FRM_PDAccHead.Controls.Add(Me.LBL_PDSpeedUnits)
        Me.FRM_PDAccHead.Controls.Add(Me.TXT_AccHead_C)
        Me.FRM_PDAccHead.Controls.Add(Me.TXT_AccHead_K)
        Me.FRM_PDAccHead.Controls.Add(Me.BTN_PDAccHead_Help)
        Me.FRM_PDAccHead.Controls.Add(Me.CMB_AccHead_FluidType)
        Me.FRM_PDAccHead.Controls.Add(Me.TXT_AccHead_SpeedRPM)
        Me.FRM_PDAccHead.Controls.Add(Me.LBL_AccHead_PDSpeed)
        Me.FRM_PDAccHead.Controls.Add(Me.CMB_AccHead_PumpType)
        Me.FRM_PDAccHead.Controls.Add(Me.LBL_AccHead_C)
        Me.FRM_PDAccHead.Controls.Add(Me.LBL_AccHead_K)
        Me.FRM_PDAccHead.Location = New System.Drawing.Point(10, 243)
        Me.FRM_PDAccHead.Name = "FRM_PDAccHead"
        Me.FRM_PDAccHead.Size = New System.Drawing.Size(332, 111)
        Me.FRM_PDAccHead.TabIndex = 3
        Me.FRM_PDAccHead.Text = "Acceleration Head/Pressure Parameters"
        '
        'LBL_PDSpeedUnits
        '
        Me.LBL_PDSpeedUnits.BackColor = System.Drawing.Color.Transparent
        Me.LBL_PDSpeedUnits.CausesValidation = False
        Me.LBL_PDSpeedUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_PDSpeedUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_PDSpeedUnits.Location = New System.Drawing.Point(156, 86)
        Me.LBL_PDSpeedUnits.Name = "LBL_PDSpeedUnits"
        Me.LBL_PDSpeedUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_PDSpeedUnits.Size = New System.Drawing.Size(30, 17)
        Me.LBL_PDSpeedUnits.TabIndex = 13
        Me.LBL_PDSpeedUnits.Text = "rpm"
        '
        'TXT_AccHead_C
        '
        Me.TXT_AccHead_C.AcceptsReturn = True
        Me.TXT_AccHead_C.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_AccHead_C.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.TXT_AccHead_C.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_AccHead_C.Location = New System.Drawing.Point(245, 30)
        Me.TXT_AccHead_C.MaxLength = 0
        Me.TXT_AccHead_C.Name = "TXT_AccHead_C"
        Me.TXT_AccHead_C.ReadOnly = True
        Me.TXT_AccHead_C.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_AccHead_C.Size = New System.Drawing.Size(43, 21)
        Me.TXT_AccHead_C.TabIndex = 12
        '
        'TXT_AccHead_K
        '
        Me.TXT_AccHead_K.AcceptsReturn = True
        Me.TXT_AccHead_K.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_AccHead_K.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.TXT_AccHead_K.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_AccHead_K.Location = New System.Drawing.Point(245, 56)
        Me.TXT_AccHead_K.MaxLength = 0
        Me.TXT_AccHead_K.Name = "TXT_AccHead_K"
        Me.TXT_AccHead_K.ReadOnly = True
        Me.TXT_AccHead_K.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_AccHead_K.Size = New System.Drawing.Size(43, 21)
        Me.TXT_AccHead_K.TabIndex = 11
        '
        'BTN_PDAccHead_Help
        '
        Me.BTN_PDAccHead_Help.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_PDAccHead_Help.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_PDAccHead_Help.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_PDAccHead_Help.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_PDAccHead_Help.Location = New System.Drawing.Point(308, 15)
        Me.BTN_PDAccHead_Help.Name = "BTN_PDAccHead_Help"
        Me.BTN_PDAccHead_Help.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_PDAccHead_Help.Size = New System.Drawing.Size(20, 20)
        Me.BTN_PDAccHead_Help.TabIndex = 10
        Me.BTN_PDAccHead_Help.Text = "?"
        Me.BTN_PDAccHead_Help.UseVisualStyleBackColor = False
        '
        'CMB_AccHead_FluidType
        '
        Me.CMB_AccHead_FluidType.BackColor = System.Drawing.SystemColors.Control
        Me.CMB_AccHead_FluidType.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_AccHead_FluidType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_AccHead_FluidType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_AccHead_FluidType.Location = New System.Drawing.Point(103, 56)
        Me.CMB_AccHead_FluidType.MaxDropDownItems = 10
        Me.CMB_AccHead_FluidType.Name = "CMB_AccHead_FluidType"
        Me.CMB_AccHead_FluidType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_AccHead_FluidType.Size = New System.Drawing.Size(137, 21)
        Me.CMB_AccHead_FluidType.TabIndex = 8
        '
        'TXT_AccHead_SpeedRPM
        '
        Me.TXT_AccHead_SpeedRPM.AcceptsReturn = True
        Me.TXT_AccHead_SpeedRPM.AccessibleName = ")"
        Me.TXT_AccHead_SpeedRPM.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_AccHead_SpeedRPM.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.TXT_AccHead_SpeedRPM.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_AccHead_SpeedRPM.Location = New System.Drawing.Point(103, 83)
        Me.TXT_AccHead_SpeedRPM.MaxLength = 0
        Me.TXT_AccHead_SpeedRPM.Name = "TXT_AccHead_SpeedRPM"
        Me.TXT_AccHead_SpeedRPM.ReadOnly = True
        Me.TXT_AccHead_SpeedRPM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_AccHead_SpeedRPM.Size = New System.Drawing.Size(49, 21)
        Me.TXT_AccHead_SpeedRPM.TabIndex = 6
        '
        'LBL_AccHead_PDSpeed
        '
        Me.LBL_AccHead_PDSpeed.BackColor = System.Drawing.Color.Transparent
        Me.LBL_AccHead_PDSpeed.CausesValidation = False
        Me.LBL_AccHead_PDSpeed.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_AccHead_PDSpeed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_AccHead_PDSpeed.Location = New System.Drawing.Point(8, 86)
        Me.LBL_AccHead_PDSpeed.Name = "LBL_AccHead_PDSpeed"
        Me.LBL_AccHead_PDSpeed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_AccHead_PDSpeed.Size = New System.Drawing.Size(104, 17)
        Me.LBL_AccHead_PDSpeed.TabIndex = 5
        Me.LBL_AccHead_PDSpeed.Text = "Pump Speed:"
        '
        'CMB_AccHead_PumpType
        '
        Me.CMB_AccHead_PumpType.BackColor = System.Drawing.SystemColors.Control
        Me.CMB_AccHead_PumpType.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_AccHead_PumpType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_AccHead_PumpType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_AccHead_PumpType.Location = New System.Drawing.Point(103, 29)
        Me.CMB_AccHead_PumpType.MaxDropDownItems = 10
        Me.CMB_AccHead_PumpType.Name = "CMB_AccHead_PumpType"
        Me.CMB_AccHead_PumpType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_AccHead_PumpType.Size = New System.Drawing.Size(137, 21)
        Me.CMB_AccHead_PumpType.TabIndex = 1
        '
        'LBL_AccHead_C
        '
        Me.LBL_AccHead_C.BackColor = System.Drawing.Color.Transparent
        Me.LBL_AccHead_C.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_AccHead_C.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_AccHead_C.Location = New System.Drawing.Point(11, 32)
        Me.LBL_AccHead_C.Name = "LBL_AccHead_C"
        Me.LBL_AccHead_C.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_AccHead_C.Size = New System.Drawing.Size(107, 17)
        Me.LBL_AccHead_C.TabIndex = 0
        Me.LBL_AccHead_C.Text = "Type of Pump (C):"
        '
        'LBL_AccHead_K
        '
        Me.LBL_AccHead_K.BackColor = System.Drawing.Color.Transparent
        Me.LBL_AccHead_K.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_AccHead_K.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_AccHead_K.Location = New System.Drawing.Point(11, 59)
        Me.LBL_AccHead_K.Name = "LBL_AccHead_K"
        Me.LBL_AccHead_K.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_AccHead_K.Size = New System.Drawing.Size(46, 17)
        Me.LBL_AccHead_K.TabIndex = 9
        Me.LBL_AccHead_K.Text = "K:"
        '
        'FRM_FixedCondition
        '
        Me.FRM_FixedCondition.Controls.Add(Me.OPT_Type_VolumetricFlowFixed)
        Me.FRM_FixedCondition.Controls.Add(Me.OPT_Type_PressureRiseFixed)
        Me.FRM_FixedCondition.Controls.Add(Me.OPT_Type_HeadRiseFixed)
        Me.FRM_FixedCondition.Controls.Add(Me.OPT_Type_FixedCompressionRatio)
        Me.FRM_FixedCondition.Controls.Add(Me.OPT_Type_MassFlowFixed)
        Me.FRM_FixedCondition.Location = New System.Drawing.Point(10, 19)
        Me.FRM_FixedCondition.Name = "FRM_FixedCondition"
        Me.FRM_FixedCondition.Size = New System.Drawing.Size(148, 116)
        Me.FRM_FixedCondition.TabIndex = 0
        Me.FRM_FixedCondition.TabStop = False
        Me.FRM_FixedCondition.Text = "Parameter"
        '
        'OPT_Type_VolumetricFlowFixed
        '
        Me.OPT_Type_VolumetricFlowFixed.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Type_VolumetricFlowFixed.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Type_VolumetricFlowFixed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Type_VolumetricFlowFixed.Location = New System.Drawing.Point(9, 19)
        Me.OPT_Type_VolumetricFlowFixed.Name = "OPT_Type_VolumetricFlowFixed"
        Me.OPT_Type_VolumetricFlowFixed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Type_VolumetricFlowFixed.Size = New System.Drawing.Size(130, 18)
        Me.OPT_Type_VolumetricFlowFixed.TabIndex = 0
        Me.OPT_Type_VolumetricFlowFixed.TabStop = True
        Me.OPT_Type_VolumetricFlowFixed.Tag = "1"
        Me.OPT_Type_VolumetricFlowFixed.Text = "Volumetric Flow Rate"
        Me.OPT_Type_VolumetricFlowFixed.UseVisualStyleBackColor = False
        '
        'OPT_Type_PressureRiseFixed
        '
        Me.OPT_Type_PressureRiseFixed.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Type_PressureRiseFixed.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Type_PressureRiseFixed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Type_PressureRiseFixed.Location = New System.Drawing.Point(9, 75)
        Me.OPT_Type_PressureRiseFixed.Name = "OPT_Type_PressureRiseFixed"
        Me.OPT_Type_PressureRiseFixed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Type_PressureRiseFixed.Size = New System.Drawing.Size(130, 18)
        Me.OPT_Type_PressureRiseFixed.TabIndex = 3
        Me.OPT_Type_PressureRiseFixed.TabStop = True
        Me.OPT_Type_PressureRiseFixed.Tag = "4"
        Me.OPT_Type_PressureRiseFixed.Text = "Pressure Rise"
        Me.OPT_Type_PressureRiseFixed.UseVisualStyleBackColor = False
        '
        'OPT_Type_HeadRiseFixed
        '
        Me.OPT_Type_HeadRiseFixed.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Type_HeadRiseFixed.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Type_HeadRiseFixed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Type_HeadRiseFixed.Location = New System.Drawing.Point(9, 57)
        Me.OPT_Type_HeadRiseFixed.Name = "OPT_Type_HeadRiseFixed"
        Me.OPT_Type_HeadRiseFixed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Type_HeadRiseFixed.Size = New System.Drawing.Size(130, 18)
        Me.OPT_Type_HeadRiseFixed.TabIndex = 2
        Me.OPT_Type_HeadRiseFixed.TabStop = True
        Me.OPT_Type_HeadRiseFixed.Tag = "3"
        Me.OPT_Type_HeadRiseFixed.Text = "Head Rise"
        Me.OPT_Type_HeadRiseFixed.UseVisualStyleBackColor = False
        '
        'OPT_Type_FixedCompressionRatio
        '
        Me.OPT_Type_FixedCompressionRatio.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Type_FixedCompressionRatio.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Type_FixedCompressionRatio.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Type_FixedCompressionRatio.Location = New System.Drawing.Point(9, 93)
        Me.OPT_Type_FixedCompressionRatio.Name = "OPT_Type_FixedCompressionRatio"
        Me.OPT_Type_FixedCompressionRatio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Type_FixedCompressionRatio.Size = New System.Drawing.Size(130, 18)
        Me.OPT_Type_FixedCompressionRatio.TabIndex = 4
        Me.OPT_Type_FixedCompressionRatio.TabStop = True
        Me.OPT_Type_FixedCompressionRatio.Tag = "5"
        Me.OPT_Type_FixedCompressionRatio.Text = "Compression Ratio"
        Me.OPT_Type_FixedCompressionRatio.UseVisualStyleBackColor = False
        Me.OPT_Type_FixedCompressionRatio.Visible = False
        '
        'OPT_Type_MassFlowFixed
        '
        Me.OPT_Type_MassFlowFixed.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Type_MassFlowFixed.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Type_MassFlowFixed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Type_MassFlowFixed.Location = New System.Drawing.Point(9, 38)
        Me.OPT_Type_MassFlowFixed.Name = "OPT_Type_MassFlowFixed"
        Me.OPT_Type_MassFlowFixed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Type_MassFlowFixed.Size = New System.Drawing.Size(130, 18)
        Me.OPT_Type_MassFlowFixed.TabIndex = 1
        Me.OPT_Type_MassFlowFixed.TabStop = True
        Me.OPT_Type_MassFlowFixed.Tag = "2"
        Me.OPT_Type_MassFlowFixed.Text = "Mass Flow Rate"
        Me.OPT_Type_MassFlowFixed.UseVisualStyleBackColor = False
        '
        'FRM_AssignedFlowPressure
        '
        Me.FRM_AssignedFlowPressure.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_AssignedFlowPressure.Controls.Add(Me.OPT_FixedCond_Periodic_Detailed)
        Me.FRM_AssignedFlowPressure.Controls.Add(Me.OPT_FixedCond_Periodic_Simple)
        Me.FRM_AssignedFlowPressure.Controls.Add(Me.OPT_FixedCond_Fixed)
        Me.FRM_AssignedFlowPressure.Controls.Add(Me.CMB_FlowTypeSlurry)
        Me.FRM_AssignedFlowPressure.Controls.Add(Me.TXT_NominalNPSH)
        Me.FRM_AssignedFlowPressure.Controls.Add(Me.CMB_NominalNPSHUnits)
        Me.FRM_AssignedFlowPressure.Controls.Add(Me.TXT_NominalEfficiency)
        Me.FRM_AssignedFlowPressure.Controls.Add(Me.CMB_NominalEfficiencyUnits)
        Me.FRM_AssignedFlowPressure.Controls.Add(Me.CMB_FlowPressureUnits)
        Me.FRM_AssignedFlowPressure.Controls.Add(Me.TXT_AssignedFlowPressure)
        Me.FRM_AssignedFlowPressure.Controls.Add(Me.LBL_NominalNPSHOption)
        Me.FRM_AssignedFlowPressure.Controls.Add(Me.LBL_NominalEfficiencyOption)
        Me.FRM_AssignedFlowPressure.Controls.Add(Me.LBL_NominalNPSH)
        Me.FRM_AssignedFlowPressure.Controls.Add(Me.LBL_NominalEfficiency)
        Me.FRM_AssignedFlowPressure.Controls.Add(Me.LBL_AssignedFlowPressure)
        Me.FRM_AssignedFlowPressure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_AssignedFlowPressure.Location = New System.Drawing.Point(10, 142)
        Me.FRM_AssignedFlowPressure.Name = "FRM_AssignedFlowPressure"
        Me.FRM_AssignedFlowPressure.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_AssignedFlowPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_AssignedFlowPressure.Size = New System.Drawing.Size(465, 99)
        Me.FRM_AssignedFlowPressure.TabIndex = 2
        Me.FRM_AssignedFlowPressure.TabStop = False
        Me.FRM_AssignedFlowPressure.Text = "Fixed Condition"
        '
        'OPT_FixedCond_Periodic_Detailed
        '
        Me.OPT_FixedCond_Periodic_Detailed.AutoSize = True
        Me.OPT_FixedCond_Periodic_Detailed.Location = New System.Drawing.Point(355, 82)
        Me.OPT_FixedCond_Periodic_Detailed.Name = "OPT_FixedCond_Periodic_Detailed"
        Me.OPT_FixedCond_Periodic_Detailed.Size = New System.Drawing.Size(111, 17)
        Me.OPT_FixedCond_Periodic_Detailed.TabIndex = 14
        Me.OPT_FixedCond_Periodic_Detailed.TabStop = True
        Me.OPT_FixedCond_Periodic_Detailed.Text = "Periodic (detailed)"
        Me.OPT_FixedCond_Periodic_Detailed.UseVisualStyleBackColor = True
        Me.OPT_FixedCond_Periodic_Detailed.Visible = False
        '
        'OPT_FixedCond_Periodic_Simple
        '
        Me.OPT_FixedCond_Periodic_Simple.AutoSize = True
        Me.OPT_FixedCond_Periodic_Simple.Location = New System.Drawing.Point(355, 65)
        Me.OPT_FixedCond_Periodic_Simple.Name = "OPT_FixedCond_Periodic_Simple"
        Me.OPT_FixedCond_Periodic_Simple.Size = New System.Drawing.Size(102, 17)
        Me.OPT_FixedCond_Periodic_Simple.TabIndex = 13
        Me.OPT_FixedCond_Periodic_Simple.TabStop = True
        Me.OPT_FixedCond_Periodic_Simple.Text = "Periodic (simple)"
        Me.OPT_FixedCond_Periodic_Simple.UseVisualStyleBackColor = True
        Me.OPT_FixedCond_Periodic_Simple.Visible = False
        '
        'OPT_FixedCond_Fixed
        '
        Me.OPT_FixedCond_Fixed.AutoSize = True
        Me.OPT_FixedCond_Fixed.Location = New System.Drawing.Point(355, 47)
        Me.OPT_FixedCond_Fixed.Name = "OPT_FixedCond_Fixed"
        Me.OPT_FixedCond_Fixed.Size = New System.Drawing.Size(59, 17)
        Me.OPT_FixedCond_Fixed.TabIndex = 12
        Me.OPT_FixedCond_Fixed.TabStop = True
        Me.OPT_FixedCond_Fixed.Text = "Steady"
        Me.OPT_FixedCond_Fixed.UseVisualStyleBackColor = True
        Me.OPT_FixedCond_Fixed.Visible = False
        '
        'CMB_FlowTypeSlurry
        '
        Me.CMB_FlowTypeSlurry.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_FlowTypeSlurry.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_FlowTypeSlurry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_FlowTypeSlurry.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_FlowTypeSlurry.Location = New System.Drawing.Point(280, 19)
        Me.CMB_FlowTypeSlurry.Name = "CMB_FlowTypeSlurry"
        Me.CMB_FlowTypeSlurry.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_FlowTypeSlurry.Size = New System.Drawing.Size(109, 21)
        Me.CMB_FlowTypeSlurry.TabIndex = 3
        Me.CMB_FlowTypeSlurry.Visible = False
        '
        'TXT_NominalNPSH
        '
        Me.TXT_NominalNPSH.AcceptsReturn = True
        Me.TXT_NominalNPSH.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_NominalNPSH.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_NominalNPSH.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_NominalNPSH.Location = New System.Drawing.Point(112, 65)
        Me.TXT_NominalNPSH.MaxLength = 0
        Me.TXT_NominalNPSH.Name = "TXT_NominalNPSH"
        Me.TXT_NominalNPSH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_NominalNPSH.Size = New System.Drawing.Size(64, 21)
        Me.TXT_NominalNPSH.TabIndex = 9
        '
        'CMB_NominalNPSHUnits
        '
        Me.CMB_NominalNPSHUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_NominalNPSHUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_NominalNPSHUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_NominalNPSHUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_NominalNPSHUnits.Location = New System.Drawing.Point(182, 65)
        Me.CMB_NominalNPSHUnits.Name = "CMB_NominalNPSHUnits"
        Me.CMB_NominalNPSHUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_NominalNPSHUnits.Size = New System.Drawing.Size(93, 21)
        Me.CMB_NominalNPSHUnits.TabIndex = 10
        '
        'TXT_NominalEfficiency
        '
        Me.TXT_NominalEfficiency.AcceptsReturn = True
        Me.TXT_NominalEfficiency.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_NominalEfficiency.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_NominalEfficiency.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_NominalEfficiency.Location = New System.Drawing.Point(112, 42)
        Me.TXT_NominalEfficiency.MaxLength = 0
        Me.TXT_NominalEfficiency.Name = "TXT_NominalEfficiency"
        Me.TXT_NominalEfficiency.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_NominalEfficiency.Size = New System.Drawing.Size(64, 21)
        Me.TXT_NominalEfficiency.TabIndex = 5
        '
        'CMB_NominalEfficiencyUnits
        '
        Me.CMB_NominalEfficiencyUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_NominalEfficiencyUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_NominalEfficiencyUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_NominalEfficiencyUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_NominalEfficiencyUnits.Location = New System.Drawing.Point(182, 42)
        Me.CMB_NominalEfficiencyUnits.Name = "CMB_NominalEfficiencyUnits"
        Me.CMB_NominalEfficiencyUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_NominalEfficiencyUnits.Size = New System.Drawing.Size(93, 21)
        Me.CMB_NominalEfficiencyUnits.TabIndex = 6
        '
        'CMB_FlowPressureUnits
        '
        Me.CMB_FlowPressureUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_FlowPressureUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_FlowPressureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_FlowPressureUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_FlowPressureUnits.Location = New System.Drawing.Point(182, 19)
        Me.CMB_FlowPressureUnits.Name = "CMB_FlowPressureUnits"
        Me.CMB_FlowPressureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_FlowPressureUnits.Size = New System.Drawing.Size(93, 21)
        Me.CMB_FlowPressureUnits.TabIndex = 2
        '
        'TXT_AssignedFlowPressure
        '
        Me.TXT_AssignedFlowPressure.AcceptsReturn = True
        Me.TXT_AssignedFlowPressure.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_AssignedFlowPressure.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_AssignedFlowPressure.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_AssignedFlowPressure.Location = New System.Drawing.Point(112, 19)
        Me.TXT_AssignedFlowPressure.MaxLength = 0
        Me.TXT_AssignedFlowPressure.Name = "TXT_AssignedFlowPressure"
        Me.TXT_AssignedFlowPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_AssignedFlowPressure.Size = New System.Drawing.Size(64, 21)
        Me.TXT_AssignedFlowPressure.TabIndex = 1
        '
        'LBL_NominalNPSHOption
        '
        Me.LBL_NominalNPSHOption.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_NominalNPSHOption.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_NominalNPSHOption.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_NominalNPSHOption.Location = New System.Drawing.Point(278, 68)
        Me.LBL_NominalNPSHOption.Name = "LBL_NominalNPSHOption"
        Me.LBL_NominalNPSHOption.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_NominalNPSHOption.Size = New System.Drawing.Size(53, 19)
        Me.LBL_NominalNPSHOption.TabIndex = 11
        Me.LBL_NominalNPSHOption.Text = "(optional)"
        '
        'LBL_NominalEfficiencyOption
        '
        Me.LBL_NominalEfficiencyOption.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_NominalEfficiencyOption.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_NominalEfficiencyOption.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_NominalEfficiencyOption.Location = New System.Drawing.Point(278, 45)
        Me.LBL_NominalEfficiencyOption.Name = "LBL_NominalEfficiencyOption"
        Me.LBL_NominalEfficiencyOption.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_NominalEfficiencyOption.Size = New System.Drawing.Size(53, 19)
        Me.LBL_NominalEfficiencyOption.TabIndex = 7
        Me.LBL_NominalEfficiencyOption.Text = "(optional)"
        '
        'LBL_NominalNPSH
        '
        Me.LBL_NominalNPSH.BackColor = System.Drawing.Color.Transparent
        Me.LBL_NominalNPSH.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_NominalNPSH.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_NominalNPSH.Location = New System.Drawing.Point(8, 70)
        Me.LBL_NominalNPSH.Name = "LBL_NominalNPSH"
        Me.LBL_NominalNPSH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_NominalNPSH.Size = New System.Drawing.Size(125, 19)
        Me.LBL_NominalNPSH.TabIndex = 8
        Me.LBL_NominalNPSH.Text = "&Nominal NPSHR:"
        '
        'LBL_NominalEfficiency
        '
        Me.LBL_NominalEfficiency.BackColor = System.Drawing.Color.Transparent
        Me.LBL_NominalEfficiency.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_NominalEfficiency.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_NominalEfficiency.Location = New System.Drawing.Point(8, 46)
        Me.LBL_NominalEfficiency.Name = "LBL_NominalEfficiency"
        Me.LBL_NominalEfficiency.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_NominalEfficiency.Size = New System.Drawing.Size(125, 19)
        Me.LBL_NominalEfficiency.TabIndex = 4
        Me.LBL_NominalEfficiency.Text = "Nominal Efficienc&y:"
        '
        'LBL_AssignedFlowPressure
        '
        Me.LBL_AssignedFlowPressure.BackColor = System.Drawing.Color.Transparent
        Me.LBL_AssignedFlowPressure.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_AssignedFlowPressure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_AssignedFlowPressure.Location = New System.Drawing.Point(8, 23)
        Me.LBL_AssignedFlowPressure.Name = "LBL_AssignedFlowPressure"
        Me.LBL_AssignedFlowPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_AssignedFlowPressure.Size = New System.Drawing.Size(125, 19)
        Me.LBL_AssignedFlowPressure.TabIndex = 0
        Me.LBL_AssignedFlowPressure.Text = "Assigned &Flow:"
        '
        'LBL_Fan
        '
        Me.LBL_Fan.Location = New System.Drawing.Point(138, 76)
        Me.LBL_Fan.Name = "LBL_Fan"
        Me.LBL_Fan.Size = New System.Drawing.Size(60, 22)
        Me.LBL_Fan.TabIndex = 17
        Me.LBL_Fan.Text = "Fan"
        Me.LBL_Fan.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FRM_InterstageBleedFlow
        '
        Me.FRM_InterstageBleedFlow.RENVEVIALineColor = System.Drawing.Color.LightGray
        Me.FRM_InterstageBleedFlow.RENVEVIAText = "Interstage Bleed/Takeoff Flow"
        Me.FRM_InterstageBleedFlow.Controls.Add(Me.BTN_Help_TakeoffFlow)
        Me.FRM_InterstageBleedFlow.Controls.Add(Me.Label4)
        Me.FRM_InterstageBleedFlow.Controls.Add(Me.Label2)
        Me.FRM_InterstageBleedFlow.Controls.Add(Me.OPT_DownstreamJct)
        Me.FRM_InterstageBleedFlow.Controls.Add(Me.OPT_UpstreamJct)
        Me.FRM_InterstageBleedFlow.Controls.Add(Me.BTN_JumpToDischarge)
        Me.FRM_InterstageBleedFlow.Controls.Add(Me.CMB_SelectUpstreamJct)
        Me.FRM_InterstageBleedFlow.Controls.Add(Me.BTN_JumpToSuction)
        Me.FRM_InterstageBleedFlow.Controls.Add(Me.CMB_SelectDownstreamJct)
        Me.FRM_InterstageBleedFlow.Controls.Add(Me.Label1)
        Me.FRM_InterstageBleedFlow.Controls.Add(Me.PIC_MultiStagePump)
        Me.FRM_InterstageBleedFlow.Location = New System.Drawing.Point(12, 234)
        Me.FRM_InterstageBleedFlow.Name = "FRM_InterstageBleedFlow"
        Me.FRM_InterstageBleedFlow.Size = New System.Drawing.Size(296, 191)
        Me.FRM_InterstageBleedFlow.TabIndex = 7
        Me.FRM_InterstageBleedFlow.Text = "Interstage Bleed/Takeoff Flow"
        '
        'BTN_Help_TakeoffFlow
        '
        Me.BTN_Help_TakeoffFlow.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Help_TakeoffFlow.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Help_TakeoffFlow.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_Help_TakeoffFlow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Help_TakeoffFlow.Location = New System.Drawing.Point(271, 16)
        Me.BTN_Help_TakeoffFlow.Name = "BTN_Help_TakeoffFlow"
        Me.BTN_Help_TakeoffFlow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Help_TakeoffFlow.Size = New System.Drawing.Size(20, 20)
        Me.BTN_Help_TakeoffFlow.TabIndex = 2
        Me.BTN_Help_TakeoffFlow.Text = "?"
        Me.BTN_Help_TakeoffFlow.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.CausesValidation = False
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(67, 28)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(77, 17)
        Me.Label4.TabIndex = 328
        Me.Label4.Text = "Bleed/Takeoff"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.CausesValidation = False
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(186, 31)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(57, 17)
        Me.Label2.TabIndex = 327
        Me.Label2.Text = "Discharge"
        '
        'OPT_DownstreamJct
        '
        Me.OPT_DownstreamJct.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_DownstreamJct.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_DownstreamJct.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_DownstreamJct.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OPT_DownstreamJct.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_DownstreamJct.Location = New System.Drawing.Point(149, 51)
        Me.OPT_DownstreamJct.Name = "OPT_DownstreamJct"
        Me.OPT_DownstreamJct.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_DownstreamJct.Size = New System.Drawing.Size(60, 60)
        Me.OPT_DownstreamJct.TabIndex = 322
        Me.OPT_DownstreamJct.Tag = "0"
        Me.OPT_DownstreamJct.UseVisualStyleBackColor = False
        '
        'OPT_UpstreamJct
        '
        Me.OPT_UpstreamJct.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_UpstreamJct.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_UpstreamJct.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_UpstreamJct.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.OPT_UpstreamJct.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_UpstreamJct.Location = New System.Drawing.Point(90, 51)
        Me.OPT_UpstreamJct.Name = "OPT_UpstreamJct"
        Me.OPT_UpstreamJct.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_UpstreamJct.Size = New System.Drawing.Size(60, 60)
        Me.OPT_UpstreamJct.TabIndex = 320
        Me.OPT_UpstreamJct.TabStop = True
        Me.OPT_UpstreamJct.Tag = "0"
        Me.OPT_UpstreamJct.UseVisualStyleBackColor = False
        '
        'BTN_JumpToDischarge
        '
        Me.BTN_JumpToDischarge.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_JumpToDischarge.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_JumpToDischarge.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_JumpToDischarge.Location = New System.Drawing.Point(158, 161)
        Me.BTN_JumpToDischarge.Name = "BTN_JumpToDischarge"
        Me.BTN_JumpToDischarge.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_JumpToDischarge.Size = New System.Drawing.Size(118, 23)
        Me.BTN_JumpToDischarge.TabIndex = 323
        Me.BTN_JumpToDischarge.Text = "Jump to Discharge >>"
        Me.BTN_JumpToDischarge.UseVisualStyleBackColor = False
        '
        'CMB_SelectUpstreamJct
        '
        Me.CMB_SelectUpstreamJct.BackColor = System.Drawing.SystemColors.Control
        Me.CMB_SelectUpstreamJct.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_SelectUpstreamJct.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_SelectUpstreamJct.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_SelectUpstreamJct.Items.AddRange(New Object() {"J1"})
        Me.CMB_SelectUpstreamJct.Location = New System.Drawing.Point(16, 135)
        Me.CMB_SelectUpstreamJct.Name = "CMB_SelectUpstreamJct"
        Me.CMB_SelectUpstreamJct.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_SelectUpstreamJct.Size = New System.Drawing.Size(121, 21)
        Me.CMB_SelectUpstreamJct.Sorted = True
        Me.CMB_SelectUpstreamJct.TabIndex = 3
        '
        'BTN_JumpToSuction
        '
        Me.BTN_JumpToSuction.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_JumpToSuction.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_JumpToSuction.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_JumpToSuction.Location = New System.Drawing.Point(16, 161)
        Me.BTN_JumpToSuction.Name = "BTN_JumpToSuction"
        Me.BTN_JumpToSuction.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_JumpToSuction.Size = New System.Drawing.Size(121, 23)
        Me.BTN_JumpToSuction.TabIndex = 0
        Me.BTN_JumpToSuction.Text = "<< Jump to Suction"
        Me.BTN_JumpToSuction.UseVisualStyleBackColor = False
        '
        'CMB_SelectDownstreamJct
        '
        Me.CMB_SelectDownstreamJct.BackColor = System.Drawing.SystemColors.Control
        Me.CMB_SelectDownstreamJct.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_SelectDownstreamJct.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_SelectDownstreamJct.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_SelectDownstreamJct.Items.AddRange(New Object() {"J1"})
        Me.CMB_SelectDownstreamJct.Location = New System.Drawing.Point(158, 135)
        Me.CMB_SelectDownstreamJct.Name = "CMB_SelectDownstreamJct"
        Me.CMB_SelectDownstreamJct.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_SelectDownstreamJct.Size = New System.Drawing.Size(118, 21)
        Me.CMB_SelectDownstreamJct.Sorted = True
        Me.CMB_SelectDownstreamJct.TabIndex = 319
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.CausesValidation = False
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(60, 113)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(43, 17)
        Me.Label1.TabIndex = 326
        Me.Label1.Text = "Suction"
        '
        'PIC_MultiStagePump
        '
        Me.PIC_MultiStagePump.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.PIC_MultiStagePump.Location = New System.Drawing.Point(90, 30)
        Me.PIC_MultiStagePump.Name = "PIC_MultiStagePump"
        Me.PIC_MultiStagePump.Size = New System.Drawing.Size(120, 90)
        Me.PIC_MultiStagePump.TabIndex = 325
        Me.PIC_MultiStagePump.TabStop = False
        '
        'OPT_Category_Fan
        '
        Me.OPT_Category_Fan.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_Category_Fan.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Category_Fan.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Category_Fan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Category_Fan.Location = New System.Drawing.Point(138, 15)
        Me.OPT_Category_Fan.Name = "OPT_Category_Fan"
        Me.OPT_Category_Fan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Category_Fan.Size = New System.Drawing.Size(60, 60)
        Me.OPT_Category_Fan.TabIndex = 16
        Me.OPT_Category_Fan.TabStop = True
        Me.OPT_Category_Fan.Tag = "0"
        Me.OPT_Category_Fan.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OPT_Category_Fan.UseVisualStyleBackColor = False
        '
        'FRM_SubmergedPump
        '
        Me.FRM_SubmergedPump.RENVEVIALineColor = System.Drawing.Color.LightGray
        Me.FRM_SubmergedPump.RENVEVIAText = "Submerged Pump"
        Me.FRM_SubmergedPump.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_SubmergedPump.Controls.Add(Me.LBL_SubmergedNotAvailable)
        Me.FRM_SubmergedPump.Controls.Add(Me.TXT_SubmergedTemperature)
        Me.FRM_SubmergedPump.Controls.Add(Me.CMB_SubmergedTemperatureUnits)
        Me.FRM_SubmergedPump.Controls.Add(Me.LBL_SubmergedTemperature)
        Me.FRM_SubmergedPump.Controls.Add(Me.TXT_SubmergedPressure)
        Me.FRM_SubmergedPump.Controls.Add(Me.CMB_SubmergedPressureUnits)
        Me.FRM_SubmergedPump.Controls.Add(Me.OPT_SubmergedPressureType_Head)
        Me.FRM_SubmergedPump.Controls.Add(Me.OPT_SubmergedPressureType_Pressure)
        Me.FRM_SubmergedPump.Controls.Add(Me.LBL_SubmergedPressure)
        Me.FRM_SubmergedPump.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_SubmergedPump.Location = New System.Drawing.Point(12, 425)
        Me.FRM_SubmergedPump.Name = "FRM_SubmergedPump"
        Me.FRM_SubmergedPump.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_SubmergedPump.Size = New System.Drawing.Size(296, 101)
        Me.FRM_SubmergedPump.TabIndex = 11
        '
        'LBL_SubmergedNotAvailable
        '
        Me.LBL_SubmergedNotAvailable.Location = New System.Drawing.Point(24, 22)
        Me.LBL_SubmergedNotAvailable.Name = "LBL_SubmergedNotAvailable"
        Me.LBL_SubmergedNotAvailable.Size = New System.Drawing.Size(207, 15)
        Me.LBL_SubmergedNotAvailable.TabIndex = 8
        Me.LBL_SubmergedNotAvailable.Text = "Not available with the interstage bleed option"
        Me.LBL_SubmergedNotAvailable.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LBL_SubmergedNotAvailable.Visible = False
        '
        'TXT_SubmergedTemperature
        '
        Me.TXT_SubmergedTemperature.AcceptsReturn = True
        Me.TXT_SubmergedTemperature.BackColor = System.Drawing.SystemColors.Control
        Me.TXT_SubmergedTemperature.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.TXT_SubmergedTemperature.Enabled = False
        Me.TXT_SubmergedTemperature.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_SubmergedTemperature.Location = New System.Drawing.Point(121, 72)
        Me.TXT_SubmergedTemperature.MaxLength = 0
        Me.TXT_SubmergedTemperature.Name = "TXT_SubmergedTemperature"
        Me.TXT_SubmergedTemperature.ReadOnly = True
        Me.TXT_SubmergedTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_SubmergedTemperature.Size = New System.Drawing.Size(67, 21)
        Me.TXT_SubmergedTemperature.TabIndex = 6
        '
        'CMB_SubmergedTemperatureUnits
        '
        Me.CMB_SubmergedTemperatureUnits.BackColor = System.Drawing.SystemColors.Control
        Me.CMB_SubmergedTemperatureUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_SubmergedTemperatureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_SubmergedTemperatureUnits.Enabled = False
        Me.CMB_SubmergedTemperatureUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_SubmergedTemperatureUnits.Location = New System.Drawing.Point(193, 72)
        Me.CMB_SubmergedTemperatureUnits.Name = "CMB_SubmergedTemperatureUnits"
        Me.CMB_SubmergedTemperatureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_SubmergedTemperatureUnits.Size = New System.Drawing.Size(96, 21)
        Me.CMB_SubmergedTemperatureUnits.TabIndex = 7
        '
        'LBL_SubmergedTemperature
        '
        Me.LBL_SubmergedTemperature.BackColor = System.Drawing.Color.Transparent
        Me.LBL_SubmergedTemperature.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_SubmergedTemperature.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_SubmergedTemperature.Location = New System.Drawing.Point(10, 74)
        Me.LBL_SubmergedTemperature.Name = "LBL_SubmergedTemperature"
        Me.LBL_SubmergedTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_SubmergedTemperature.Size = New System.Drawing.Size(111, 21)
        Me.LBL_SubmergedTemperature.TabIndex = 5
        Me.LBL_SubmergedTemperature.Text = "Suction Temperature:"
        '
        'TXT_SubmergedPressure
        '
        Me.TXT_SubmergedPressure.AcceptsReturn = True
        Me.TXT_SubmergedPressure.BackColor = System.Drawing.SystemColors.Control
        Me.TXT_SubmergedPressure.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.TXT_SubmergedPressure.Enabled = False
        Me.TXT_SubmergedPressure.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_SubmergedPressure.Location = New System.Drawing.Point(121, 46)
        Me.TXT_SubmergedPressure.MaxLength = 0
        Me.TXT_SubmergedPressure.Name = "TXT_SubmergedPressure"
        Me.TXT_SubmergedPressure.ReadOnly = True
        Me.TXT_SubmergedPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_SubmergedPressure.Size = New System.Drawing.Size(67, 21)
        Me.TXT_SubmergedPressure.TabIndex = 3
        '
        'CMB_SubmergedPressureUnits
        '
        Me.CMB_SubmergedPressureUnits.BackColor = System.Drawing.SystemColors.Control
        Me.CMB_SubmergedPressureUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_SubmergedPressureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_SubmergedPressureUnits.Enabled = False
        Me.CMB_SubmergedPressureUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_SubmergedPressureUnits.Location = New System.Drawing.Point(193, 46)
        Me.CMB_SubmergedPressureUnits.Name = "CMB_SubmergedPressureUnits"
        Me.CMB_SubmergedPressureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_SubmergedPressureUnits.Size = New System.Drawing.Size(96, 21)
        Me.CMB_SubmergedPressureUnits.TabIndex = 4
        '
        'OPT_SubmergedPressureType_Head
        '
        Me.OPT_SubmergedPressureType_Head.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_SubmergedPressureType_Head.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_SubmergedPressureType_Head.Enabled = False
        Me.OPT_SubmergedPressureType_Head.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_SubmergedPressureType_Head.Location = New System.Drawing.Point(12, 22)
        Me.OPT_SubmergedPressureType_Head.Name = "OPT_SubmergedPressureType_Head"
        Me.OPT_SubmergedPressureType_Head.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_SubmergedPressureType_Head.Size = New System.Drawing.Size(82, 23)
        Me.OPT_SubmergedPressureType_Head.TabIndex = 0
        Me.OPT_SubmergedPressureType_Head.TabStop = True
        Me.OPT_SubmergedPressureType_Head.Tag = "0"
        Me.OPT_SubmergedPressureType_Head.Text = "Hea&d (HGL)"
        Me.OPT_SubmergedPressureType_Head.UseVisualStyleBackColor = False
        '
        'OPT_SubmergedPressureType_Pressure
        '
        Me.OPT_SubmergedPressureType_Pressure.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_SubmergedPressureType_Pressure.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_SubmergedPressureType_Pressure.Enabled = False
        Me.OPT_SubmergedPressureType_Pressure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_SubmergedPressureType_Pressure.Location = New System.Drawing.Point(107, 22)
        Me.OPT_SubmergedPressureType_Pressure.Name = "OPT_SubmergedPressureType_Pressure"
        Me.OPT_SubmergedPressureType_Pressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_SubmergedPressureType_Pressure.Size = New System.Drawing.Size(79, 23)
        Me.OPT_SubmergedPressureType_Pressure.TabIndex = 1
        Me.OPT_SubmergedPressureType_Pressure.TabStop = True
        Me.OPT_SubmergedPressureType_Pressure.Tag = "1"
        Me.OPT_SubmergedPressureType_Pressure.Text = "Pre&ssu&re"
        Me.OPT_SubmergedPressureType_Pressure.UseVisualStyleBackColor = False
        '
        'LBL_SubmergedPressure
        '
        Me.LBL_SubmergedPressure.BackColor = System.Drawing.Color.Transparent
        Me.LBL_SubmergedPressure.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_SubmergedPressure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_SubmergedPressure.Location = New System.Drawing.Point(10, 48)
        Me.LBL_SubmergedPressure.Name = "LBL_SubmergedPressure"
        Me.LBL_SubmergedPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_SubmergedPressure.Size = New System.Drawing.Size(107, 17)
        Me.LBL_SubmergedPressure.TabIndex = 2
        Me.LBL_SubmergedPressure.Text = "&Suction Pressure:"
        '
        'FRM_Stagnation
        '
        Me.FRM_Stagnation.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Stagnation.Controls.Add(Me.OPT_Stagnation_Stagnation)
        Me.FRM_Stagnation.Controls.Add(Me.OPT_Stagnation_Static)
        Me.FRM_Stagnation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Stagnation.Location = New System.Drawing.Point(196, 14)
        Me.FRM_Stagnation.Name = "FRM_Stagnation"
    End Sub
End Class
