Partial Friend Class TankForm
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TankForm))
        FRM_Display.Padding = New System.Windows.Forms.Padding(0)
        FRM_Display.RightToLeft = System.Windows.Forms.RightToLeft.No
        FRM_Display.Size = New System.Drawing.Size(204, 72)
        FRM_Display.TabIndex = 0
        FRM_Display.TabStop = False
        FRM_Display.Text = "Display on Workspace"
        CHK_DisplayName.BackColor = System.Drawing.SystemColors.Control
        CHK_DisplayName.Cursor = System.Windows.Forms.Cursors.Default
        CHK_DisplayName.ForeColor = System.Drawing.SystemColors.ControlText
        CHK_DisplayName.Location = New System.Drawing.Point(16, 45)
        CHK_DisplayName.Name = "CHK_DisplayName"
        CHK_DisplayName.RightToLeft = System.Windows.Forms.RightToLeft.No
        CHK_DisplayName.Size = New System.Drawing.Size(127, 19)
        CHK_DisplayName.TabIndex = 1
        CHK_DisplayName.Text = "J&unction Name"
        CHK_DisplayName.UseVisualStyleBackColor = False
        CHK_DisplayNumber.BackColor = System.Drawing.SystemColors.Control
        CHK_DisplayNumber.Cursor = System.Windows.Forms.Cursors.Default
        CHK_DisplayNumber.ForeColor = System.Drawing.SystemColors.ControlText
        CHK_DisplayNumber.Location = New System.Drawing.Point(16, 20)
        CHK_DisplayNumber.Name = "CHK_DisplayNumber"
        CHK_DisplayNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        CHK_DisplayNumber.Size = New System.Drawing.Size(127, 19)
        CHK_DisplayNumber.TabIndex = 0
        CHK_DisplayNumber.Text = "Junction Numb&er"
        CHK_DisplayNumber.UseVisualStyleBackColor = False
        FRM_Design.BackColor = System.Drawing.SystemColors.Control
        FRM_Design.Controls.Add(TXT_DesignFactorJct)
        FRM_Design.Controls.Add(Label12)
        FRM_Design.ForeColor = System.Drawing.SystemColors.ControlText
        FRM_Design.Location = New System.Drawing.Point(17, 89)
        FRM_Design.Name = "FRM_Design"
        FRM_Design.Padding = New System.Windows.Forms.Padding(0)
        FRM_Design.RightToLeft = System.Windows.Forms.RightToLeft.No
        FRM_Design.Size = New System.Drawing.Size(204, 45)
        FRM_Design.TabIndex = 1
        FRM_Design.TabStop = False
        FRM_Design.Text = "Design Factor"
        TXT_DesignFactorJct.AcceptsReturn = True
        TXT_DesignFactorJct.BackColor = System.Drawing.SystemColors.Window
        TXT_DesignFactorJct.Cursor = System.Windows.Forms.Cursors.IBeam
        TXT_DesignFactorJct.ForeColor = System.Drawing.SystemColors.WindowText
        TXT_DesignFactorJct.Location = New System.Drawing.Point(157, 16)
        TXT_DesignFactorJct.MaxLength = 0
        TXT_DesignFactorJct.Name = "TXT_DesignFactorJct"
        TXT_DesignFactorJct.RightToLeft = System.Windows.Forms.RightToLeft.No
        TXT_DesignFactorJct.Size = New System.Drawing.Size(33, 21)
        TXT_DesignFactorJct.TabIndex = 1
        TXT_DesignFactorJct.Text = "1"
        Label12.BackColor = System.Drawing.SystemColors.Control
        Label12.Cursor = System.Windows.Forms.Cursors.Default
        Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Label12.Location = New System.Drawing.Point(16, 21)
        Label12.Name = "Label12"
        Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label12.Size = New System.Drawing.Size(132, 17)
        Label12.TabIndex = 0
        Label12.Text = "Junction &Friction Loss:"
        FRM_Icon.BackColor = System.Drawing.SystemColors.Control
        FRM_Icon.Controls.Add(BTN_ChangeIcon)
        FRM_Icon.Controls.Add(CMB_IconSize)
        FRM_Icon.Controls.Add(CHK_DefaultIconSize)
        FRM_Icon.Controls.Add(IMG_Icon)
        FRM_Icon.Controls.Add(LBL_IconSize)
        FRM_Icon.ForeColor = System.Drawing.SystemColors.ControlText
        FRM_Icon.Location = New System.Drawing.Point(17, 139)
        FRM_Icon.Name = "FRM_Icon"
        FRM_Icon.Padding = New System.Windows.Forms.Padding(0)
        FRM_Icon.RightToLeft = System.Windows.Forms.RightToLeft.No
        FRM_Icon.Size = New System.Drawing.Size(204, 105)
        FRM_Icon.TabIndex = 2
        FRM_Icon.TabStop = False
        FRM_Icon.Text = "Workspace Icon"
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
        CMB_IconSize.BackColor = System.Drawing.SystemColors.Window
        CMB_IconSize.Cursor = System.Windows.Forms.Cursors.Default
        CMB_IconSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CMB_IconSize.Enabled = False
        CMB_IconSize.ForeColor = System.Drawing.SystemColors.WindowText
        CMB_IconSize.Location = New System.Drawing.Point(123, 74)
        CMB_IconSize.Name = "CMB_IconSize"
        CMB_IconSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        CMB_IconSize.Size = New System.Drawing.Size(73, 21)
        CMB_IconSize.TabIndex = 3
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
        IMG_Icon.Cursor = System.Windows.Forms.Cursors.Default
        IMG_Icon.Location = New System.Drawing.Point(16, 17)
        IMG_Icon.Name = "IMG_Icon"
        IMG_Icon.Size = New System.Drawing.Size(42, 32)
        IMG_Icon.TabIndex = 99
        IMG_Icon.TabStop = False
        LBL_IconSize.BackColor = System.Drawing.SystemColors.Control
        LBL_IconSize.Cursor = System.Windows.Forms.Cursors.Default
        LBL_IconSize.Enabled = False
        LBL_IconSize.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_IconSize.Location = New System.Drawing.Point(33, 77)
        LBL_IconSize.Name = "LBL_IconSize"
        LBL_IconSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_IconSize.Size = New System.Drawing.Size(97, 14)
        LBL_IconSize.TabIndex = 2
        LBL_IconSize.Text = "Custom Icon Si&ze:"
        TAB_Transient.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        TAB_Transient.Appearance.PageClient.Options.UseBackColor = True
        TAB_Transient.Controls.Add(_FRM_TabFolder_3)
        TAB_Transient.Name = "TAB_Transient"
        TAB_Transient.Size = New System.Drawing.Size(724, 450)
        TAB_Transient.TabVisible = True
        TAB_Transient.Text = "&Transient"
        _FRM_TabFolder_3.BackColor = System.Drawing.SystemColors.Control
        _FRM_TabFolder_3.Controls.Add(FRM_TransientData)
        _FRM_TabFolder_3.Controls.Add(FRM_Event)
        _FRM_TabFolder_3.Controls.Add(FRM_ApplyTransient)
        _FRM_TabFolder_3.Controls.Add(CMB_TransientModel)
        _FRM_TabFolder_3.Controls.Add(LBL_TransientType)
        _FRM_TabFolder_3.Cursor = System.Windows.Forms.Cursors.Default
        _FRM_TabFolder_3.Dock = System.Windows.Forms.DockStyle.Fill
        _FRM_TabFolder_3.ForeColor = System.Drawing.SystemColors.ControlText
        _FRM_TabFolder_3.Location = New System.Drawing.Point(0, 0)
        _FRM_TabFolder_3.Name = "_FRM_TabFolder_3"
        _FRM_TabFolder_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        _FRM_TabFolder_3.Size = New System.Drawing.Size(724, 450)
        _FRM_TabFolder_3.TabIndex = 0
        _FRM_TabFolder_3.Text = "Frame1"
        FRM_TransientData.BackColor = System.Drawing.SystemColors.Control
        FRM_TransientData.Controls.Add(OPT_AbsoluteTransient_Relative)
        FRM_TransientData.Controls.Add(OPT_AbsoluteTransient_Absolute)
        FRM_TransientData.Controls.Add(TAB_TransientData)
        FRM_TransientData.ForeColor = System.Drawing.SystemColors.ControlText
        FRM_TransientData.Location = New System.Drawing.Point(354, 37)
        FRM_TransientData.Name = "FRM_TransientData"
        FRM_TransientData.Padding = New System.Windows.Forms.Padding(0)
        FRM_TransientData.RightToLeft = System.Windows.Forms.RightToLeft.No
        FRM_TransientData.Size = New System.Drawing.Size(349, 395)
        FRM_TransientData.TabIndex = 4
        FRM_TransientData.TabStop = False
        FRM_TransientData.Text = "Transient Data"
        OPT_AbsoluteTransient_Relative.BackColor = System.Drawing.SystemColors.Control
        OPT_AbsoluteTransient_Relative.Cursor = System.Windows.Forms.Cursors.Default
        OPT_AbsoluteTransient_Relative.ForeColor = System.Drawing.SystemColors.ControlText
        OPT_AbsoluteTransient_Relative.Location = New System.Drawing.Point(16, 36)
        OPT_AbsoluteTransient_Relative.Name = "OPT_AbsoluteTransient_Relative"
        OPT_AbsoluteTransient_Relative.RightToLeft = System.Windows.Forms.RightToLeft.No
        OPT_AbsoluteTransient_Relative.Size = New System.Drawing.Size(193, 19)
        OPT_AbsoluteTransient_Relative.TabIndex = 1
        OPT_AbsoluteTransient_Relative.TabStop = True
        OPT_AbsoluteTransient_Relative.Tag = "1"
        OPT_AbsoluteTransient_Relative.Text = "Relative To Steady-State Val&ue"
        OPT_AbsoluteTransient_Relative.UseVisualStyleBackColor = False
        OPT_AbsoluteTransient_Absolute.BackColor = System.Drawing.SystemColors.Control
        OPT_AbsoluteTransient_Absolute.Cursor = System.Windows.Forms.Cursors.Default
        OPT_AbsoluteTransient_Absolute.ForeColor = System.Drawing.SystemColors.ControlText
        OPT_AbsoluteTransient_Absolute.Location = New System.Drawing.Point(16, 17)
        OPT_AbsoluteTransient_Absolute.Name = "OPT_AbsoluteTransient_Absolute"
        OPT_AbsoluteTransient_Absolute.RightToLeft = System.Windows.Forms.RightToLeft.No
        OPT_AbsoluteTransient_Absolute.Size = New System.Drawing.Size(145, 19)
        OPT_AbsoluteTransient_Absolute.TabIndex = 0
        OPT_AbsoluteTransient_Absolute.TabStop = True
        OPT_AbsoluteTransient_Absolute.Tag = "0"
        OPT_AbsoluteTransient_Absolute.Text = "Absolute Val&ues"
        OPT_AbsoluteTransient_Absolute.UseVisualStyleBackColor = False
        TAB_TransientData.Alignment = System.Windows.Forms.TabAlignment.Bottom
        TAB_TransientData.Controls.Add(TAB_TransientData_FirstTransient)
        TAB_TransientData.Controls.Add(TAB_TransientData_SecondTransient)
        TAB_TransientData.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Bottom
        TAB_TransientData.ImageList = Nothing
        TAB_TransientData.Location = New System.Drawing.Point(16, 59)
        TAB_TransientData.Name = "TAB_TransientData"
        TAB_TransientData.SelectedIndex = 0
        TAB_TransientData.SelectedTab = TAB_TransientData_FirstTransient
        TAB_TransientData.SelectedTabPage = TAB_TransientData_FirstTransient
        TAB_TransientData.ShowTabHeader = DevExpress.Utils.DefaultBoolean.[True]
        TAB_TransientData.ShowTabs = True
        TAB_TransientData.Size = New System.Drawing.Size(256, 333)
        TAB_TransientData.TabIndex = 2
        TAB_TransientData.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {TAB_TransientData_FirstTransient, TAB_TransientData_SecondTransient})
        TAB_TransientData.TabsSpacing = 0
        TAB_TransientData_FirstTransient.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        TAB_TransientData_FirstTransient.Appearance.PageClient.Options.UseBackColor = True
        TAB_TransientData_FirstTransient.Controls.Add(FRM_TransientTab_FirstTransient)
        TAB_TransientData_FirstTransient.Name = "TAB_TransientData_FirstTransient"
        TAB_TransientData_FirstTransient.Size = New System.Drawing.Size(254, 308)
        TAB_TransientData_FirstTransient.TabVisible = True
        TAB_TransientData_FirstTransient.Text = "&First Transient"
        FRM_TransientTab_FirstTransient.BackColor = System.Drawing.SystemColors.Control
        FRM_TransientTab_FirstTransient.Controls.Add(BTN_EditTransGrid_FirstTransient)
        FRM_TransientTab_FirstTransient.Controls.Add(CHK_RepeatTransient_FirstTransient)
        FRM_TransientTab_FirstTransient.Controls.Add(BTN_ShowGraph_FirstTransient)
        FRM_TransientTab_FirstTransient.Controls.Add(GRD_TransientData_FirstTransient)
        FRM_TransientTab_FirstTransient.Cursor = System.Windows.Forms.Cursors.Default
        FRM_TransientTab_FirstTransient.Dock = System.Windows.Forms.DockStyle.Fill
        FRM_TransientTab_FirstTransient.ForeColor = System.Drawing.SystemColors.ControlText
        FRM_TransientTab_FirstTransient.Location = New System.Drawing.Point(0, 0)
        FRM_TransientTab_FirstTransient.Name = "FRM_TransientTab_FirstTransient"
        FRM_TransientTab_FirstTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        FRM_TransientTab_FirstTransient.Size = New System.Drawing.Size(254, 308)
        FRM_TransientTab_FirstTransient.TabIndex = 0
        FRM_TransientTab_FirstTransient.Text = "Frame1"
        BTN_EditTransGrid_FirstTransient.ContextMenuStrip = mEditGrid
        BTN_EditTransGrid_FirstTransient.Image = My.Resources.Resources.aft16_Table_Draw
        BTN_EditTransGrid_FirstTransient.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        BTN_EditTransGrid_FirstTransient.Location = New System.Drawing.Point(4, 256)
        BTN_EditTransGrid_FirstTransient.Name = "BTN_EditTransGrid_FirstTransient"
        BTN_EditTransGrid_FirstTransient.Size = New System.Drawing.Size(103, 23)
        BTN_EditTransGrid_FirstTransient.SplitMenu = Nothing
        BTN_EditTransGrid_FirstTransient.SplitMenuStrip = mEditGrid
        BTN_EditTransGrid_FirstTransient.TabIndex = 201
        BTN_EditTransGrid_FirstTransient.Text = "          Edit Table"
        BTN_EditTransGrid_FirstTransient.UseVisualStyleBackColor = True
        CHK_RepeatTransient_FirstTransient.BackColor = System.Drawing.SystemColors.Control
        CHK_RepeatTransient_FirstTransient.Cursor = System.Windows.Forms.Cursors.Default
        CHK_RepeatTransient_FirstTransient.ForeColor = System.Drawing.SystemColors.ControlText
        CHK_RepeatTransient_FirstTransient.Location = New System.Drawing.Point(5, 281)
        CHK_RepeatTransient_FirstTransient.Name = "CHK_RepeatTransient_FirstTransient"
        CHK_RepeatTransient_FirstTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        CHK_RepeatTransient_FirstTransient.Size = New System.Drawing.Size(117, 22)
        CHK_RepeatTransient_FirstTransient.TabIndex = 2
        CHK_RepeatTransient_FirstTransient.Text = "&Repeat Transient"
        CHK_RepeatTransient_FirstTransient.UseVisualStyleBackColor = False
        BTN_ShowGraph_FirstTransient.BackColor = System.Drawing.SystemColors.Control
        BTN_ShowGraph_FirstTransient.Cursor = System.Windows.Forms.Cursors.Default
        BTN_ShowGraph_FirstTransient.ForeColor = System.Drawing.SystemColors.ControlText
        BTN_ShowGraph_FirstTransient.Location = New System.Drawing.Point(113, 256)
        BTN_ShowGraph_FirstTransient.Name = "BTN_ShowGraph_FirstTransient"
        BTN_ShowGraph_FirstTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        BTN_ShowGraph_FirstTransient.Size = New System.Drawing.Size(93, 23)
        BTN_ShowGraph_FirstTransient.TabIndex = 1
        BTN_ShowGraph_FirstTransient.Text = "Sho&w Graph..."
        BTN_ShowGraph_FirstTransient.UseVisualStyleBackColor = False
        GRD_TransientData_FirstTransient.ColumnInfo = "10,1,0,0,0,100,Columns:"
        GRD_TransientData_FirstTransient.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        GRD_TransientData_FirstTransient.ExtendLastCol = True
        GRD_TransientData_FirstTransient.Font = New System.Drawing.Font("Tahoma", 8.25!)
        GRD_TransientData_FirstTransient.GridColorFixed = System.Drawing.SystemColors.ControlDark
        GRD_TransientData_FirstTransient.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        GRD_TransientData_FirstTransient.Location = New System.Drawing.Point(5, 5)
        GRD_TransientData_FirstTransient.Name = "GRD_TransientData_FirstTransient"
        GRD_TransientData_FirstTransient.NodeClosedPicture = Nothing
        GRD_TransientData_FirstTransient.NodeOpenPicture = Nothing
        GRD_TransientData_FirstTransient.OutlineCol = -1
        GRD_TransientData_FirstTransient.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        GRD_TransientData_FirstTransient.Size = New System.Drawing.Size(242, 245)
        GRD_TransientData_FirstTransient.StyleInfo = resources.GetString("GRD_TransientData_FirstTransient.StyleInfo")
        GRD_TransientData_FirstTransient.TabIndex = 3
        GRD_TransientData_FirstTransient.TreeColor = System.Drawing.Color.DarkGray
        TAB_TransientData_SecondTransient.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        TAB_TransientData_SecondTransient.Appearance.PageClient.Options.UseBackColor = True
        TAB_TransientData_SecondTransient.Controls.Add(FRM_TransientTab_SecondTransient)
        TAB_TransientData_SecondTransient.Name = "TAB_TransientData_SecondTransient"
        TAB_TransientData_SecondTransient.Size = New System.Drawing.Size(254, 308)
        TAB_TransientData_SecondTransient.TabVisible = True
        TAB_TransientData_SecondTransient.Text = "S&econd Transient"
        FRM_TransientTab_SecondTransient.BackColor = System.Drawing.SystemColors.Control
        FRM_TransientTab_SecondTransient.Controls.Add(BTN_EditTransGrid_SecondTransient)
        FRM_TransientTab_SecondTransient.Controls.Add(BTN_ShowGraph_SecondTransient)
        FRM_TransientTab_SecondTransient.Controls.Add(CHK_RepeatTransient_SecondTransient)
        FRM_TransientTab_SecondTransient.Controls.Add(GRD_TransientData_SecondTransient)
        FRM_TransientTab_SecondTransient.Cursor = System.Windows.Forms.Cursors.Default
        FRM_TransientTab_SecondTransient.Dock = System.Windows.Forms.DockStyle.Fill
        FRM_TransientTab_SecondTransient.ForeColor = System.Drawing.SystemColors.ControlText
        FRM_TransientTab_SecondTransient.Location = New System.Drawing.Point(0, 0)
        FRM_TransientTab_SecondTransient.Name = "FRM_TransientTab_SecondTransient"
        FRM_TransientTab_SecondTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        FRM_TransientTab_SecondTransient.Size = New System.Drawing.Size(254, 308)
        FRM_TransientTab_SecondTransient.TabIndex = 0
        FRM_TransientTab_SecondTransient.Text = "Frame1"
        BTN_EditTransGrid_SecondTransient.ContextMenuStrip = mEditGrid
        BTN_EditTransGrid_SecondTransient.Image = My.Resources.Resources.aft16_Table_Draw
        BTN_EditTransGrid_SecondTransient.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        BTN_EditTransGrid_SecondTransient.Location = New System.Drawing.Point(4, 256)
        BTN_EditTransGrid_SecondTransient.Name = "BTN_EditTransGrid_SecondTransient"
        BTN_EditTransGrid_SecondTransient.Size = New System.Drawing.Size(103, 23)
        BTN_EditTransGrid_SecondTransient.SplitMenu = Nothing
        BTN_EditTransGrid_SecondTransient.SplitMenuStrip = mEditGrid
        BTN_EditTransGrid_SecondTransient.TabIndex = 202
        BTN_EditTransGrid_SecondTransient.Text = "          Edit Table"
        BTN_EditTransGrid_SecondTransient.UseVisualStyleBackColor = True
        BTN_ShowGraph_SecondTransient.BackColor = System.Drawing.SystemColors.Control
        BTN_ShowGraph_SecondTransient.Cursor = System.Windows.Forms.Cursors.Default
        BTN_ShowGraph_SecondTransient.ForeColor = System.Drawing.SystemColors.ControlText
        BTN_ShowGraph_SecondTransient.Location = New System.Drawing.Point(113, 256)
        BTN_ShowGraph_SecondTransient.Name = "BTN_ShowGraph_SecondTransient"
        BTN_ShowGraph_SecondTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        BTN_ShowGraph_SecondTransient.Size = New System.Drawing.Size(93, 23)
        BTN_ShowGraph_SecondTransient.TabIndex = 1
        BTN_ShowGraph_SecondTransient.Text = "Sho&w Graph..."
        BTN_ShowGraph_SecondTransient.UseVisualStyleBackColor = False
        CHK_RepeatTransient_SecondTransient.BackColor = System.Drawing.SystemColors.Control
        CHK_RepeatTransient_SecondTransient.Cursor = System.Windows.Forms.Cursors.Default
        CHK_RepeatTransient_SecondTransient.ForeColor = System.Drawing.SystemColors.ControlText
        CHK_RepeatTransient_SecondTransient.Location = New System.Drawing.Point(5, 281)
        CHK_RepeatTransient_SecondTransient.Name = "CHK_RepeatTransient_SecondTransient"
        CHK_RepeatTransient_SecondTransient.RightToLeft = System.Windows.Forms.RightToLeft.No
        CHK_RepeatTransient_SecondTransient.Size = New System.Drawing.Size(120, 22)
        CHK_RepeatTransient_SecondTransient.TabIndex = 2
        CHK_RepeatTransient_SecondTransient.Text = "&Repeat Transient"
        CHK_RepeatTransient_SecondTransient.UseVisualStyleBackColor = False
        GRD_TransientData_SecondTransient.ColumnInfo = "10,1,0,0,0,100,Columns:"
        GRD_TransientData_SecondTransient.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        GRD_TransientData_SecondTransient.ExtendLastCol = True
        GRD_TransientData_SecondTransient.Font = New System.Drawing.Font("Tahoma", 8.25!)
        GRD_TransientData_SecondTransient.GridColorFixed = System.Drawing.SystemColors.ControlDark
        GRD_TransientData_SecondTransient.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        GRD_TransientData_SecondTransient.Location = New System.Drawing.Point(5, 5)
        GRD_TransientData_SecondTransient.Name = "GRD_TransientData_SecondTransient"
        GRD_TransientData_SecondTransient.NodeClosedPicture = Nothing
        GRD_TransientData_SecondTransient.NodeOpenPicture = Nothing
        GRD_TransientData_SecondTransient.OutlineCol = -1
        GRD_TransientData_SecondTransient.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        GRD_TransientData_SecondTransient.Size = New System.Drawing.Size(242, 245)
        GRD_TransientData_SecondTransient.StyleInfo = resources.GetString("GRD_TransientData_SecondTransient.StyleInfo")
        GRD_TransientData_SecondTransient.TabIndex = 3
        GRD_TransientData_SecondTransient.TreeColor = System.Drawing.Color.DarkGray
        FRM_Event.BackColor = System.Drawing.SystemColors.Control
        FRM_Event.Controls.Add(OPT_StartTransient_DualSequential)
        FRM_Event.Controls.Add(OPT_StartTransient_Single)
        FRM_Event.Controls.Add(OPT_StartTransient_Time)
        FRM_Event.Controls.Add(OPT_StartTransient_DualCyclic)
        FRM_Event.Controls.Add(TAB_Event)
        FRM_Event.ForeColor = System.Drawing.SystemColors.ControlText
        FRM_Event.Location = New System.Drawing.Point(14, 104)
        FRM_Event.Name = "FRM_Event"
        FRM_Event.Padding = New System.Windows.Forms.Padding(0)
        FRM_Event.RightToLeft = System.Windows.Forms.RightToLeft.No
        FRM_Event.Size = New System.Drawing.Size(330, 328)
        FRM_Event.TabIndex = 3
        FRM_Event.TabStop = False
        FRM_Event.Text = "Initiation of Transient"
        OPT_StartTransient_DualSequential.BackColor = System.Drawing.SystemColors.Control
        OPT_StartTransient_DualSequential.Cursor = System.Windows.Forms.Cursors.Default
        OPT_StartTransient_DualSequential.ForeColor = System.Drawing.SystemColors.ControlText
        OPT_StartTransient_DualSequential.Location = New System.Drawing.Point(118, 36)
        OPT_StartTransient_DualSequential.Name = "OPT_StartTransient_DualSequential"
        OPT_StartTransient_DualSequential.RightToLeft = System.Windows.Forms.RightToLeft.No
        OPT_StartTransient_DualSequential.Size = New System.Drawing.Size(137, 19)
        OPT_StartTransient_DualSequential.TabIndex = 3
        OPT_StartTransient_DualSequential.TabStop = True
        OPT_StartTransient_DualSequential.Tag = "3"
        OPT_StartTransient_DualSequential.Text = "Dual Event Se&quential"
        OPT_StartTransient_DualSequential.UseVisualStyleBackColor = False
        OPT_StartTransient_Single.BackColor = System.Drawing.SystemColors.Control
        OPT_StartTransient_Single.Cursor = System.Windows.Forms.Cursors.Default
        OPT_StartTransient_Single.ForeColor = System.Drawing.SystemColors.ControlText
        OPT_StartTransient_Single.Location = New System.Drawing.Point(22, 36)
        OPT_StartTransient_Single.Name = "OPT_StartTransient_Single"
        OPT_StartTransient_Single.RightToLeft = System.Windows.Forms.RightToLeft.No
        OPT_StartTransient_Single.Size = New System.Drawing.Size(89, 19)
        OPT_StartTransient_Single.TabIndex = 2
        OPT_StartTransient_Single.TabStop = True
        OPT_StartTransient_Single.Tag = "1"
        OPT_StartTransient_Single.Text = "&Single Event"
        OPT_StartTransient_Single.UseVisualStyleBackColor = False
        OPT_StartTransient_Time.BackColor = System.Drawing.SystemColors.Control
        OPT_StartTransient_Time.Cursor = System.Windows.Forms.Cursors.Default
        OPT_StartTransient_Time.ForeColor = System.Drawing.SystemColors.ControlText
        OPT_StartTransient_Time.Location = New System.Drawing.Point(22, 18)
        OPT_StartTransient_Time.Name = "OPT_StartTransient_Time"
        OPT_StartTransient_Time.RightToLeft = System.Windows.Forms.RightToLeft.No
        OPT_StartTransient_Time.Size = New System.Drawing.Size(49, 19)
        OPT_StartTransient_Time.TabIndex = 0
        OPT_StartTransient_Time.TabStop = True
        OPT_StartTransient_Time.Tag = "0"
        OPT_StartTransient_Time.Text = "T&ime"
        OPT_StartTransient_Time.UseVisualStyleBackColor = False
        OPT_StartTransient_DualCyclic.BackColor = System.Drawing.SystemColors.Control
        OPT_StartTransient_DualCyclic.Cursor = System.Windows.Forms.Cursors.Default
        OPT_StartTransient_DualCyclic.ForeColor = System.Drawing.SystemColors.ControlText
        OPT_StartTransient_DualCyclic.Location = New System.Drawing.Point(118, 18)
        OPT_StartTransient_DualCyclic.Name = "OPT_StartTransient_DualCyclic"
        OPT_StartTransient_DualCyclic.RightToLeft = System.Windows.Forms.RightToLeft.No
        OPT_StartTransient_DualCyclic.Size = New System.Drawing.Size(153, 19)
        OPT_StartTransient_DualCyclic.TabIndex = 1
        OPT_StartTransient_DualCyclic.TabStop = True
        OPT_StartTransient_DualCyclic.Tag = "2"
        OPT_StartTransient_DualCyclic.Text = "Dual Event C&yclic"
        OPT_StartTransient_DualCyclic.UseVisualStyleBackColor = False
        TAB_Event.Alignment = System.Windows.Forms.TabAlignment.Bottom
        TAB_Event.Controls.Add(TAB_Event_FirstEvent)
        TAB_Event.Controls.Add(TAB_Event_SecondEvent)
        TAB_Event.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Bottom
        TAB_Event.ImageList = Nothing
        TAB_Event.Location = New System.Drawing.Point(16, 60)
        TAB_Event.Name = "TAB_Event"
        TAB_Event.SelectedIndex = 0
        TAB_Event.SelectedTab = TAB_Event_FirstEvent
        TAB_Event.SelectedTabPage = TAB_Event_FirstEvent
        TAB_Event.ShowTabHeader = DevExpress.Utils.DefaultBoolean.[True]
        TAB_Event.ShowTabs = True
        TAB_Event.Size = New System.Drawing.Size(298, 265)
        TAB_Event.TabIndex = 0
        TAB_Event.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {TAB_Event_FirstEvent, TAB_Event_SecondEvent})
        TAB_Event.TabsSpacing = 0
        TAB_Event_FirstEvent.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        TAB_Event_FirstEvent.Appearance.PageClient.Options.UseBackColor = True
        TAB_Event_FirstEvent.Controls.Add(FRM_EventTab_FirstEvent)
        TAB_Event_FirstEvent.Name = "TAB_Event_FirstEvent"
        TAB_Event_FirstEvent.Size = New System.Drawing.Size(296, 240)
        TAB_Event_FirstEvent.TabVisible = True
        TAB_Event_FirstEvent.Text = "First Event"
        FRM_EventTab_FirstEvent.BackColor = System.Drawing.SystemColors.Control
        FRM_EventTab_FirstEvent.Controls.Add(CMB_EventOperator_FirstEvent)
        FRM_EventTab_FirstEvent.Controls.Add(CMB_EventSecondObject_FirstEvent)
        FRM_EventTab_FirstEvent.Controls.Add(CMB_EventSecondLocation_FirstEvent)
        FRM_EventTab_FirstEvent.Controls.Add(CMB_EventFirstObject_FirstEvent)
        FRM_EventTab_FirstEvent.Controls.Add(CMB_EventFirstLocation_FirstEvent)
        FRM_EventTab_FirstEvent.Controls.Add(TXT_EventValue_FirstEvent)
        FRM_EventTab_FirstEvent.Controls.Add(CMB_EventValueUnits_FirstEvent)
        FRM_EventTab_FirstEvent.Controls.Add(CMB_EventParameter_FirstEvent)
        FRM_EventTab_FirstEvent.Controls.Add(LBL_Operator_FirstEvent)
        FRM_EventTab_FirstEvent.Controls.Add(LBL_EventSecondObject_FirstEvent)
        FRM_EventTab_FirstEvent.Controls.Add(LBL_EventFirstObject_FirstEvent)
        FRM_EventTab_FirstEvent.Controls.Add(LBL_EventValue_FirstEvent)
        FRM_EventTab_FirstEvent.Controls.Add(LBL_EventParameter_FirstEvent)
        FRM_EventTab_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        FRM_EventTab_FirstEvent.Dock = System.Windows.Forms.DockStyle.Fill
        FRM_EventTab_FirstEvent.ForeColor = System.Drawing.SystemColors.ControlText
        FRM_EventTab_FirstEvent.Location = New System.Drawing.Point(0, 0)
        FRM_EventTab_FirstEvent.Name = "FRM_EventTab_FirstEvent"
        FRM_EventTab_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        FRM_EventTab_FirstEvent.Size = New System.Drawing.Size(296, 240)
        FRM_EventTab_FirstEvent.TabIndex = 0
        CMB_EventOperator_FirstEvent.BackColor = System.Drawing.SystemColors.Window
        CMB_EventOperator_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        CMB_EventOperator_FirstEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CMB_EventOperator_FirstEvent.ForeColor = System.Drawing.SystemColors.WindowText
        CMB_EventOperator_FirstEvent.Location = New System.Drawing.Point(86, 37)
        CMB_EventOperator_FirstEvent.Name = "CMB_EventOperator_FirstEvent"
        CMB_EventOperator_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        CMB_EventOperator_FirstEvent.Size = New System.Drawing.Size(166, 21)
        CMB_EventOperator_FirstEvent.TabIndex = 3
        CMB_EventSecondObject_FirstEvent.BackColor = System.Drawing.SystemColors.Window
        CMB_EventSecondObject_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        CMB_EventSecondObject_FirstEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CMB_EventSecondObject_FirstEvent.ForeColor = System.Drawing.SystemColors.WindowText
        CMB_EventSecondObject_FirstEvent.Location = New System.Drawing.Point(86, 111)
        CMB_EventSecondObject_FirstEvent.Name = "CMB_EventSecondObject_FirstEvent"
        CMB_EventSecondObject_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        CMB_EventSecondObject_FirstEvent.Size = New System.Drawing.Size(115, 21)
        CMB_EventSecondObject_FirstEvent.TabIndex = 11
        CMB_EventSecondLocation_FirstEvent.BackColor = System.Drawing.SystemColors.Window
        CMB_EventSecondLocation_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        CMB_EventSecondLocation_FirstEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CMB_EventSecondLocation_FirstEvent.ForeColor = System.Drawing.SystemColors.WindowText
        CMB_EventSecondLocation_FirstEvent.Location = New System.Drawing.Point(204, 111)
        CMB_EventSecondLocation_FirstEvent.Name = "CMB_EventSecondLocation_FirstEvent"
        CMB_EventSecondLocation_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        CMB_EventSecondLocation_FirstEvent.Size = New System.Drawing.Size(83, 21)
        CMB_EventSecondLocation_FirstEvent.TabIndex = 12
        CMB_EventFirstObject_FirstEvent.BackColor = System.Drawing.SystemColors.Window
        CMB_EventFirstObject_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        CMB_EventFirstObject_FirstEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CMB_EventFirstObject_FirstEvent.ForeColor = System.Drawing.SystemColors.WindowText
        CMB_EventFirstObject_FirstEvent.Location = New System.Drawing.Point(86, 86)
        CMB_EventFirstObject_FirstEvent.Name = "CMB_EventFirstObject_FirstEvent"
        CMB_EventFirstObject_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        CMB_EventFirstObject_FirstEvent.Size = New System.Drawing.Size(115, 21)
        CMB_EventFirstObject_FirstEvent.TabIndex = 8
        CMB_EventFirstLocation_FirstEvent.BackColor = System.Drawing.SystemColors.Window
        CMB_EventFirstLocation_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        CMB_EventFirstLocation_FirstEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CMB_EventFirstLocation_FirstEvent.ForeColor = System.Drawing.SystemColors.WindowText
        CMB_EventFirstLocation_FirstEvent.Location = New System.Drawing.Point(204, 86)
        CMB_EventFirstLocation_FirstEvent.Name = "CMB_EventFirstLocation_FirstEvent"
        CMB_EventFirstLocation_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        CMB_EventFirstLocation_FirstEvent.Size = New System.Drawing.Size(83, 21)
        CMB_EventFirstLocation_FirstEvent.TabIndex = 9
        TXT_EventValue_FirstEvent.AcceptsReturn = True
        TXT_EventValue_FirstEvent.BackColor = System.Drawing.SystemColors.Window
        TXT_EventValue_FirstEvent.Cursor = System.Windows.Forms.Cursors.IBeam
        TXT_EventValue_FirstEvent.ForeColor = System.Drawing.SystemColors.WindowText
        TXT_EventValue_FirstEvent.Location = New System.Drawing.Point(86, 61)
        TXT_EventValue_FirstEvent.MaxLength = 0
        TXT_EventValue_FirstEvent.Name = "TXT_EventValue_FirstEvent"
        TXT_EventValue_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        TXT_EventValue_FirstEvent.Size = New System.Drawing.Size(51, 21)
        TXT_EventValue_FirstEvent.TabIndex = 5
        CMB_EventValueUnits_FirstEvent.BackColor = System.Drawing.SystemColors.Window
        CMB_EventValueUnits_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        CMB_EventValueUnits_FirstEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CMB_EventValueUnits_FirstEvent.ForeColor = System.Drawing.SystemColors.WindowText
        CMB_EventValueUnits_FirstEvent.Location = New System.Drawing.Point(140, 61)
        CMB_EventValueUnits_FirstEvent.Name = "CMB_EventValueUnits_FirstEvent"
        CMB_EventValueUnits_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        CMB_EventValueUnits_FirstEvent.Size = New System.Drawing.Size(112, 21)
        CMB_EventValueUnits_FirstEvent.Sorted = True
        CMB_EventValueUnits_FirstEvent.TabIndex = 6
        CMB_EventParameter_FirstEvent.BackColor = System.Drawing.SystemColors.Window
        CMB_EventParameter_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        CMB_EventParameter_FirstEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CMB_EventParameter_FirstEvent.ForeColor = System.Drawing.SystemColors.WindowText
        CMB_EventParameter_FirstEvent.Location = New System.Drawing.Point(86, 13)
        CMB_EventParameter_FirstEvent.Name = "CMB_EventParameter_FirstEvent"
        CMB_EventParameter_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        CMB_EventParameter_FirstEvent.Size = New System.Drawing.Size(201, 21)
        CMB_EventParameter_FirstEvent.Sorted = True
        CMB_EventParameter_FirstEvent.TabIndex = 1
        LBL_Operator_FirstEvent.BackColor = System.Drawing.Color.Transparent
        LBL_Operator_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        LBL_Operator_FirstEvent.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_Operator_FirstEvent.Location = New System.Drawing.Point(9, 41)
        LBL_Operator_FirstEvent.Name = "LBL_Operator_FirstEvent"
        LBL_Operator_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_Operator_FirstEvent.Size = New System.Drawing.Size(59, 16)
        LBL_Operator_FirstEvent.TabIndex = 2
        LBL_Operator_FirstEvent.Text = "Condition:"
        LBL_EventSecondObject_FirstEvent.BackColor = System.Drawing.Color.Transparent
        LBL_EventSecondObject_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        LBL_EventSecondObject_FirstEvent.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_EventSecondObject_FirstEvent.Location = New System.Drawing.Point(9, 115)
        LBL_EventSecondObject_FirstEvent.Name = "LBL_EventSecondObject_FirstEvent"
        LBL_EventSecondObject_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_EventSecondObject_FirstEvent.Size = New System.Drawing.Size(77, 16)
        LBL_EventSecondObject_FirstEvent.TabIndex = 10
        LBL_EventSecondObject_FirstEvent.Text = "Second Pipe:"
        LBL_EventFirstObject_FirstEvent.BackColor = System.Drawing.Color.Transparent
        LBL_EventFirstObject_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        LBL_EventFirstObject_FirstEvent.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_EventFirstObject_FirstEvent.Location = New System.Drawing.Point(9, 90)
        LBL_EventFirstObject_FirstEvent.Name = "LBL_EventFirstObject_FirstEvent"
        LBL_EventFirstObject_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_EventFirstObject_FirstEvent.Size = New System.Drawing.Size(79, 16)
        LBL_EventFirstObject_FirstEvent.TabIndex = 7
        LBL_EventFirstObject_FirstEvent.Text = "Junction:"
        LBL_EventValue_FirstEvent.BackColor = System.Drawing.Color.Transparent
        LBL_EventValue_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        LBL_EventValue_FirstEvent.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_EventValue_FirstEvent.Location = New System.Drawing.Point(9, 65)
        LBL_EventValue_FirstEvent.Name = "LBL_EventValue_FirstEvent"
        LBL_EventValue_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_EventValue_FirstEvent.Size = New System.Drawing.Size(65, 16)
        LBL_EventValue_FirstEvent.TabIndex = 4
        LBL_EventValue_FirstEvent.Text = "Value:"
        LBL_EventParameter_FirstEvent.BackColor = System.Drawing.Color.Transparent
        LBL_EventParameter_FirstEvent.Cursor = System.Windows.Forms.Cursors.Default
        LBL_EventParameter_FirstEvent.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_EventParameter_FirstEvent.Location = New System.Drawing.Point(9, 17)
        LBL_EventParameter_FirstEvent.Name = "LBL_EventParameter_FirstEvent"
        LBL_EventParameter_FirstEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_EventParameter_FirstEvent.Size = New System.Drawing.Size(89, 16)
        LBL_EventParameter_FirstEvent.TabIndex = 0
        LBL_EventParameter_FirstEvent.Text = "Event Type:"
        TAB_Event_SecondEvent.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        TAB_Event_SecondEvent.Appearance.PageClient.Options.UseBackColor = True
        TAB_Event_SecondEvent.Controls.Add(FRM_EventTab_SecondEvent)
        TAB_Event_SecondEvent.Name = "TAB_Event_SecondEvent"
        TAB_Event_SecondEvent.Size = New System.Drawing.Size(296, 240)
        TAB_Event_SecondEvent.TabVisible = True
        TAB_Event_SecondEvent.Text = "S&econd Event"
        FRM_EventTab_SecondEvent.BackColor = System.Drawing.SystemColors.Control
        FRM_EventTab_SecondEvent.Controls.Add(CMB_EventParameter_SecondEvent)
        FRM_EventTab_SecondEvent.Controls.Add(CMB_EventValueUnits_SecondEvent)
        FRM_EventTab_SecondEvent.Controls.Add(TXT_EventValue_SecondEvent)
        FRM_EventTab_SecondEvent.Controls.Add(CMB_EventFirstLocation_SecondEvent)
        FRM_EventTab_SecondEvent.Controls.Add(CMB_EventFirstObject_SecondEvent)
        FRM_EventTab_SecondEvent.Controls.Add(CMB_EventSecondLocation_SecondEvent)
        FRM_EventTab_SecondEvent.Controls.Add(CMB_EventSecondObject_SecondEvent)
        FRM_EventTab_SecondEvent.Controls.Add(CMB_EventOperator_SecondEvent)
        FRM_EventTab_SecondEvent.Controls.Add(LBL_EventParameter_SecondEvent)
        FRM_EventTab_SecondEvent.Controls.Add(LBL_EventValue_SecondEvent)
        FRM_EventTab_SecondEvent.Controls.Add(LBL_EventFirstObject_SecondEvent)
        FRM_EventTab_SecondEvent.Controls.Add(LBL_EventSecondObject_SecondEvent)
        FRM_EventTab_SecondEvent.Controls.Add(LBL_Operator_SecondEvent)
        FRM_EventTab_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        FRM_EventTab_SecondEvent.Dock = System.Windows.Forms.DockStyle.Fill
        FRM_EventTab_SecondEvent.ForeColor = System.Drawing.SystemColors.ControlText
        FRM_EventTab_SecondEvent.Location = New System.Drawing.Point(0, 0)
        FRM_EventTab_SecondEvent.Name = "FRM_EventTab_SecondEvent"
        FRM_EventTab_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        FRM_EventTab_SecondEvent.Size = New System.Drawing.Size(296, 240)
        FRM_EventTab_SecondEvent.TabIndex = 0
        CMB_EventParameter_SecondEvent.BackColor = System.Drawing.SystemColors.Window
        CMB_EventParameter_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        CMB_EventParameter_SecondEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CMB_EventParameter_SecondEvent.ForeColor = System.Drawing.SystemColors.WindowText
        CMB_EventParameter_SecondEvent.Location = New System.Drawing.Point(86, 13)
        CMB_EventParameter_SecondEvent.Name = "CMB_EventParameter_SecondEvent"
        CMB_EventParameter_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        CMB_EventParameter_SecondEvent.Size = New System.Drawing.Size(201, 21)
        CMB_EventParameter_SecondEvent.Sorted = True
        CMB_EventParameter_SecondEvent.TabIndex = 1
        CMB_EventValueUnits_SecondEvent.BackColor = System.Drawing.SystemColors.Window
        CMB_EventValueUnits_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        CMB_EventValueUnits_SecondEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CMB_EventValueUnits_SecondEvent.ForeColor = System.Drawing.SystemColors.WindowText
        CMB_EventValueUnits_SecondEvent.Location = New System.Drawing.Point(140, 61)
        CMB_EventValueUnits_SecondEvent.Name = "CMB_EventValueUnits_SecondEvent"
        CMB_EventValueUnits_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        CMB_EventValueUnits_SecondEvent.Size = New System.Drawing.Size(112, 21)
        CMB_EventValueUnits_SecondEvent.Sorted = True
        CMB_EventValueUnits_SecondEvent.TabIndex = 6
        TXT_EventValue_SecondEvent.AcceptsReturn = True
        TXT_EventValue_SecondEvent.BackColor = System.Drawing.SystemColors.Window
        TXT_EventValue_SecondEvent.Cursor = System.Windows.Forms.Cursors.IBeam
        TXT_EventValue_SecondEvent.ForeColor = System.Drawing.SystemColors.WindowText
        TXT_EventValue_SecondEvent.Location = New System.Drawing.Point(86, 61)
        TXT_EventValue_SecondEvent.MaxLength = 0
        TXT_EventValue_SecondEvent.Name = "TXT_EventValue_SecondEvent"
        TXT_EventValue_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        TXT_EventValue_SecondEvent.Size = New System.Drawing.Size(51, 21)
        TXT_EventValue_SecondEvent.TabIndex = 5
        CMB_EventFirstLocation_SecondEvent.BackColor = System.Drawing.SystemColors.Window
        CMB_EventFirstLocation_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        CMB_EventFirstLocation_SecondEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CMB_EventFirstLocation_SecondEvent.ForeColor = System.Drawing.SystemColors.WindowText
        CMB_EventFirstLocation_SecondEvent.Location = New System.Drawing.Point(204, 86)
        CMB_EventFirstLocation_SecondEvent.Name = "CMB_EventFirstLocation_SecondEvent"
        CMB_EventFirstLocation_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        CMB_EventFirstLocation_SecondEvent.Size = New System.Drawing.Size(83, 21)
        CMB_EventFirstLocation_SecondEvent.TabIndex = 9
        CMB_EventFirstObject_SecondEvent.BackColor = System.Drawing.SystemColors.Window
        CMB_EventFirstObject_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        CMB_EventFirstObject_SecondEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CMB_EventFirstObject_SecondEvent.ForeColor = System.Drawing.SystemColors.WindowText
        CMB_EventFirstObject_SecondEvent.Location = New System.Drawing.Point(86, 86)
        CMB_EventFirstObject_SecondEvent.Name = "CMB_EventFirstObject_SecondEvent"
        CMB_EventFirstObject_SecondEvent.RightToLeft = System.Windows.Forms.RightToLeft.No
        CMB_EventFirstObject_SecondEvent.Size = New System.Drawing.Size(115, 21)
        CMB_EventFirstObject_SecondEvent.TabIndex = 8
        CMB_EventSecondLocation_SecondEvent.BackColor = System.Drawing.SystemColors.Window
        CMB_EventSecondLocation_SecondEvent.Cursor = System.Windows.Forms.Cursors.Default
        CMB_EventSecondLocation_SecondEvent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CMB_EventSecondLocation_SecondEvent.ForeColor = System.Drawing.SystemColors.WindowText
        CMB_EventSecondLocation_SecondEvent.Location = New System.Drawing.Point(204, 111)
    End Sub
#End Region
End Class
