Partial Class AddLossPipeForm
	Inherits System.Windows.Forms.Form

	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponentPart3()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AddLossPipeForm))
		Me.LBL_ItemLossHeader_Valves.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_ItemLossHeader_Valves.Size = New System.Drawing.Size(123, 13)
		Me.LBL_ItemLossHeader_Valves.TabIndex = 3
		Me.LBL_ItemLossHeader_Valves.Text = "Loss (at current pipe ID):"
		Me.IMG_Butterfly.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.IMG_Butterfly.Cursor = System.Windows.Forms.Cursors.Default
		Me.IMG_Butterfly.Image = CType(resources.GetObject("IMG_Butterfly.Image"), System.Drawing.Image)
		Me.IMG_Butterfly.Location = New System.Drawing.Point(26, 299)
		Me.IMG_Butterfly.Name = "IMG_Butterfly"
		Me.IMG_Butterfly.Size = New System.Drawing.Size(54, 39)
		Me.IMG_Butterfly.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
		Me.IMG_Butterfly.TabIndex = 164
		Me.IMG_Butterfly.TabStop = False
		Me.IMG_Butterfly.Visible = False
		Me.IMG_Component_Valves.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.IMG_Component_Valves.Cursor = System.Windows.Forms.Cursors.Default
		Me.IMG_Component_Valves.Location = New System.Drawing.Point(90, 299)
		Me.IMG_Component_Valves.Name = "IMG_Component_Valves"
		Me.IMG_Component_Valves.Size = New System.Drawing.Size(90, 70)
		Me.IMG_Component_Valves.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.IMG_Component_Valves.TabIndex = 165
		Me.IMG_Component_Valves.TabStop = False
		Me.IMG_Component_Valves.Visible = False
		Me.LBL_TitleTotalK_Valves.BackColor = System.Drawing.Color.Transparent
		Me.LBL_TitleTotalK_Valves.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_TitleTotalK_Valves.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_TitleTotalK_Valves.Location = New System.Drawing.Point(336, 382)
		Me.LBL_TitleTotalK_Valves.Name = "LBL_TitleTotalK_Valves"
		Me.LBL_TitleTotalK_Valves.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_TitleTotalK_Valves.Size = New System.Drawing.Size(233, 14)
		Me.LBL_TitleTotalK_Valves.TabIndex = 14
		Me.LBL_TitleTotalK_Valves.Text = "Total K for Valves:"
		Me.LBL_TitleTotalK_Valves.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.LBL_TotalK_Valves.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_TotalK_Valves.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LBL_TotalK_Valves.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_TotalK_Valves.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_TotalK_Valves.Location = New System.Drawing.Point(577, 382)
		Me.LBL_TotalK_Valves.Name = "LBL_TotalK_Valves"
		Me.LBL_TotalK_Valves.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_TotalK_Valves.Size = New System.Drawing.Size(71, 18)
		Me.LBL_TotalK_Valves.TabIndex = 15
		Me.LBL_TotalK_Valves.Text = "0.0"
		Me.LBL_LossKd_Valves.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_LossKd_Valves.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LBL_LossKd_Valves.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_LossKd_Valves.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_LossKd_Valves.Location = New System.Drawing.Point(90, 337)
		Me.LBL_LossKd_Valves.Name = "LBL_LossKd_Valves"
		Me.LBL_LossKd_Valves.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_LossKd_Valves.Size = New System.Drawing.Size(90, 18)
		Me.LBL_LossKd_Valves.TabIndex = 11
		Me.LBL_Kd_Valves.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_Kd_Valves.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Kd_Valves.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Kd_Valves.Location = New System.Drawing.Point(16, 339)
		Me.LBL_Kd_Valves.Name = "LBL_Kd_Valves"
		Me.LBL_Kd_Valves.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Kd_Valves.Size = New System.Drawing.Size(69, 14)
		Me.LBL_Kd_Valves.TabIndex = 10
		Me.LBL_Kd_Valves.Text = "Kd:"
		Me.LBL_Kd_Valves.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.LBL_LossKi_Valves.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_LossKi_Valves.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LBL_LossKi_Valves.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_LossKi_Valves.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_LossKi_Valves.Location = New System.Drawing.Point(90, 313)
		Me.LBL_LossKi_Valves.Name = "LBL_LossKi_Valves"
		Me.LBL_LossKi_Valves.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_LossKi_Valves.Size = New System.Drawing.Size(90, 18)
		Me.LBL_LossKi_Valves.TabIndex = 9
		Me.LBL_Ki_Valves.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_Ki_Valves.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Ki_Valves.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Ki_Valves.Location = New System.Drawing.Point(16, 315)
		Me.LBL_Ki_Valves.Name = "LBL_Ki_Valves"
		Me.LBL_Ki_Valves.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Ki_Valves.Size = New System.Drawing.Size(69, 14)
		Me.LBL_Ki_Valves.TabIndex = 8
		Me.LBL_Ki_Valves.Text = "Ki:"
		Me.LBL_Ki_Valves.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.LBL_LossK1_Valves.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_LossK1_Valves.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LBL_LossK1_Valves.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_LossK1_Valves.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_LossK1_Valves.Location = New System.Drawing.Point(90, 290)
		Me.LBL_LossK1_Valves.Name = "LBL_LossK1_Valves"
		Me.LBL_LossK1_Valves.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_LossK1_Valves.Size = New System.Drawing.Size(90, 18)
		Me.LBL_LossK1_Valves.TabIndex = 7
		Me.LBL_K1_Valves.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_K1_Valves.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_K1_Valves.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_K1_Valves.Location = New System.Drawing.Point(16, 292)
		Me.LBL_K1_Valves.Name = "LBL_K1_Valves"
		Me.LBL_K1_Valves.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_K1_Valves.Size = New System.Drawing.Size(69, 14)
		Me.LBL_K1_Valves.TabIndex = 6
		Me.LBL_K1_Valves.Text = "K1:"
		Me.LBL_K1_Valves.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.TAB_CheckValves.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
		Me.TAB_CheckValves.Appearance.PageClient.Options.UseBackColor = True
		Me.TAB_CheckValves.Controls.Add(Me._FRM_TabFolder_3)
		Me.TAB_CheckValves.Name = "TAB_CheckValves"
		Me.TAB_CheckValves.Size = New System.Drawing.Size(700, 414)
		Me.TAB_CheckValves.TabVisible = True
		Me.TAB_CheckValves.Text = "  Ch&eck Valves  "
		Me._FRM_TabFolder_3.BackColor = System.Drawing.SystemColors.Control
		Me._FRM_TabFolder_3.Controls.Add(Me.LBL_LossKd_CheckValves)
		Me._FRM_TabFolder_3.Controls.Add(Me.LBL_Kd_CheckValves)
		Me._FRM_TabFolder_3.Controls.Add(Me.LBL_LossKi_CheckValves)
		Me._FRM_TabFolder_3.Controls.Add(Me.LBL_Ki_CheckValves)
		Me._FRM_TabFolder_3.Controls.Add(Me.LBL_LossK1_CheckValves)
		Me._FRM_TabFolder_3.Controls.Add(Me.LBL_K1_CheckValves)
		Me._FRM_TabFolder_3.Controls.Add(Me.CHK_ShowFavorites_CheckValve)
		Me._FRM_TabFolder_3.Controls.Add(Me.OPT_GridCollapseAll_CheckValves)
		Me._FRM_TabFolder_3.Controls.Add(Me.OPT_GridShowAll_CheckValves)
		Me._FRM_TabFolder_3.Controls.Add(Me.OPT_GridCollapseToUsed_CheckValves)
		Me._FRM_TabFolder_3.Controls.Add(Me.FRM_Source_CheckValves)
		Me._FRM_TabFolder_3.Controls.Add(Me.GRD_AddLoss_CheckValves)
		Me._FRM_TabFolder_3.Controls.Add(Me.LBL_ItemInfo_CheckValves)
		Me._FRM_TabFolder_3.Controls.Add(Me.LBL_ItemLossHeader_CheckValves)
		Me._FRM_TabFolder_3.Controls.Add(Me.LBL_ItemLoss_CheckValves)
		Me._FRM_TabFolder_3.Controls.Add(Me.LBL_TitleTotalK_CheckValves)
		Me._FRM_TabFolder_3.Controls.Add(Me.LBL_TotalK_CheckValves)
		Me._FRM_TabFolder_3.Controls.Add(Me.IMG_Component_CheckValves)
		Me._FRM_TabFolder_3.Controls.Add(Me.LBL_LossK_CheckValves)
		Me._FRM_TabFolder_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._FRM_TabFolder_3.Dock = System.Windows.Forms.DockStyle.Fill
		Me._FRM_TabFolder_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._FRM_TabFolder_3.Location = New System.Drawing.Point(0, 0)
		Me._FRM_TabFolder_3.Name = "_FRM_TabFolder_3"
		Me._FRM_TabFolder_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FRM_TabFolder_3.Size = New System.Drawing.Size(700, 414)
		Me._FRM_TabFolder_3.TabIndex = 0
		Me._FRM_TabFolder_3.Text = "Frame1"
		Me.LBL_LossKd_CheckValves.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_LossKd_CheckValves.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LBL_LossKd_CheckValves.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_LossKd_CheckValves.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_LossKd_CheckValves.Location = New System.Drawing.Point(90, 337)
		Me.LBL_LossKd_CheckValves.Name = "LBL_LossKd_CheckValves"
		Me.LBL_LossKd_CheckValves.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_LossKd_CheckValves.Size = New System.Drawing.Size(90, 18)
		Me.LBL_LossKd_CheckValves.TabIndex = 11
		Me.LBL_Kd_CheckValves.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_Kd_CheckValves.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Kd_CheckValves.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Kd_CheckValves.Location = New System.Drawing.Point(16, 339)
		Me.LBL_Kd_CheckValves.Name = "LBL_Kd_CheckValves"
		Me.LBL_Kd_CheckValves.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Kd_CheckValves.Size = New System.Drawing.Size(69, 14)
		Me.LBL_Kd_CheckValves.TabIndex = 10
		Me.LBL_Kd_CheckValves.Text = "Kd:"
		Me.LBL_Kd_CheckValves.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.LBL_LossKi_CheckValves.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_LossKi_CheckValves.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LBL_LossKi_CheckValves.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_LossKi_CheckValves.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_LossKi_CheckValves.Location = New System.Drawing.Point(90, 313)
		Me.LBL_LossKi_CheckValves.Name = "LBL_LossKi_CheckValves"
		Me.LBL_LossKi_CheckValves.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_LossKi_CheckValves.Size = New System.Drawing.Size(90, 18)
		Me.LBL_LossKi_CheckValves.TabIndex = 9
		Me.LBL_Ki_CheckValves.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_Ki_CheckValves.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_Ki_CheckValves.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_Ki_CheckValves.Location = New System.Drawing.Point(16, 315)
		Me.LBL_Ki_CheckValves.Name = "LBL_Ki_CheckValves"
		Me.LBL_Ki_CheckValves.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_Ki_CheckValves.Size = New System.Drawing.Size(69, 14)
		Me.LBL_Ki_CheckValves.TabIndex = 8
		Me.LBL_Ki_CheckValves.Text = "Ki:"
		Me.LBL_Ki_CheckValves.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.LBL_LossK1_CheckValves.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_LossK1_CheckValves.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LBL_LossK1_CheckValves.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_LossK1_CheckValves.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_LossK1_CheckValves.Location = New System.Drawing.Point(90, 290)
		Me.LBL_LossK1_CheckValves.Name = "LBL_LossK1_CheckValves"
		Me.LBL_LossK1_CheckValves.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_LossK1_CheckValves.Size = New System.Drawing.Size(90, 18)
		Me.LBL_LossK1_CheckValves.TabIndex = 7
		Me.LBL_K1_CheckValves.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_K1_CheckValves.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_K1_CheckValves.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_K1_CheckValves.Location = New System.Drawing.Point(16, 292)
		Me.LBL_K1_CheckValves.Name = "LBL_K1_CheckValves"
		Me.LBL_K1_CheckValves.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_K1_CheckValves.Size = New System.Drawing.Size(69, 14)
		Me.LBL_K1_CheckValves.TabIndex = 6
		Me.LBL_K1_CheckValves.Text = "K1:"
		Me.LBL_K1_CheckValves.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.CHK_ShowFavorites_CheckValve.AutoSize = True
		Me.CHK_ShowFavorites_CheckValve.Location = New System.Drawing.Point(22, 139)
		Me.CHK_ShowFavorites_CheckValve.Name = "CHK_ShowFavorites_CheckValve"
		Me.CHK_ShowFavorites_CheckValve.Size = New System.Drawing.Size(123, 17)
		Me.CHK_ShowFavorites_CheckValve.TabIndex = 1
		Me.CHK_ShowFavorites_CheckValve.Text = "Show Favorites Only"
		Me.CHK_ShowFavorites_CheckValve.UseVisualStyleBackColor = True
		Me.FRM_Source_CheckValves.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Source_CheckValves.Controls.Add(Me.CHK_CheckValve_Darby3K)
		Me.FRM_Source_CheckValves.Controls.Add(Me.CHK_CheckValve_User)
		Me.FRM_Source_CheckValves.Controls.Add(Me.CHK_CheckValve_Crane)
		Me.FRM_Source_CheckValves.Controls.Add(Me.CHK_CheckValve_Idelchik)
		Me.FRM_Source_CheckValves.Controls.Add(Me.CHK_CheckValve_Miller)
		Me.FRM_Source_CheckValves.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Source_CheckValves.Location = New System.Drawing.Point(22, 11)
		Me.FRM_Source_CheckValves.Name = "FRM_Source_CheckValves"
		Me.FRM_Source_CheckValves.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_Source_CheckValves.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_Source_CheckValves.Size = New System.Drawing.Size(155, 122)
		Me.FRM_Source_CheckValves.TabIndex = 0
		Me.FRM_Source_CheckValves.TabStop = False
		Me.FRM_Source_CheckValves.Text = "Loss Source"
		Me.CHK_CheckValve_Darby3K.AutoSize = True
		Me.CHK_CheckValve_Darby3K.BackColor = System.Drawing.SystemColors.Control
		Me.CHK_CheckValve_Darby3K.Cursor = System.Windows.Forms.Cursors.Default
		Me.CHK_CheckValve_Darby3K.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CHK_CheckValve_Darby3K.Location = New System.Drawing.Point(16, 77)
		Me.CHK_CheckValve_Darby3K.Name = "CHK_CheckValve_Darby3K"
		Me.CHK_CheckValve_Darby3K.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CHK_CheckValve_Darby3K.Size = New System.Drawing.Size(79, 17)
		Me.CHK_CheckValve_Darby3K.TabIndex = 3
		Me.CHK_CheckValve_Darby3K.Text = "&3-K (Darby)"
		Me.CHK_CheckValve_Darby3K.UseVisualStyleBackColor = False
		Me.CHK_CheckValve_User.AutoSize = True
		Me.CHK_CheckValve_User.BackColor = System.Drawing.SystemColors.Control
		Me.CHK_CheckValve_User.Cursor = System.Windows.Forms.Cursors.Default
		Me.CHK_CheckValve_User.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CHK_CheckValve_User.Location = New System.Drawing.Point(16, 95)
		Me.CHK_CheckValve_User.Name = "CHK_CheckValve_User"
		Me.CHK_CheckValve_User.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CHK_CheckValve_User.Size = New System.Drawing.Size(48, 17)
		Me.CHK_CheckValve_User.TabIndex = 4
		Me.CHK_CheckValve_User.Text = "&User"
		Me.CHK_CheckValve_User.UseVisualStyleBackColor = False
		Me.CHK_CheckValve_Crane.AutoSize = True
		Me.CHK_CheckValve_Crane.BackColor = System.Drawing.SystemColors.Control
		Me.CHK_CheckValve_Crane.Cursor = System.Windows.Forms.Cursors.Default
		Me.CHK_CheckValve_Crane.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CHK_CheckValve_Crane.Location = New System.Drawing.Point(16, 22)
		Me.CHK_CheckValve_Crane.Name = "CHK_CheckValve_Crane"
		Me.CHK_CheckValve_Crane.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CHK_CheckValve_Crane.Size = New System.Drawing.Size(54, 17)
		Me.CHK_CheckValve_Crane.TabIndex = 0
		Me.CHK_CheckValve_Crane.Text = "C&rane"
		Me.CHK_CheckValve_Crane.UseVisualStyleBackColor = False
		Me.CHK_CheckValve_Idelchik.AutoSize = True
		Me.CHK_CheckValve_Idelchik.BackColor = System.Drawing.SystemColors.Control
		Me.CHK_CheckValve_Idelchik.Cursor = System.Windows.Forms.Cursors.Default
		Me.CHK_CheckValve_Idelchik.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CHK_CheckValve_Idelchik.Location = New System.Drawing.Point(16, 41)
		Me.CHK_CheckValve_Idelchik.Name = "CHK_CheckValve_Idelchik"
		Me.CHK_CheckValve_Idelchik.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CHK_CheckValve_Idelchik.Size = New System.Drawing.Size(63, 17)
		Me.CHK_CheckValve_Idelchik.TabIndex = 1
		Me.CHK_CheckValve_Idelchik.Text = "&Idelchik"
		Me.CHK_CheckValve_Idelchik.UseVisualStyleBackColor = False
		Me.CHK_CheckValve_Miller.AutoSize = True
		Me.CHK_CheckValve_Miller.BackColor = System.Drawing.SystemColors.Control
		Me.CHK_CheckValve_Miller.Cursor = System.Windows.Forms.Cursors.Default
		Me.CHK_CheckValve_Miller.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CHK_CheckValve_Miller.Location = New System.Drawing.Point(16, 59)
		Me.CHK_CheckValve_Miller.Name = "CHK_CheckValve_Miller"
		Me.CHK_CheckValve_Miller.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CHK_CheckValve_Miller.Size = New System.Drawing.Size(50, 17)
		Me.CHK_CheckValve_Miller.TabIndex = 2
		Me.CHK_CheckValve_Miller.Text = "&Miller"
		Me.CHK_CheckValve_Miller.UseVisualStyleBackColor = False
		Me.GRD_AddLoss_CheckValves.Cols = 3
		Me.GRD_AddLoss_CheckValves.ColumnInfo = "3,0,0,0,0,100,Columns:"
		Me.GRD_AddLoss_CheckValves.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
		Me.GRD_AddLoss_CheckValves.EditOptions = CType(42, C1.Win.C1FlexGrid.EditFlags)
		Me.GRD_AddLoss_CheckValves.FixedCols = 0
		Me.GRD_AddLoss_CheckValves.Font = New System.Drawing.Font("Tahoma", 8.25!)
		Me.GRD_AddLoss_CheckValves.GridColorFixed = System.Drawing.SystemColors.ControlDark
		Me.GRD_AddLoss_CheckValves.Location = New System.Drawing.Point(188, 17)
		Me.GRD_AddLoss_CheckValves.Name = "GRD_AddLoss_CheckValves"
		Me.GRD_AddLoss_CheckValves.NodeClosedPicture = Nothing
		Me.GRD_AddLoss_CheckValves.NodeOpenPicture = Nothing
		Me.GRD_AddLoss_CheckValves.OutlineCol = -1
		Me.GRD_AddLoss_CheckValves.Size = New System.Drawing.Size(460, 352)
		Me.GRD_AddLoss_CheckValves.StyleInfo = resources.GetString("GRD_AddLoss_CheckValves.StyleInfo")
		Me.GRD_AddLoss_CheckValves.TabIndex = 16
		Me.GRD_AddLoss_CheckValves.TreeColor = System.Drawing.Color.DarkGray
		Me.LBL_ItemInfo_CheckValves.AutoSize = True
		Me.LBL_ItemInfo_CheckValves.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_ItemInfo_CheckValves.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_ItemInfo_CheckValves.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_ItemInfo_CheckValves.Location = New System.Drawing.Point(50, 227)
		Me.LBL_ItemInfo_CheckValves.Name = "LBL_ItemInfo_CheckValves"
		Me.LBL_ItemInfo_CheckValves.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_ItemInfo_CheckValves.Size = New System.Drawing.Size(130, 13)
		Me.LBL_ItemInfo_CheckValves.TabIndex = 2
		Me.LBL_ItemInfo_CheckValves.Text = "Selected Item Information:"
		Me.LBL_ItemLossHeader_CheckValves.AutoSize = True
		Me.LBL_ItemLossHeader_CheckValves.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_ItemLossHeader_CheckValves.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_ItemLossHeader_CheckValves.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_ItemLossHeader_CheckValves.Location = New System.Drawing.Point(62, 241)
		Me.LBL_ItemLossHeader_CheckValves.Name = "LBL_ItemLossHeader_CheckValves"
		Me.LBL_ItemLossHeader_CheckValves.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_ItemLossHeader_CheckValves.Size = New System.Drawing.Size(123, 13)
		Me.LBL_ItemLossHeader_CheckValves.TabIndex = 3
		Me.LBL_ItemLossHeader_CheckValves.Text = "Loss (at current pipe ID):"
		Me.LBL_ItemLoss_CheckValves.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_ItemLoss_CheckValves.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_ItemLoss_CheckValves.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_ItemLoss_CheckValves.Location = New System.Drawing.Point(16, 262)
		Me.LBL_ItemLoss_CheckValves.Name = "LBL_ItemLoss_CheckValves"
		Me.LBL_ItemLoss_CheckValves.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_ItemLoss_CheckValves.Size = New System.Drawing.Size(69, 14)
		Me.LBL_ItemLoss_CheckValves.TabIndex = 4
		Me.LBL_ItemLoss_CheckValves.Text = "K:"
		Me.LBL_ItemLoss_CheckValves.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.LBL_TitleTotalK_CheckValves.BackColor = System.Drawing.Color.Transparent
		Me.LBL_TitleTotalK_CheckValves.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_TitleTotalK_CheckValves.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_TitleTotalK_CheckValves.Location = New System.Drawing.Point(336, 382)
		Me.LBL_TitleTotalK_CheckValves.Name = "LBL_TitleTotalK_CheckValves"
		Me.LBL_TitleTotalK_CheckValves.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_TitleTotalK_CheckValves.Size = New System.Drawing.Size(233, 14)
		Me.LBL_TitleTotalK_CheckValves.TabIndex = 14
		Me.LBL_TitleTotalK_CheckValves.Text = "Total K for Check Valves:"
		Me.LBL_TitleTotalK_CheckValves.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.LBL_TotalK_CheckValves.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_TotalK_CheckValves.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LBL_TotalK_CheckValves.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_TotalK_CheckValves.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_TotalK_CheckValves.Location = New System.Drawing.Point(577, 382)
		Me.LBL_TotalK_CheckValves.Name = "LBL_TotalK_CheckValves"
		Me.LBL_TotalK_CheckValves.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_TotalK_CheckValves.Size = New System.Drawing.Size(71, 18)
		Me.LBL_TotalK_CheckValves.TabIndex = 15
		Me.LBL_TotalK_CheckValves.Text = "0.0"
		Me.IMG_Component_CheckValves.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.IMG_Component_CheckValves.Cursor = System.Windows.Forms.Cursors.Default
		Me.IMG_Component_CheckValves.Location = New System.Drawing.Point(90, 299)
		Me.IMG_Component_CheckValves.Name = "IMG_Component_CheckValves"
		Me.IMG_Component_CheckValves.Size = New System.Drawing.Size(90, 70)
		Me.IMG_Component_CheckValves.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.IMG_Component_CheckValves.TabIndex = 159
		Me.IMG_Component_CheckValves.TabStop = False
		Me.IMG_Component_CheckValves.Visible = False
		Me.LBL_LossK_CheckValves.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_LossK_CheckValves.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LBL_LossK_CheckValves.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_LossK_CheckValves.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_LossK_CheckValves.Location = New System.Drawing.Point(90, 260)
		Me.LBL_LossK_CheckValves.Name = "LBL_LossK_CheckValves"
		Me.LBL_LossK_CheckValves.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_LossK_CheckValves.Size = New System.Drawing.Size(90, 18)
		Me.LBL_LossK_CheckValves.TabIndex = 5
		Me.TAB_Orifices.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
		Me.TAB_Orifices.Appearance.PageClient.Options.UseBackColor = True
		Me.TAB_Orifices.Controls.Add(Me._FRM_TabFolder_4)
		Me.TAB_Orifices.Name = "TAB_Orifices"
		Me.TAB_Orifices.Size = New System.Drawing.Size(700, 414)
		Me.TAB_Orifices.TabVisible = True
		Me.TAB_Orifices.Text = "  Ori&fices  "
		Me._FRM_TabFolder_4.BackColor = System.Drawing.SystemColors.Control
		Me._FRM_TabFolder_4.Controls.Add(Me.CHK_ShowFavorites_Orifice)
		Me._FRM_TabFolder_4.Controls.Add(Me.OPT_GridCollapseAll_Orifices)
		Me._FRM_TabFolder_4.Controls.Add(Me.OPT_GridShowAll_Orifices)
		Me._FRM_TabFolder_4.Controls.Add(Me.OPT_GridCollapseToUsed_Orifices)
		Me._FRM_TabFolder_4.Controls.Add(Me.FRM_Source_Orifices)
		Me._FRM_TabFolder_4.Controls.Add(Me.GRD_AddLoss_Orifices)
		Me._FRM_TabFolder_4.Controls.Add(Me.LBL_LossK_Orifices)
		Me._FRM_TabFolder_4.Controls.Add(Me.LBL_ItemInfo_Orifices)
		Me._FRM_TabFolder_4.Controls.Add(Me.LBL_ItemLossHeader_Orifices)
		Me._FRM_TabFolder_4.Controls.Add(Me.LBL_ItemLoss_Orifices)
		Me._FRM_TabFolder_4.Controls.Add(Me.LBL_TotalK_Orifices)
		Me._FRM_TabFolder_4.Controls.Add(Me.LBL_TitleTotalK_Orifices)
		Me._FRM_TabFolder_4.Controls.Add(Me.IMG_Component_Orifices)
		Me._FRM_TabFolder_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._FRM_TabFolder_4.Dock = System.Windows.Forms.DockStyle.Fill
		Me._FRM_TabFolder_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._FRM_TabFolder_4.Location = New System.Drawing.Point(0, 0)
		Me._FRM_TabFolder_4.Name = "_FRM_TabFolder_4"
		Me._FRM_TabFolder_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FRM_TabFolder_4.Size = New System.Drawing.Size(700, 414)
		Me._FRM_TabFolder_4.TabIndex = 0
		Me._FRM_TabFolder_4.Text = "Frame1"
		Me.CHK_ShowFavorites_Orifice.AutoSize = True
		Me.CHK_ShowFavorites_Orifice.Location = New System.Drawing.Point(22, 122)
		Me.CHK_ShowFavorites_Orifice.Name = "CHK_ShowFavorites_Orifice"
		Me.CHK_ShowFavorites_Orifice.Size = New System.Drawing.Size(123, 17)
		Me.CHK_ShowFavorites_Orifice.TabIndex = 1
		Me.CHK_ShowFavorites_Orifice.Text = "Show Favorites Only"
		Me.CHK_ShowFavorites_Orifice.UseVisualStyleBackColor = True
		Me.FRM_Source_Orifices.BackColor = System.Drawing.SystemColors.Control
		Me.FRM_Source_Orifices.Controls.Add(Me.CHK_Orifice_Crane)
		Me.FRM_Source_Orifices.Controls.Add(Me.CHK_Orifice_Idelchik)
		Me.FRM_Source_Orifices.Controls.Add(Me.CHK_Orifice_Miller)
		Me.FRM_Source_Orifices.Controls.Add(Me.CHK_Orifice_User)
		Me.FRM_Source_Orifices.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRM_Source_Orifices.Location = New System.Drawing.Point(22, 11)
		Me.FRM_Source_Orifices.Name = "FRM_Source_Orifices"
		Me.FRM_Source_Orifices.Padding = New System.Windows.Forms.Padding(0)
		Me.FRM_Source_Orifices.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRM_Source_Orifices.Size = New System.Drawing.Size(155, 105)
		Me.FRM_Source_Orifices.TabIndex = 0
		Me.FRM_Source_Orifices.TabStop = False
		Me.FRM_Source_Orifices.Text = "Loss Source"
		Me.CHK_Orifice_Crane.AutoSize = True
		Me.CHK_Orifice_Crane.BackColor = System.Drawing.SystemColors.Control
		Me.CHK_Orifice_Crane.Cursor = System.Windows.Forms.Cursors.Default
		Me.CHK_Orifice_Crane.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CHK_Orifice_Crane.Location = New System.Drawing.Point(16, 22)
		Me.CHK_Orifice_Crane.Name = "CHK_Orifice_Crane"
		Me.CHK_Orifice_Crane.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CHK_Orifice_Crane.Size = New System.Drawing.Size(54, 17)
		Me.CHK_Orifice_Crane.TabIndex = 0
		Me.CHK_Orifice_Crane.Text = "C&rane"
		Me.CHK_Orifice_Crane.UseVisualStyleBackColor = False
		Me.CHK_Orifice_Idelchik.AutoSize = True
		Me.CHK_Orifice_Idelchik.BackColor = System.Drawing.SystemColors.Control
		Me.CHK_Orifice_Idelchik.Cursor = System.Windows.Forms.Cursors.Default
		Me.CHK_Orifice_Idelchik.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CHK_Orifice_Idelchik.Location = New System.Drawing.Point(16, 41)
		Me.CHK_Orifice_Idelchik.Name = "CHK_Orifice_Idelchik"
		Me.CHK_Orifice_Idelchik.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CHK_Orifice_Idelchik.Size = New System.Drawing.Size(63, 17)
		Me.CHK_Orifice_Idelchik.TabIndex = 1
		Me.CHK_Orifice_Idelchik.Text = "&Idelchik"
		Me.CHK_Orifice_Idelchik.UseVisualStyleBackColor = False
		Me.CHK_Orifice_Miller.AutoSize = True
		Me.CHK_Orifice_Miller.BackColor = System.Drawing.SystemColors.Control
		Me.CHK_Orifice_Miller.Cursor = System.Windows.Forms.Cursors.Default
		Me.CHK_Orifice_Miller.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CHK_Orifice_Miller.Location = New System.Drawing.Point(16, 59)
		Me.CHK_Orifice_Miller.Name = "CHK_Orifice_Miller"
		Me.CHK_Orifice_Miller.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CHK_Orifice_Miller.Size = New System.Drawing.Size(50, 17)
		Me.CHK_Orifice_Miller.TabIndex = 2
		Me.CHK_Orifice_Miller.Text = "&Miller"
		Me.CHK_Orifice_Miller.UseVisualStyleBackColor = False
		Me.CHK_Orifice_User.AutoSize = True
		Me.CHK_Orifice_User.BackColor = System.Drawing.SystemColors.Control
		Me.CHK_Orifice_User.Cursor = System.Windows.Forms.Cursors.Default
		Me.CHK_Orifice_User.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CHK_Orifice_User.Location = New System.Drawing.Point(16, 78)
		Me.CHK_Orifice_User.Name = "CHK_Orifice_User"
		Me.CHK_Orifice_User.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CHK_Orifice_User.Size = New System.Drawing.Size(48, 17)
		Me.CHK_Orifice_User.TabIndex = 3
		Me.CHK_Orifice_User.Text = "&User"
		Me.CHK_Orifice_User.UseVisualStyleBackColor = False
		Me.GRD_AddLoss_Orifices.Cols = 3
		Me.GRD_AddLoss_Orifices.ColumnInfo = resources.GetString("GRD_AddLoss_Orifices.ColumnInfo")
		Me.GRD_AddLoss_Orifices.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
		Me.GRD_AddLoss_Orifices.EditOptions = CType(42, C1.Win.C1FlexGrid.EditFlags)
		Me.GRD_AddLoss_Orifices.FixedCols = 0
		Me.GRD_AddLoss_Orifices.Font = New System.Drawing.Font("Tahoma", 8.25!)
		Me.GRD_AddLoss_Orifices.GridColorFixed = System.Drawing.SystemColors.ControlDark
		Me.GRD_AddLoss_Orifices.Location = New System.Drawing.Point(188, 17)
		Me.GRD_AddLoss_Orifices.Name = "GRD_AddLoss_Orifices"
		Me.GRD_AddLoss_Orifices.NodeClosedPicture = Nothing
		Me.GRD_AddLoss_Orifices.NodeOpenPicture = Nothing
		Me.GRD_AddLoss_Orifices.OutlineCol = 0
		Me.GRD_AddLoss_Orifices.Size = New System.Drawing.Size(460, 352)
		Me.GRD_AddLoss_Orifices.StyleInfo = resources.GetString("GRD_AddLoss_Orifices.StyleInfo")
		Me.GRD_AddLoss_Orifices.TabIndex = 10
		Me.GRD_AddLoss_Orifices.Tree.Column = 0
		Me.GRD_AddLoss_Orifices.TreeColor = System.Drawing.Color.DarkGray
		Me.LBL_LossK_Orifices.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_LossK_Orifices.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LBL_LossK_Orifices.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_LossK_Orifices.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_LossK_Orifices.Location = New System.Drawing.Point(90, 260)
		Me.LBL_LossK_Orifices.Name = "LBL_LossK_Orifices"
		Me.LBL_LossK_Orifices.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_LossK_Orifices.Size = New System.Drawing.Size(90, 18)
		Me.LBL_LossK_Orifices.TabIndex = 5
		Me.LBL_ItemInfo_Orifices.AutoSize = True
		Me.LBL_ItemInfo_Orifices.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_ItemInfo_Orifices.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_ItemInfo_Orifices.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_ItemInfo_Orifices.Location = New System.Drawing.Point(50, 227)
		Me.LBL_ItemInfo_Orifices.Name = "LBL_ItemInfo_Orifices"
		Me.LBL_ItemInfo_Orifices.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_ItemInfo_Orifices.Size = New System.Drawing.Size(130, 13)
		Me.LBL_ItemInfo_Orifices.TabIndex = 2
		Me.LBL_ItemInfo_Orifices.Text = "Selected Item Information:"
		Me.LBL_ItemLossHeader_Orifices.AutoSize = True
		Me.LBL_ItemLossHeader_Orifices.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_ItemLossHeader_Orifices.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_ItemLossHeader_Orifices.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_ItemLossHeader_Orifices.Location = New System.Drawing.Point(62, 241)
		Me.LBL_ItemLossHeader_Orifices.Name = "LBL_ItemLossHeader_Orifices"
		Me.LBL_ItemLossHeader_Orifices.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_ItemLossHeader_Orifices.Size = New System.Drawing.Size(123, 13)
		Me.LBL_ItemLossHeader_Orifices.TabIndex = 3
		Me.LBL_ItemLossHeader_Orifices.Text = "Loss (at current pipe ID):"
		Me.LBL_ItemLoss_Orifices.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_ItemLoss_Orifices.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_ItemLoss_Orifices.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_ItemLoss_Orifices.Location = New System.Drawing.Point(16, 262)
		Me.LBL_ItemLoss_Orifices.Name = "LBL_ItemLoss_Orifices"
		Me.LBL_ItemLoss_Orifices.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_ItemLoss_Orifices.Size = New System.Drawing.Size(69, 14)
		Me.LBL_ItemLoss_Orifices.TabIndex = 4
		Me.LBL_ItemLoss_Orifices.Text = "K:"
		Me.LBL_ItemLoss_Orifices.TextAlign = System.Drawing.ContentAlignment.TopRight
		Me.LBL_TotalK_Orifices.BackColor = System.Drawing.SystemColors.Control
		Me.LBL_TotalK_Orifices.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.LBL_TotalK_Orifices.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_TotalK_Orifices.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_TotalK_Orifices.Location = New System.Drawing.Point(577, 382)
		Me.LBL_TotalK_Orifices.Name = "LBL_TotalK_Orifices"
		Me.LBL_TotalK_Orifices.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_TotalK_Orifices.Size = New System.Drawing.Size(71, 18)
		Me.LBL_TotalK_Orifices.TabIndex = 9
		Me.LBL_TotalK_Orifices.Text = "0.0"
		Me.LBL_TitleTotalK_Orifices.BackColor = System.Drawing.Color.Transparent
		Me.LBL_TitleTotalK_Orifices.Cursor = System.Windows.Forms.Cursors.Default
		Me.LBL_TitleTotalK_Orifices.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LBL_TitleTotalK_Orifices.Location = New System.Drawing.Point(336, 382)
		Me.LBL_TitleTotalK_Orifices.Name = "LBL_TitleTotalK_Orifices"
		Me.LBL_TitleTotalK_Orifices.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.LBL_TitleTotalK_Orifices.Size = New System.Drawing.Size(233, 14)
		Me.LBL_TitleTotalK_Orifices.TabIndex = 8
		Me.LBL_TitleTotalK_Orifices.Text = "Total K for Orifices:"
		Me.LBL_TitleTotalK_Orifices.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.IMG_Component_Orifices.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.IMG_Component_Orifices.Cursor = System.Windows.Forms.Cursors.Default
		Me.IMG_Component_Orifices.Location = New System.Drawing.Point(90, 299)
		Me.IMG_Component_Orifices.Name = "IMG_Component_Orifices"
		Me.IMG_Component_Orifices.Size = New System.Drawing.Size(90, 70)
		Me.IMG_Component_Orifices.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.IMG_Component_Orifices.TabIndex = 166
		Me.IMG_Component_Orifices.TabStop = False
		Me.IMG_Component_Orifices.Visible = False
		Me.TAB_AreaChanges.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
		Me.TAB_AreaChanges.Appearance.PageClient.Options.UseBackColor = True
		Me.TAB_AreaChanges.Controls.Add(Me._FRM_TabFolder_5)
		Me.TAB_AreaChanges.Name = "TAB_AreaChanges"
		Me.TAB_AreaChanges.Size = New System.Drawing.Size(700, 414)
		Me.TAB_AreaChanges.TabVisible = True
		Me.TAB_AreaChanges.Text = "  Area Cha&nges  "
		Me._FRM_TabFolder_5.BackColor = System.Drawing.SystemColors.Control
		Me._FRM_TabFolder_5.Controls.Add(Me.FRA_Available)
		Me._FRM_TabFolder_5.Controls.Add(Me.LST_PipeLosses)
		Me._FRM_TabFolder_5.Controls.Add(Me.BTN_DeleteLoss)
		Me._FRM_TabFolder_5.Controls.Add(Me.TXT_EditQuant)
		Me._FRM_TabFolder_5.Controls.Add(Me.IMG_Component_AreaChanges)
		Me._FRM_TabFolder_5.Controls.Add(Me.LBL_EditQuant)
		Me._FRM_TabFolder_5.Controls.Add(Me.LBL_TitleTotalK_AreaChanges)
		Me._FRM_TabFolder_5.Controls.Add(Me.LBL_TotalK_AreaChanges)
		Me._FRM_TabFolder_5.Controls.Add(Me.LBL_ComponentTitle_AreaChanges)
		Me._FRM_TabFolder_5.Controls.Add(Me.LBL_KTitle_AreaChanges)
		Me._FRM_TabFolder_5.Controls.Add(Me.LBL_QuantityTitle_AreaChanges)
		Me._FRM_TabFolder_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._FRM_TabFolder_5.Dock = System.Windows.Forms.DockStyle.Fill
		Me._FRM_TabFolder_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me._FRM_TabFolder_5.Location = New System.Drawing.Point(0, 0)
		Me._FRM_TabFolder_5.Name = "_FRM_TabFolder_5"
		Me._FRM_TabFolder_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._FRM_TabFolder_5.Size = New System.Drawing.Size(700, 414)
		Me._FRM_TabFolder_5.TabIndex = 0
		Me._FRM_TabFolder_5.Text = "Frame1"
		Me.FRA_Available.BackColor = System.Drawing.SystemColors.Control
		Me.FRA_Available.Controls.Add(Me.FRA_AreaChangeTypes)
		Me.FRA_Available.Controls.Add(Me.CMB_AreaChangeAreaRatio)
		Me.FRA_Available.Controls.Add(Me.FRA_AreaChangeShape)
		Me.FRA_Available.Controls.Add(Me.BTN_AddLoss)
		Me.FRA_Available.Controls.Add(Me.LBL_AreaChangeSource)
		Me.FRA_Available.Controls.Add(Me.LBL_AreaRatioHeader)
		Me.FRA_Available.Controls.Add(Me.LBL_AvailableK)
		Me.FRA_Available.Controls.Add(Me.LBL_LossK_AreaChanges)
		Me.FRA_Available.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRA_Available.Location = New System.Drawing.Point(22, 11)
		Me.FRA_Available.Name = "FRA_Available"
		Me.FRA_Available.Padding = New System.Windows.Forms.Padding(0)
		Me.FRA_Available.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRA_Available.Size = New System.Drawing.Size(645, 154)
		Me.FRA_Available.TabIndex = 0
		Me.FRA_Available.TabStop = False
		Me.FRA_Available.Text = "Available"
		Me.FRA_AreaChangeTypes.BackColor = System.Drawing.SystemColors.Control
		Me.FRA_AreaChangeTypes.Controls.Add(Me.OPT_AreaChangeType_Cont_to_SmallArea)
		Me.FRA_AreaChangeTypes.Controls.Add(Me.OPT_AreaChangeType_Exp_to_PipeArea)
		Me.FRA_AreaChangeTypes.Controls.Add(Me.OPT_AreaChangeType_Cont_to_PipeArea)
		Me.FRA_AreaChangeTypes.Controls.Add(Me.OPT_AreaChangeType_Exp_to_LargerArea)
		Me.FRA_AreaChangeTypes.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRA_AreaChangeTypes.Location = New System.Drawing.Point(12, 20)
		Me.FRA_AreaChangeTypes.Name = "FRA_AreaChangeTypes"
		Me.FRA_AreaChangeTypes.Padding = New System.Windows.Forms.Padding(0)
		Me.FRA_AreaChangeTypes.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.FRA_AreaChangeTypes.Size = New System.Drawing.Size(211, 101)
		Me.FRA_AreaChangeTypes.TabIndex = 0
		Me.FRA_AreaChangeTypes.TabStop = False
		Me.FRA_AreaChangeTypes.Text = "Type"
		Me.OPT_AreaChangeType_Cont_to_SmallArea.AutoSize = True
		Me.OPT_AreaChangeType_Cont_to_SmallArea.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_AreaChangeType_Cont_to_SmallArea.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_AreaChangeType_Cont_to_SmallArea.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_AreaChangeType_Cont_to_SmallArea.Location = New System.Drawing.Point(10, 20)
		Me.OPT_AreaChangeType_Cont_to_SmallArea.Name = "OPT_AreaChangeType_Cont_to_SmallArea"
		Me.OPT_AreaChangeType_Cont_to_SmallArea.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_AreaChangeType_Cont_to_SmallArea.Size = New System.Drawing.Size(153, 17)
		Me.OPT_AreaChangeType_Cont_to_SmallArea.TabIndex = 0
		Me.OPT_AreaChangeType_Cont_to_SmallArea.Tag = "1"
		Me.OPT_AreaChangeType_Cont_to_SmallArea.Text = "Contraction to S&maller Area"
		Me.OPT_AreaChangeType_Cont_to_SmallArea.UseVisualStyleBackColor = False
		Me.OPT_AreaChangeType_Exp_to_PipeArea.AutoSize = True
		Me.OPT_AreaChangeType_Exp_to_PipeArea.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_AreaChangeType_Exp_to_PipeArea.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_AreaChangeType_Exp_to_PipeArea.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_AreaChangeType_Exp_to_PipeArea.Location = New System.Drawing.Point(10, 39)
		Me.OPT_AreaChangeType_Exp_to_PipeArea.Name = "OPT_AreaChangeType_Exp_to_PipeArea"
		Me.OPT_AreaChangeType_Exp_to_PipeArea.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_AreaChangeType_Exp_to_PipeArea.Size = New System.Drawing.Size(135, 17)
		Me.OPT_AreaChangeType_Exp_to_PipeArea.TabIndex = 1
		Me.OPT_AreaChangeType_Exp_to_PipeArea.TabStop = True
		Me.OPT_AreaChangeType_Exp_to_PipeArea.Tag = "2"
		Me.OPT_AreaChangeType_Exp_to_PipeArea.Text = "Expansion to &Pipe Area"
		Me.OPT_AreaChangeType_Exp_to_PipeArea.UseVisualStyleBackColor = False
		Me.OPT_AreaChangeType_Cont_to_PipeArea.AutoSize = True
		Me.OPT_AreaChangeType_Cont_to_PipeArea.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_AreaChangeType_Cont_to_PipeArea.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_AreaChangeType_Cont_to_PipeArea.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_AreaChangeType_Cont_to_PipeArea.Location = New System.Drawing.Point(10, 58)
		Me.OPT_AreaChangeType_Cont_to_PipeArea.Name = "OPT_AreaChangeType_Cont_to_PipeArea"
		Me.OPT_AreaChangeType_Cont_to_PipeArea.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_AreaChangeType_Cont_to_PipeArea.Size = New System.Drawing.Size(140, 17)
		Me.OPT_AreaChangeType_Cont_to_PipeArea.TabIndex = 2
		Me.OPT_AreaChangeType_Cont_to_PipeArea.TabStop = True
		Me.OPT_AreaChangeType_Cont_to_PipeArea.Tag = "3"
		Me.OPT_AreaChangeType_Cont_to_PipeArea.Text = "&Contraction to Pipe Area"
		Me.OPT_AreaChangeType_Cont_to_PipeArea.UseVisualStyleBackColor = False
		Me.OPT_AreaChangeType_Exp_to_LargerArea.AutoSize = True
		Me.OPT_AreaChangeType_Exp_to_LargerArea.BackColor = System.Drawing.SystemColors.Control
		Me.OPT_AreaChangeType_Exp_to_LargerArea.Cursor = System.Windows.Forms.Cursors.Default
		Me.OPT_AreaChangeType_Exp_to_LargerArea.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OPT_AreaChangeType_Exp_to_LargerArea.Location = New System.Drawing.Point(10, 77)
		Me.OPT_AreaChangeType_Exp_to_LargerArea.Name = "OPT_AreaChangeType_Exp_to_LargerArea"
		Me.OPT_AreaChangeType_Exp_to_LargerArea.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OPT_AreaChangeType_Exp_to_LargerArea.Size = New System.Drawing.Size(144, 17)
		Me.OPT_AreaChangeType_Exp_to_LargerArea.TabIndex = 3
		Me.OPT_AreaChangeType_Exp_to_LargerArea.TabStop = True
		Me.OPT_AreaChangeType_Exp_to_LargerArea.Tag = "4"
		Me.OPT_AreaChangeType_Exp_to_LargerArea.Text = "Expansion to &Larger Area"
		Me.OPT_AreaChangeType_Exp_to_LargerArea.UseVisualStyleBackColor = False
		Me.CMB_AreaChangeAreaRatio.BackColor = System.Drawing.SystemColors.Window
		Me.CMB_AreaChangeAreaRatio.Cursor = System.Windows.Forms.Cursors.Default
		Me.CMB_AreaChangeAreaRatio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.CMB_AreaChangeAreaRatio.ForeColor = System.Drawing.SystemColors.WindowText
		Me.CMB_AreaChangeAreaRatio.Location = New System.Drawing.Point(527, 29)
		Me.CMB_AreaChangeAreaRatio.Name = "CMB_AreaChangeAreaRatio"
		Me.CMB_AreaChangeAreaRatio.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CMB_AreaChangeAreaRatio.Size = New System.Drawing.Size(63, 21)
		Me.CMB_AreaChangeAreaRatio.TabIndex = 3
		Me.FRA_AreaChangeShape.BackColor = System.Drawing.SystemColors.Control
		Me.FRA_AreaChangeShape.Controls.Add(Me.CMB_AreaChangeAngle)
		Me.FRA_AreaChangeShape.Controls.Add(Me.OPT_Shape_Conical)
		Me.FRA_AreaChangeShape.Controls.Add(Me.OPT_Shape_Abrupt)
		Me.FRA_AreaChangeShape.Controls.Add(Me.LBL_AreaChangeAngleHeader)
		Me.FRA_AreaChangeShape.ForeColor = System.Drawing.SystemColors.ControlText
		Me.FRA_AreaChangeShape.Location = New System.Drawing.Point(228, 20)
	End Sub
End Class
