Partial Class GlobalJctForm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        'NOTE: The following procedure is required by the Windows Form Designer
        'It can be modified using the Windows Form Designer.
        'Do not modify it using the code editor.
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GlobalJctForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.OPT_DisplayJcts_All = New System.Windows.Forms.RadioButton
        Me.OPT_DisplayJcts_Selected = New System.Windows.Forms.RadioButton
        Me.OPT_ShowGEParams_CollapseAll = New System.Windows.Forms.RadioButton
        Me.OPT_ShowGEParams_All = New System.Windows.Forms.RadioButton
        Me.OPT_ShowGEParams_Selected = New System.Windows.Forms.RadioButton
        Me.GRD_SpecificJctChanges = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.BTN_SelectData_Invert = New System.Windows.Forms.Button
        Me.BTN_SelectData_None = New System.Windows.Forms.Button
        Me.BTN_SelectData_All = New System.Windows.Forms.Button
        Me.BTN_Select_Workspace = New System.Windows.Forms.Button
        Me.BTN_Select_Invert = New System.Windows.Forms.Button
        Me.BTN_Select_Special = New System.Windows.Forms.Button
        Me.BTN_Select_All = New System.Windows.Forms.Button
        Me.BTN_Select_None = New System.Windows.Forms.Button
        Me.BTN_Cancel = New System.Windows.Forms.Button
        Me.BTN_Help = New System.Windows.Forms.Button
        Me.BTN_OK = New System.Windows.Forms.Button
        Me.BTN_OpenSpecWindow = New System.Windows.Forms.Button
        Me.BTN_ApplyChanges = New System.Windows.Forms.Button
        Me.OPT_JunctionTypes_Existing = New System.Windows.Forms.RadioButton
        Me.OPT_JunctionTypes_Common = New System.Windows.Forms.RadioButton
        Me.OPT_JunctionTypes_Specific = New System.Windows.Forms.RadioButton
        Me.PIC_1 = New System.Windows.Forms.PictureBox
        Me.FRM_ShowGEParams = New System.Windows.Forms.Panel
        Me.LBL_JctCount = New System.Windows.Forms.Label
        Me.LBL_GridHidden = New System.Windows.Forms.Label
        Me.LBL_List = New System.Windows.Forms.Label
        Me.LBL_Parameters = New System.Windows.Forms.Label
        Me.BTN_Directions = New System.Windows.Forms.Button
        Me.PNL_DirectionsFlyoutSpace = New System.Windows.Forms.Panel
        Me.FLY_Directions = New DevExpress.Utils.FlyoutPanel
        Me.FlyoutPanelControl1 = New DevExpress.Utils.FlyoutPanelControl
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.LBL_Directions5 = New System.Windows.Forms.Label
        Me.LBL_Directions4 = New System.Windows.Forms.Label
        Me.LBL_Directions3b = New System.Windows.Forms.Label
        Me.LBL_Directions3_Body = New System.Windows.Forms.Label
        Me.LBL_Directions3a = New System.Windows.Forms.Label
        Me.LBL_Directions2_Body = New System.Windows.Forms.Label
        Me.LBL_Directions2 = New System.Windows.Forms.Label
        Me.LBL_Directions1_Body = New System.Windows.Forms.Label
        Me.LBL_Directions1 = New System.Windows.Forms.Label
        Me.LBL_Directions5_Body = New System.Windows.Forms.Label
        Me.LBL_Directions4_Body = New System.Windows.Forms.Label
        Me.PIC_2 = New System.Windows.Forms.PictureBox
        Me.PIC_3a = New System.Windows.Forms.PictureBox
        Me.PIC_3b = New System.Windows.Forms.PictureBox
        Me.PIC_4 = New System.Windows.Forms.PictureBox
        Me.PIC_5 = New System.Windows.Forms.PictureBox
        Me.TIM_DirectionsFlash = New System.Windows.Forms.Timer(Me.components)
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.LBL_GridHidden_Existing = New System.Windows.Forms.Label
        Me.LBL_ExistingInfo = New System.Windows.Forms.Label
        Me.PNL_ChangesAppliedFlyoutSpace = New System.Windows.Forms.Panel
        Me.FLY_ChangesApplied = New DevExpress.Utils.FlyoutPanel
        Me.FlyoutPanelControl2 = New DevExpress.Utils.FlyoutPanelControl
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.LBL_ChangesApplied = New System.Windows.Forms.Label
        Me.CMB_ExistingJunctions = New CodeBase.AFTComboBox
        Me.CMB_JunctionTypes = New CodeBase.AFTComboBox
        Me.LST_Junctions = New CodeBase.AFTCheckedListBox
        CType(Me.GRD_SpecificJctChanges, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PIC_1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_ShowGEParams.SuspendLayout()
        CType(Me.FLY_Directions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FLY_Directions.SuspendLayout()
        CType(Me.FlyoutPanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlyoutPanelControl1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PIC_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PIC_3a, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PIC_3b, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PIC_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PIC_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FLY_ChangesApplied, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FLY_ChangesApplied.SuspendLayout()
        CType(Me.FlyoutPanelControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlyoutPanelControl2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'OPT_DisplayJcts_All
        '
        Me.OPT_DisplayJcts_All.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.OPT_DisplayJcts_All.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_DisplayJcts_All.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_DisplayJcts_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_DisplayJcts_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_DisplayJcts_All.Image = CType(resources.GetObject("OPT_DisplayJcts_All.Image"), System.Drawing.Image)
        Me.OPT_DisplayJcts_All.Location = New System.Drawing.Point(12, 494)
        Me.OPT_DisplayJcts_All.Name = "OPT_DisplayJcts_All"
        Me.OPT_DisplayJcts_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_DisplayJcts_All.Size = New System.Drawing.Size(24, 22)
        Me.OPT_DisplayJcts_All.TabIndex = 10
        Me.OPT_DisplayJcts_All.Tag = "0"
        Me.OPT_DisplayJcts_All.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.OPT_DisplayJcts_All, "Show All Junctions")
        Me.OPT_DisplayJcts_All.UseVisualStyleBackColor = False
        '
        'OPT_DisplayJcts_Selected
        '
        Me.OPT_DisplayJcts_Selected.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.OPT_DisplayJcts_Selected.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_DisplayJcts_Selected.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_DisplayJcts_Selected.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_DisplayJcts_Selected.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_DisplayJcts_Selected.Image = CType(resources.GetObject("OPT_DisplayJcts_Selected.Image"), System.Drawing.Image)
        Me.OPT_DisplayJcts_Selected.Location = New System.Drawing.Point(36, 494)
        Me.OPT_DisplayJcts_Selected.Name = "OPT_DisplayJcts_Selected"
        Me.OPT_DisplayJcts_Selected.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_DisplayJcts_Selected.Size = New System.Drawing.Size(24, 22)
        Me.OPT_DisplayJcts_Selected.TabIndex = 11
        Me.OPT_DisplayJcts_Selected.Tag = "1"
        Me.OPT_DisplayJcts_Selected.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.OPT_DisplayJcts_Selected, "Only Show Junctions Currently Selected")
        Me.OPT_DisplayJcts_Selected.UseVisualStyleBackColor = False
        '
        'OPT_ShowGEParams_CollapseAll
        '
        Me.OPT_ShowGEParams_CollapseAll.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_ShowGEParams_CollapseAll.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ShowGEParams_CollapseAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ShowGEParams_CollapseAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ShowGEParams_CollapseAll.Image = CType(resources.GetObject("OPT_ShowGEParams_CollapseAll.Image"), System.Drawing.Image)
        Me.OPT_ShowGEParams_CollapseAll.Location = New System.Drawing.Point(55, 9)
        Me.OPT_ShowGEParams_CollapseAll.Name = "OPT_ShowGEParams_CollapseAll"
        Me.OPT_ShowGEParams_CollapseAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ShowGEParams_CollapseAll.Size = New System.Drawing.Size(25, 22)
        Me.OPT_ShowGEParams_CollapseAll.TabIndex = 2
        Me.OPT_ShowGEParams_CollapseAll.Tag = "2"
        Me.OPT_ShowGEParams_CollapseAll.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.OPT_ShowGEParams_CollapseAll, "Collapse All Categories")
        Me.OPT_ShowGEParams_CollapseAll.UseVisualStyleBackColor = False
        Me.OPT_ShowGEParams_CollapseAll.Visible = False
        '
        'OPT_ShowGEParams_All
        '
        Me.OPT_ShowGEParams_All.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_ShowGEParams_All.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ShowGEParams_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ShowGEParams_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ShowGEParams_All.Image = CType(resources.GetObject("OPT_ShowGEParams_All.Image"), System.Drawing.Image)
        Me.OPT_ShowGEParams_All.Location = New System.Drawing.Point(7, 9)
        Me.OPT_ShowGEParams_All.Name = "OPT_ShowGEParams_All"
        Me.OPT_ShowGEParams_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ShowGEParams_All.Size = New System.Drawing.Size(24, 22)
        Me.OPT_ShowGEParams_All.TabIndex = 0
        Me.OPT_ShowGEParams_All.Tag = "0"
        Me.OPT_ShowGEParams_All.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.OPT_ShowGEParams_All, "Show All Parameters")
        Me.OPT_ShowGEParams_All.UseVisualStyleBackColor = False
        Me.OPT_ShowGEParams_All.Visible = False
        '
        'OPT_ShowGEParams_Selected
        '
        Me.OPT_ShowGEParams_Selected.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_ShowGEParams_Selected.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ShowGEParams_Selected.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ShowGEParams_Selected.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ShowGEParams_Selected.Image = CType(resources.GetObject("OPT_ShowGEParams_Selected.Image"), System.Drawing.Image)
        Me.OPT_ShowGEParams_Selected.Location = New System.Drawing.Point(31, 9)
        Me.OPT_ShowGEParams_Selected.Name = "OPT_ShowGEParams_Selected"
        Me.OPT_ShowGEParams_Selected.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ShowGEParams_Selected.Size = New System.Drawing.Size(24, 22)
        Me.OPT_ShowGEParams_Selected.TabIndex = 1
        Me.OPT_ShowGEParams_Selected.Tag = "1"
        Me.OPT_ShowGEParams_Selected.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.OPT_ShowGEParams_Selected, "Show Parameters Selected by User")
        Me.OPT_ShowGEParams_Selected.UseVisualStyleBackColor = False
        Me.OPT_ShowGEParams_Selected.Visible = False
        '
        'GRD_SpecificJctChanges
        '
        Me.GRD_SpecificJctChanges.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GRD_SpecificJctChanges.Cols = 5
        Me.GRD_SpecificJctChanges.ColumnInfo = "5,0,0,0,0,95,Columns:"
        Me.GRD_SpecificJctChanges.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_SpecificJctChanges.ExtendLastCol = True
        Me.GRD_SpecificJctChanges.FixedCols = 0
        Me.GRD_SpecificJctChanges.FixedRows = 0
        Me.GRD_SpecificJctChanges.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.flexFocusNone
        Me.GRD_SpecificJctChanges.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_SpecificJctChanges.HighLight = C1.Win.C1FlexGrid.HighLightEnum.flexHighlightNever
        Me.GRD_SpecificJctChanges.Location = New System.Drawing.Point(264, 157)
        Me.GRD_SpecificJctChanges.Name = "GRD_SpecificJctChanges"
        Me.GRD_SpecificJctChanges.NodeClosedPicture = Nothing
        Me.GRD_SpecificJctChanges.NodeOpenPicture = Nothing
        Me.GRD_SpecificJctChanges.OutlineCol = -1
        Me.GRD_SpecificJctChanges.Rows = 1
        Me.GRD_SpecificJctChanges.ShowButtons = CType(2, C1.Win.C1FlexGrid.ShowButtonsEnum)
        Me.GRD_SpecificJctChanges.ShowSortPosition = CType(0, C1.Win.C1FlexGrid.ShowSortPositionEnum)
        Me.GRD_SpecificJctChanges.Size = New System.Drawing.Size(459, 334)
        Me.GRD_SpecificJctChanges.TabIndex = 18
        Me.GRD_SpecificJctChanges.TreeColor = System.Drawing.Color.DarkGray
        Me.GRD_SpecificJctChanges.Visible = False
        '
        'BTN_SelectData_Invert
        '
        Me.BTN_SelectData_Invert.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_SelectData_Invert.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectData_Invert.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectData_Invert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectData_Invert.Location = New System.Drawing.Point(675, 133)
        Me.BTN_SelectData_Invert.Name = "BTN_SelectData_Invert"
        Me.BTN_SelectData_Invert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectData_Invert.Size = New System.Drawing.Size(47, 22)
        Me.BTN_SelectData_Invert.TabIndex = 15
        Me.BTN_SelectData_Invert.Text = "Invert"
        Me.BTN_SelectData_Invert.UseVisualStyleBackColor = False
        Me.BTN_SelectData_Invert.Visible = False
        '
        'BTN_SelectData_None
        '
        Me.BTN_SelectData_None.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_SelectData_None.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectData_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectData_None.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectData_None.Location = New System.Drawing.Point(634, 133)
        Me.BTN_SelectData_None.Name = "BTN_SelectData_None"
        Me.BTN_SelectData_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectData_None.Size = New System.Drawing.Size(41, 22)
        Me.BTN_SelectData_None.TabIndex = 14
        Me.BTN_SelectData_None.Text = "Non&e"
        Me.BTN_SelectData_None.UseVisualStyleBackColor = False
        Me.BTN_SelectData_None.Visible = False
        '
        'BTN_SelectData_All
        '
        Me.BTN_SelectData_All.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_SelectData_All.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectData_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectData_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectData_All.Location = New System.Drawing.Point(594, 133)
        Me.BTN_SelectData_All.Name = "BTN_SelectData_All"
        Me.BTN_SelectData_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectData_All.Size = New System.Drawing.Size(40, 22)
        Me.BTN_SelectData_All.TabIndex = 13
        Me.BTN_SelectData_All.Text = "A&ll"
        Me.BTN_SelectData_All.UseVisualStyleBackColor = False
        Me.BTN_SelectData_All.Visible = False
        '
        'BTN_Select_Workspace
        '
        Me.BTN_Select_Workspace.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Select_Workspace.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Select_Workspace.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Select_Workspace.Location = New System.Drawing.Point(88, 133)
        Me.BTN_Select_Workspace.Name = "BTN_Select_Workspace"
        Me.BTN_Select_Workspace.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Select_Workspace.Size = New System.Drawing.Size(76, 22)
        Me.BTN_Select_Workspace.TabIndex = 6
        Me.BTN_Select_Workspace.Tag = "3"
        Me.BTN_Select_Workspace.Text = "Wor&kspace"
        Me.BTN_Select_Workspace.UseVisualStyleBackColor = False
        '
        'BTN_Select_Invert
        '
        Me.BTN_Select_Invert.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Select_Invert.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Select_Invert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Select_Invert.Location = New System.Drawing.Point(174, 111)
        Me.BTN_Select_Invert.Name = "BTN_Select_Invert"
        Me.BTN_Select_Invert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Select_Invert.Size = New System.Drawing.Size(47, 22)
        Me.BTN_Select_Invert.TabIndex = 5
        Me.BTN_Select_Invert.Tag = "2"
        Me.BTN_Select_Invert.Text = "Invert"
        Me.BTN_Select_Invert.UseVisualStyleBackColor = False
        '
        'BTN_Select_Special
        '
        Me.BTN_Select_Special.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Select_Special.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Select_Special.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Select_Special.Location = New System.Drawing.Point(164, 133)
        Me.BTN_Select_Special.Name = "BTN_Select_Special"
        Me.BTN_Select_Special.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Select_Special.Size = New System.Drawing.Size(62, 22)
        Me.BTN_Select_Special.TabIndex = 7
        Me.BTN_Select_Special.Tag = "4"
        Me.BTN_Select_Special.Text = "Spe&cial..."
        Me.BTN_Select_Special.UseVisualStyleBackColor = False
        '
        'BTN_Select_All
        '
        Me.BTN_Select_All.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Select_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Select_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Select_All.Location = New System.Drawing.Point(93, 111)
        Me.BTN_Select_All.Name = "BTN_Select_All"
        Me.BTN_Select_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Select_All.Size = New System.Drawing.Size(40, 22)
        Me.BTN_Select_All.TabIndex = 3
        Me.BTN_Select_All.Tag = "0"
        Me.BTN_Select_All.Text = "All"
        Me.BTN_Select_All.UseVisualStyleBackColor = False
        '
        'BTN_Select_None
        '
        Me.BTN_Select_None.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Select_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Select_None.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Select_None.Location = New System.Drawing.Point(133, 111)
        Me.BTN_Select_None.Name = "BTN_Select_None"
        Me.BTN_Select_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Select_None.Size = New System.Drawing.Size(41, 22)
        Me.BTN_Select_None.TabIndex = 4
        Me.BTN_Select_None.Tag = "1"
        Me.BTN_Select_None.Text = "&None"
        Me.BTN_Select_None.UseVisualStyleBackColor = False
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Cancel.Image = My.Resources.Resources.aft16_db_cancel_2
        Me.BTN_Cancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Cancel.Location = New System.Drawing.Point(533, 535)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Cancel.Size = New System.Drawing.Size(90, 27)
        Me.BTN_Cancel.TabIndex = 20
        Me.BTN_Cancel.Text = "     Cancel"
        Me.BTN_Cancel.UseVisualStyleBackColor = False
        '
        'BTN_Help
        '
        Me.BTN_Help.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Help.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Help.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Help.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Help.Image = My.Resources.Resources.aft16_Help
        Me.BTN_Help.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Help.Location = New System.Drawing.Point(637, 535)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Help.Size = New System.Drawing.Size(90, 27)
        Me.BTN_Help.TabIndex = 21
        Me.BTN_Help.Text = "&Help"
        Me.BTN_Help.UseVisualStyleBackColor = False
        '
        'BTN_OK
        '
        Me.BTN_OK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_OK.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_OK.Enabled = False
        Me.BTN_OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_OK.Image = My.Resources.Resources.aft16_check
        Me.BTN_OK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_OK.Location = New System.Drawing.Point(438, 535)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_OK.Size = New System.Drawing.Size(90, 27)
        Me.BTN_OK.TabIndex = 19
        Me.BTN_OK.Text = "&OK"
        Me.BTN_OK.UseVisualStyleBackColor = False
        '
        'BTN_OpenSpecWindow
        '
        Me.BTN_OpenSpecWindow.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_OpenSpecWindow.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_OpenSpecWindow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_OpenSpecWindow.Location = New System.Drawing.Point(319, 28)
        Me.BTN_OpenSpecWindow.Name = "BTN_OpenSpecWindow"
        Me.BTN_OpenSpecWindow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_OpenSpecWindow.Size = New System.Drawing.Size(204, 21)
        Me.BTN_OpenSpecWindow.TabIndex = 1
        Me.BTN_OpenSpecWindow.Text = "&Select Specific Junction Data..."
        Me.BTN_OpenSpecWindow.UseVisualStyleBackColor = False
        '
        'BTN_ApplyChanges
        '
        Me.BTN_ApplyChanges.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_ApplyChanges.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ApplyChanges.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ApplyChanges.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ApplyChanges.Image = My.Resources.Resources.renvevia16_Arrow_Blue_Right_2
        Me.BTN_ApplyChanges.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_ApplyChanges.Location = New System.Drawing.Point(287, 535)
        Me.BTN_ApplyChanges.Name = "BTN_ApplyChanges"
        Me.BTN_ApplyChanges.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ApplyChanges.Size = New System.Drawing.Size(117, 27)
        Me.BTN_ApplyChanges.TabIndex = 2
        Me.BTN_ApplyChanges.Text = "   Appl&y Selections"
        Me.BTN_ApplyChanges.UseVisualStyleBackColor = False
        '
        'OPT_JunctionTypes_Existing
        '
        Me.OPT_JunctionTypes_Existing.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_JunctionTypes_Existing.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_JunctionTypes_Existing.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_JunctionTypes_Existing.Location = New System.Drawing.Point(34, 53)
        Me.OPT_JunctionTypes_Existing.Name = "OPT_JunctionTypes_Existing"
        Me.OPT_JunctionTypes_Existing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_JunctionTypes_Existing.Size = New System.Drawing.Size(105, 18)
        Me.OPT_JunctionTypes_Existing.TabIndex = 3
        Me.OPT_JunctionTypes_Existing.TabStop = True
        Me.OPT_JunctionTypes_Existing.Tag = "1"
        Me.OPT_JunctionTypes_Existing.Text = "Existing Junction"
        Me.OPT_JunctionTypes_Existing.UseVisualStyleBackColor = False
        '
        'OPT_JunctionTypes_Common
        '
        Me.OPT_JunctionTypes_Common.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_JunctionTypes_Common.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_JunctionTypes_Common.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_JunctionTypes_Common.Location = New System.Drawing.Point(589, 52)
        Me.OPT_JunctionTypes_Common.Name = "OPT_JunctionTypes_Common"
        Me.OPT_JunctionTypes_Common.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_JunctionTypes_Common.Size = New System.Drawing.Size(113, 18)
        Me.OPT_JunctionTypes_Common.TabIndex = 0
        Me.OPT_JunctionTypes_Common.TabStop = True
        Me.OPT_JunctionTypes_Common.Tag = "0"
        Me.OPT_JunctionTypes_Common.Text = "Co&mmon Template"
        Me.OPT_JunctionTypes_Common.UseVisualStyleBackColor = False
        Me.OPT_JunctionTypes_Common.Visible = False
        '
        'OPT_JunctionTypes_Specific
        '
        Me.OPT_JunctionTypes_Specific.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_JunctionTypes_Specific.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_JunctionTypes_Specific.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_JunctionTypes_Specific.Location = New System.Drawing.Point(34, 30)
        Me.OPT_JunctionTypes_Specific.Name = "OPT_JunctionTypes_Specific"
        Me.OPT_JunctionTypes_Specific.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_JunctionTypes_Specific.Size = New System.Drawing.Size(125, 18)
        Me.OPT_JunctionTypes_Specific.TabIndex = 1
        Me.OPT_JunctionTypes_Specific.TabStop = True
        Me.OPT_JunctionTypes_Specific.Tag = "1"
        Me.OPT_JunctionTypes_Specific.Text = "Junction Template"
        Me.OPT_JunctionTypes_Specific.UseVisualStyleBackColor = False
        '
        'PIC_1
        '
        Me.PIC_1.Image = My.Resources.Resources.aft16_Number_1
        Me.PIC_1.Location = New System.Drawing.Point(14, 6)
        Me.PIC_1.Name = "PIC_1"
        Me.PIC_1.Size = New System.Drawing.Size(16, 16)
        Me.PIC_1.TabIndex = 31
        Me.PIC_1.TabStop = False
        '
        'FRM_ShowGEParams
        '
        Me.FRM_ShowGEParams.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FRM_ShowGEParams.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_ShowGEParams.Controls.Add(Me.OPT_ShowGEParams_CollapseAll)
        Me.FRM_ShowGEParams.Controls.Add(Me.OPT_ShowGEParams_All)
        Me.FRM_ShowGEParams.Controls.Add(Me.OPT_ShowGEParams_Selected)
        Me.FRM_ShowGEParams.Cursor = System.Windows.Forms.Cursors.Default
        Me.FRM_ShowGEParams.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_ShowGEParams.Location = New System.Drawing.Point(264, 485)
        Me.FRM_ShowGEParams.Name = "FRM_ShowGEParams"
        Me.FRM_ShowGEParams.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_ShowGEParams.Size = New System.Drawing.Size(84, 36)
        Me.FRM_ShowGEParams.TabIndex = 16
        '
        'LBL_JctCount
        '
        Me.LBL_JctCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LBL_JctCount.BackColor = System.Drawing.Color.Transparent
        Me.LBL_JctCount.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_JctCount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LBL_JctCount.Location = New System.Drawing.Point(61, 498)
        Me.LBL_JctCount.Name = "LBL_JctCount"
        Me.LBL_JctCount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_JctCount.Size = New System.Drawing.Size(182, 15)
        Me.LBL_JctCount.TabIndex = 12
        Me.LBL_JctCount.Text = "Selected:"
        '
        'LBL_GridHidden
        '
        Me.LBL_GridHidden.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_GridHidden.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_GridHidden.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LBL_GridHidden.Location = New System.Drawing.Point(319, 9)
        Me.LBL_GridHidden.Name = "LBL_GridHidden"
        Me.LBL_GridHidden.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_GridHidden.Size = New System.Drawing.Size(304, 16)
        Me.LBL_GridHidden.TabIndex = 27
        Me.LBL_GridHidden.Text = "Click 'Select Specific Junction Data...' to Specify Parameters"
        '
        'LBL_List
        '
        Me.LBL_List.AutoSize = True
        Me.LBL_List.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_List.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_List.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_List.Location = New System.Drawing.Point(11, 140)
        Me.LBL_List.Name = "LBL_List"
        Me.LBL_List.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_List.Size = New System.Drawing.Size(69, 13)
        Me.LBL_List.TabIndex = 8
        Me.LBL_List.Text = "Junct&ion List:"
        '
        'LBL_Parameters
        '
        Me.LBL_Parameters.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Parameters.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Parameters.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Parameters.Location = New System.Drawing.Point(266, 140)
        Me.LBL_Parameters.Name = "LBL_Parameters"
        Me.LBL_Parameters.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Parameters.Size = New System.Drawing.Size(190, 13)
        Me.LBL_Parameters.TabIndex = 17
        Me.LBL_Parameters.Text = "&Parameters to Change (Select in List):"
        Me.LBL_Parameters.Visible = False
        '
        'BTN_Directions
        '
        Me.BTN_Directions.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Directions.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.BTN_Directions.Image = My.Resources.Resources.ti_tb_Help_OptAssistant
        Me.BTN_Directions.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Directions.Location = New System.Drawing.Point(630, 12)
        Me.BTN_Directions.Name = "BTN_Directions"
        Me.BTN_Directions.Size = New System.Drawing.Size(93, 27)
        Me.BTN_Directions.TabIndex = 28
        Me.BTN_Directions.Text = "     Guide >>"
        Me.BTN_Directions.UseVisualStyleBackColor = False
        '
        'PNL_DirectionsFlyoutSpace
        '
        Me.PNL_DirectionsFlyoutSpace.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PNL_DirectionsFlyoutSpace.Location = New System.Drawing.Point(735, 12)
        Me.PNL_DirectionsFlyoutSpace.Name = "PNL_DirectionsFlyoutSpace"
        Me.PNL_DirectionsFlyoutSpace.Size = New System.Drawing.Size(200, 290)
        Me.PNL_DirectionsFlyoutSpace.TabIndex = 29
        '
        'FLY_Directions
        '
        Me.FLY_Directions.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.FLY_Directions.Appearance.Options.UseBackColor = True
        Me.FLY_Directions.Controls.Add(Me.FlyoutPanelControl1)
        Me.FLY_Directions.Location = New System.Drawing.Point(726, 308)
        Me.FLY_Directions.Name = "FLY_Directions"
        Me.FLY_Directions.Options.AnchorType = CType(4, DevExpress.Utils.Win.PopupToolWindowAnchor)
        Me.FLY_Directions.Options.AnimationType = CType(0, DevExpress.Utils.Win.PopupToolWindowAnimation)
        Me.FLY_Directions.OptionsBeakPanel.BackColor = System.Drawing.SystemColors.Control
        Me.FLY_Directions.OwnerControl = Me.PNL_DirectionsFlyoutSpace
        Me.FLY_Directions.Size = New System.Drawing.Size(200, 289)
        Me.FLY_Directions.TabIndex = 30
        '
        'FlyoutPanelControl1
        '
        Me.FlyoutPanelControl1.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.FlyoutPanelControl1.Appearance.Options.UseBackColor = True
        Me.FlyoutPanelControl1.Controls.Add(Me.Panel1)
        Me.FlyoutPanelControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlyoutPanelControl1.FlyoutPanel = Me.FLY_Directions
        Me.FlyoutPanelControl1.Location = New System.Drawing.Point(0, 0)
        Me.FlyoutPanelControl1.LookAndFeel.UseDefaultLookAndFeel = False
        Me.FlyoutPanelControl1.Name = "FlyoutPanelControl1"
        Me.FlyoutPanelControl1.Size = New System.Drawing.Size(200, 289)
        Me.FlyoutPanelControl1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Info
        Me.Panel1.Controls.Add(Me.LBL_Directions5)
        Me.Panel1.Controls.Add(Me.LBL_Directions4)
        Me.Panel1.Controls.Add(Me.LBL_Directions3b)
        Me.Panel1.Controls.Add(Me.LBL_Directions3_Body)
        Me.Panel1.Controls.Add(Me.LBL_Directions3a)
        Me.Panel1.Controls.Add(Me.LBL_Directions2_Body)
        Me.Panel1.Controls.Add(Me.LBL_Directions2)
        Me.Panel1.Controls.Add(Me.LBL_Directions1_Body)
        Me.Panel1.Controls.Add(Me.LBL_Directions1)
        Me.Panel1.Controls.Add(Me.LBL_Directions5_Body)
        Me.Panel1.Controls.Add(Me.LBL_Directions4_Body)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(2, 2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(196, 285)
        Me.Panel1.TabIndex = 31
        '
        'LBL_Directions5
        '
        Me.LBL_Directions5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL_Directions5.ForeColor = System.Drawing.Color.Blue
        Me.LBL_Directions5.Location = New System.Drawing.Point(7, 231)
        Me.LBL_Directions5.Name = "LBL_Directions5"
        Me.LBL_Directions5.Size = New System.Drawing.Size(25, 13)
        Me.LBL_Directions5.TabIndex = 10
        Me.LBL_Directions5.Text = "5."
        '
        'LBL_Directions4
        '
        Me.LBL_Directions4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL_Directions4.ForeColor = System.Drawing.Color.Blue
        Me.LBL_Directions4.Location = New System.Drawing.Point(7, 180)
        Me.LBL_Directions4.Name = "LBL_Directions4"
        Me.LBL_Directions4.Size = New System.Drawing.Size(25, 13)
        Me.LBL_Directions4.TabIndex = 9
        Me.LBL_Directions4.Text = "4."
        '
        'LBL_Directions3b
        '
        Me.LBL_Directions3b.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL_Directions3b.ForeColor = System.Drawing.Color.Blue
        Me.LBL_Directions3b.Location = New System.Drawing.Point(7, 138)
        Me.LBL_Directions3b.Name = "LBL_Directions3b"
        Me.LBL_Directions3b.Size = New System.Drawing.Size(25, 13)
        Me.LBL_Directions3b.TabIndex = 8
        Me.LBL_Directions3b.Text = "3b."
        '
        'LBL_Directions3_Body
        '
        Me.LBL_Directions3_Body.ForeColor = System.Drawing.Color.Blue
        Me.LBL_Directions3_Body.Location = New System.Drawing.Point(31, 98)
        Me.LBL_Directions3_Body.Name = "LBL_Directions3_Body"
        Me.LBL_Directions3_Body.Size = New System.Drawing.Size(182, 81)
        Me.LBL_Directions3_Body.TabIndex = 2
        Me.LBL_Directions3_Body.Text = "Select the junctions to apply " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "changes to (checkbox list)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Select the param" & _
            "eters to " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "transfer (checkbox grid)"
        '
        'LBL_Directions3a
        '
        Me.LBL_Directions3a.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL_Directions3a.ForeColor = System.Drawing.Color.Blue
        Me.LBL_Directions3a.Location = New System.Drawing.Point(7, 99)
        Me.LBL_Directions3a.Name = "LBL_Directions3a"
        Me.LBL_Directions3a.Size = New System.Drawing.Size(25, 13)
        Me.LBL_Directions3a.TabIndex = 7
        Me.LBL_Directions3a.Text = "3a."
        '
        'LBL_Directions2_Body
        '
        Me.LBL_Directions2_Body.BackColor = System.Drawing.SystemColors.Info
        Me.LBL_Directions2_Body.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL_Directions2_Body.ForeColor = System.Drawing.Color.Blue
        Me.LBL_Directions2_Body.Location = New System.Drawing.Point(31, 33)
        Me.LBL_Directions2_Body.Name = "LBL_Directions2_Body"
        Me.LBL_Directions2_Body.Size = New System.Drawing.Size(182, 59)
        Me.LBL_Directions2_Body.TabIndex = 1
        Me.LBL_Directions2_Body.Text = "Fill out the desired inputs" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in the junction property " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "window " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "('Select Jun" & _
            "ction Data')"
        '
        'LBL_Directions2
        '
        Me.LBL_Directions2.Font = New System.Drawing.Font("Tahoma", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL_Directions2.ForeColor = System.Drawing.Color.Blue
        Me.LBL_Directions2.Location = New System.Drawing.Point(7, 33)
        Me.LBL_Directions2.Name = "LBL_Directions2"
        Me.LBL_Directions2.Size = New System.Drawing.Size(25, 13)
        Me.LBL_Directions2.TabIndex = 6
        Me.LBL_Directions2.Text = "2. "
        '
        'LBL_Directions1_Body
        '
        Me.LBL_Directions1_Body.ForeColor = System.Drawing.Color.Blue
        Me.LBL_Directions1_Body.Location = New System.Drawing.Point(31, 8)
        Me.LBL_Directions1_Body.Name = "LBL_Directions1_Body"
        Me.LBL_Directions1_Body.Size = New System.Drawing.Size(182, 13)
        Me.LBL_Directions1_Body.TabIndex = 0
        Me.LBL_Directions1_Body.Text = "Choose the junction type to edit" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'LBL_Directions1
        '
        Me.LBL_Directions1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL_Directions1.ForeColor = System.Drawing.Color.Blue
        Me.LBL_Directions1.Location = New System.Drawing.Point(7, 8)
        Me.LBL_Directions1.Name = "LBL_Directions1"
        Me.LBL_Directions1.Size = New System.Drawing.Size(25, 13)
        Me.LBL_Directions1.TabIndex = 5
        Me.LBL_Directions1.Text = "1.  "
        '
        'LBL_Directions5_Body
        '
        Me.LBL_Directions5_Body.ForeColor = System.Drawing.Color.Blue
        Me.LBL_Directions5_Body.Location = New System.Drawing.Point(31, 231)
        Me.LBL_Directions5_Body.Name = "LBL_Directions5_Body"
        Me.LBL_Directions5_Body.Size = New System.Drawing.Size(182, 46)
        Me.LBL_Directions5_Body.TabIndex = 4
        Me.LBL_Directions5_Body.Text = "Click 'OK' to confirm changes" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                      OR" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Click 'Cancel' to revert changes"
        '
        'LBL_Directions4_Body
        '
        Me.LBL_Directions4_Body.ForeColor = System.Drawing.Color.Blue
        Me.LBL_Directions4_Body.Location = New System.Drawing.Point(31, 179)
        Me.LBL_Directions4_Body.Name = "LBL_Directions4_Body"
        Me.LBL_Directions4_Body.Size = New System.Drawing.Size(182, 46)
        Me.LBL_Directions4_Body.TabIndex = 3
        Me.LBL_Directions4_Body.Text = "Click 'Apply Selections' to " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "transfer chosen parameters " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to chosen junctions"
        '
        'PIC_2
        '
        Me.PIC_2.Image = My.Resources.Resources.aft16_Number_2
        Me.PIC_2.Location = New System.Drawing.Point(151, 6)
        Me.PIC_2.Name = "PIC_2"
        Me.PIC_2.Size = New System.Drawing.Size(16, 16)
        Me.PIC_2.TabIndex = 32
        Me.PIC_2.TabStop = False
        '
        'PIC_3a
        '
        Me.PIC_3a.Image = My.Resources.Resources.aft16_Number_3a
        Me.PIC_3a.Location = New System.Drawing.Point(14, 121)
        Me.PIC_3a.Name = "PIC_3a"
        Me.PIC_3a.Size = New System.Drawing.Size(16, 16)
        Me.PIC_3a.TabIndex = 33
        Me.PIC_3a.TabStop = False
        '
        'PIC_3b
        '
        Me.PIC_3b.Image = My.Resources.Resources.aft16_Number_3b
        Me.PIC_3b.Location = New System.Drawing.Point(269, 121)
        Me.PIC_3b.Name = "PIC_3b"
        Me.PIC_3b.Size = New System.Drawing.Size(16, 16)
        Me.PIC_3b.TabIndex = 34
        Me.PIC_3b.TabStop = False
        '
        'PIC_4
        '
        Me.PIC_4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PIC_4.Image = My.Resources.Resources.aft16_Number_4
        Me.PIC_4.Location = New System.Drawing.Point(265, 536)
        Me.PIC_4.Name = "PIC_4"
        Me.PIC_4.Size = New System.Drawing.Size(16, 16)
        Me.PIC_4.TabIndex = 35
        Me.PIC_4.TabStop = False
        '
        'PIC_5
        '
        Me.PIC_5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PIC_5.Image = My.Resources.Resources.aft16_Number_5
        Me.PIC_5.Location = New System.Drawing.Point(416, 536)
        Me.PIC_5.Name = "PIC_5"
        Me.PIC_5.Size = New System.Drawing.Size(16, 16)
        Me.PIC_5.TabIndex = 36
        Me.PIC_5.TabStop = False
        '
        'TIM_DirectionsFlash
        '
        Me.TIM_DirectionsFlash.Interval = 500
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Panel2.Location = New System.Drawing.Point(-33, 525)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(800, 2)
        Me.Panel2.TabIndex = 52
        '
        'Panel7
        '
        Me.Panel7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel7.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Panel7.Location = New System.Drawing.Point(-33, 104)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(800, 2)
        Me.Panel7.TabIndex = 53
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(33, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(98, 13)
        Me.Label2.TabIndex = 54
        Me.Label2.Text = "Choose Data From:"
        '
        'LBL_GridHidden_Existing
        '
        Me.LBL_GridHidden_Existing.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_GridHidden_Existing.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_GridHidden_Existing.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LBL_GridHidden_Existing.Location = New System.Drawing.Point(325, 56)
        Me.LBL_GridHidden_Existing.Name = "LBL_GridHidden_Existing"
        Me.LBL_GridHidden_Existing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_GridHidden_Existing.Size = New System.Drawing.Size(254, 14)
        Me.LBL_GridHidden_Existing.TabIndex = 55
        Me.LBL_GridHidden_Existing.Text = "Choose an Existing Junction to Load Data into Grid"
        '
        'LBL_ExistingInfo
        '
        Me.LBL_ExistingInfo.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ExistingInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ExistingInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LBL_ExistingInfo.Location = New System.Drawing.Point(377, 121)
        Me.LBL_ExistingInfo.Name = "LBL_ExistingInfo"
        Me.LBL_ExistingInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ExistingInfo.Size = New System.Drawing.Size(346, 14)
        Me.LBL_ExistingInfo.TabIndex = 56
        Me.LBL_ExistingInfo.Text = "Data Copied From X"
        Me.LBL_ExistingInfo.Visible = False
        '
        'PNL_ChangesAppliedFlyoutSpace
        '
        Me.PNL_ChangesAppliedFlyoutSpace.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PNL_ChangesAppliedFlyoutSpace.Location = New System.Drawing.Point(0, 527)
        Me.PNL_ChangesAppliedFlyoutSpace.Name = "PNL_ChangesAppliedFlyoutSpace"
        Me.PNL_ChangesAppliedFlyoutSpace.Size = New System.Drawing.Size(200, 40)
        Me.PNL_ChangesAppliedFlyoutSpace.TabIndex = 57
        '
        'FLY_ChangesApplied
        '
        Me.FLY_ChangesApplied.Controls.Add(Me.FlyoutPanelControl2)
        Me.FLY_ChangesApplied.Location = New System.Drawing.Point(708, 45)
        Me.FLY_ChangesApplied.Name = "FLY_ChangesApplied"
        Me.FLY_ChangesApplied.Options.AnchorType = CType(4, DevExpress.Utils.Win.PopupToolWindowAnchor)
        Me.FLY_ChangesApplied.Options.CloseOnOuterClick = True
        Me.FLY_ChangesApplied.OwnerControl = Me.PNL_ChangesAppliedFlyoutSpace
        Me.FLY_ChangesApplied.Size = New System.Drawing.Size(200, 40)
        Me.FLY_ChangesApplied.TabIndex = 58
        '
        'FlyoutPanelControl2
        '
        Me.FlyoutPanelControl2.Controls.Add(Me.Panel3)
        Me.FlyoutPanelControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlyoutPanelControl2.FlyoutPanel = Me.FLY_ChangesApplied
        Me.FlyoutPanelControl2.Location = New System.Drawing.Point(0, 0)
        Me.FlyoutPanelControl2.Name = "FlyoutPanelControl2"
        Me.FlyoutPanelControl2.Size = New System.Drawing.Size(200, 40)
        Me.FlyoutPanelControl2.TabIndex = 0
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.SystemColors.Info
        Me.Panel3.Controls.Add(Me.LBL_ChangesApplied)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(2, 2)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(196, 36)
        Me.Panel3.TabIndex = 1
        '
        'LBL_ChangesApplied
        '
        Me.LBL_ChangesApplied.ForeColor = System.Drawing.Color.Blue
        Me.LBL_ChangesApplied.Location = New System.Drawing.Point(5, 4)
        Me.LBL_ChangesApplied.Name = "LBL_ChangesApplied"
        Me.LBL_ChangesApplied.Size = New System.Drawing.Size(191, 30)
        Me.LBL_ChangesApplied.TabIndex = 0
        Me.LBL_ChangesApplied.Text = "Changes successfully applied to selected junctions. Click OK to confirm."
        '
        'CMB_ExistingJunctions
        '
        Me.CMB_ExistingJunctions.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_ExistingJunctions.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_ExistingJunctions.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_ExistingJunctions.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_ExistingJunctions.Location = New System.Drawing.Point(151, 52)
        Me.CMB_ExistingJunctions.Name = "CMB_ExistingJunctions"
        Me.CMB_ExistingJunctions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_ExistingJunctions.Size = New System.Drawing.Size(159, 21)
        Me.CMB_ExistingJunctions.Sorted = True
        Me.CMB_ExistingJunctions.TabIndex = 4
        '
        'CMB_JunctionTypes
        '
        Me.CMB_JunctionTypes.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_JunctionTypes.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_JunctionTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_JunctionTypes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_JunctionTypes.Location = New System.Drawing.Point(151, 28)
        Me.CMB_JunctionTypes.Name = "CMB_JunctionTypes"
        Me.CMB_JunctionTypes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_JunctionTypes.Size = New System.Drawing.Size(159, 21)
        Me.CMB_JunctionTypes.Sorted = True
        Me.CMB_JunctionTypes.TabIndex = 2
        '
        'LST_Junctions
        '
        Me.LST_Junctions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LST_Junctions.BackColor = System.Drawing.SystemColors.Window
        Me.LST_Junctions.CheckOnClick = True
        Me.LST_Junctions.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_Junctions.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LST_Junctions.Location = New System.Drawing.Point(11, 157)
        Me.LST_Junctions.Name = "LST_Junctions"
        Me.LST_Junctions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_Junctions.SelectedIndexLast = 0
        Me.LST_Junctions.Size = New System.Drawing.Size(216, 334)
        Me.LST_Junctions.TabIndex = 9
        '
        'GlobalJctForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(735, 568)
        Me.Controls.Add(Me.FLY_ChangesApplied)
        Me.Controls.Add(Me.PNL_ChangesAppliedFlyoutSpace)
        Me.Controls.Add(Me.LBL_GridHidden_Existing)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CMB_ExistingJunctions)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.OPT_JunctionTypes_Existing)
        Me.Controls.Add(Me.PIC_5)
        Me.Controls.Add(Me.CMB_JunctionTypes)
        Me.Controls.Add(Me.PIC_4)
        Me.Controls.Add(Me.OPT_JunctionTypes_Common)
        Me.Controls.Add(Me.OPT_JunctionTypes_Specific)
        Me.Controls.Add(Me.PIC_3b)
        Me.Controls.Add(Me.PIC_1)
        Me.Controls.Add(Me.PIC_3a)
        Me.Controls.Add(Me.PIC_2)
        Me.Controls.Add(Me.FLY_Directions)
        Me.Controls.Add(Me.PNL_DirectionsFlyoutSpace)
        Me.Controls.Add(Me.BTN_Directions)
        Me.Controls.Add(Me.OPT_DisplayJcts_All)
        Me.Controls.Add(Me.OPT_DisplayJcts_Selected)
        Me.Controls.Add(Me.LST_Junctions)
        Me.Controls.Add(Me.GRD_SpecificJctChanges)
        Me.Controls.Add(Me.BTN_SelectData_Invert)
        Me.Controls.Add(Me.BTN_SelectData_None)
        Me.Controls.Add(Me.BTN_SelectData_All)
        Me.Controls.Add(Me.BTN_Select_Workspace)
        Me.Controls.Add(Me.BTN_Select_Invert)
        Me.Controls.Add(Me.BTN_Select_Special)
        Me.Controls.Add(Me.BTN_Select_All)
        Me.Controls.Add(Me.BTN_Select_None)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_Help)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.BTN_OpenSpecWindow)
        Me.Controls.Add(Me.BTN_ApplyChanges)
        Me.Controls.Add(Me.FRM_ShowGEParams)
        Me.Controls.Add(Me.LBL_JctCount)
        Me.Controls.Add(Me.LBL_GridHidden)
        Me.Controls.Add(Me.LBL_List)
        Me.Controls.Add(Me.LBL_Parameters)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.LBL_ExistingInfo)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(68, 147)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(751, 552)
        Me.Name = "GlobalJctForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Global Junction Edit"
        CType(Me.GRD_SpecificJctChanges, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PIC_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FRM_ShowGEParams.ResumeLayout(False)
        CType(Me.FLY_Directions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FLY_Directions.ResumeLayout(False)
        CType(Me.FlyoutPanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlyoutPanelControl1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.PIC_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PIC_3a, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PIC_3b, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PIC_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PIC_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FLY_ChangesApplied, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FLY_ChangesApplied.ResumeLayout(False)
        CType(Me.FlyoutPanelControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlyoutPanelControl2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
