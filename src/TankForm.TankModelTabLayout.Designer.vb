Partial Class TankForm
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart4()
		Me.TXT_MinPressure.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_MinPressure.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_MinPressure.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_MinPressure.Location = New System.Drawing.Point(177, 97)
		Me.TXT_MinPressure.MaxLength = 0
		Me.TXT_MinPressure.Name = "TXT_MinPressure"
		Me.TXT_MinPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_MinPressure.Size = New System.Drawing.Size(67, 21)
		Me.TXT_MinPressure.TabIndex = 9
		Me.CHK_MinPressure.BackColor = System.Drawing.SystemColors.Control
		Me.CHK_MinPressure.Checked = True
		Me.CHK_MinPressure.CheckState = System.Windows.Forms.CheckState.Checked
		Me.CHK_MinPressure.Cursor = System.Windows.Forms.Cursors.Default
		Me.CHK_MinPressure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_MinPressure.Location = New System.Drawing.Point(15, 97)
		Me.CHK_MinPressure.Name = "CHK_MinPressure"
		Me.CHK_MinPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CHK_MinPressure.Size = New System.Drawing.Size(159, 19)
		Me.CHK_MinPressure.TabIndex = 8
		Me.CHK_MinPressure.Text = "Limit Minimum Pressure To:"
		Me.CHK_MinPressure.UseVisualStyleBackColor = False
		Me.CMB_MaxPressureUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_MaxPressureUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_MaxPressureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_MaxPressureUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_MaxPressureUnits.Location = New System.Drawing.Point(249, 73)
		Me.CMB_MaxPressureUnits.Name = "CMB_MaxPressureUnits"
		Me.CMB_MaxPressureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_MaxPressureUnits.Size = New System.Drawing.Size(96, 21)
		Me.CMB_MaxPressureUnits.TabIndex = 7
		Me.TXT_MaxPressure.AcceptsReturn = True
		Me.TXT_MaxPressure.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_MaxPressure.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_MaxPressure.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_MaxPressure.Location = New System.Drawing.Point(177, 73)
		Me.TXT_MaxPressure.MaxLength = 0
		Me.TXT_MaxPressure.Name = "TXT_MaxPressure"
		Me.TXT_MaxPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_MaxPressure.Size = New System.Drawing.Size(67, 21)
		Me.TXT_MaxPressure.TabIndex = 6
		Me.CHK_MaxPressure.BackColor = System.Drawing.SystemColors.Control
		Me.CHK_MaxPressure.Checked = True
		Me.CHK_MaxPressure.CheckState = System.Windows.Forms.CheckState.Checked
		Me.CHK_MaxPressure.Cursor = System.Windows.Forms.Cursors.Default
		Me.CHK_MaxPressure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_MaxPressure.Location = New System.Drawing.Point(15, 75)
		Me.CHK_MaxPressure.Name = "CHK_MaxPressure"
		Me.CHK_MaxPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CHK_MaxPressure.Size = New System.Drawing.Size(159, 19)
		Me.CHK_MaxPressure.TabIndex = 5
		Me.CHK_MaxPressure.Text = "Limit Maximum Pressure To:"
		Me.CHK_MaxPressure.UseVisualStyleBackColor = False
		Me.TXT_Polytropic.AcceptsReturn = True
		Me.TXT_Polytropic.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_Polytropic.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_Polytropic.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Polytropic.Location = New System.Drawing.Point(177, 50)
		Me.TXT_Polytropic.MaxLength = 0
		Me.TXT_Polytropic.Name = "TXT_Polytropic"
		Me.TXT_Polytropic.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_Polytropic.Size = New System.Drawing.Size(67, 21)
		Me.TXT_Polytropic.TabIndex = 4
		Me.LBL_Polytropic.BackColor = System.Drawing.Color.Transparent
		Me.LBL_Polytropic.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Polytropic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Polytropic.Location = New System.Drawing.Point(15, 54)
		Me.LBL_Polytropic.Name = "LBL_Polytropic"
		Me.LBL_Polytropic.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Polytropic.Size = New System.Drawing.Size(107, 17)
		Me.LBL_Polytropic.TabIndex = 3
		Me.LBL_Polytropic.Text = "Pol&ytropic Constant:"
		Me.LBL_SurfacePressure.BackColor = System.Drawing.Color.Transparent
		Me.LBL_SurfacePressure.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_SurfacePressure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_SurfacePressure.Location = New System.Drawing.Point(15, 24)
		Me.LBL_SurfacePressure.Name = "LBL_SurfacePressure"
		Me.LBL_SurfacePressure.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_SurfacePressure.Size = New System.Drawing.Size(115, 19)
		Me.LBL_SurfacePressure.TabIndex = 0
		Me.LBL_SurfacePressure.Text = "Sur&face Pressure:"
		Me.FRM_ReservoirModel.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_ReservoirModel.Controls.Add(Me.OPT_ReservoirModel_FiniteClosed)
		Me.FRM_ReservoirModel.Controls.Add(Me.OPT_ReservoirModel_FiniteOpen)
		Me.FRM_ReservoirModel.Controls.Add(Me.OPT_ReservoirModel_InfiniteReservoir)
		Me.FRM_ReservoirModel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_ReservoirModel.Location = New System.Drawing.Point(8, 5)
		Me.FRM_ReservoirModel.Name = "FRM_ReservoirModel"
        Me.FRM_ReservoirModel.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_ReservoirModel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_ReservoirModel.Size = New System.Drawing.Size(158, 81)
		Me.FRM_ReservoirModel.TabIndex = 0
		Me.FRM_ReservoirModel.TabStop = False
		Me.FRM_ReservoirModel.Text = "Tank Model"
		Me.OPT_ReservoirModel_FiniteClosed.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_ReservoirModel_FiniteClosed.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_ReservoirModel_FiniteClosed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ReservoirModel_FiniteClosed.Location = New System.Drawing.Point(12, 55)
		Me.OPT_ReservoirModel_FiniteClosed.Name = "OPT_ReservoirModel_FiniteClosed"
		Me.OPT_ReservoirModel_FiniteClosed.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_ReservoirModel_FiniteClosed.Size = New System.Drawing.Size(122, 19)
		Me.OPT_ReservoirModel_FiniteClosed.TabIndex = 2
		Me.OPT_ReservoirModel_FiniteClosed.TabStop = True
		Me.OPT_ReservoirModel_FiniteClosed.Tag = "2"
		Me.OPT_ReservoirModel_FiniteClosed.Text = "Finite Closed Tank"
		Me.OPT_ReservoirModel_FiniteClosed.UseVisualStyleBackColor = False
		Me.OPT_ReservoirModel_FiniteOpen.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_ReservoirModel_FiniteOpen.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_ReservoirModel_FiniteOpen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ReservoirModel_FiniteOpen.Location = New System.Drawing.Point(12, 35)
		Me.OPT_ReservoirModel_FiniteOpen.Name = "OPT_ReservoirModel_FiniteOpen"
		Me.OPT_ReservoirModel_FiniteOpen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_ReservoirModel_FiniteOpen.Size = New System.Drawing.Size(122, 19)
		Me.OPT_ReservoirModel_FiniteOpen.TabIndex = 1
		Me.OPT_ReservoirModel_FiniteOpen.TabStop = True
		Me.OPT_ReservoirModel_FiniteOpen.Tag = "1"
		Me.OPT_ReservoirModel_FiniteOpen.Text = "Finite Open Tank"
		Me.OPT_ReservoirModel_FiniteOpen.UseVisualStyleBackColor = False
		Me.OPT_ReservoirModel_InfiniteReservoir.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_ReservoirModel_InfiniteReservoir.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_ReservoirModel_InfiniteReservoir.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ReservoirModel_InfiniteReservoir.Location = New System.Drawing.Point(12, 16)
		Me.OPT_ReservoirModel_InfiniteReservoir.Name = "OPT_ReservoirModel_InfiniteReservoir"
		Me.OPT_ReservoirModel_InfiniteReservoir.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_ReservoirModel_InfiniteReservoir.Size = New System.Drawing.Size(122, 19)
		Me.OPT_ReservoirModel_InfiniteReservoir.TabIndex = 0
		Me.OPT_ReservoirModel_InfiniteReservoir.TabStop = True
		Me.OPT_ReservoirModel_InfiniteReservoir.Tag = "0"
		Me.OPT_ReservoirModel_InfiniteReservoir.Text = "Infinite Reservoir"
		Me.OPT_ReservoirModel_InfiniteReservoir.UseVisualStyleBackColor = False
		Me.FRM_InitialState.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_InitialState.Controls.Add(Me.CHK_KnownInitial_SurfacePressure)
		Me.FRM_InitialState.Controls.Add(Me.CHK_KnownInitial_LiquidSurfaceLevel)
		Me.FRM_InitialState.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_InitialState.Location = New System.Drawing.Point(173, 5)
		Me.FRM_InitialState.Name = "FRM_InitialState"
        Me.FRM_InitialState.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_InitialState.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_InitialState.Size = New System.Drawing.Size(179, 81)
		Me.FRM_InitialState.TabIndex = 1
		Me.FRM_InitialState.TabStop = False
		Me.FRM_InitialState.Text = "Known Parameters Initially"
		Me.CHK_KnownInitial_SurfacePressure.BackColor = System.Drawing.SystemColors.Control
		Me.CHK_KnownInitial_SurfacePressure.Checked = True
		Me.CHK_KnownInitial_SurfacePressure.CheckState = System.Windows.Forms.CheckState.Checked
		Me.CHK_KnownInitial_SurfacePressure.Cursor = System.Windows.Forms.Cursors.Default
		Me.CHK_KnownInitial_SurfacePressure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_KnownInitial_SurfacePressure.Location = New System.Drawing.Point(15, 39)
		Me.CHK_KnownInitial_SurfacePressure.Name = "CHK_KnownInitial_SurfacePressure"
		Me.CHK_KnownInitial_SurfacePressure.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CHK_KnownInitial_SurfacePressure.Size = New System.Drawing.Size(119, 19)
		Me.CHK_KnownInitial_SurfacePressure.TabIndex = 1
		Me.CHK_KnownInitial_SurfacePressure.Text = "Surface Pressure"
		Me.CHK_KnownInitial_SurfacePressure.UseVisualStyleBackColor = False
		Me.CHK_KnownInitial_LiquidSurfaceLevel.BackColor = System.Drawing.SystemColors.Control
		Me.CHK_KnownInitial_LiquidSurfaceLevel.Checked = True
		Me.CHK_KnownInitial_LiquidSurfaceLevel.CheckState = System.Windows.Forms.CheckState.Checked
		Me.CHK_KnownInitial_LiquidSurfaceLevel.Cursor = System.Windows.Forms.Cursors.Default
		Me.CHK_KnownInitial_LiquidSurfaceLevel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_KnownInitial_LiquidSurfaceLevel.Location = New System.Drawing.Point(15, 18)
		Me.CHK_KnownInitial_LiquidSurfaceLevel.Name = "CHK_KnownInitial_LiquidSurfaceLevel"
		Me.CHK_KnownInitial_LiquidSurfaceLevel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CHK_KnownInitial_LiquidSurfaceLevel.Size = New System.Drawing.Size(131, 19)
		Me.CHK_KnownInitial_LiquidSurfaceLevel.TabIndex = 0
		Me.CHK_KnownInitial_LiquidSurfaceLevel.Text = "Liquid Surface Level"
		Me.CHK_KnownInitial_LiquidSurfaceLevel.UseVisualStyleBackColor = False
		Me.LBL_TankBottom.BackColor = System.Drawing.Color.Transparent
		Me.LBL_TankBottom.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_TankBottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_TankBottom.Location = New System.Drawing.Point(494, 320)
		Me.LBL_TankBottom.Name = "LBL_TankBottom"
		Me.LBL_TankBottom.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_TankBottom.Size = New System.Drawing.Size(124, 18)
		Me.LBL_TankBottom.TabIndex = 17
		Me.LBL_TankBottom.Text = "Tank Bottom Elevation:"
		Me.CHK_BalanceReservoirEnergy.BackColor = System.Drawing.SystemColors.Control
		Me.CHK_BalanceReservoirEnergy.Cursor = System.Windows.Forms.Cursors.Default
		Me.CHK_BalanceReservoirEnergy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_BalanceReservoirEnergy.Location = New System.Drawing.Point(258, 345)
		Me.CHK_BalanceReservoirEnergy.Name = "CHK_BalanceReservoirEnergy"
		Me.CHK_BalanceReservoirEnergy.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CHK_BalanceReservoirEnergy.Size = New System.Drawing.Size(160, 17)
		Me.CHK_BalanceReservoirEnergy.TabIndex = 7
		Me.CHK_BalanceReservoirEnergy.Text = "Bala&nce Energy in Reservoir"
		Me.CHK_BalanceReservoirEnergy.UseVisualStyleBackColor = False
		Me.LBL_LiquidElevation.BackColor = System.Drawing.Color.Transparent
		Me.LBL_LiquidElevation.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_LiquidElevation.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline)
		Me.LBL_LiquidElevation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_LiquidElevation.Location = New System.Drawing.Point(3, 199)
		Me.LBL_LiquidElevation.Name = "LBL_LiquidElevation"
		Me.LBL_LiquidElevation.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_LiquidElevation.Size = New System.Drawing.Size(125, 15)
		Me.LBL_LiquidElevation.TabIndex = 4
		Me.LBL_LiquidElevation.Text = "Li&quid Surface Elevation:"
		Me.FRM_PipeDepth.Controls.Add(Me.BTN_PipeDetails)
		Me.FRM_PipeDepth.Controls.Add(Me.TXT_PipeDepth)
		Me.FRM_PipeDepth.Controls.Add(Me.CMB_DepthUnits)
        Me.FRM_PipeDepth.Location = New System.Drawing.Point(491, 247)
		Me.FRM_PipeDepth.Name = "FRM_PipeDepth"
        Me.FRM_PipeDepth.Size = New System.Drawing.Size(173, 24)
		Me.FRM_PipeDepth.TabIndex = 9
        Me.BTN_PipeDetails.Location = New System.Drawing.Point(2, 1)
		Me.BTN_PipeDetails.Name = "BTN_PipeDetails"
		Me.BTN_PipeDetails.Size = New System.Drawing.Size(168, 22)
		Me.BTN_PipeDetails.TabIndex = 1
		Me.BTN_PipeDetails.Text = "Pipe Entrance Details..."
		Me.BTN_PipeDetails.UseVisualStyleBackColor = True
		Me.TXT_PipeDepth.AcceptsReturn = True
		Me.TXT_PipeDepth.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_PipeDepth.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_PipeDepth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_PipeDepth.Location = New System.Drawing.Point(3, 1)
		Me.TXT_PipeDepth.MaxLength = 0
		Me.TXT_PipeDepth.Name = "TXT_PipeDepth"
		Me.TXT_PipeDepth.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_PipeDepth.Size = New System.Drawing.Size(66, 21)
		Me.TXT_PipeDepth.TabIndex = 1
		Me.CMB_DepthUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_DepthUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_DepthUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_DepthUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_DepthUnits.Location = New System.Drawing.Point(74, 1)
		Me.CMB_DepthUnits.Name = "CMB_DepthUnits"
		Me.CMB_DepthUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_DepthUnits.Size = New System.Drawing.Size(96, 21)
		Me.CMB_DepthUnits.TabIndex = 2
		Me.FRM_LiquidElevation.Controls.Add(Me.CMB_LiquidElevationUnits)
		Me.FRM_LiquidElevation.Controls.Add(Me.TXT_LiquidElevation)
        Me.FRM_LiquidElevation.Location = New System.Drawing.Point(4, 240)
		Me.FRM_LiquidElevation.Name = "FRM_LiquidElevation"
        Me.FRM_LiquidElevation.Size = New System.Drawing.Size(173, 26)
		Me.FRM_LiquidElevation.TabIndex = 7
		Me.CMB_LiquidElevationUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_LiquidElevationUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_LiquidElevationUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_LiquidElevationUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_LiquidElevationUnits.Location = New System.Drawing.Point(73, 2)
		Me.CMB_LiquidElevationUnits.Name = "CMB_LiquidElevationUnits"
		Me.CMB_LiquidElevationUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_LiquidElevationUnits.Size = New System.Drawing.Size(95, 21)
		Me.CMB_LiquidElevationUnits.TabIndex = 1
		Me.TXT_LiquidElevation.AcceptsReturn = True
		Me.TXT_LiquidElevation.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_LiquidElevation.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_LiquidElevation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_LiquidElevation.Location = New System.Drawing.Point(1, 2)
		Me.TXT_LiquidElevation.Name = "TXT_LiquidElevation"
		Me.TXT_LiquidElevation.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_LiquidElevation.Size = New System.Drawing.Size(67, 21)
		Me.TXT_LiquidElevation.TabIndex = 0
		Me.FRM_TankHeight.Controls.Add(Me.TXT_TankHeight)
		Me.FRM_TankHeight.Controls.Add(Me.CMB_TankHeightUnits)
        Me.FRM_TankHeight.Location = New System.Drawing.Point(446, 175)
		Me.FRM_TankHeight.Name = "FRM_TankHeight"
        Me.FRM_TankHeight.Size = New System.Drawing.Size(170, 25)
		Me.FRM_TankHeight.TabIndex = 8
		Me.TXT_TankHeight.AcceptsReturn = True
		Me.TXT_TankHeight.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_TankHeight.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_TankHeight.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_TankHeight.Location = New System.Drawing.Point(2, 3)
		Me.TXT_TankHeight.MaxLength = 0
		Me.TXT_TankHeight.Name = "TXT_TankHeight"
		Me.TXT_TankHeight.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_TankHeight.Size = New System.Drawing.Size(61, 21)
		Me.TXT_TankHeight.TabIndex = 0
		Me.CMB_TankHeightUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_TankHeightUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_TankHeightUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_TankHeightUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_TankHeightUnits.Location = New System.Drawing.Point(68, 3)
		Me.CMB_TankHeightUnits.Name = "CMB_TankHeightUnits"
		Me.CMB_TankHeightUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_TankHeightUnits.Size = New System.Drawing.Size(96, 21)
		Me.CMB_TankHeightUnits.TabIndex = 1
        Me.IMG_ReservoirDiagram.Image = Global.CodeBase.My.Resources.Resources.FiniteClosed_LiquidLevelFromDatum_PipeElevation
        Me.IMG_ReservoirDiagram.Location = New System.Drawing.Point(133, 92)
		Me.IMG_ReservoirDiagram.Name = "IMG_ReservoirDiagram"
		Me.IMG_ReservoirDiagram.Size = New System.Drawing.Size(590, 300)
		Me.IMG_ReservoirDiagram.TabIndex = 164
		Me.IMG_ReservoirDiagram.TabStop = False
		Me.TAB_TankModel.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
		Me.TAB_TankModel.Appearance.PageClient.Options.UseBackColor = True
		Me.TAB_TankModel.Controls.Add(Me._FRM_TabFolder_1)
		Me.TAB_TankModel.Name = "TAB_TankModel"
		Me.TAB_TankModel.Size = New System.Drawing.Size(724, 450)
		Me.TAB_TankModel.TabVisible = True
		Me.TAB_TankModel.Text = "Tank Mode&l"
		Me._FRM_TabFolder_1.BackColor = System.Drawing.SystemColors.Control
		Me._FRM_TabFolder_1.Controls.Add(Me.PNL_xStreamTank)
		Me._FRM_TabFolder_1.Controls.Add(Me.CHK_BalanceTankConcentration)
		Me._FRM_TabFolder_1.Controls.Add(Me.FRM_TankConditions)
		Me._FRM_TabFolder_1.Controls.Add(Me.CHK_BalanceTankEnergy)
		Me._FRM_TabFolder_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._FRM_TabFolder_1.Dock = System.Windows.Forms.DockStyle.Fill
		Me._FRM_TabFolder_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_1.Location = New System.Drawing.Point(0, 0)
		Me._FRM_TabFolder_1.Name = "_FRM_TabFolder_1"
		Me._FRM_TabFolder_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FRM_TabFolder_1.Size = New System.Drawing.Size(724, 450)
		Me._FRM_TabFolder_1.TabIndex = 0
		Me._FRM_TabFolder_1.Text = "Frame1"
		Me.PNL_xStreamTank.Controls.Add(Me.FRM_xStream_InitialConditions)
		Me.PNL_xStreamTank.Controls.Add(Me.FRM_xStream_FiniteTankParams)
		Me.PNL_xStreamTank.Controls.Add(Me.FRM_xStream_TankModel)
        Me.PNL_xStreamTank.Location = New System.Drawing.Point(281, 124)
		Me.PNL_xStreamTank.Name = "PNL_xStreamTank"
        Me.PNL_xStreamTank.Size = New System.Drawing.Size(331, 306)
		Me.PNL_xStreamTank.TabIndex = 4
		Me.PNL_xStreamTank.Visible = False
		Me.FRM_xStream_InitialConditions.Controls.Add(Me.OPT_HeatType_Enthalpy)
		Me.FRM_xStream_InitialConditions.Controls.Add(Me.OPT_HeatType_Temperature)
        Me.FRM_xStream_InitialConditions.Location = New System.Drawing.Point(5, 71)
		Me.FRM_xStream_InitialConditions.Name = "FRM_xStream_InitialConditions"
        Me.FRM_xStream_InitialConditions.Size = New System.Drawing.Size(323, 91)
		Me.FRM_xStream_InitialConditions.TabIndex = 4
		Me.FRM_xStream_InitialConditions.TabStop = False
		Me.FRM_xStream_InitialConditions.Text = "Initial Conditions"
		Me.OPT_HeatType_Enthalpy.AutoSize = True
		Me.OPT_HeatType_Enthalpy.Location = New System.Drawing.Point(11, 68)
		Me.OPT_HeatType_Enthalpy.Name = "OPT_HeatType_Enthalpy"
		Me.OPT_HeatType_Enthalpy.Size = New System.Drawing.Size(67, 17)
		Me.OPT_HeatType_Enthalpy.TabIndex = 1
		Me.OPT_HeatType_Enthalpy.TabStop = True
		Me.OPT_HeatType_Enthalpy.Text = "Enthalpy"
		Me.OPT_HeatType_Enthalpy.UseVisualStyleBackColor = True
		Me.OPT_HeatType_Temperature.AutoSize = True
		Me.OPT_HeatType_Temperature.Location = New System.Drawing.Point(11, 45)
		Me.OPT_HeatType_Temperature.Name = "OPT_HeatType_Temperature"
		Me.OPT_HeatType_Temperature.Size = New System.Drawing.Size(87, 17)
		Me.OPT_HeatType_Temperature.TabIndex = 0
		Me.OPT_HeatType_Temperature.TabStop = True
		Me.OPT_HeatType_Temperature.Text = "Temperature"
		Me.OPT_HeatType_Temperature.UseVisualStyleBackColor = True
		Me.FRM_xStream_FiniteTankParams.Controls.Add(Me.FRM_xStream_Thermodynamics)
		Me.FRM_xStream_FiniteTankParams.Controls.Add(Me.PNL_Volume)
        Me.FRM_xStream_FiniteTankParams.Location = New System.Drawing.Point(3, 168)
		Me.FRM_xStream_FiniteTankParams.Name = "FRM_xStream_FiniteTankParams"
        Me.FRM_xStream_FiniteTankParams.Size = New System.Drawing.Size(325, 135)
		Me.FRM_xStream_FiniteTankParams.TabIndex = 4
		Me.FRM_xStream_FiniteTankParams.TabStop = False
		Me.FRM_xStream_FiniteTankParams.Text = "Finite Tank Parameters"
		Me.FRM_xStream_Thermodynamics.Controls.Add(Me.OPT_xStream_Isothermal)
		Me.FRM_xStream_Thermodynamics.Controls.Add(Me.OPT_xStream_Adiabatic)
        Me.FRM_xStream_Thermodynamics.Location = New System.Drawing.Point(8, 55)
		Me.FRM_xStream_Thermodynamics.Name = "FRM_xStream_Thermodynamics"
        Me.FRM_xStream_Thermodynamics.Size = New System.Drawing.Size(106, 74)
		Me.FRM_xStream_Thermodynamics.TabIndex = 5
		Me.FRM_xStream_Thermodynamics.TabStop = False
		Me.FRM_xStream_Thermodynamics.Text = "Thermodynamics"
		Me.OPT_xStream_Isothermal.AutoSize = True
		Me.OPT_xStream_Isothermal.Location = New System.Drawing.Point(7, 45)
		Me.OPT_xStream_Isothermal.Name = "OPT_xStream_Isothermal"
		Me.OPT_xStream_Isothermal.Size = New System.Drawing.Size(76, 17)
		Me.OPT_xStream_Isothermal.TabIndex = 1
		Me.OPT_xStream_Isothermal.TabStop = True
		Me.OPT_xStream_Isothermal.Text = "Isothermal"
		Me.OPT_xStream_Isothermal.UseVisualStyleBackColor = True
		Me.OPT_xStream_Adiabatic.AutoSize = True
		Me.OPT_xStream_Adiabatic.Location = New System.Drawing.Point(7, 22)
		Me.OPT_xStream_Adiabatic.Name = "OPT_xStream_Adiabatic"
		Me.OPT_xStream_Adiabatic.Size = New System.Drawing.Size(69, 17)
		Me.OPT_xStream_Adiabatic.TabIndex = 0
		Me.OPT_xStream_Adiabatic.TabStop = True
		Me.OPT_xStream_Adiabatic.Text = "Adiabatic"
		Me.OPT_xStream_Adiabatic.UseVisualStyleBackColor = True
		Me.PNL_Volume.Controls.Add(Me.CMB_TankConstantVolumeUnits)
		Me.PNL_Volume.Controls.Add(Me.Label1)
		Me.PNL_Volume.Controls.Add(Me.TXT_TankVolume)
        Me.PNL_Volume.Location = New System.Drawing.Point(13, 23)
		Me.PNL_Volume.Name = "PNL_Volume"
        Me.PNL_Volume.Size = New System.Drawing.Size(299, 26)
		Me.PNL_Volume.TabIndex = 22
		Me.CMB_TankConstantVolumeUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_TankConstantVolumeUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_TankConstantVolumeUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_TankConstantVolumeUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_TankConstantVolumeUnits.IntegralHeight = False
        Me.CMB_TankConstantVolumeUnits.Location = New System.Drawing.Point(182, 1)
		Me.CMB_TankConstantVolumeUnits.Name = "CMB_TankConstantVolumeUnits"
		Me.CMB_TankConstantVolumeUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_TankConstantVolumeUnits.Size = New System.Drawing.Size(105, 21)
		Me.CMB_TankConstantVolumeUnits.TabIndex = 8
		Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(46, 4)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(41, 13)
		Me.Label1.TabIndex = 20
		Me.Label1.Text = "Volume"
        Me.TXT_TankVolume.Location = New System.Drawing.Point(112, 1)
		Me.TXT_TankVolume.Name = "TXT_TankVolume"
		Me.TXT_TankVolume.Size = New System.Drawing.Size(65, 21)
		Me.TXT_TankVolume.TabIndex = 21
        Me.FRM_xStream_TankModel.Location = New System.Drawing.Point(5, 3)
		Me.FRM_xStream_TankModel.Name = "FRM_xStream_TankModel"
        Me.FRM_xStream_TankModel.Size = New System.Drawing.Size(323, 62)
		Me.FRM_xStream_TankModel.TabIndex = 3
		Me.FRM_xStream_TankModel.TabStop = False
		Me.FRM_xStream_TankModel.Text = "Tank Model"
		Me.CHK_BalanceTankConcentration.BackColor = System.Drawing.SystemColors.Control
		Me.CHK_BalanceTankConcentration.Cursor = System.Windows.Forms.Cursors.Default
		Me.CHK_BalanceTankConcentration.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_BalanceTankConcentration.Location = New System.Drawing.Point(14, 137)
		Me.CHK_BalanceTankConcentration.Name = "CHK_BalanceTankConcentration"
		Me.CHK_BalanceTankConcentration.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CHK_BalanceTankConcentration.Size = New System.Drawing.Size(195, 17)
		Me.CHK_BalanceTankConcentration.TabIndex = 2
		Me.CHK_BalanceTankConcentration.Text = "&Balance Concentration in Tank"
		Me.CHK_BalanceTankConcentration.UseVisualStyleBackColor = False
		Me.CHK_BalanceTankConcentration.Visible = False
		Me.FRM_TankConditions.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_TankConditions.Controls.Add(Me.CMB_TankPressureUnits)
		Me.FRM_TankConditions.Controls.Add(Me.TXT_TankPressure)
		Me.FRM_TankConditions.Controls.Add(Me.TXT_TankTemperature)
		Me.FRM_TankConditions.Controls.Add(Me.CMB_TankTemperatureUnits)
		Me.FRM_TankConditions.Controls.Add(Me.CMB_TankFluid)
		Me.FRM_TankConditions.Controls.Add(Me.LBL_TankPressure)
		Me.FRM_TankConditions.Controls.Add(Me.LBL_TankTemperature)
		Me.FRM_TankConditions.Controls.Add(Me.LBL_TankFluid)
		Me.FRM_TankConditions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_TankConditions.Location = New System.Drawing.Point(14, 8)
		Me.FRM_TankConditions.Name = "FRM_TankConditions"
        Me.FRM_TankConditions.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_TankConditions.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_TankConditions.Size = New System.Drawing.Size(382, 101)
		Me.FRM_TankConditions.TabIndex = 0
		Me.FRM_TankConditions.TabStop = False
		Me.FRM_TankConditions.Text = "Tank Conditions"
		Me.CMB_TankPressureUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_TankPressureUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_TankPressureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_TankPressureUnits.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_TankPressureUnits.IntegralHeight = False
        Me.CMB_TankPressureUnits.Location = New System.Drawing.Point(158, 47)
		Me.CMB_TankPressureUnits.Name = "CMB_TankPressureUnits"
		Me.CMB_TankPressureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_TankPressureUnits.Size = New System.Drawing.Size(105, 21)
		Me.CMB_TankPressureUnits.TabIndex = 4
		Me.TXT_TankPressure.AcceptsReturn = True
		Me.TXT_TankPressure.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_TankPressure.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_TankPressure.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_TankPressure.Location = New System.Drawing.Point(88, 47)
		Me.TXT_TankPressure.MaxLength = 0
		Me.TXT_TankPressure.Name = "TXT_TankPressure"
		Me.TXT_TankPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_TankPressure.Size = New System.Drawing.Size(65, 21)
		Me.TXT_TankPressure.TabIndex = 3
		Me.TXT_TankTemperature.AcceptsReturn = True
		Me.TXT_TankTemperature.BackColor = System.Drawing.SystemColors.Window
		Me.TXT_TankTemperature.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TXT_TankTemperature.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_TankTemperature.Location = New System.Drawing.Point(88, 70)
		Me.TXT_TankTemperature.MaxLength = 0
		Me.TXT_TankTemperature.Name = "TXT_TankTemperature"
		Me.TXT_TankTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TXT_TankTemperature.Size = New System.Drawing.Size(65, 21)
		Me.TXT_TankTemperature.TabIndex = 6
		Me.CMB_TankTemperatureUnits.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_TankTemperatureUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_TankTemperatureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_TankTemperatureUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_TankTemperatureUnits.Location = New System.Drawing.Point(158, 70)
		Me.CMB_TankTemperatureUnits.Name = "CMB_TankTemperatureUnits"
		Me.CMB_TankTemperatureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_TankTemperatureUnits.Size = New System.Drawing.Size(105, 21)
		Me.CMB_TankTemperatureUnits.TabIndex = 7
		Me.CMB_TankFluid.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_TankFluid.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_TankFluid.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_TankFluid.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_TankFluid.Location = New System.Drawing.Point(88, 19)
		Me.CMB_TankFluid.Name = "CMB_TankFluid"
		Me.CMB_TankFluid.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_TankFluid.Size = New System.Drawing.Size(280, 21)
		Me.CMB_TankFluid.Sorted = True
		Me.CMB_TankFluid.TabIndex = 1
		Me.LBL_TankPressure.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_TankPressure.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_TankPressure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_TankPressure.Location = New System.Drawing.Point(16, 50)
		Me.LBL_TankPressure.Name = "LBL_TankPressure"
		Me.LBL_TankPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_TankPressure.Size = New System.Drawing.Size(65, 13)
		Me.LBL_TankPressure.TabIndex = 2
		Me.LBL_TankPressure.Text = "Pressu&re:"
		Me.LBL_TankTemperature.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_TankTemperature.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_TankTemperature.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_TankTemperature.Location = New System.Drawing.Point(16, 72)
		Me.LBL_TankTemperature.Name = "LBL_TankTemperature"
		Me.LBL_TankTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_TankTemperature.Size = New System.Drawing.Size(73, 13)
		Me.LBL_TankTemperature.TabIndex = 5
		Me.LBL_TankTemperature.Text = "Temperat&ure:"
		Me.LBL_TankFluid.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_TankFluid.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_TankFluid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_TankFluid.Location = New System.Drawing.Point(16, 23)
		Me.LBL_TankFluid.Name = "LBL_TankFluid"
		Me.LBL_TankFluid.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_TankFluid.Size = New System.Drawing.Size(32, 13)
		Me.LBL_TankFluid.TabIndex = 0
		Me.LBL_TankFluid.Text = "&Fluid:"
		Me.CHK_BalanceTankEnergy.BackColor = System.Drawing.SystemColors.Control
		Me.CHK_BalanceTankEnergy.Cursor = System.Windows.Forms.Cursors.Default
		Me.CHK_BalanceTankEnergy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_BalanceTankEnergy.Location = New System.Drawing.Point(14, 115)
		Me.CHK_BalanceTankEnergy.Name = "CHK_BalanceTankEnergy"
		Me.CHK_BalanceTankEnergy.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CHK_BalanceTankEnergy.Size = New System.Drawing.Size(177, 17)
		Me.CHK_BalanceTankEnergy.TabIndex = 1
		Me.CHK_BalanceTankEnergy.Text = "Bala&nce Energy in Tank"
		Me.CHK_BalanceTankEnergy.UseVisualStyleBackColor = False
		Me.TAB_Specs.Alignment = System.Windows.Forms.TabAlignment.Top
		Me.TAB_Specs.Controls.Add(Me.TAB_TankModel)
		Me.TAB_Specs.Controls.Add(Me.TAB_ReservoirModel)
		Me.TAB_Specs.Controls.Add(Me.TAB_PipeDepthAndLossCoefficiencts)
		Me.TAB_Specs.Controls.Add(Me.TAB_Transient)
		Me.TAB_Specs.Controls.Add(Me.TAB_Optional)
		Me.TAB_Specs.Controls.Add(Me.TAB_DesignAlerts)
		Me.TAB_Specs.Controls.Add(Me.TAB_Sizing)
		Me.TAB_Specs.Controls.Add(Me.TAB_Notes)
		Me.TAB_Specs.Controls.Add(Me.TAB_Status)
		Me.TAB_Specs.ImageList = Nothing
        Me.TAB_Specs.Location = New System.Drawing.Point(10, 124)
		Me.TAB_Specs.Name = "TAB_Specs"
		Me.TAB_Specs.SelectedIndex = 0
		Me.TAB_Specs.SelectedTab = Me.TAB_TankModel
		Me.TAB_Specs.SelectedTabPage = Me.TAB_TankModel
		Me.TAB_Specs.ShowTabHeader = DevExpress.Utils.DefaultBoolean.[True]
		Me.TAB_Specs.ShowTabs = True
		Me.TAB_Specs.Size = New System.Drawing.Size(726, 475)
		Me.TAB_Specs.TabIndex = 16
		Me.TAB_Specs.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.TAB_TankModel, Me.TAB_ReservoirModel, Me.TAB_PipeDepthAndLossCoefficiencts, Me.TAB_Transient, Me.TAB_Optional, Me.TAB_DesignAlerts, Me.TAB_Sizing, Me.TAB_Notes, Me.TAB_Status})
		Me.TAB_Specs.TabsSpacing = 0
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(747, 611)
		Me.Controls.Add(Me.CMB_SameAs)
		Me.Controls.Add(Me.BTN_Jump)
		Me.Controls.Add(Me.CMB_Name)
		Me.Controls.Add(Me.BTN_OK)
		Me.Controls.Add(Me.BTN_Cancel)
		Me.Controls.Add(Me.BTN_Help)
		Me.Controls.Add(Me.TXT_JctNumber)
		Me.Controls.Add(Me.CMB_CustomList)
		Me.Controls.Add(Me.TAB_Specs)
		Me.Controls.Add(Me.FRM_Elevation)
		Me.Controls.Add(Me.LBL_ZeroDepthMessage)
		Me.Controls.Add(Me.LBL_ReadOnly)
		Me.Controls.Add(Me.LBL_SameAs)
		Me.Controls.Add(Me.LBL_JctNumber)
		Me.Controls.Add(Me.LBL_Name)
		Me.Controls.Add(Me.LBL_CustomList)
		Me.Controls.Add(Me.LBL_NeededPipes)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
		Me.ForeColor = System.Drawing.SystemColors.WindowText
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(79, 147)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "TankForm"
        Me.Padding = New System.Windows.Forms.Padding(10, 9, 10, 9)
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Reservoir Properties"
		Me.FRM_Elevation.ResumeLayout(False)
		Me.FRM_Elevation.PerformLayout()
		Me.mEditGrid.ResumeLayout(False)
		Me.TAB_Status.ResumeLayout(False)
		Me._FRM_TabFolder_7.ResumeLayout(False)
		Me.TAB_Notes.ResumeLayout(False)
		Me._FRM_TabFolder_6.ResumeLayout(False)
		Me._FRM_TabFolder_6.PerformLayout()
		Me.TAB_Sizing.ResumeLayout(False)
		Me._FRM_TabFolder_5.ResumeLayout(False)
		Me.FRM_Sizing.ResumeLayout(False)
		Me.TAB_DesignAlerts.ResumeLayout(False)
		Me._FRM_DesignAlerts.ResumeLayout(False)
		Me.TAB_Optional.ResumeLayout(False)
		Me._FRM_TabFolder_4.ResumeLayout(False)
		Me.FRM_Display.ResumeLayout(False)
		Me.FRM_Design.ResumeLayout(False)
		Me.FRM_Design.PerformLayout()
		Me.FRM_Icon.ResumeLayout(False)
		CType(Me.IMG_Icon, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TAB_Transient.ResumeLayout(False)
		Me._FRM_TabFolder_3.ResumeLayout(False)
		Me.FRM_TransientData.ResumeLayout(False)
		CType(Me.TAB_TransientData, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TAB_TransientData.ResumeLayout(False)
		Me.TAB_TransientData_FirstTransient.ResumeLayout(False)
		Me.FRM_TransientTab_FirstTransient.ResumeLayout(False)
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
		Me.FRM_ApplyTransient.ResumeLayout(False)
		Me.TAB_PipeDepthAndLossCoefficiencts.ResumeLayout(False)
		Me._FRM_TabFolder_2.ResumeLayout(False)
		Me.FRM_DepthType.ResumeLayout(False)
		Me.FRM_DepthType.PerformLayout()
		Me.FRM_VariableTankDiagram.ResumeLayout(False)
		Me.FRM_VariableTankDiagram.PerformLayout()
		CType(Me.IMG_VariableTankAreaDiagram, System.ComponentModel.ISupportInitialize).EndInit()
		Me.FRM_TankGeometry.ResumeLayout(False)
		Me.FRM_TankGeometry.PerformLayout()
		CType(Me.GRD_TankVolume, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.GRD_PipeData, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TAB_ReservoirModel.ResumeLayout(False)
		Me._FRM_TabFolder_0.ResumeLayout(False)
		Me._FRM_TabFolder_0.PerformLayout()
		Me.FRM_ReservoirData.ResumeLayout(False)
		Me.FRM_ReservoirData.PerformLayout()
		Me.FRM_LiquidSurfaceBasis.ResumeLayout(False)
		Me.FRM_LiquidSurfaceBasis.PerformLayout()
		Me.FRM_TankArea.ResumeLayout(False)
		Me.FRM_TankArea.PerformLayout()
		Me.FRM_PipeLocationBasis.ResumeLayout(False)
		Me.FRM_PipeLocationBasis.PerformLayout()
		Me.FRM_Polytropic.ResumeLayout(False)
		Me.FRM_Polytropic.PerformLayout()
		Me.FRM_ReservoirModel.ResumeLayout(False)
		Me.FRM_InitialState.ResumeLayout(False)
		Me.FRM_PipeDepth.ResumeLayout(False)
		Me.FRM_PipeDepth.PerformLayout()
		Me.FRM_LiquidElevation.ResumeLayout(False)
		Me.FRM_LiquidElevation.PerformLayout()
		Me.FRM_TankHeight.ResumeLayout(False)
		Me.FRM_TankHeight.PerformLayout()
		CType(Me.IMG_ReservoirDiagram, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TAB_TankModel.ResumeLayout(False)
		Me._FRM_TabFolder_1.ResumeLayout(False)
		Me.PNL_xStreamTank.ResumeLayout(False)
		Me.FRM_xStream_InitialConditions.ResumeLayout(False)
		Me.FRM_xStream_InitialConditions.PerformLayout()
		Me.FRM_xStream_FiniteTankParams.ResumeLayout(False)
		Me.FRM_xStream_Thermodynamics.ResumeLayout(False)
		Me.FRM_xStream_Thermodynamics.PerformLayout()
		Me.PNL_Volume.ResumeLayout(False)
		Me.PNL_Volume.PerformLayout()
		Me.FRM_TankConditions.ResumeLayout(False)
		Me.FRM_TankConditions.PerformLayout()
		CType(Me.TAB_Specs, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TAB_Specs.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
