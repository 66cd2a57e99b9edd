Partial Class PipeForm
    Inherits System.Windows.Forms.Form

	'NOTE: The following procedure is required by the Windows Form Designer
	'It may be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PipeForm))
        '
        'TXT_InsulationThickness
        '
        Me.TXT_InsulationThickness.AcceptsReturn = True
        Me.TXT_InsulationThickness.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_InsulationThickness.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_InsulationThickness.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_InsulationThickness.Location = New System.Drawing.Point(155, 77)
        Me.TXT_InsulationThickness.MaxLength = 0
        Me.TXT_InsulationThickness.Name = "TXT_InsulationThickness"
        Me.TXT_InsulationThickness.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_InsulationThickness.Size = New System.Drawing.Size(54, 21)
        Me.TXT_InsulationThickness.TabIndex = 7
        '
        'LBL_InsulationThickness
        '
        Me.LBL_InsulationThickness.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_InsulationThickness.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_InsulationThickness.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_InsulationThickness.Location = New System.Drawing.Point(12, 81)
        Me.LBL_InsulationThickness.Name = "LBL_InsulationThickness"
        Me.LBL_InsulationThickness.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_InsulationThickness.Size = New System.Drawing.Size(105, 14)
        Me.LBL_InsulationThickness.TabIndex = 6
        Me.LBL_InsulationThickness.Text = "Thickness:"
        '
        'LBL_InsulationDataName
        '
        Me.LBL_InsulationDataName.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_InsulationDataName.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_InsulationDataName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_InsulationDataName.Location = New System.Drawing.Point(12, 57)
        Me.LBL_InsulationDataName.Name = "LBL_InsulationDataName"
        Me.LBL_InsulationDataName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_InsulationDataName.Size = New System.Drawing.Size(105, 14)
        Me.LBL_InsulationDataName.TabIndex = 4
        Me.LBL_InsulationDataName.Text = "Data Source Name:"
        '
        'LBL_InsulationDataSource
        '
        Me.LBL_InsulationDataSource.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_InsulationDataSource.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_InsulationDataSource.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_InsulationDataSource.Location = New System.Drawing.Point(12, 32)
        Me.LBL_InsulationDataSource.Name = "LBL_InsulationDataSource"
        Me.LBL_InsulationDataSource.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_InsulationDataSource.Size = New System.Drawing.Size(105, 14)
        Me.LBL_InsulationDataSource.TabIndex = 2
        Me.LBL_InsulationDataSource.Text = "Data Source:"
        '
        'LBL_InsulationType
        '
        Me.LBL_InsulationType.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_InsulationType.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_InsulationType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_InsulationType.Location = New System.Drawing.Point(12, 8)
        Me.LBL_InsulationType.Name = "LBL_InsulationType"
        Me.LBL_InsulationType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_InsulationType.Size = New System.Drawing.Size(112, 14)
        Me.LBL_InsulationType.TabIndex = 0
        Me.LBL_InsulationType.Text = "Insulation Type:"
        '
        'GRD_HeatTransfer
        '
        Me.GRD_HeatTransfer.AllowUserResizing = C1.Win.C1FlexGrid.Classic.AllowUserResizeSettings.flexResizeNone
        Me.GRD_HeatTransfer.ColumnInfo = "10,1,0,0,0,95,Columns:"
        Me.GRD_HeatTransfer.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_HeatTransfer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GRD_HeatTransfer.GridCollapsed = True
        Me.GRD_HeatTransfer.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_HeatTransfer.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.GRD_HeatTransfer.Location = New System.Drawing.Point(11, 171)
        Me.GRD_HeatTransfer.MouseDownCol = 0
        Me.GRD_HeatTransfer.MouseDownRow = 0
        Me.GRD_HeatTransfer.Name = "GRD_HeatTransfer"
        Me.GRD_HeatTransfer.NodeClosedPicture = Nothing
        Me.GRD_HeatTransfer.NodeOpenPicture = Nothing
        Me.GRD_HeatTransfer.OutlineCol = -1
        Me.GRD_HeatTransfer.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Never
        Me.GRD_HeatTransfer.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.GRD_HeatTransfer.Size = New System.Drawing.Size(822, 180)
        Me.GRD_HeatTransfer.StyleInfo = resources.GetString("GRD_HeatTransfer.StyleInfo")
        Me.GRD_HeatTransfer.TabIndex = 12
        Me.GRD_HeatTransfer.TreeColor = System.Drawing.Color.DarkGray
        '
        'FRM_AmbientConditions
        '
        Me.FRM_AmbientConditions.Controls.Add(Me.BTN_AmbientHelp)
        Me.FRM_AmbientConditions.Controls.Add(Me.FRM_AmbientFluid)
        Me.FRM_AmbientConditions.Controls.Add(Me.LBL_AmbientTemperature)
        Me.FRM_AmbientConditions.Controls.Add(Me.CMB_TAmbUnits)
        Me.FRM_AmbientConditions.Controls.Add(Me.TXT_TAmb)
        Me.FRM_AmbientConditions.Controls.Add(Me.LBL_FluidVelocity_PipeDepth)
        Me.FRM_AmbientConditions.Controls.Add(Me.TXT_FluidVelocity_PipeDepth)
        Me.FRM_AmbientConditions.Controls.Add(Me.CMB_FluidVelocity_PipeDepthUnits)
        Me.FRM_AmbientConditions.Location = New System.Drawing.Point(385, 9)
        Me.FRM_AmbientConditions.Name = "FRM_AmbientConditions"
        Me.FRM_AmbientConditions.Size = New System.Drawing.Size(353, 125)
        Me.FRM_AmbientConditions.TabIndex = 10
        Me.FRM_AmbientConditions.TabStop = False
        Me.FRM_AmbientConditions.Text = "Ambient Conditions"
        '
        'BTN_AmbientHelp
        '
        Me.BTN_AmbientHelp.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_AmbientHelp.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_AmbientHelp.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_AmbientHelp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_AmbientHelp.Location = New System.Drawing.Point(327, 11)
        Me.BTN_AmbientHelp.Name = "BTN_AmbientHelp"
        Me.BTN_AmbientHelp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_AmbientHelp.Size = New System.Drawing.Size(20, 20)
        Me.BTN_AmbientHelp.TabIndex = 7
        Me.BTN_AmbientHelp.Text = "?"
        Me.BTN_AmbientHelp.UseVisualStyleBackColor = False
        '
        'FRM_AmbientFluid
        '
        Me.FRM_AmbientFluid.Controls.Add(Me.OPT_Water)
        Me.FRM_AmbientFluid.Controls.Add(Me.OPT_Air)
        Me.FRM_AmbientFluid.Location = New System.Drawing.Point(10, 70)
        Me.FRM_AmbientFluid.Name = "FRM_AmbientFluid"
        Me.FRM_AmbientFluid.Size = New System.Drawing.Size(116, 44)
        Me.FRM_AmbientFluid.TabIndex = 6
        Me.FRM_AmbientFluid.TabStop = False
        Me.FRM_AmbientFluid.Text = "Fluid"
        '
        'OPT_Water
        '
        Me.OPT_Water.AutoSize = True
        Me.OPT_Water.Location = New System.Drawing.Point(57, 19)
        Me.OPT_Water.Name = "OPT_Water"
        Me.OPT_Water.Size = New System.Drawing.Size(55, 17)
        Me.OPT_Water.TabIndex = 1
        Me.OPT_Water.TabStop = True
        Me.OPT_Water.Text = "Water"
        Me.OPT_Water.UseVisualStyleBackColor = True
        '
        'OPT_Air
        '
        Me.OPT_Air.AutoSize = True
        Me.OPT_Air.Location = New System.Drawing.Point(5, 19)
        Me.OPT_Air.Name = "OPT_Air"
        Me.OPT_Air.Size = New System.Drawing.Size(38, 17)
        Me.OPT_Air.TabIndex = 0
        Me.OPT_Air.TabStop = True
        Me.OPT_Air.Text = "Air"
        Me.OPT_Air.UseVisualStyleBackColor = True
        '
        'CMB_TAmbUnits
        '
        Me.CMB_TAmbUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_TAmbUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_TAmbUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_TAmbUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_TAmbUnits.Location = New System.Drawing.Point(222, 19)
        Me.CMB_TAmbUnits.Name = "CMB_TAmbUnits"
        Me.CMB_TAmbUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_TAmbUnits.Size = New System.Drawing.Size(96, 21)
        Me.CMB_TAmbUnits.TabIndex = 2
        '
        'CMB_FluidVelocity_PipeDepthUnits
        '
        Me.CMB_FluidVelocity_PipeDepthUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_FluidVelocity_PipeDepthUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_FluidVelocity_PipeDepthUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_FluidVelocity_PipeDepthUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_FluidVelocity_PipeDepthUnits.Location = New System.Drawing.Point(222, 44)
        Me.CMB_FluidVelocity_PipeDepthUnits.Name = "CMB_FluidVelocity_PipeDepthUnits"
        Me.CMB_FluidVelocity_PipeDepthUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_FluidVelocity_PipeDepthUnits.Size = New System.Drawing.Size(96, 21)
        Me.CMB_FluidVelocity_PipeDepthUnits.TabIndex = 5
        '
        'TXT_HeatFlux
        '
        Me.TXT_HeatFlux.AcceptsReturn = True
        Me.TXT_HeatFlux.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_HeatFlux.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_HeatFlux.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_HeatFlux.Location = New System.Drawing.Point(160, 92)
        Me.TXT_HeatFlux.MaxLength = 0
        Me.TXT_HeatFlux.Name = "TXT_HeatFlux"
        Me.TXT_HeatFlux.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_HeatFlux.Size = New System.Drawing.Size(77, 21)
        Me.TXT_HeatFlux.TabIndex = 7
        '
        'CMB_HeatFluxUnits
        '
        Me.CMB_HeatFluxUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_HeatFluxUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_HeatFluxUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_HeatFluxUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_HeatFluxUnits.Location = New System.Drawing.Point(242, 92)
        Me.CMB_HeatFluxUnits.Name = "CMB_HeatFluxUnits"
        Me.CMB_HeatFluxUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_HeatFluxUnits.Size = New System.Drawing.Size(96, 21)
        Me.CMB_HeatFluxUnits.TabIndex = 8
        '
        'LBL_HeatFlux
        '
        Me.LBL_HeatFlux.BackColor = System.Drawing.Color.Transparent
        Me.LBL_HeatFlux.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_HeatFlux.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_HeatFlux.Location = New System.Drawing.Point(16, 96)
        Me.LBL_HeatFlux.Name = "LBL_HeatFlux"
        Me.LBL_HeatFlux.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_HeatFlux.Size = New System.Drawing.Size(141, 14)
        Me.LBL_HeatFlux.TabIndex = 6
        Me.LBL_HeatFlux.Text = "External Heat Flux:"
        '
        'CMB_HeatTransferModel
        '
        Me.CMB_HeatTransferModel.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_HeatTransferModel.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_HeatTransferModel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_HeatTransferModel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_HeatTransferModel.Location = New System.Drawing.Point(160, 16)
        Me.CMB_HeatTransferModel.Name = "CMB_HeatTransferModel"
        Me.CMB_HeatTransferModel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_HeatTransferModel.Size = New System.Drawing.Size(211, 21)
        Me.CMB_HeatTransferModel.TabIndex = 1
        '
        'CMB_ResistanceGeometry
        '
        Me.CMB_ResistanceGeometry.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_ResistanceGeometry.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_ResistanceGeometry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_ResistanceGeometry.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_ResistanceGeometry.Location = New System.Drawing.Point(160, 41)
        Me.CMB_ResistanceGeometry.Name = "CMB_ResistanceGeometry"
        Me.CMB_ResistanceGeometry.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_ResistanceGeometry.Size = New System.Drawing.Size(136, 21)
        Me.CMB_ResistanceGeometry.TabIndex = 3
        '
        'CMB_NumInsulations
        '
        Me.CMB_NumInsulations.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_NumInsulations.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_NumInsulations.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_NumInsulations.Enabled = False
        Me.CMB_NumInsulations.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_NumInsulations.Location = New System.Drawing.Point(160, 66)
        Me.CMB_NumInsulations.Name = "CMB_NumInsulations"
        Me.CMB_NumInsulations.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_NumInsulations.Size = New System.Drawing.Size(136, 21)
        Me.CMB_NumInsulations.TabIndex = 5
        '
        'BTN_LoadDefaultheatTransferData
        '
        Me.BTN_LoadDefaultheatTransferData.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_LoadDefaultheatTransferData.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_LoadDefaultheatTransferData.Enabled = False
        Me.BTN_LoadDefaultheatTransferData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_LoadDefaultheatTransferData.Location = New System.Drawing.Point(731, 147)
        Me.BTN_LoadDefaultheatTransferData.Name = "BTN_LoadDefaultheatTransferData"
        Me.BTN_LoadDefaultheatTransferData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_LoadDefaultheatTransferData.Size = New System.Drawing.Size(101, 21)
        Me.BTN_LoadDefaultheatTransferData.TabIndex = 80
        Me.BTN_LoadDefaultheatTransferData.Text = "Load D&efault"
        Me.BTN_LoadDefaultheatTransferData.UseVisualStyleBackColor = False
        '
        'LBL_InternalInsulation
        '
        Me.LBL_InternalInsulation.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_InternalInsulation.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_InternalInsulation.ForeColor = System.Drawing.Color.Blue
        Me.LBL_InternalInsulation.Location = New System.Drawing.Point(16, 359)
        Me.LBL_InternalInsulation.Name = "LBL_InternalInsulation"
        Me.LBL_InternalInsulation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_InternalInsulation.Size = New System.Drawing.Size(491, 31)
        Me.LBL_InternalInsulation.TabIndex = 82
        Me.LBL_InternalInsulation.Text = resources.GetString("LBL_InternalInsulation.Text")
        Me.LBL_InternalInsulation.Visible = False
        '
        'LBL_HeatTransferModel
        '
        Me.LBL_HeatTransferModel.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_HeatTransferModel.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_HeatTransferModel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_HeatTransferModel.Location = New System.Drawing.Point(16, 20)
        Me.LBL_HeatTransferModel.Name = "LBL_HeatTransferModel"
        Me.LBL_HeatTransferModel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_HeatTransferModel.Size = New System.Drawing.Size(118, 14)
        Me.LBL_HeatTransferModel.TabIndex = 0
        Me.LBL_HeatTransferModel.Text = "Heat Transfer Model:"
        '
        'LBL_Resistance
        '
        Me.LBL_Resistance.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Resistance.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Resistance.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Resistance.Location = New System.Drawing.Point(16, 46)
        Me.LBL_Resistance.Name = "LBL_Resistance"
        Me.LBL_Resistance.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Resistance.Size = New System.Drawing.Size(118, 14)
        Me.LBL_Resistance.TabIndex = 2
        Me.LBL_Resistance.Text = "Resistance Geometry:"
        '
        'LBL_NumInsulations
        '
        Me.LBL_NumInsulations.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_NumInsulations.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_NumInsulations.Enabled = False
        Me.LBL_NumInsulations.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_NumInsulations.Location = New System.Drawing.Point(16, 69)
        Me.LBL_NumInsulations.Name = "LBL_NumInsulations"
        Me.LBL_NumInsulations.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_NumInsulations.Size = New System.Drawing.Size(143, 14)
        Me.LBL_NumInsulations.TabIndex = 4
        Me.LBL_NumInsulations.Text = "Number of Insulation Layers:"
        '
        'TAB_FluidProperties
        '
        Me.TAB_FluidProperties.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_FluidProperties.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_FluidProperties.Controls.Add(Me._FRM_TabFolder_3)
        Me.TAB_FluidProperties.Name = "TAB_FluidProperties"
        Me.TAB_FluidProperties.Size = New System.Drawing.Size(848, 397)
        Me.TAB_FluidProperties.TabVisible = True
        Me.TAB_FluidProperties.Text = "  Fl&uid Properties  "
        '
        '_FRM_TabFolder_3
        '
        Me._FRM_TabFolder_3.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_3.Controls.Add(Me.BTN_InfoVolBalance)
        Me._FRM_TabFolder_3.Controls.Add(Me.LBL_FluidPropInfo)
        Me._FRM_TabFolder_3.Controls.Add(Me.TXT_ViscosityData)
        Me._FRM_TabFolder_3.Controls.Add(Me.BTN_FluidProperties)
        Me._FRM_TabFolder_3.Controls.Add(Me.GRD_Fluid)
        Me._FRM_TabFolder_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_3.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_3.Name = "_FRM_TabFolder_3"
        Me._FRM_TabFolder_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_3.Size = New System.Drawing.Size(848, 397)
        Me._FRM_TabFolder_3.TabIndex = 0
        Me._FRM_TabFolder_3.Text = "Frame1"
        '
        'BTN_InfoVolBalance
        '
        Me.BTN_InfoVolBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_InfoVolBalance.Location = New System.Drawing.Point(529, 313)
        Me.BTN_InfoVolBalance.Name = "BTN_InfoVolBalance"
        Me.BTN_InfoVolBalance.Size = New System.Drawing.Size(20, 20)
        Me.BTN_InfoVolBalance.TabIndex = 3
        Me.BTN_InfoVolBalance.Text = "?"
        Me.BTN_InfoVolBalance.UseVisualStyleBackColor = True
        '
        'LBL_FluidPropInfo
        '
        Me.LBL_FluidPropInfo.ForeColor = System.Drawing.Color.Blue
        Me.LBL_FluidPropInfo.Location = New System.Drawing.Point(28, 313)
        Me.LBL_FluidPropInfo.Name = "LBL_FluidPropInfo"
        Me.LBL_FluidPropInfo.Size = New System.Drawing.Size(495, 31)
        Me.LBL_FluidPropInfo.TabIndex = 2
        Me.LBL_FluidPropInfo.Text = "When using variable fluid properties caused by moving interfaces between fluids o" & _
            "f different density a volume balance junction at the interface should be include" & _
            "d."
        '
        'TXT_ViscosityData
        '
        Me.TXT_ViscosityData.AcceptsReturn = True
        Me.TXT_ViscosityData.BackColor = System.Drawing.SystemColors.Control
        Me.TXT_ViscosityData.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TXT_ViscosityData.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_ViscosityData.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_ViscosityData.Location = New System.Drawing.Point(28, 180)
        Me.TXT_ViscosityData.MaxLength = 0
        Me.TXT_ViscosityData.Multiline = True
        Me.TXT_ViscosityData.Name = "TXT_ViscosityData"
        Me.TXT_ViscosityData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_ViscosityData.Size = New System.Drawing.Size(416, 82)
        Me.TXT_ViscosityData.TabIndex = 1
        '
        'BTN_FluidProperties
        '
        Me.BTN_FluidProperties.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_FluidProperties.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_FluidProperties.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_FluidProperties.Location = New System.Drawing.Point(28, 20)
        Me.BTN_FluidProperties.Name = "BTN_FluidProperties"
        Me.BTN_FluidProperties.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_FluidProperties.Size = New System.Drawing.Size(117, 21)
        Me.BTN_FluidProperties.TabIndex = 0
        Me.BTN_FluidProperties.Text = "Flui&d Properties..."
        Me.BTN_FluidProperties.UseVisualStyleBackColor = False
        '
        'GRD_Fluid
        '
        Me.GRD_Fluid.Cols = 3
        Me.GRD_Fluid.ColumnInfo = "3,1,0,0,0,100,Columns:"
        Me.GRD_Fluid.ExtendLastCol = True
        Me.GRD_Fluid.FixedRows = 0
        Me.GRD_Fluid.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.GRD_Fluid.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_Fluid.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.GRD_Fluid.Location = New System.Drawing.Point(28, 48)
        Me.GRD_Fluid.Name = "GRD_Fluid"
        Me.GRD_Fluid.NodeClosedPicture = Nothing
        Me.GRD_Fluid.NodeOpenPicture = Nothing
        Me.GRD_Fluid.OutlineCol = -1
        Me.GRD_Fluid.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.GRD_Fluid.Size = New System.Drawing.Size(434, 125)
        Me.GRD_Fluid.StyleInfo = resources.GetString("GRD_Fluid.StyleInfo")
        Me.GRD_Fluid.TabIndex = 4
        Me.GRD_Fluid.TreeColor = System.Drawing.Color.DarkGray
        '
        'TAB_DesignAlerts
        '
        Me.TAB_DesignAlerts.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_DesignAlerts.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_DesignAlerts.Controls.Add(Me._FRM_TabFolder_4)
        Me.TAB_DesignAlerts.Name = "TAB_DesignAlerts"
        Me.TAB_DesignAlerts.Size = New System.Drawing.Size(848, 397)
        Me.TAB_DesignAlerts.TabVisible = True
        Me.TAB_DesignAlerts.Text = "  Desi&gn Alerts  "
        '
        '_FRM_TabFolder_4
        '
        Me._FRM_TabFolder_4.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_4.Controls.Add(Me.Label3)
        Me._FRM_TabFolder_4.Controls.Add(Me.BTN_DAInvert)
        Me._FRM_TabFolder_4.Controls.Add(Me.BTN_DAAll)
        Me._FRM_TabFolder_4.Controls.Add(Me.BTN_DANone)
        Me._FRM_TabFolder_4.Controls.Add(Me.BTN_DAManager)
        Me._FRM_TabFolder_4.Controls.Add(Me.LST_DesignAlerts)
        Me._FRM_TabFolder_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_4.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_4.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_4.Name = "_FRM_TabFolder_4"
        Me._FRM_TabFolder_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_4.Size = New System.Drawing.Size(848, 397)
        Me._FRM_TabFolder_4.TabIndex = 0
        Me._FRM_TabFolder_4.Text = "Frame1"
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
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "D&efined Design Alerts:"
        '
        'BTN_DAInvert
        '
        Me.BTN_DAInvert.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_DAInvert.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_DAInvert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_DAInvert.Location = New System.Drawing.Point(110, 151)
        Me.BTN_DAInvert.Name = "BTN_DAInvert"
        Me.BTN_DAInvert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_DAInvert.Size = New System.Drawing.Size(48, 21)
        Me.BTN_DAInvert.TabIndex = 2
        Me.BTN_DAInvert.Text = "Invert"
        Me.BTN_DAInvert.UseVisualStyleBackColor = False
        '
        'BTN_DAAll
        '
        Me.BTN_DAAll.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_DAAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_DAAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_DAAll.Location = New System.Drawing.Point(28, 151)
        Me.BTN_DAAll.Name = "BTN_DAAll"
        Me.BTN_DAAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_DAAll.Size = New System.Drawing.Size(41, 21)
        Me.BTN_DAAll.TabIndex = 0
        Me.BTN_DAAll.Text = "All"
        Me.BTN_DAAll.UseVisualStyleBackColor = False
        '
        'BTN_DANone
        '
        Me.BTN_DANone.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_DANone.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_DANone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_DANone.Location = New System.Drawing.Point(69, 151)
        Me.BTN_DANone.Name = "BTN_DANone"
        Me.BTN_DANone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_DANone.Size = New System.Drawing.Size(41, 21)
        Me.BTN_DANone.TabIndex = 1
        Me.BTN_DANone.Text = "None"
        Me.BTN_DANone.UseVisualStyleBackColor = False
        '
        'BTN_DAManager
        '
        Me.BTN_DAManager.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_DAManager.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_DAManager.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_DAManager.Image = Global.CodeBase.My.Resources.Resources.DesignAlertBlack_16
        Me.BTN_DAManager.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_DAManager.Location = New System.Drawing.Point(326, 151)
        Me.BTN_DAManager.Name = "BTN_DAManager"
        Me.BTN_DAManager.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_DAManager.Size = New System.Drawing.Size(150, 27)
        Me.BTN_DAManager.TabIndex = 3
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
        Me.LST_DesignAlerts.Size = New System.Drawing.Size(448, 116)
        Me.LST_DesignAlerts.TabIndex = 5
        '
        'TAB_Optional
        '
        Me.TAB_Optional.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Optional.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_Optional.Controls.Add(Me._FRM_TabFolder_5)
        Me.TAB_Optional.Name = "TAB_Optional"
        Me.TAB_Optional.Size = New System.Drawing.Size(848, 397)
        Me.TAB_Optional.TabVisible = True
        Me.TAB_Optional.Text = "  O&ptional  "
        '
        '_FRM_TabFolder_5
        '
        Me._FRM_TabFolder_5.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_5.Controls.Add(Me.FRM_RefPressure)
        Me._FRM_TabFolder_5.Controls.Add(Me.CHK_PartiallyFull)
        Me._FRM_TabFolder_5.Controls.Add(Me.FRM_PartiallyFull)
        Me._FRM_TabFolder_5.Controls.Add(Me.CHK_UsePipeElev)
        Me._FRM_TabFolder_5.Controls.Add(Me.FRM_PipeElev)
        Me._FRM_TabFolder_5.Controls.Add(Me.FRM_ParallelPipes)
        Me._FRM_TabFolder_5.Controls.Add(Me.FRM_SizeColor)
        Me._FRM_TabFolder_5.Controls.Add(Me.FRM_InitialFlow)
        Me._FRM_TabFolder_5.Controls.Add(Me.FRM_SpecialCondition)
        Me._FRM_TabFolder_5.Controls.Add(Me.FRM_Design)
        Me._FRM_TabFolder_5.Controls.Add(Me.FRM_Display)
        Me._FRM_TabFolder_5.Controls.Add(Me.FRM_SpecialLoss)
        Me._FRM_TabFolder_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_5.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_5.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_5.Name = "_FRM_TabFolder_5"
        Me._FRM_TabFolder_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_5.Size = New System.Drawing.Size(848, 397)
        Me._FRM_TabFolder_5.TabIndex = 0
        Me._FRM_TabFolder_5.Text = "Frame1"
        '
        'FRM_RefPressure
        '
        Me.FRM_RefPressure.Controls.Add(Me.CMB_RefPressureUpDown)
        Me.FRM_RefPressure.Controls.Add(Me.OPT_RefPressure_Pressure)
        Me.FRM_RefPressure.Controls.Add(Me.OPT_RefPressure_Head)
        Me.FRM_RefPressure.Controls.Add(Me.CMB_RefPressureUnits)
        Me.FRM_RefPressure.Controls.Add(Me.TXT_RefPressure)
        Me.FRM_RefPressure.Location = New System.Drawing.Point(601, 88)
        Me.FRM_RefPressure.Name = "FRM_RefPressure"
        Me.FRM_RefPressure.Size = New System.Drawing.Size(274, 65)
        Me.FRM_RefPressure.TabIndex = 10
        Me.FRM_RefPressure.TabStop = False
        Me.FRM_RefPressure.Text = "Stagnant Region Steady-State Pressure"
        Me.FRM_RefPressure.Visible = False
        '
        'CMB_RefPressureUpDown
        '
        Me.CMB_RefPressureUpDown.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_RefPressureUpDown.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_RefPressureUpDown.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_RefPressureUpDown.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_RefPressureUpDown.Location = New System.Drawing.Point(175, 35)
        Me.CMB_RefPressureUpDown.Name = "CMB_RefPressureUpDown"
        Me.CMB_RefPressureUpDown.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_RefPressureUpDown.Size = New System.Drawing.Size(87, 21)
        Me.CMB_RefPressureUpDown.TabIndex = 0
        '
        'OPT_RefPressure_Pressure
        '
        Me.OPT_RefPressure_Pressure.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_RefPressure_Pressure.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_RefPressure_Pressure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_RefPressure_Pressure.Location = New System.Drawing.Point(105, 14)
        Me.OPT_RefPressure_Pressure.Name = "OPT_RefPressure_Pressure"
        Me.OPT_RefPressure_Pressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_RefPressure_Pressure.Size = New System.Drawing.Size(73, 18)
        Me.OPT_RefPressure_Pressure.TabIndex = 1
        Me.OPT_RefPressure_Pressure.TabStop = True
        Me.OPT_RefPressure_Pressure.Tag = "1"
        Me.OPT_RefPressure_Pressure.Text = "Pressu&re"
        Me.OPT_RefPressure_Pressure.UseVisualStyleBackColor = False
        '
        'OPT_RefPressure_Head
        '
        Me.OPT_RefPressure_Head.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_RefPressure_Head.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_RefPressure_Head.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_RefPressure_Head.Location = New System.Drawing.Point(14, 14)
        Me.OPT_RefPressure_Head.Name = "OPT_RefPressure_Head"
        Me.OPT_RefPressure_Head.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_RefPressure_Head.Size = New System.Drawing.Size(82, 18)
        Me.OPT_RefPressure_Head.TabIndex = 0
        Me.OPT_RefPressure_Head.TabStop = True
        Me.OPT_RefPressure_Head.Tag = "0"
        Me.OPT_RefPressure_Head.Text = "Hea&d (HGL)"
        Me.OPT_RefPressure_Head.UseVisualStyleBackColor = False
        '
        'CMB_RefPressureUnits
        '
        Me.CMB_RefPressureUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_RefPressureUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_RefPressureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_RefPressureUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_RefPressureUnits.Location = New System.Drawing.Point(68, 35)
        Me.CMB_RefPressureUnits.Name = "CMB_RefPressureUnits"
        Me.CMB_RefPressureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_RefPressureUnits.Size = New System.Drawing.Size(101, 21)
        Me.CMB_RefPressureUnits.TabIndex = 4
        '
        'TXT_RefPressure
        '
        Me.TXT_RefPressure.AcceptsReturn = True
        Me.TXT_RefPressure.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_RefPressure.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_RefPressure.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_RefPressure.Location = New System.Drawing.Point(10, 35)
        Me.TXT_RefPressure.MaxLength = 0
        Me.TXT_RefPressure.Name = "TXT_RefPressure"
        Me.TXT_RefPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_RefPressure.Size = New System.Drawing.Size(51, 21)
        Me.TXT_RefPressure.TabIndex = 3
        '
        'CHK_PartiallyFull
        '
        Me.CHK_PartiallyFull.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_PartiallyFull.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_PartiallyFull.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_PartiallyFull.Location = New System.Drawing.Point(308, 87)
        Me.CHK_PartiallyFull.Name = "CHK_PartiallyFull"
        Me.CHK_PartiallyFull.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_PartiallyFull.Size = New System.Drawing.Size(209, 18)
        Me.CHK_PartiallyFull.TabIndex = 6
        Me.CHK_PartiallyFull.Text = "Pipe Can Be Partially Full Along Length"
        Me.CHK_PartiallyFull.UseVisualStyleBackColor = False
        '
        'FRM_PartiallyFull
        '
        Me.FRM_PartiallyFull.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_PartiallyFull.Controls.Add(Me.TXT_PartiallyFull)
        Me.FRM_PartiallyFull.Controls.Add(Me.LBL_PartiallyFullExplanation)
        Me.FRM_PartiallyFull.Controls.Add(Me.LBL_PartiallyFull)
        Me.FRM_PartiallyFull.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_PartiallyFull.Location = New System.Drawing.Point(301, 88)
        Me.FRM_PartiallyFull.Name = "FRM_PartiallyFull"
        Me.FRM_PartiallyFull.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_PartiallyFull.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_PartiallyFull.Size = New System.Drawing.Size(290, 50)
        Me.FRM_PartiallyFull.TabIndex = 5
        Me.FRM_PartiallyFull.TabStop = False
        '
        'TXT_PartiallyFull
        '
        Me.TXT_PartiallyFull.AcceptsReturn = True
        Me.TXT_PartiallyFull.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_PartiallyFull.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_PartiallyFull.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_PartiallyFull.Location = New System.Drawing.Point(120, 19)
        Me.TXT_PartiallyFull.MaxLength = 0
        Me.TXT_PartiallyFull.Name = "TXT_PartiallyFull"
        Me.TXT_PartiallyFull.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_PartiallyFull.Size = New System.Drawing.Size(45, 21)
        Me.TXT_PartiallyFull.TabIndex = 1
        '
        'LBL_PartiallyFullExplanation
        '
        Me.LBL_PartiallyFullExplanation.BackColor = System.Drawing.Color.Transparent
        Me.LBL_PartiallyFullExplanation.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_PartiallyFullExplanation.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LBL_PartiallyFullExplanation.Location = New System.Drawing.Point(174, 16)
        Me.LBL_PartiallyFullExplanation.Name = "LBL_PartiallyFullExplanation"
        Me.LBL_PartiallyFullExplanation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_PartiallyFullExplanation.Size = New System.Drawing.Size(112, 29)
        Me.LBL_PartiallyFullExplanation.TabIndex = 2
        Me.LBL_PartiallyFullExplanation.Text = "Note: This only works with certain junctions."
        '
        'LBL_PartiallyFull
        '
        Me.LBL_PartiallyFull.BackColor = System.Drawing.Color.Transparent
        Me.LBL_PartiallyFull.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_PartiallyFull.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_PartiallyFull.Location = New System.Drawing.Point(12, 21)
        Me.LBL_PartiallyFull.Name = "LBL_PartiallyFull"
        Me.LBL_PartiallyFull.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_PartiallyFull.Size = New System.Drawing.Size(104, 14)
        Me.LBL_PartiallyFull.TabIndex = 0
        Me.LBL_PartiallyFull.Text = "Percent Full Initially:"
        '
        'CHK_UsePipeElev
        '
        Me.CHK_UsePipeElev.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_UsePipeElev.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_UsePipeElev.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_UsePipeElev.Location = New System.Drawing.Point(308, 142)
        Me.CHK_UsePipeElev.Name = "CHK_UsePipeElev"
        Me.CHK_UsePipeElev.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_UsePipeElev.Size = New System.Drawing.Size(182, 18)
        Me.CHK_UsePipeElev.TabIndex = 8
        Me.CHK_UsePipeElev.Text = "U&se Intermediate Pipe Elevations"
        Me.CHK_UsePipeElev.UseVisualStyleBackColor = False
        '
        'FRM_PipeElev
        '
        Me.FRM_PipeElev.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_PipeElev.Controls.Add(Me.BTN_EditElevGrid)
        Me.FRM_PipeElev.Controls.Add(Me.OPT_LengthAlongPipe)
        Me.FRM_PipeElev.Controls.Add(Me.OPT_PointToPoint)
        Me.FRM_PipeElev.Controls.Add(Me.BTN_ShowElevGraph)
        Me.FRM_PipeElev.Controls.Add(Me.CMB_ElevationUnits)
        Me.FRM_PipeElev.Controls.Add(Me.CMB_NumIntermediateElevations)
        Me.FRM_PipeElev.Controls.Add(Me.GRD_PipeElev)
        Me.FRM_PipeElev.Controls.Add(Me.LBL_ElevationUnits)
        Me.FRM_PipeElev.Controls.Add(Me.LBL_NumIntermediateElevations)
        Me.FRM_PipeElev.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_PipeElev.Location = New System.Drawing.Point(301, 143)
        Me.FRM_PipeElev.Name = "FRM_PipeElev"
        Me.FRM_PipeElev.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_PipeElev.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_PipeElev.Size = New System.Drawing.Size(290, 240)
        Me.FRM_PipeElev.TabIndex = 7
        Me.FRM_PipeElev.TabStop = False
        '
        'BTN_EditElevGrid
        '
        Me.BTN_EditElevGrid.ContextMenuStrip = Me.mEditGrid
        Me.BTN_EditElevGrid.Image = Global.CodeBase.My.Resources.Resources.aft16_Table_Draw
        Me.BTN_EditElevGrid.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_EditElevGrid.Location = New System.Drawing.Point(17, 208)
        Me.BTN_EditElevGrid.Name = "BTN_EditElevGrid"
        Me.BTN_EditElevGrid.Size = New System.Drawing.Size(99, 23)
        Me.BTN_EditElevGrid.SplitMenu = Nothing
        Me.BTN_EditElevGrid.SplitMenuStrip = Me.mEditGrid
        Me.BTN_EditElevGrid.TabIndex = 194
        Me.BTN_EditElevGrid.Text = "          Edit Table"
        Me.BTN_EditElevGrid.UseVisualStyleBackColor = True
        '
        'mEditGrid
        '
        Me.mEditGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mPaste, Me.mClear, Me.mImport, Me.mCopy, Me.ToolStripSeparator1, Me.mChangeMaxDataPoints})
        Me.mEditGrid.Name = "ContextMenuStrip1"
        Me.mEditGrid.Size = New System.Drawing.Size(292, 120)
        '
        'mPaste
        '
        Me.mPaste.Image = CType(resources.GetObject("mPaste.Image"), System.Drawing.Image)
        Me.mPaste.Name = "mPaste"
        Me.mPaste.Size = New System.Drawing.Size(291, 22)
        Me.mPaste.Text = "&Paste"
        '
        'mClear
        '
        Me.mClear.Image = CType(resources.GetObject("mClear.Image"), System.Drawing.Image)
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
        Me.mCopy.Image = CType(resources.GetObject("mCopy.Image"), System.Drawing.Image)
        Me.mCopy.Name = "mCopy"
        Me.mCopy.Size = New System.Drawing.Size(291, 22)
        Me.mCopy.Text = "C&opy to Clipboard"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(288, 6)
        '
        'mChangeMaxDataPoints
        '
        Me.mChangeMaxDataPoints.Name = "mChangeMaxDataPoints"
        Me.mChangeMaxDataPoints.Size = New System.Drawing.Size(291, 22)
        Me.mChangeMaxDataPoints.Text = "Change Maximum Allowed Data Points..."
        '
        'OPT_LengthAlongPipe
        '
        Me.OPT_LengthAlongPipe.AutoSize = True
        Me.OPT_LengthAlongPipe.Location = New System.Drawing.Point(126, 81)
        Me.OPT_LengthAlongPipe.Name = "OPT_LengthAlongPipe"
        Me.OPT_LengthAlongPipe.Size = New System.Drawing.Size(111, 17)
        Me.OPT_LengthAlongPipe.TabIndex = 5
        Me.OPT_LengthAlongPipe.TabStop = True
        Me.OPT_LengthAlongPipe.Text = "Length Along Pipe"
        Me.OPT_LengthAlongPipe.UseVisualStyleBackColor = True
        '
        'OPT_PointToPoint
        '
        Me.OPT_PointToPoint.AutoSize = True
        Me.OPT_PointToPoint.Location = New System.Drawing.Point(21, 81)
        Me.OPT_PointToPoint.Name = "OPT_PointToPoint"
        Me.OPT_PointToPoint.Size = New System.Drawing.Size(89, 17)
        Me.OPT_PointToPoint.TabIndex = 4
        Me.OPT_PointToPoint.TabStop = True
        Me.OPT_PointToPoint.Text = "Point to Point"
        Me.OPT_PointToPoint.UseVisualStyleBackColor = True
        '
        'BTN_ShowElevGraph
        '
        Me.BTN_ShowElevGraph.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ShowElevGraph.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ShowElevGraph.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ShowElevGraph.Location = New System.Drawing.Point(122, 208)
        Me.BTN_ShowElevGraph.Name = "BTN_ShowElevGraph"
        Me.BTN_ShowElevGraph.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ShowElevGraph.Size = New System.Drawing.Size(94, 23)
        Me.BTN_ShowElevGraph.TabIndex = 7
        Me.BTN_ShowElevGraph.Text = "Sho&w Graph..."
        Me.BTN_ShowElevGraph.UseVisualStyleBackColor = False
        '
        'CMB_ElevationUnits
        '
        Me.CMB_ElevationUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_ElevationUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_ElevationUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_ElevationUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_ElevationUnits.Location = New System.Drawing.Point(102, 28)
        Me.CMB_ElevationUnits.Name = "CMB_ElevationUnits"
        Me.CMB_ElevationUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_ElevationUnits.Size = New System.Drawing.Size(89, 21)
        Me.CMB_ElevationUnits.TabIndex = 1
        '
        'CMB_NumIntermediateElevations
        '
        Me.CMB_NumIntermediateElevations.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_NumIntermediateElevations.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_NumIntermediateElevations.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_NumIntermediateElevations.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_NumIntermediateElevations.Location = New System.Drawing.Point(194, 52)
        Me.CMB_NumIntermediateElevations.Name = "CMB_NumIntermediateElevations"
        Me.CMB_NumIntermediateElevations.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_NumIntermediateElevations.Size = New System.Drawing.Size(74, 21)
        Me.CMB_NumIntermediateElevations.TabIndex = 3
        '
        'GRD_PipeElev
        '
        Me.GRD_PipeElev.ColumnInfo = "10,1,0,0,0,100,Columns:"
        Me.GRD_PipeElev.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_PipeElev.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.GRD_PipeElev.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_PipeElev.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.GRD_PipeElev.Location = New System.Drawing.Point(17, 107)
        Me.GRD_PipeElev.Name = "GRD_PipeElev"
        Me.GRD_PipeElev.NodeClosedPicture = Nothing
        Me.GRD_PipeElev.NodeOpenPicture = Nothing
        Me.GRD_PipeElev.OutlineCol = -1
        Me.GRD_PipeElev.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.GRD_PipeElev.Size = New System.Drawing.Size(257, 97)
        Me.GRD_PipeElev.StyleInfo = resources.GetString("GRD_PipeElev.StyleInfo")
        Me.GRD_PipeElev.TabIndex = 8
        Me.GRD_PipeElev.TreeColor = System.Drawing.Color.DarkGray
        '
        'LBL_ElevationUnits
        '
        Me.LBL_ElevationUnits.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ElevationUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ElevationUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ElevationUnits.Location = New System.Drawing.Point(17, 33)
        Me.LBL_ElevationUnits.Name = "LBL_ElevationUnits"
        Me.LBL_ElevationUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ElevationUnits.Size = New System.Drawing.Size(94, 14)
        Me.LBL_ElevationUnits.TabIndex = 0
        Me.LBL_ElevationUnits.Text = "Elevation Units:"
        '
        'LBL_NumIntermediateElevations
        '
        Me.LBL_NumIntermediateElevations.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_NumIntermediateElevations.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_NumIntermediateElevations.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_NumIntermediateElevations.Location = New System.Drawing.Point(17, 57)
        Me.LBL_NumIntermediateElevations.Name = "LBL_NumIntermediateElevations"
        Me.LBL_NumIntermediateElevations.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_NumIntermediateElevations.Size = New System.Drawing.Size(175, 14)
        Me.LBL_NumIntermediateElevations.TabIndex = 2
        Me.LBL_NumIntermediateElevations.Text = "Number of Intermediate Elevations:"
        '
        'FRM_ParallelPipes
        '
        Me.FRM_ParallelPipes.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_ParallelPipes.Controls.Add(Me.TXT_ParallelPipes)
        Me.FRM_ParallelPipes.Controls.Add(Me.LBL_ParallelPipes)
        Me.FRM_ParallelPipes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_ParallelPipes.Location = New System.Drawing.Point(14, 88)
        Me.FRM_ParallelPipes.Name = "FRM_ParallelPipes"
        Me.FRM_ParallelPipes.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_ParallelPipes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_ParallelPipes.Size = New System.Drawing.Size(204, 47)
        Me.FRM_ParallelPipes.TabIndex = 1
        Me.FRM_ParallelPipes.TabStop = False
        Me.FRM_ParallelPipes.Text = "Parallel Pipes"
        '
        'TXT_ParallelPipes
        '
        Me.TXT_ParallelPipes.AcceptsReturn = True
        Me.TXT_ParallelPipes.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_ParallelPipes.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_ParallelPipes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_ParallelPipes.Location = New System.Drawing.Point(64, 19)
        Me.TXT_ParallelPipes.MaxLength = 0
        Me.TXT_ParallelPipes.Name = "TXT_ParallelPipes"
        Me.TXT_ParallelPipes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_ParallelPipes.Size = New System.Drawing.Size(50, 21)
        Me.TXT_ParallelPipes.TabIndex = 1
        '
        'LBL_ParallelPipes
        '
        Me.LBL_ParallelPipes.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ParallelPipes.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ParallelPipes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ParallelPipes.Location = New System.Drawing.Point(12, 21)
        Me.LBL_ParallelPipes.Name = "LBL_ParallelPipes"
	End Sub

End Class
