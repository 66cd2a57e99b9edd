Partial Friend Class AddLossPipeForm
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AddLossPipeForm))
        '
        'FRA_AreaChangeShape
        '
        Me.FRA_AreaChangeShape.Name = "FRA_AreaChangeShape"
        Me.FRA_AreaChangeShape.Padding = New System.Windows.Forms.Padding(0)
        Me.FRA_AreaChangeShape.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRA_AreaChangeShape.Size = New System.Drawing.Size(158, 101)
        Me.FRA_AreaChangeShape.TabIndex = 1
        Me.FRA_AreaChangeShape.TabStop = False
        Me.FRA_AreaChangeShape.Text = "Shape"
        '
        'CMB_AreaChangeAngle
        '
        Me.CMB_AreaChangeAngle.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_AreaChangeAngle.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_AreaChangeAngle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_AreaChangeAngle.Enabled = False
        Me.CMB_AreaChangeAngle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_AreaChangeAngle.Location = New System.Drawing.Point(79, 62)
        Me.CMB_AreaChangeAngle.Name = "CMB_AreaChangeAngle"
        Me.CMB_AreaChangeAngle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_AreaChangeAngle.Size = New System.Drawing.Size(63, 21)
        Me.CMB_AreaChangeAngle.TabIndex = 3
        '
        'OPT_Shape_Conical
        '
        Me.OPT_Shape_Conical.AutoSize = True
        Me.OPT_Shape_Conical.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Shape_Conical.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Shape_Conical.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Shape_Conical.Location = New System.Drawing.Point(8, 41)
        Me.OPT_Shape_Conical.Name = "OPT_Shape_Conical"
        Me.OPT_Shape_Conical.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Shape_Conical.Size = New System.Drawing.Size(60, 17)
        Me.OPT_Shape_Conical.TabIndex = 1
        Me.OPT_Shape_Conical.Tag = "1"
        Me.OPT_Shape_Conical.Text = "Con&ical"
        Me.OPT_Shape_Conical.UseVisualStyleBackColor = False
        '
        'OPT_Shape_Abrupt
        '
        Me.OPT_Shape_Abrupt.AutoSize = True
        Me.OPT_Shape_Abrupt.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Shape_Abrupt.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Shape_Abrupt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Shape_Abrupt.Location = New System.Drawing.Point(8, 22)
        Me.OPT_Shape_Abrupt.Name = "OPT_Shape_Abrupt"
        Me.OPT_Shape_Abrupt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Shape_Abrupt.Size = New System.Drawing.Size(56, 17)
        Me.OPT_Shape_Abrupt.TabIndex = 0
        Me.OPT_Shape_Abrupt.Tag = "0"
        Me.OPT_Shape_Abrupt.Text = "Abr&upt"
        Me.OPT_Shape_Abrupt.UseVisualStyleBackColor = False
        '
        'LBL_AreaChangeAngleHeader
        '
        Me.LBL_AreaChangeAngleHeader.AutoSize = True
        Me.LBL_AreaChangeAngleHeader.BackColor = System.Drawing.Color.Transparent
        Me.LBL_AreaChangeAngleHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_AreaChangeAngleHeader.Enabled = False
        Me.LBL_AreaChangeAngleHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_AreaChangeAngleHeader.Location = New System.Drawing.Point(37, 65)
        Me.LBL_AreaChangeAngleHeader.Name = "LBL_AreaChangeAngleHeader"
        Me.LBL_AreaChangeAngleHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_AreaChangeAngleHeader.Size = New System.Drawing.Size(37, 13)
        Me.LBL_AreaChangeAngleHeader.TabIndex = 2
        Me.LBL_AreaChangeAngleHeader.Text = "&Angle:"
        '
        'BTN_AddLoss
        '
        Me.BTN_AddLoss.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_AddLoss.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_AddLoss.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_AddLoss.Location = New System.Drawing.Point(410, 100)
        Me.BTN_AddLoss.Name = "BTN_AddLoss"
        Me.BTN_AddLoss.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_AddLoss.Size = New System.Drawing.Size(180, 21)
        Me.BTN_AddLoss.TabIndex = 6
        Me.BTN_AddLoss.Text = "v  &Add to Pipe  v"
        Me.BTN_AddLoss.UseVisualStyleBackColor = False
        '
        'LBL_AreaChangeSource
        '
        Me.LBL_AreaChangeSource.BackColor = System.Drawing.Color.Transparent
        Me.LBL_AreaChangeSource.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_AreaChangeSource.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_AreaChangeSource.Location = New System.Drawing.Point(233, 124)
        Me.LBL_AreaChangeSource.Name = "LBL_AreaChangeSource"
        Me.LBL_AreaChangeSource.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_AreaChangeSource.Size = New System.Drawing.Size(123, 16)
        Me.LBL_AreaChangeSource.TabIndex = 7
        Me.LBL_AreaChangeSource.Text = "Source: Idelchik"
        '
        'LBL_AreaRatioHeader
        '
        Me.LBL_AreaRatioHeader.BackColor = System.Drawing.Color.Transparent
        Me.LBL_AreaRatioHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_AreaRatioHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_AreaRatioHeader.Location = New System.Drawing.Point(407, 32)
        Me.LBL_AreaRatioHeader.Name = "LBL_AreaRatioHeader"
        Me.LBL_AreaRatioHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_AreaRatioHeader.Size = New System.Drawing.Size(121, 21)
        Me.LBL_AreaRatioHeader.TabIndex = 2
        Me.LBL_AreaRatioHeader.Text = "Area &Ratio  A/A(pipe):"
        '
        'LBL_AvailableK
        '
        Me.LBL_AvailableK.BackColor = System.Drawing.Color.Transparent
        Me.LBL_AvailableK.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_AvailableK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_AvailableK.Location = New System.Drawing.Point(482, 65)
        Me.LBL_AvailableK.Name = "LBL_AvailableK"
        Me.LBL_AvailableK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_AvailableK.Size = New System.Drawing.Size(23, 14)
        Me.LBL_AvailableK.TabIndex = 4
        Me.LBL_AvailableK.Text = "K:"
        '
        'LBL_LossK_AreaChanges
        '
        Me.LBL_LossK_AreaChanges.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_LossK_AreaChanges.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LBL_LossK_AreaChanges.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_LossK_AreaChanges.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_LossK_AreaChanges.Location = New System.Drawing.Point(506, 64)
        Me.LBL_LossK_AreaChanges.Name = "LBL_LossK_AreaChanges"
        Me.LBL_LossK_AreaChanges.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_LossK_AreaChanges.Size = New System.Drawing.Size(83, 18)
        Me.LBL_LossK_AreaChanges.TabIndex = 5
        '
        'LST_PipeLosses
        '
        Me.LST_PipeLosses.BackColor = System.Drawing.SystemColors.Window
        Me.LST_PipeLosses.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_PipeLosses.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_PipeLosses.Location = New System.Drawing.Point(174, 211)
        Me.LST_PipeLosses.Name = "LST_PipeLosses"
        Me.LST_PipeLosses.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_PipeLosses.SelectedIndexLast = 0
        Me.LST_PipeLosses.Size = New System.Drawing.Size(493, 95)
        Me.LST_PipeLosses.TabIndex = 4
        '
        'BTN_DeleteLoss
        '
        Me.BTN_DeleteLoss.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_DeleteLoss.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_DeleteLoss.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_DeleteLoss.Location = New System.Drawing.Point(386, 340)
        Me.BTN_DeleteLoss.Name = "BTN_DeleteLoss"
        Me.BTN_DeleteLoss.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_DeleteLoss.Size = New System.Drawing.Size(110, 21)
        Me.BTN_DeleteLoss.TabIndex = 7
        Me.BTN_DeleteLoss.Text = "&Delete Selected"
        Me.BTN_DeleteLoss.UseVisualStyleBackColor = False
        '
        'TXT_EditQuant
        '
        Me.TXT_EditQuant.AcceptsReturn = True
        Me.TXT_EditQuant.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_EditQuant.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_EditQuant.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_EditQuant.Location = New System.Drawing.Point(604, 341)
        Me.TXT_EditQuant.MaxLength = 0
        Me.TXT_EditQuant.Name = "TXT_EditQuant"
        Me.TXT_EditQuant.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_EditQuant.Size = New System.Drawing.Size(63, 20)
        Me.TXT_EditQuant.TabIndex = 9
        Me.TXT_EditQuant.Tag = "Quantity"
        '
        'IMG_Component_AreaChanges
        '
        Me.IMG_Component_AreaChanges.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IMG_Component_AreaChanges.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Component_AreaChanges.Image = CType(resources.GetObject("IMG_Component_AreaChanges.Image"), System.Drawing.Image)
        Me.IMG_Component_AreaChanges.InitialImage = CType(resources.GetObject("IMG_Component_AreaChanges.InitialImage"), System.Drawing.Image)
        Me.IMG_Component_AreaChanges.Location = New System.Drawing.Point(34, 211)
        Me.IMG_Component_AreaChanges.Name = "IMG_Component_AreaChanges"
        Me.IMG_Component_AreaChanges.Size = New System.Drawing.Size(121, 121)
        Me.IMG_Component_AreaChanges.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.IMG_Component_AreaChanges.TabIndex = 142
        Me.IMG_Component_AreaChanges.TabStop = False
        '
        'LBL_EditQuant
        '
        Me.LBL_EditQuant.AutoSize = True
        Me.LBL_EditQuant.BackColor = System.Drawing.Color.Transparent
        Me.LBL_EditQuant.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_EditQuant.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_EditQuant.Location = New System.Drawing.Point(518, 344)
        Me.LBL_EditQuant.Name = "LBL_EditQuant"
        Me.LBL_EditQuant.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_EditQuant.Size = New System.Drawing.Size(70, 13)
        Me.LBL_EditQuant.TabIndex = 8
        Me.LBL_EditQuant.Text = "Edit Quantit&y:"
        '
        'LBL_TitleTotalK_AreaChanges
        '
        Me.LBL_TitleTotalK_AreaChanges.AutoSize = True
        Me.LBL_TitleTotalK_AreaChanges.BackColor = System.Drawing.Color.Transparent
        Me.LBL_TitleTotalK_AreaChanges.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_TitleTotalK_AreaChanges.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_TitleTotalK_AreaChanges.Location = New System.Drawing.Point(174, 342)
        Me.LBL_TitleTotalK_AreaChanges.Name = "LBL_TitleTotalK_AreaChanges"
        Me.LBL_TitleTotalK_AreaChanges.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_TitleTotalK_AreaChanges.Size = New System.Drawing.Size(129, 13)
        Me.LBL_TitleTotalK_AreaChanges.TabIndex = 5
        Me.LBL_TitleTotalK_AreaChanges.Text = "Total K for Area Changes:"
        '
        'LBL_TotalK_AreaChanges
        '
        Me.LBL_TotalK_AreaChanges.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_TotalK_AreaChanges.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LBL_TotalK_AreaChanges.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_TotalK_AreaChanges.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_TotalK_AreaChanges.Location = New System.Drawing.Point(309, 342)
        Me.LBL_TotalK_AreaChanges.Name = "LBL_TotalK_AreaChanges"
        Me.LBL_TotalK_AreaChanges.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_TotalK_AreaChanges.Size = New System.Drawing.Size(71, 18)
        Me.LBL_TotalK_AreaChanges.TabIndex = 6
        Me.LBL_TotalK_AreaChanges.Text = "0.0"
        '
        'LBL_ComponentTitle_AreaChanges
        '
        Me.LBL_ComponentTitle_AreaChanges.AutoSize = True
        Me.LBL_ComponentTitle_AreaChanges.BackColor = System.Drawing.Color.Transparent
        Me.LBL_ComponentTitle_AreaChanges.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ComponentTitle_AreaChanges.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ComponentTitle_AreaChanges.Location = New System.Drawing.Point(174, 194)
        Me.LBL_ComponentTitle_AreaChanges.Name = "LBL_ComponentTitle_AreaChanges"
        Me.LBL_ComponentTitle_AreaChanges.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ComponentTitle_AreaChanges.Size = New System.Drawing.Size(166, 13)
        Me.LBL_ComponentTitle_AreaChanges.TabIndex = 1
        Me.LBL_ComponentTitle_AreaChanges.Text = "Area Change Components in Pipe"
        '
        'LBL_KTitle_AreaChanges
        '
        Me.LBL_KTitle_AreaChanges.AutoSize = True
        Me.LBL_KTitle_AreaChanges.BackColor = System.Drawing.Color.Transparent
        Me.LBL_KTitle_AreaChanges.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_KTitle_AreaChanges.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_KTitle_AreaChanges.Location = New System.Drawing.Point(570, 196)
        Me.LBL_KTitle_AreaChanges.Name = "LBL_KTitle_AreaChanges"
        Me.LBL_KTitle_AreaChanges.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_KTitle_AreaChanges.Size = New System.Drawing.Size(14, 13)
        Me.LBL_KTitle_AreaChanges.TabIndex = 2
        Me.LBL_KTitle_AreaChanges.Text = "K"
        '
        'LBL_QuantityTitle_AreaChanges
        '
        Me.LBL_QuantityTitle_AreaChanges.AutoSize = True
        Me.LBL_QuantityTitle_AreaChanges.BackColor = System.Drawing.Color.Transparent
        Me.LBL_QuantityTitle_AreaChanges.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_QuantityTitle_AreaChanges.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_QuantityTitle_AreaChanges.Location = New System.Drawing.Point(619, 196)
        Me.LBL_QuantityTitle_AreaChanges.Name = "LBL_QuantityTitle_AreaChanges"
        Me.LBL_QuantityTitle_AreaChanges.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_QuantityTitle_AreaChanges.Size = New System.Drawing.Size(46, 13)
        Me.LBL_QuantityTitle_AreaChanges.TabIndex = 3
        Me.LBL_QuantityTitle_AreaChanges.Text = "Quantity"
        '
        'TAB_EntranceExits
        '
        Me.TAB_EntranceExits.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_EntranceExits.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_EntranceExits.Controls.Add(Me._FRM_TabFolder_6)
        Me.TAB_EntranceExits.Name = "TAB_EntranceExits"
        Me.TAB_EntranceExits.Size = New System.Drawing.Size(700, 414)
        Me.TAB_EntranceExits.TabVisible = True
        Me.TAB_EntranceExits.Text = "  Entrance/E&xits  "
        '
        '_FRM_TabFolder_6
        '
        Me._FRM_TabFolder_6.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_6.Controls.Add(Me.CHK_ShowFavorites_Entrance)
        Me._FRM_TabFolder_6.Controls.Add(Me.OPT_GridCollapseAll_EntranceExits)
        Me._FRM_TabFolder_6.Controls.Add(Me.OPT_GridShowAll_EntranceExits)
        Me._FRM_TabFolder_6.Controls.Add(Me.OPT_GridCollapseToUsed_EntranceExits)
        Me._FRM_TabFolder_6.Controls.Add(Me.FRM_Source_EntranceExits)
        Me._FRM_TabFolder_6.Controls.Add(Me.GRD_AddLoss_EntranceExits)
        Me._FRM_TabFolder_6.Controls.Add(Me.LBL_LossK_EntranceExits)
        Me._FRM_TabFolder_6.Controls.Add(Me.LBL_ItemInfo_EntranceExits)
        Me._FRM_TabFolder_6.Controls.Add(Me.LBL_ItemLossHeader_EntranceExits)
        Me._FRM_TabFolder_6.Controls.Add(Me.LBL_ItemLoss_EntranceExits)
        Me._FRM_TabFolder_6.Controls.Add(Me.IMG_Component_EntranceExits)
        Me._FRM_TabFolder_6.Controls.Add(Me.LBL_TotalK_EntranceExits)
        Me._FRM_TabFolder_6.Controls.Add(Me.LBL_TitleTotalK_EntranceExits)
        Me._FRM_TabFolder_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_6.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_6.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_6.Name = "_FRM_TabFolder_6"
        Me._FRM_TabFolder_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_6.Size = New System.Drawing.Size(700, 414)
        Me._FRM_TabFolder_6.TabIndex = 0
        Me._FRM_TabFolder_6.Text = "Frame1"
        '
        'CHK_ShowFavorites_Entrance
        '
        Me.CHK_ShowFavorites_Entrance.AutoSize = True
        Me.CHK_ShowFavorites_Entrance.Location = New System.Drawing.Point(22, 85)
        Me.CHK_ShowFavorites_Entrance.Name = "CHK_ShowFavorites_Entrance"
        Me.CHK_ShowFavorites_Entrance.Size = New System.Drawing.Size(123, 17)
        Me.CHK_ShowFavorites_Entrance.TabIndex = 1
        Me.CHK_ShowFavorites_Entrance.Text = "Show Favorites Only"
        Me.CHK_ShowFavorites_Entrance.UseVisualStyleBackColor = True
        '
        'FRM_Source_EntranceExits
        '
        Me.FRM_Source_EntranceExits.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Source_EntranceExits.Controls.Add(Me.CHK_Entrance_User)
        Me.FRM_Source_EntranceExits.Controls.Add(Me.CHK_Entrance_Crane)
        Me.FRM_Source_EntranceExits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Source_EntranceExits.Location = New System.Drawing.Point(22, 11)
        Me.FRM_Source_EntranceExits.Name = "FRM_Source_EntranceExits"
        Me.FRM_Source_EntranceExits.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Source_EntranceExits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Source_EntranceExits.Size = New System.Drawing.Size(155, 68)
        Me.FRM_Source_EntranceExits.TabIndex = 0
        Me.FRM_Source_EntranceExits.TabStop = False
        Me.FRM_Source_EntranceExits.Text = "Loss Source"
        '
        'CHK_Entrance_User
        '
        Me.CHK_Entrance_User.AutoSize = True
        Me.CHK_Entrance_User.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_Entrance_User.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_Entrance_User.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_Entrance_User.Location = New System.Drawing.Point(16, 41)
        Me.CHK_Entrance_User.Name = "CHK_Entrance_User"
        Me.CHK_Entrance_User.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_Entrance_User.Size = New System.Drawing.Size(48, 17)
        Me.CHK_Entrance_User.TabIndex = 1
        Me.CHK_Entrance_User.Text = "&User"
        Me.CHK_Entrance_User.UseVisualStyleBackColor = False
        '
        'CHK_Entrance_Crane
        '
        Me.CHK_Entrance_Crane.AutoSize = True
        Me.CHK_Entrance_Crane.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_Entrance_Crane.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_Entrance_Crane.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_Entrance_Crane.Location = New System.Drawing.Point(16, 22)
        Me.CHK_Entrance_Crane.Name = "CHK_Entrance_Crane"
        Me.CHK_Entrance_Crane.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_Entrance_Crane.Size = New System.Drawing.Size(54, 17)
        Me.CHK_Entrance_Crane.TabIndex = 0
        Me.CHK_Entrance_Crane.Text = "C&rane"
        Me.CHK_Entrance_Crane.UseVisualStyleBackColor = False
        '
        'GRD_AddLoss_EntranceExits
        '
        Me.GRD_AddLoss_EntranceExits.Cols = 3
        Me.GRD_AddLoss_EntranceExits.ColumnInfo = "3,0,0,0,0,100,Columns:"
        Me.GRD_AddLoss_EntranceExits.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_AddLoss_EntranceExits.EditOptions = C1.Win.C1FlexGrid.EditFlags.[Default]
        Me.GRD_AddLoss_EntranceExits.FixedCols = 0
        Me.GRD_AddLoss_EntranceExits.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.GRD_AddLoss_EntranceExits.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_AddLoss_EntranceExits.Location = New System.Drawing.Point(188, 17)
        Me.GRD_AddLoss_EntranceExits.Name = "GRD_AddLoss_EntranceExits"
        Me.GRD_AddLoss_EntranceExits.NodeClosedPicture = Nothing
        Me.GRD_AddLoss_EntranceExits.NodeOpenPicture = Nothing
        Me.GRD_AddLoss_EntranceExits.OutlineCol = -1
        Me.GRD_AddLoss_EntranceExits.Size = New System.Drawing.Size(460, 352)
        Me.GRD_AddLoss_EntranceExits.StyleInfo = resources.GetString("GRD_AddLoss_EntranceExits.StyleInfo")
        Me.GRD_AddLoss_EntranceExits.TabIndex = 10
        Me.GRD_AddLoss_EntranceExits.TreeColor = System.Drawing.Color.DarkGray
        '
        'LBL_LossK_EntranceExits
        '
        Me.LBL_LossK_EntranceExits.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_LossK_EntranceExits.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LBL_LossK_EntranceExits.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_LossK_EntranceExits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_LossK_EntranceExits.Location = New System.Drawing.Point(90, 260)
        Me.LBL_LossK_EntranceExits.Name = "LBL_LossK_EntranceExits"
        Me.LBL_LossK_EntranceExits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_LossK_EntranceExits.Size = New System.Drawing.Size(90, 18)
        Me.LBL_LossK_EntranceExits.TabIndex = 5
        '
        'LBL_ItemInfo_EntranceExits
        '
        Me.LBL_ItemInfo_EntranceExits.AutoSize = True
        Me.LBL_ItemInfo_EntranceExits.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ItemInfo_EntranceExits.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ItemInfo_EntranceExits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ItemInfo_EntranceExits.Location = New System.Drawing.Point(50, 227)
        Me.LBL_ItemInfo_EntranceExits.Name = "LBL_ItemInfo_EntranceExits"
        Me.LBL_ItemInfo_EntranceExits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ItemInfo_EntranceExits.Size = New System.Drawing.Size(130, 13)
        Me.LBL_ItemInfo_EntranceExits.TabIndex = 2
        Me.LBL_ItemInfo_EntranceExits.Text = "Selected Item Information:"
        '
        'LBL_ItemLossHeader_EntranceExits
        '
        Me.LBL_ItemLossHeader_EntranceExits.AutoSize = True
        Me.LBL_ItemLossHeader_EntranceExits.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ItemLossHeader_EntranceExits.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ItemLossHeader_EntranceExits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ItemLossHeader_EntranceExits.Location = New System.Drawing.Point(62, 241)
        Me.LBL_ItemLossHeader_EntranceExits.Name = "LBL_ItemLossHeader_EntranceExits"
        Me.LBL_ItemLossHeader_EntranceExits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ItemLossHeader_EntranceExits.Size = New System.Drawing.Size(123, 13)
        Me.LBL_ItemLossHeader_EntranceExits.TabIndex = 3
        Me.LBL_ItemLossHeader_EntranceExits.Text = "Loss (at current pipe ID):"
        '
        'LBL_ItemLoss_EntranceExits
        '
        Me.LBL_ItemLoss_EntranceExits.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ItemLoss_EntranceExits.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ItemLoss_EntranceExits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ItemLoss_EntranceExits.Location = New System.Drawing.Point(16, 262)
        Me.LBL_ItemLoss_EntranceExits.Name = "LBL_ItemLoss_EntranceExits"
        Me.LBL_ItemLoss_EntranceExits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ItemLoss_EntranceExits.Size = New System.Drawing.Size(69, 14)
        Me.LBL_ItemLoss_EntranceExits.TabIndex = 4
        Me.LBL_ItemLoss_EntranceExits.Text = "K:"
        Me.LBL_ItemLoss_EntranceExits.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'IMG_Component_EntranceExits
        '
        Me.IMG_Component_EntranceExits.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IMG_Component_EntranceExits.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Component_EntranceExits.Location = New System.Drawing.Point(90, 299)
        Me.IMG_Component_EntranceExits.Name = "IMG_Component_EntranceExits"
        Me.IMG_Component_EntranceExits.Size = New System.Drawing.Size(90, 70)
        Me.IMG_Component_EntranceExits.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.IMG_Component_EntranceExits.TabIndex = 167
        Me.IMG_Component_EntranceExits.TabStop = False
        Me.IMG_Component_EntranceExits.Visible = False
        '
        'LBL_TotalK_EntranceExits
        '
        Me.LBL_TotalK_EntranceExits.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_TotalK_EntranceExits.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LBL_TotalK_EntranceExits.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_TotalK_EntranceExits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_TotalK_EntranceExits.Location = New System.Drawing.Point(577, 382)
        Me.LBL_TotalK_EntranceExits.Name = "LBL_TotalK_EntranceExits"
        Me.LBL_TotalK_EntranceExits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_TotalK_EntranceExits.Size = New System.Drawing.Size(71, 18)
        Me.LBL_TotalK_EntranceExits.TabIndex = 9
        Me.LBL_TotalK_EntranceExits.Text = "0.0"
        '
        'LBL_TitleTotalK_EntranceExits
        '
        Me.LBL_TitleTotalK_EntranceExits.BackColor = System.Drawing.Color.Transparent
        Me.LBL_TitleTotalK_EntranceExits.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_TitleTotalK_EntranceExits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_TitleTotalK_EntranceExits.Location = New System.Drawing.Point(336, 382)
        Me.LBL_TitleTotalK_EntranceExits.Name = "LBL_TitleTotalK_EntranceExits"
        Me.LBL_TitleTotalK_EntranceExits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_TitleTotalK_EntranceExits.Size = New System.Drawing.Size(233, 14)
        Me.LBL_TitleTotalK_EntranceExits.TabIndex = 8
        Me.LBL_TitleTotalK_EntranceExits.Text = "Total K for Entrances/Exits:"
        Me.LBL_TitleTotalK_EntranceExits.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TAB_Others
        '
        Me.TAB_Others.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Others.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_Others.Controls.Add(Me._FRM_TabFolder_7)
        Me.TAB_Others.Name = "TAB_Others"
        Me.TAB_Others.Size = New System.Drawing.Size(700, 414)
        Me.TAB_Others.TabVisible = True
        Me.TAB_Others.Text = "  O&thers  "
        '
        '_FRM_TabFolder_7
        '
        Me._FRM_TabFolder_7.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_7.Controls.Add(Me.CHK_ShowFavorites_Other)
        Me._FRM_TabFolder_7.Controls.Add(Me.OPT_GridCollapseAll_Others)
        Me._FRM_TabFolder_7.Controls.Add(Me.OPT_GridShowAll_Others)
        Me._FRM_TabFolder_7.Controls.Add(Me.OPT_GridCollapseToUsed_Others)
        Me._FRM_TabFolder_7.Controls.Add(Me.FRM_Source_Others)
        Me._FRM_TabFolder_7.Controls.Add(Me.GRD_AddLoss_Others)
        Me._FRM_TabFolder_7.Controls.Add(Me.LBL_LossK_Others)
        Me._FRM_TabFolder_7.Controls.Add(Me.LBL_ItemInfo_Others)
        Me._FRM_TabFolder_7.Controls.Add(Me.LBL_ItemLossHeader_Others)
        Me._FRM_TabFolder_7.Controls.Add(Me.LBL_ItemLoss_Others)
        Me._FRM_TabFolder_7.Controls.Add(Me.IMG_Component_Others)
        Me._FRM_TabFolder_7.Controls.Add(Me.LBL_TotalK_Others)
        Me._FRM_TabFolder_7.Controls.Add(Me.LBL_TitleTotalK_Others)
        Me._FRM_TabFolder_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_7.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_7.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_7.Name = "_FRM_TabFolder_7"
        Me._FRM_TabFolder_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_7.Size = New System.Drawing.Size(700, 414)
        Me._FRM_TabFolder_7.TabIndex = 0
        Me._FRM_TabFolder_7.Text = "Frame1"
        '
        'CHK_ShowFavorites_Other
        '
        Me.CHK_ShowFavorites_Other.AutoSize = True
        Me.CHK_ShowFavorites_Other.Location = New System.Drawing.Point(22, 152)
        Me.CHK_ShowFavorites_Other.Name = "CHK_ShowFavorites_Other"
        Me.CHK_ShowFavorites_Other.Size = New System.Drawing.Size(123, 17)
        Me.CHK_ShowFavorites_Other.TabIndex = 1
        Me.CHK_ShowFavorites_Other.Text = "Show Favorites Only"
        Me.CHK_ShowFavorites_Other.UseVisualStyleBackColor = True
        '
        'FRM_Source_Others
        '
        Me.FRM_Source_Others.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Source_Others.Controls.Add(Me.CHK_Other_User)
        Me.FRM_Source_Others.Controls.Add(Me.CMB_OtherTypes)
        Me.FRM_Source_Others.Controls.Add(Me.CHK_Other_Idelchik)
        Me.FRM_Source_Others.Controls.Add(Me.CHK_Other_Miller)
        Me.FRM_Source_Others.Controls.Add(Me.LBL_OtherTypeTitle)
        Me.FRM_Source_Others.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Source_Others.Location = New System.Drawing.Point(22, 11)
        Me.FRM_Source_Others.Name = "FRM_Source_Others"
        Me.FRM_Source_Others.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Source_Others.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Source_Others.Size = New System.Drawing.Size(155, 135)
        Me.FRM_Source_Others.TabIndex = 0
        Me.FRM_Source_Others.TabStop = False
        Me.FRM_Source_Others.Text = "Loss Source"
        '
        'CHK_Other_User
        '
        Me.CHK_Other_User.AutoSize = True
        Me.CHK_Other_User.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_Other_User.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_Other_User.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_Other_User.Location = New System.Drawing.Point(16, 59)
        Me.CHK_Other_User.Name = "CHK_Other_User"
        Me.CHK_Other_User.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_Other_User.Size = New System.Drawing.Size(48, 17)
        Me.CHK_Other_User.TabIndex = 2
        Me.CHK_Other_User.Text = "&User"
        Me.CHK_Other_User.UseVisualStyleBackColor = False
        '
        'CMB_OtherTypes
        '
        Me.CMB_OtherTypes.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_OtherTypes.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_OtherTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_OtherTypes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_OtherTypes.Location = New System.Drawing.Point(14, 97)
        Me.CMB_OtherTypes.Name = "CMB_OtherTypes"
        Me.CMB_OtherTypes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_OtherTypes.Size = New System.Drawing.Size(131, 21)
        Me.CMB_OtherTypes.TabIndex = 4
        '
        'CHK_Other_Idelchik
        '
        Me.CHK_Other_Idelchik.AutoSize = True
        Me.CHK_Other_Idelchik.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_Other_Idelchik.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_Other_Idelchik.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_Other_Idelchik.Location = New System.Drawing.Point(16, 22)
        Me.CHK_Other_Idelchik.Name = "CHK_Other_Idelchik"
        Me.CHK_Other_Idelchik.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_Other_Idelchik.Size = New System.Drawing.Size(63, 17)
        Me.CHK_Other_Idelchik.TabIndex = 0
        Me.CHK_Other_Idelchik.Text = "&Idelchik"
        Me.CHK_Other_Idelchik.UseVisualStyleBackColor = False
        '
        'CHK_Other_Miller
        '
        Me.CHK_Other_Miller.AutoSize = True
        Me.CHK_Other_Miller.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_Other_Miller.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_Other_Miller.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_Other_Miller.Location = New System.Drawing.Point(16, 41)
        Me.CHK_Other_Miller.Name = "CHK_Other_Miller"
        Me.CHK_Other_Miller.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_Other_Miller.Size = New System.Drawing.Size(50, 17)
        Me.CHK_Other_Miller.TabIndex = 1
        Me.CHK_Other_Miller.Text = "&Miller"
        Me.CHK_Other_Miller.UseVisualStyleBackColor = False
        '
        'LBL_OtherTypeTitle
        '
        Me.LBL_OtherTypeTitle.AutoSize = True
        Me.LBL_OtherTypeTitle.BackColor = System.Drawing.Color.Transparent
        Me.LBL_OtherTypeTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_OtherTypeTitle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_OtherTypeTitle.Location = New System.Drawing.Point(14, 82)
        Me.LBL_OtherTypeTitle.Name = "LBL_OtherTypeTitle"
        Me.LBL_OtherTypeTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_OtherTypeTitle.Size = New System.Drawing.Size(39, 13)
        Me.LBL_OtherTypeTitle.TabIndex = 3
        Me.LBL_OtherTypeTitle.Text = "Ty&pes:"
        '
        'GRD_AddLoss_Others
        '
        Me.GRD_AddLoss_Others.Cols = 3
        Me.GRD_AddLoss_Others.ColumnInfo = "3,0,0,0,0,100,Columns:"
        Me.GRD_AddLoss_Others.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_AddLoss_Others.EditOptions = C1.Win.C1FlexGrid.EditFlags.[Default]
        Me.GRD_AddLoss_Others.FixedCols = 0
        Me.GRD_AddLoss_Others.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.GRD_AddLoss_Others.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_AddLoss_Others.Location = New System.Drawing.Point(188, 17)
        Me.GRD_AddLoss_Others.Name = "GRD_AddLoss_Others"
        Me.GRD_AddLoss_Others.NodeClosedPicture = Nothing
        Me.GRD_AddLoss_Others.NodeOpenPicture = Nothing
        Me.GRD_AddLoss_Others.OutlineCol = 0
        Me.GRD_AddLoss_Others.Size = New System.Drawing.Size(460, 352)
        Me.GRD_AddLoss_Others.StyleInfo = resources.GetString("GRD_AddLoss_Others.StyleInfo")
        Me.GRD_AddLoss_Others.TabIndex = 10
        Me.GRD_AddLoss_Others.Tree.Column = 0
        Me.GRD_AddLoss_Others.TreeColor = System.Drawing.Color.DarkGray
        '
        'LBL_LossK_Others
        '
        Me.LBL_LossK_Others.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_LossK_Others.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LBL_LossK_Others.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_LossK_Others.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_LossK_Others.Location = New System.Drawing.Point(90, 260)
        Me.LBL_LossK_Others.Name = "LBL_LossK_Others"
        Me.LBL_LossK_Others.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_LossK_Others.Size = New System.Drawing.Size(90, 18)
        Me.LBL_LossK_Others.TabIndex = 5
        '
        'LBL_ItemInfo_Others
        '
        Me.LBL_ItemInfo_Others.AutoSize = True
        Me.LBL_ItemInfo_Others.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ItemInfo_Others.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ItemInfo_Others.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ItemInfo_Others.Location = New System.Drawing.Point(50, 227)
        Me.LBL_ItemInfo_Others.Name = "LBL_ItemInfo_Others"
        Me.LBL_ItemInfo_Others.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ItemInfo_Others.Size = New System.Drawing.Size(130, 13)
        Me.LBL_ItemInfo_Others.TabIndex = 2
        Me.LBL_ItemInfo_Others.Text = "Selected Item Information:"
        '
        'LBL_ItemLossHeader_Others
        '
        Me.LBL_ItemLossHeader_Others.AutoSize = True
        Me.LBL_ItemLossHeader_Others.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ItemLossHeader_Others.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ItemLossHeader_Others.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ItemLossHeader_Others.Location = New System.Drawing.Point(62, 241)
        Me.LBL_ItemLossHeader_Others.Name = "LBL_ItemLossHeader_Others"
        Me.LBL_ItemLossHeader_Others.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ItemLossHeader_Others.Size = New System.Drawing.Size(123, 13)
        Me.LBL_ItemLossHeader_Others.TabIndex = 3
        Me.LBL_ItemLossHeader_Others.Text = "Loss (at current pipe ID):"
        '
        'LBL_ItemLoss_Others
        '
        Me.LBL_ItemLoss_Others.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ItemLoss_Others.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ItemLoss_Others.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ItemLoss_Others.Location = New System.Drawing.Point(16, 262)
        Me.LBL_ItemLoss_Others.Name = "LBL_ItemLoss_Others"
        Me.LBL_ItemLoss_Others.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ItemLoss_Others.Size = New System.Drawing.Size(69, 14)
        Me.LBL_ItemLoss_Others.TabIndex = 4
        Me.LBL_ItemLoss_Others.Text = "K:"
        Me.LBL_ItemLoss_Others.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'IMG_Component_Others
        '
        Me.IMG_Component_Others.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IMG_Component_Others.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Component_Others.Location = New System.Drawing.Point(90, 299)
        Me.IMG_Component_Others.Name = "IMG_Component_Others"
        Me.IMG_Component_Others.Size = New System.Drawing.Size(90, 70)
        Me.IMG_Component_Others.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.IMG_Component_Others.TabIndex = 168
        Me.IMG_Component_Others.TabStop = False
        Me.IMG_Component_Others.Visible = False
        '
        'LBL_TotalK_Others
        '
        Me.LBL_TotalK_Others.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_TotalK_Others.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LBL_TotalK_Others.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_TotalK_Others.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_TotalK_Others.Location = New System.Drawing.Point(577, 382)
        Me.LBL_TotalK_Others.Name = "LBL_TotalK_Others"
        Me.LBL_TotalK_Others.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_TotalK_Others.Size = New System.Drawing.Size(71, 18)
        Me.LBL_TotalK_Others.TabIndex = 9
        Me.LBL_TotalK_Others.Text = "0.0"
        '
        'LBL_TitleTotalK_Others
        '
        Me.LBL_TitleTotalK_Others.BackColor = System.Drawing.Color.Transparent
        Me.LBL_TitleTotalK_Others.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_TitleTotalK_Others.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_TitleTotalK_Others.Location = New System.Drawing.Point(336, 382)
        Me.LBL_TitleTotalK_Others.Name = "LBL_TitleTotalK_Others"
        Me.LBL_TitleTotalK_Others.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_TitleTotalK_Others.Size = New System.Drawing.Size(233, 14)
        Me.LBL_TitleTotalK_Others.TabIndex = 8
        Me.LBL_TitleTotalK_Others.Text = "Total K for Other Components:"
        Me.LBL_TitleTotalK_Others.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TAB_Flanges
        '
        Me.TAB_Flanges.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Flanges.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_Flanges.Controls.Add(Me._FRM_TabFolder_8)
        Me.TAB_Flanges.Name = "TAB_Flanges"
        Me.TAB_Flanges.Size = New System.Drawing.Size(700, 414)
        Me.TAB_Flanges.TabVisible = True
        Me.TAB_Flanges.Text = "  Flan&ges    "
        '
        '_FRM_TabFolder_8
        '
        Me._FRM_TabFolder_8.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_8.Controls.Add(Me.CHK_ShowFavorites_Flange)
        Me._FRM_TabFolder_8.Controls.Add(Me.FRM_Source_Flanges)
        Me._FRM_TabFolder_8.Controls.Add(Me.OPT_GridCollapseToUsed_Flanges)
        Me._FRM_TabFolder_8.Controls.Add(Me.OPT_GridShowAll_Flanges)
        Me._FRM_TabFolder_8.Controls.Add(Me.OPT_GridCollapseAll_Flanges)
        Me._FRM_TabFolder_8.Controls.Add(Me.GRD_AddLoss_Flanges)
        Me._FRM_TabFolder_8.Controls.Add(Me.LBL_TotalK_Flanges)
        Me._FRM_TabFolder_8.Controls.Add(Me.LBL_TitleTotalK_Flanges)
        Me._FRM_TabFolder_8.Controls.Add(Me.IMG_Component_Flanges)
        Me._FRM_TabFolder_8.Controls.Add(Me.LBL_ItemInfo_Flanges)
        Me._FRM_TabFolder_8.Controls.Add(Me.LBL_ItemLossHeader_Flanges)
        Me._FRM_TabFolder_8.Controls.Add(Me.LBL_ItemLoss_Flanges)
        Me._FRM_TabFolder_8.Controls.Add(Me.LBL_LossK_Flanges)
        Me._FRM_TabFolder_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_8.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_8.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_8.Name = "_FRM_TabFolder_8"
        Me._FRM_TabFolder_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_8.Size = New System.Drawing.Size(700, 414)
        Me._FRM_TabFolder_8.TabIndex = 0
        Me._FRM_TabFolder_8.Text = "Frame1"
        '
        'CHK_ShowFavorites_Flange
        '
        Me.CHK_ShowFavorites_Flange.AutoSize = True
        Me.CHK_ShowFavorites_Flange.Location = New System.Drawing.Point(22, 85)
        Me.CHK_ShowFavorites_Flange.Name = "CHK_ShowFavorites_Flange"
        Me.CHK_ShowFavorites_Flange.Size = New System.Drawing.Size(123, 17)
        Me.CHK_ShowFavorites_Flange.TabIndex = 1
        Me.CHK_ShowFavorites_Flange.Text = "Show Favorites Only"
        Me.CHK_ShowFavorites_Flange.UseVisualStyleBackColor = True
        '
        'FRM_Source_Flanges
        '
        Me.FRM_Source_Flanges.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Source_Flanges.Controls.Add(Me.CHK_Flange_Other)
        Me.FRM_Source_Flanges.Controls.Add(Me.CHK_Flange_User)
        Me.FRM_Source_Flanges.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Source_Flanges.Location = New System.Drawing.Point(22, 11)
        Me.FRM_Source_Flanges.Name = "FRM_Source_Flanges"
        Me.FRM_Source_Flanges.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Source_Flanges.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Source_Flanges.Size = New System.Drawing.Size(155, 68)
        Me.FRM_Source_Flanges.TabIndex = 0
        Me.FRM_Source_Flanges.TabStop = False
        Me.FRM_Source_Flanges.Text = "Loss Source"
        '
        'CHK_Flange_Other
        '
        Me.CHK_Flange_Other.AutoSize = True
        Me.CHK_Flange_Other.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_Flange_Other.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_Flange_Other.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_Flange_Other.Location = New System.Drawing.Point(16, 22)
        Me.CHK_Flange_Other.Name = "CHK_Flange_Other"
        Me.CHK_Flange_Other.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_Flange_Other.Size = New System.Drawing.Size(52, 17)
        Me.CHK_Flange_Other.TabIndex = 0
        Me.CHK_Flange_Other.Text = "Othe&r"
        Me.CHK_Flange_Other.UseVisualStyleBackColor = False
        '
        'CHK_Flange_User
        '
        Me.CHK_Flange_User.AutoSize = True
        Me.CHK_Flange_User.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_Flange_User.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_Flange_User.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_Flange_User.Location = New System.Drawing.Point(16, 41)
        Me.CHK_Flange_User.Name = "CHK_Flange_User"
        Me.CHK_Flange_User.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_Flange_User.Size = New System.Drawing.Size(48, 17)
        Me.CHK_Flange_User.TabIndex = 1
        Me.CHK_Flange_User.Text = "&User"
        Me.CHK_Flange_User.UseVisualStyleBackColor = False
        '
        'GRD_AddLoss_Flanges
        '
        Me.GRD_AddLoss_Flanges.Cols = 2
        Me.GRD_AddLoss_Flanges.ColumnInfo = "2,0,0,0,0,100,Columns:"
        Me.GRD_AddLoss_Flanges.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_AddLoss_Flanges.EditOptions = C1.Win.C1FlexGrid.EditFlags.[Default]
        Me.GRD_AddLoss_Flanges.FixedCols = 0
        Me.GRD_AddLoss_Flanges.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.GRD_AddLoss_Flanges.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_AddLoss_Flanges.Location = New System.Drawing.Point(188, 17)
        Me.GRD_AddLoss_Flanges.Name = "GRD_AddLoss_Flanges"
        Me.GRD_AddLoss_Flanges.NodeClosedPicture = Nothing
        Me.GRD_AddLoss_Flanges.NodeOpenPicture = Nothing
        Me.GRD_AddLoss_Flanges.OutlineCol = -1
        Me.GRD_AddLoss_Flanges.Size = New System.Drawing.Size(460, 352)
        Me.GRD_AddLoss_Flanges.StyleInfo = resources.GetString("GRD_AddLoss_Flanges.StyleInfo")
        Me.GRD_AddLoss_Flanges.TabIndex = 11
        Me.GRD_AddLoss_Flanges.TreeColor = System.Drawing.Color.DarkGray
        '
        'LBL_TotalK_Flanges
        '
        Me.LBL_TotalK_Flanges.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_TotalK_Flanges.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LBL_TotalK_Flanges.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_TotalK_Flanges.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_TotalK_Flanges.Location = New System.Drawing.Point(577, 382)
        Me.LBL_TotalK_Flanges.Name = "LBL_TotalK_Flanges"
        Me.LBL_TotalK_Flanges.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_TotalK_Flanges.Size = New System.Drawing.Size(71, 18)
        Me.LBL_TotalK_Flanges.TabIndex = 10
        Me.LBL_TotalK_Flanges.Text = "0.0"
        Me.LBL_TotalK_Flanges.Visible = False
        '
        'LBL_TitleTotalK_Flanges
        '
        Me.LBL_TitleTotalK_Flanges.BackColor = System.Drawing.Color.Transparent
        Me.LBL_TitleTotalK_Flanges.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_TitleTotalK_Flanges.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_TitleTotalK_Flanges.Location = New System.Drawing.Point(336, 382)
        Me.LBL_TitleTotalK_Flanges.Name = "LBL_TitleTotalK_Flanges"
        Me.LBL_TitleTotalK_Flanges.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_TitleTotalK_Flanges.Size = New System.Drawing.Size(233, 14)
        Me.LBL_TitleTotalK_Flanges.TabIndex = 9
        Me.LBL_TitleTotalK_Flanges.Text = "Total K for Bends:"
        Me.LBL_TitleTotalK_Flanges.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LBL_TitleTotalK_Flanges.Visible = False
        '
        'IMG_Component_Flanges
        '
        Me.IMG_Component_Flanges.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IMG_Component_Flanges.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Component_Flanges.Location = New System.Drawing.Point(90, 299)
        Me.IMG_Component_Flanges.Name = "IMG_Component_Flanges"
        Me.IMG_Component_Flanges.Size = New System.Drawing.Size(90, 70)
        Me.IMG_Component_Flanges.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
    End Sub
#End Region
End Class
