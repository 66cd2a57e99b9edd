Partial Class GlobalPipeForm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GlobalPipeForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.OPT_DisplayPipes_All = New System.Windows.Forms.RadioButton()
        Me.OPT_DisplayPipes_Selected = New System.Windows.Forms.RadioButton()
        Me.OPT_ShowGEParams_Selected = New System.Windows.Forms.RadioButton()
        Me.OPT_ShowGEParams_All = New System.Windows.Forms.RadioButton()
        Me.OPT_ShowGEParams_CollapseAll = New System.Windows.Forms.RadioButton()
        Me.GRD_SpecificPipeChanges = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.BTN_ApplyChanges = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.BTN_Help = New System.Windows.Forms.Button()
        Me.BTN_OpenSpecWindow = New System.Windows.Forms.Button()
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.BTN_Select_Special = New System.Windows.Forms.Button()
        Me.BTN_Select_All = New System.Windows.Forms.Button()
        Me.BTN_Select_None = New System.Windows.Forms.Button()
        Me.BTN_Select_Invert = New System.Windows.Forms.Button()
        Me.BTN_Select_Workspace = New System.Windows.Forms.Button()
        Me.BTN_SelectData_None = New System.Windows.Forms.Button()
        Me.BTN_SelectData_All = New System.Windows.Forms.Button()
        Me.BTN_SelectData_Invert = New System.Windows.Forms.Button()
        Me.FRM_ShowGEParams = New System.Windows.Forms.Panel()
        Me.LBL_PipeCount = New System.Windows.Forms.Label()
        Me.LBL_GridHidden_Template = New System.Windows.Forms.Label()
        Me.LBL_List = New System.Windows.Forms.Label()
        Me.LBL_Parameters = New System.Windows.Forms.Label()
        Me.PIC_5 = New System.Windows.Forms.PictureBox()
        Me.PIC_4 = New System.Windows.Forms.PictureBox()
        Me.PIC_3b = New System.Windows.Forms.PictureBox()
        Me.PIC_1 = New System.Windows.Forms.PictureBox()
        Me.PIC_3a = New System.Windows.Forms.PictureBox()
        Me.PIC_2 = New System.Windows.Forms.PictureBox()
        Me.OPT_PipeTypes_Existing = New System.Windows.Forms.RadioButton()
        Me.OPT_PipeTypes_New = New System.Windows.Forms.RadioButton()
        Me.BTN_Directions = New System.Windows.Forms.Button()
        Me.PNL_DirectionsFlyoutSpace = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LBL_Directions5 = New System.Windows.Forms.Label()
        Me.LBL_Directions4 = New System.Windows.Forms.Label()
        Me.LBL_Directions3b = New System.Windows.Forms.Label()
        Me.LBL_Directions3_Body = New System.Windows.Forms.Label()
        Me.LBL_Directions3a = New System.Windows.Forms.Label()
        Me.LBL_Directions2_Body = New System.Windows.Forms.Label()
        Me.LBL_Directions2 = New System.Windows.Forms.Label()
        Me.LBL_Directions1_Body = New System.Windows.Forms.Label()
        Me.LBL_Directions1 = New System.Windows.Forms.Label()
        Me.LBL_Directions5_Body = New System.Windows.Forms.Label()
        Me.LBL_Directions4_Body = New System.Windows.Forms.Label()
        Me.FLY_Directions = New DevExpress.Utils.FlyoutPanel()
        Me.FlyoutPanelControl1 = New DevExpress.Utils.FlyoutPanelControl()
        Me.TIM_DirectionsFlash = New System.Windows.Forms.Timer(Me.components)
        Me.LBL_ExistingInfo = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.LBL_GridHidden_Existing = New System.Windows.Forms.Label()
        Me.PNL_ChangesAppliedFlyoutSpace = New System.Windows.Forms.Panel()
        Me.FLY_ChangesApplied = New DevExpress.Utils.FlyoutPanel()
        Me.FlyoutPanelControl2 = New DevExpress.Utils.FlyoutPanelControl()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.LBL_ChangesApplied = New System.Windows.Forms.Label()
        Me.CMB_ExistingPipes = New CodeBase.AFTComboBox()
        Me.LST_Pipes = New CodeBase.AFTCheckedListBox()
        CType(Me.GRD_SpecificPipeChanges, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_ShowGEParams.SuspendLayout()
        CType(Me.PIC_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PIC_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PIC_3b, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PIC_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PIC_3a, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PIC_2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.FLY_Directions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FLY_Directions.SuspendLayout()
        CType(Me.FlyoutPanelControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlyoutPanelControl1.SuspendLayout()
        CType(Me.FLY_ChangesApplied, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FLY_ChangesApplied.SuspendLayout()
        CType(Me.FlyoutPanelControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlyoutPanelControl2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'OPT_DisplayPipes_All
        '
        Me.OPT_DisplayPipes_All.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.OPT_DisplayPipes_All.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_DisplayPipes_All.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_DisplayPipes_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_DisplayPipes_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_DisplayPipes_All.Image = CType(resources.GetObject("OPT_DisplayPipes_All.Image"), System.Drawing.Image)
        Me.OPT_DisplayPipes_All.Location = New System.Drawing.Point(21, 489)
        Me.OPT_DisplayPipes_All.Name = "OPT_DisplayPipes_All"
        Me.OPT_DisplayPipes_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_DisplayPipes_All.Size = New System.Drawing.Size(22, 22)
        Me.OPT_DisplayPipes_All.TabIndex = 7
        Me.OPT_DisplayPipes_All.Tag = "0"
        Me.OPT_DisplayPipes_All.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.OPT_DisplayPipes_All, "Show All Pipes")
        Me.OPT_DisplayPipes_All.UseVisualStyleBackColor = False
        '
        'OPT_DisplayPipes_Selected
        '
        Me.OPT_DisplayPipes_Selected.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.OPT_DisplayPipes_Selected.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_DisplayPipes_Selected.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_DisplayPipes_Selected.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_DisplayPipes_Selected.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_DisplayPipes_Selected.Image = CType(resources.GetObject("OPT_DisplayPipes_Selected.Image"), System.Drawing.Image)
        Me.OPT_DisplayPipes_Selected.Location = New System.Drawing.Point(43, 489)
        Me.OPT_DisplayPipes_Selected.Name = "OPT_DisplayPipes_Selected"
        Me.OPT_DisplayPipes_Selected.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_DisplayPipes_Selected.Size = New System.Drawing.Size(22, 22)
        Me.OPT_DisplayPipes_Selected.TabIndex = 8
        Me.OPT_DisplayPipes_Selected.Tag = "1"
        Me.OPT_DisplayPipes_Selected.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.OPT_DisplayPipes_Selected, "Only Show Pipes Currently Selected")
        Me.OPT_DisplayPipes_Selected.UseVisualStyleBackColor = False
        '
        'OPT_ShowGEParams_Selected
        '
        Me.OPT_ShowGEParams_Selected.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_ShowGEParams_Selected.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ShowGEParams_Selected.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ShowGEParams_Selected.Enabled = False
        Me.OPT_ShowGEParams_Selected.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ShowGEParams_Selected.Image = CType(resources.GetObject("OPT_ShowGEParams_Selected.Image"), System.Drawing.Image)
        Me.OPT_ShowGEParams_Selected.Location = New System.Drawing.Point(25, 1)
        Me.OPT_ShowGEParams_Selected.Name = "OPT_ShowGEParams_Selected"
        Me.OPT_ShowGEParams_Selected.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ShowGEParams_Selected.Size = New System.Drawing.Size(22, 22)
        Me.OPT_ShowGEParams_Selected.TabIndex = 1
        Me.OPT_ShowGEParams_Selected.Tag = "1"
        Me.OPT_ShowGEParams_Selected.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.OPT_ShowGEParams_Selected, "Show Parameters Selected by User")
        Me.OPT_ShowGEParams_Selected.UseVisualStyleBackColor = False
        '
        'OPT_ShowGEParams_All
        '
        Me.OPT_ShowGEParams_All.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_ShowGEParams_All.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ShowGEParams_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ShowGEParams_All.Enabled = False
        Me.OPT_ShowGEParams_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ShowGEParams_All.Image = CType(resources.GetObject("OPT_ShowGEParams_All.Image"), System.Drawing.Image)
        Me.OPT_ShowGEParams_All.Location = New System.Drawing.Point(3, 1)
        Me.OPT_ShowGEParams_All.Name = "OPT_ShowGEParams_All"
        Me.OPT_ShowGEParams_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ShowGEParams_All.Size = New System.Drawing.Size(22, 22)
        Me.OPT_ShowGEParams_All.TabIndex = 0
        Me.OPT_ShowGEParams_All.Tag = "0"
        Me.OPT_ShowGEParams_All.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.OPT_ShowGEParams_All, "Show All Parameters")
        Me.OPT_ShowGEParams_All.UseVisualStyleBackColor = False
        '
        'OPT_ShowGEParams_CollapseAll
        '
        Me.OPT_ShowGEParams_CollapseAll.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_ShowGEParams_CollapseAll.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ShowGEParams_CollapseAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ShowGEParams_CollapseAll.Enabled = False
        Me.OPT_ShowGEParams_CollapseAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ShowGEParams_CollapseAll.Image = CType(resources.GetObject("OPT_ShowGEParams_CollapseAll.Image"), System.Drawing.Image)
        Me.OPT_ShowGEParams_CollapseAll.Location = New System.Drawing.Point(47, 1)
        Me.OPT_ShowGEParams_CollapseAll.Name = "OPT_ShowGEParams_CollapseAll"
        Me.OPT_ShowGEParams_CollapseAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ShowGEParams_CollapseAll.Size = New System.Drawing.Size(24, 22)
        Me.OPT_ShowGEParams_CollapseAll.TabIndex = 2
        Me.OPT_ShowGEParams_CollapseAll.Tag = "2"
        Me.OPT_ShowGEParams_CollapseAll.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.OPT_ShowGEParams_CollapseAll, "Collapse All Categories")
        Me.OPT_ShowGEParams_CollapseAll.UseVisualStyleBackColor = False
        '
        'GRD_SpecificPipeChanges
        '
        Me.GRD_SpecificPipeChanges.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GRD_SpecificPipeChanges.Cols = 5
        Me.GRD_SpecificPipeChanges.ColumnInfo = "5,0,0,0,0,95,Columns:"
        Me.GRD_SpecificPipeChanges.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_SpecificPipeChanges.ExtendLastCol = True
        Me.GRD_SpecificPipeChanges.FixedCols = 0
        Me.GRD_SpecificPipeChanges.FixedRows = 0
        Me.GRD_SpecificPipeChanges.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.GRD_SpecificPipeChanges.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GRD_SpecificPipeChanges.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_SpecificPipeChanges.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.GRD_SpecificPipeChanges.Location = New System.Drawing.Point(262, 149)
        Me.GRD_SpecificPipeChanges.Name = "GRD_SpecificPipeChanges"
        Me.GRD_SpecificPipeChanges.NodeClosedPicture = Nothing
        Me.GRD_SpecificPipeChanges.NodeOpenPicture = Nothing
        Me.GRD_SpecificPipeChanges.OutlineBar = C1.Win.C1FlexGrid.Classic.OutlineBarSettings.flexOutlineBarNone
        Me.GRD_SpecificPipeChanges.OutlineCol = -1
        Me.GRD_SpecificPipeChanges.Rows = 1
        Me.GRD_SpecificPipeChanges.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.WhenEditing
        Me.GRD_SpecificPipeChanges.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.GRD_SpecificPipeChanges.Size = New System.Drawing.Size(459, 338)
        Me.GRD_SpecificPipeChanges.TabIndex = 11
        Me.GRD_SpecificPipeChanges.Tree.Style = C1.Win.C1FlexGrid.TreeStyleFlags.None
        Me.GRD_SpecificPipeChanges.TreeColor = System.Drawing.Color.DarkGray
        Me.GRD_SpecificPipeChanges.Visible = False
        '
        'BTN_ApplyChanges
        '
        Me.BTN_ApplyChanges.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_ApplyChanges.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ApplyChanges.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ApplyChanges.Enabled = False
        Me.BTN_ApplyChanges.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ApplyChanges.Image = My.Resources.Resources.renvevia16_Arrow_Blue_Right_2
        Me.BTN_ApplyChanges.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_ApplyChanges.Location = New System.Drawing.Point(265, 526)
        Me.BTN_ApplyChanges.Name = "BTN_ApplyChanges"
        Me.BTN_ApplyChanges.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ApplyChanges.Size = New System.Drawing.Size(125, 27)
        Me.BTN_ApplyChanges.TabIndex = 13
        Me.BTN_ApplyChanges.Text = "   &Apply Selections"
        Me.BTN_ApplyChanges.UseVisualStyleBackColor = False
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
        Me.BTN_Cancel.Location = New System.Drawing.Point(527, 526)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Cancel.Size = New System.Drawing.Size(90, 27)
        Me.BTN_Cancel.TabIndex = 21
        Me.BTN_Cancel.Text = "Cancel"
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
        Me.BTN_Help.Location = New System.Drawing.Point(631, 526)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Help.Size = New System.Drawing.Size(90, 27)
        Me.BTN_Help.TabIndex = 22
        Me.BTN_Help.Text = "&Help"
        Me.BTN_Help.UseVisualStyleBackColor = False
        '
        'BTN_OpenSpecWindow
        '
        Me.BTN_OpenSpecWindow.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_OpenSpecWindow.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_OpenSpecWindow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_OpenSpecWindow.Location = New System.Drawing.Point(141, 29)
        Me.BTN_OpenSpecWindow.Name = "BTN_OpenSpecWindow"
        Me.BTN_OpenSpecWindow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_OpenSpecWindow.Size = New System.Drawing.Size(170, 21)
        Me.BTN_OpenSpecWindow.TabIndex = 9
        Me.BTN_OpenSpecWindow.Text = "Select &Pipe Data..."
        Me.BTN_OpenSpecWindow.UseVisualStyleBackColor = False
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
        Me.BTN_OK.Location = New System.Drawing.Point(431, 526)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_OK.Size = New System.Drawing.Size(90, 27)
        Me.BTN_OK.TabIndex = 20
        Me.BTN_OK.Text = "&OK"
        Me.BTN_OK.UseVisualStyleBackColor = False
        '
        'BTN_Select_Special
        '
        Me.BTN_Select_Special.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Select_Special.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Select_Special.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Select_Special.Location = New System.Drawing.Point(167, 124)
        Me.BTN_Select_Special.Name = "BTN_Select_Special"
        Me.BTN_Select_Special.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Select_Special.Size = New System.Drawing.Size(62, 21)
        Me.BTN_Select_Special.TabIndex = 4
        Me.BTN_Select_Special.Text = "Spe&cial..."
        Me.BTN_Select_Special.UseVisualStyleBackColor = False
        '
        'BTN_Select_All
        '
        Me.BTN_Select_All.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Select_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Select_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Select_All.Location = New System.Drawing.Point(97, 103)
        Me.BTN_Select_All.Name = "BTN_Select_All"
        Me.BTN_Select_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Select_All.Size = New System.Drawing.Size(41, 21)
        Me.BTN_Select_All.TabIndex = 0
        Me.BTN_Select_All.Text = "All"
        Me.BTN_Select_All.UseVisualStyleBackColor = False
        '
        'BTN_Select_None
        '
        Me.BTN_Select_None.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Select_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Select_None.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Select_None.Location = New System.Drawing.Point(137, 103)
        Me.BTN_Select_None.Name = "BTN_Select_None"
        Me.BTN_Select_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Select_None.Size = New System.Drawing.Size(41, 21)
        Me.BTN_Select_None.TabIndex = 1
        Me.BTN_Select_None.Text = "&None"
        Me.BTN_Select_None.UseVisualStyleBackColor = False
        '
        'BTN_Select_Invert
        '
        Me.BTN_Select_Invert.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Select_Invert.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Select_Invert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Select_Invert.Location = New System.Drawing.Point(177, 103)
        Me.BTN_Select_Invert.Name = "BTN_Select_Invert"
        Me.BTN_Select_Invert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Select_Invert.Size = New System.Drawing.Size(48, 21)
        Me.BTN_Select_Invert.TabIndex = 2
        Me.BTN_Select_Invert.Text = "Invert"
        Me.BTN_Select_Invert.UseVisualStyleBackColor = False
        '
        'BTN_Select_Workspace
        '
        Me.BTN_Select_Workspace.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Select_Workspace.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Select_Workspace.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Select_Workspace.Location = New System.Drawing.Point(91, 124)
        Me.BTN_Select_Workspace.Name = "BTN_Select_Workspace"
        Me.BTN_Select_Workspace.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Select_Workspace.Size = New System.Drawing.Size(76, 21)
        Me.BTN_Select_Workspace.TabIndex = 3
        Me.BTN_Select_Workspace.Text = "Wor&kspace"
        Me.BTN_Select_Workspace.UseVisualStyleBackColor = False
        '
        'BTN_SelectData_None
        '
        Me.BTN_SelectData_None.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_SelectData_None.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectData_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectData_None.Enabled = False
        Me.BTN_SelectData_None.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectData_None.Location = New System.Drawing.Point(633, 124)
        Me.BTN_SelectData_None.Name = "BTN_SelectData_None"
        Me.BTN_SelectData_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectData_None.Size = New System.Drawing.Size(41, 21)
        Me.BTN_SelectData_None.TabIndex = 15
        Me.BTN_SelectData_None.Text = "Non&e"
        Me.BTN_SelectData_None.UseVisualStyleBackColor = False
        '
        'BTN_SelectData_All
        '
        Me.BTN_SelectData_All.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_SelectData_All.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectData_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectData_All.Enabled = False
        Me.BTN_SelectData_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectData_All.Location = New System.Drawing.Point(593, 124)
        Me.BTN_SelectData_All.Name = "BTN_SelectData_All"
        Me.BTN_SelectData_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectData_All.Size = New System.Drawing.Size(41, 21)
        Me.BTN_SelectData_All.TabIndex = 14
        Me.BTN_SelectData_All.Text = "A&ll"
        Me.BTN_SelectData_All.UseVisualStyleBackColor = False
        '
        'BTN_SelectData_Invert
        '
        Me.BTN_SelectData_Invert.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_SelectData_Invert.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectData_Invert.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectData_Invert.Enabled = False
        Me.BTN_SelectData_Invert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectData_Invert.Location = New System.Drawing.Point(673, 124)
        Me.BTN_SelectData_Invert.Name = "BTN_SelectData_Invert"
        Me.BTN_SelectData_Invert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectData_Invert.Size = New System.Drawing.Size(48, 21)
        Me.BTN_SelectData_Invert.TabIndex = 16
        Me.BTN_SelectData_Invert.Text = "Invert"
        Me.BTN_SelectData_Invert.UseVisualStyleBackColor = False
        '
        'FRM_ShowGEParams
        '
        Me.FRM_ShowGEParams.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FRM_ShowGEParams.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_ShowGEParams.Controls.Add(Me.OPT_ShowGEParams_Selected)
        Me.FRM_ShowGEParams.Controls.Add(Me.OPT_ShowGEParams_All)
        Me.FRM_ShowGEParams.Controls.Add(Me.OPT_ShowGEParams_CollapseAll)
        Me.FRM_ShowGEParams.Cursor = System.Windows.Forms.Cursors.Default
        Me.FRM_ShowGEParams.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_ShowGEParams.Location = New System.Drawing.Point(262, 489)
        Me.FRM_ShowGEParams.Name = "FRM_ShowGEParams"
        Me.FRM_ShowGEParams.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_ShowGEParams.Size = New System.Drawing.Size(74, 28)
        Me.FRM_ShowGEParams.TabIndex = 19
        '
        'LBL_PipeCount
        '
        Me.LBL_PipeCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LBL_PipeCount.BackColor = System.Drawing.Color.Transparent
        Me.LBL_PipeCount.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_PipeCount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LBL_PipeCount.Location = New System.Drawing.Point(70, 493)
        Me.LBL_PipeCount.Name = "LBL_PipeCount"
        Me.LBL_PipeCount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_PipeCount.Size = New System.Drawing.Size(179, 15)
        Me.LBL_PipeCount.TabIndex = 18
        Me.LBL_PipeCount.Text = "Selected:"
        '
        'LBL_GridHidden_Template
        '
        Me.LBL_GridHidden_Template.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_GridHidden_Template.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_GridHidden_Template.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LBL_GridHidden_Template.Location = New System.Drawing.Point(317, 34)
        Me.LBL_GridHidden_Template.Name = "LBL_GridHidden_Template"
        Me.LBL_GridHidden_Template.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_GridHidden_Template.Size = New System.Drawing.Size(234, 14)
        Me.LBL_GridHidden_Template.TabIndex = 12
        Me.LBL_GridHidden_Template.Text = "Click 'Select Pipe Data...' to Specify Parameters"
        '
        'LBL_List
        '
        Me.LBL_List.AutoSize = True
        Me.LBL_List.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_List.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_List.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_List.Location = New System.Drawing.Point(17, 131)
        Me.LBL_List.Name = "LBL_List"
        Me.LBL_List.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_List.Size = New System.Drawing.Size(50, 13)
        Me.LBL_List.TabIndex = 5
        Me.LBL_List.Text = "P&ipe List:"
        '
        'LBL_Parameters
        '
        Me.LBL_Parameters.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Parameters.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Parameters.Enabled = False
        Me.LBL_Parameters.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Parameters.Location = New System.Drawing.Point(262, 132)
        Me.LBL_Parameters.Name = "LBL_Parameters"
        Me.LBL_Parameters.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Parameters.Size = New System.Drawing.Size(204, 13)
        Me.LBL_Parameters.TabIndex = 10
        Me.LBL_Parameters.Text = "Para&meters to Change (Select in List):"
        '
        'PIC_5
        '
        Me.PIC_5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PIC_5.Image = My.Resources.Resources.aft16_Number_5
        Me.PIC_5.Location = New System.Drawing.Point(409, 526)
        Me.PIC_5.Name = "PIC_5"
        Me.PIC_5.Size = New System.Drawing.Size(16, 16)
        Me.PIC_5.TabIndex = 42
        Me.PIC_5.TabStop = False
        '
        'PIC_4
        '
        Me.PIC_4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PIC_4.Image = My.Resources.Resources.aft16_Number_4
        Me.PIC_4.Location = New System.Drawing.Point(243, 526)
        Me.PIC_4.Name = "PIC_4"
        Me.PIC_4.Size = New System.Drawing.Size(16, 16)
        Me.PIC_4.TabIndex = 41
        Me.PIC_4.TabStop = False
        '
        'PIC_3b
        '
        Me.PIC_3b.Image = My.Resources.Resources.aft16_Number_3b
        Me.PIC_3b.Location = New System.Drawing.Point(262, 108)
        Me.PIC_3b.Name = "PIC_3b"
        Me.PIC_3b.Size = New System.Drawing.Size(16, 16)
        Me.PIC_3b.TabIndex = 40
        Me.PIC_3b.TabStop = False
        '
        'PIC_1
        '
        Me.PIC_1.Image = My.Resources.Resources.aft16_Number_1
        Me.PIC_1.Location = New System.Drawing.Point(20, 9)
        Me.PIC_1.Name = "PIC_1"
        Me.PIC_1.Size = New System.Drawing.Size(16, 16)
        Me.PIC_1.TabIndex = 37
        Me.PIC_1.TabStop = False
        '
        'PIC_3a
        '
        Me.PIC_3a.Image = My.Resources.Resources.aft16_Number_3a
        Me.PIC_3a.Location = New System.Drawing.Point(20, 108)
        Me.PIC_3a.Name = "PIC_3a"
        Me.PIC_3a.Size = New System.Drawing.Size(16, 16)
        Me.PIC_3a.TabIndex = 39
        Me.PIC_3a.TabStop = False
        '
        'PIC_2
        '
        Me.PIC_2.Image = My.Resources.Resources.aft16_Number_2
        Me.PIC_2.Location = New System.Drawing.Point(141, 9)
        Me.PIC_2.Name = "PIC_2"
        Me.PIC_2.Size = New System.Drawing.Size(16, 16)
        Me.PIC_2.TabIndex = 38
        Me.PIC_2.TabStop = False
        '
        'OPT_PipeTypes_Existing
        '
        Me.OPT_PipeTypes_Existing.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_PipeTypes_Existing.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_PipeTypes_Existing.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_PipeTypes_Existing.Location = New System.Drawing.Point(40, 55)
        Me.OPT_PipeTypes_Existing.Name = "OPT_PipeTypes_Existing"
        Me.OPT_PipeTypes_Existing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_PipeTypes_Existing.Size = New System.Drawing.Size(125, 18)
        Me.OPT_PipeTypes_Existing.TabIndex = 3
        Me.OPT_PipeTypes_Existing.TabStop = True
        Me.OPT_PipeTypes_Existing.Tag = "1"
        Me.OPT_PipeTypes_Existing.Text = "Existing Pipe"
        Me.OPT_PipeTypes_Existing.UseVisualStyleBackColor = False
        '
        'OPT_PipeTypes_New
        '
        Me.OPT_PipeTypes_New.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_PipeTypes_New.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_PipeTypes_New.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_PipeTypes_New.Location = New System.Drawing.Point(40, 30)
        Me.OPT_PipeTypes_New.Name = "OPT_PipeTypes_New"
        Me.OPT_PipeTypes_New.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_PipeTypes_New.Size = New System.Drawing.Size(125, 18)
        Me.OPT_PipeTypes_New.TabIndex = 0
        Me.OPT_PipeTypes_New.TabStop = True
        Me.OPT_PipeTypes_New.Tag = "0"
        Me.OPT_PipeTypes_New.Text = "Pipe Template"
        Me.OPT_PipeTypes_New.UseVisualStyleBackColor = False
        '
        'BTN_Directions
        '
        Me.BTN_Directions.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_Directions.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.BTN_Directions.Image = My.Resources.Resources.ti_tb_Help_OptAssistant
        Me.BTN_Directions.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Directions.Location = New System.Drawing.Point(631, 12)
        Me.BTN_Directions.Name = "BTN_Directions"
        Me.BTN_Directions.Size = New System.Drawing.Size(92, 27)
        Me.BTN_Directions.TabIndex = 44
        Me.BTN_Directions.Text = "     Guide >>"
        Me.BTN_Directions.UseVisualStyleBackColor = False
        '
        'PNL_DirectionsFlyoutSpace
        '
        Me.PNL_DirectionsFlyoutSpace.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PNL_DirectionsFlyoutSpace.Location = New System.Drawing.Point(735, 12)
        Me.PNL_DirectionsFlyoutSpace.Name = "PNL_DirectionsFlyoutSpace"
        Me.PNL_DirectionsFlyoutSpace.Size = New System.Drawing.Size(200, 290)
        Me.PNL_DirectionsFlyoutSpace.TabIndex = 45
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
        Me.Panel1.Size = New System.Drawing.Size(192, 281)
        Me.Panel1.TabIndex = 46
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
        Me.LBL_Directions3_Body.Text = "Select the pipes to apply " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "changes to (checkbox list)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Select the parameters to" & " " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "transfer (checkbox grid)"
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
        Me.LBL_Directions2_Body.Text = "Fill out the desired inputs" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "in the pipe property" & _
    " " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "window " & _
    "" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "('Select Pipe Data')"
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
        Me.LBL_Directions1_Body.Text = "Choose the pipe type to edit" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & ""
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
        Me.LBL_Directions5_Body.Text = "Click 'OK' to confirm changes" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "                      OR" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Click 'Cancel' to" & _
    " revert changes"
        '
        'LBL_Directions4_Body
        '
        Me.LBL_Directions4_Body.ForeColor = System.Drawing.Color.Blue
        Me.LBL_Directions4_Body.Location = New System.Drawing.Point(31, 179)
        Me.LBL_Directions4_Body.Name = "LBL_Directions4_Body"
        Me.LBL_Directions4_Body.Size = New System.Drawing.Size(182, 46)
        Me.LBL_Directions4_Body.TabIndex = 3
        Me.LBL_Directions4_Body.Text = "Click 'Apply Selections' to " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "transfer chosen parameters " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to chosen pi" & _
    "pes"
        '
        'FLY_Directions
        '
        Me.FLY_Directions.Appearance.BackColor = System.Drawing.SystemColors.Info
        Me.FLY_Directions.Appearance.Options.UseBackColor = True
        Me.FLY_Directions.Controls.Add(Me.FlyoutPanelControl1)
        Me.FLY_Directions.Location = New System.Drawing.Point(729, 308)
        Me.FLY_Directions.LookAndFeel.UseDefaultLookAndFeel = False
        Me.FLY_Directions.Name = "FLY_Directions"
        Me.FLY_Directions.Options.AnchorType = DevExpress.Utils.Win.PopupToolWindowAnchor.TopLeft
        Me.FLY_Directions.Options.AnimationType = DevExpress.Utils.Win.PopupToolWindowAnimation.Fade
        Me.FLY_Directions.OptionsBeakPanel.BackColor = System.Drawing.SystemColors.Info
        Me.FLY_Directions.OwnerControl = Me.PNL_DirectionsFlyoutSpace
        Me.FLY_Directions.Size = New System.Drawing.Size(196, 285)
        Me.FLY_Directions.TabIndex = 47
        '
        'FlyoutPanelControl1
        '
        Me.FlyoutPanelControl1.Controls.Add(Me.Panel1)
        Me.FlyoutPanelControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlyoutPanelControl1.FlyoutPanel = Me.FLY_Directions
        Me.FlyoutPanelControl1.Location = New System.Drawing.Point(0, 0)
        Me.FlyoutPanelControl1.Name = "FlyoutPanelControl1"
        Me.FlyoutPanelControl1.Size = New System.Drawing.Size(196, 285)
        Me.FlyoutPanelControl1.TabIndex = 0
        '
        'TIM_DirectionsFlash
        '
        Me.TIM_DirectionsFlash.Interval = 500
        '
        'LBL_ExistingInfo
        '
        Me.LBL_ExistingInfo.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ExistingInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ExistingInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LBL_ExistingInfo.Location = New System.Drawing.Point(445, 132)
        Me.LBL_ExistingInfo.Name = "LBL_ExistingInfo"
        Me.LBL_ExistingInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ExistingInfo.Size = New System.Drawing.Size(142, 14)
        Me.LBL_ExistingInfo.TabIndex = 48
        Me.LBL_ExistingInfo.Text = "Data Copied From X"
        Me.LBL_ExistingInfo.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(37, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(98, 13)
        Me.Label2.TabIndex = 49
        Me.Label2.Text = "Choose Data From:"
        '
        'Panel7
        '
        Me.Panel7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel7.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Panel7.Location = New System.Drawing.Point(-22, 88)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(800, 2)
        Me.Panel7.TabIndex = 50
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Panel2.Location = New System.Drawing.Point(-5, 518)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(800, 2)
        Me.Panel2.TabIndex = 51
        '
        'LBL_GridHidden_Existing
        '
        Me.LBL_GridHidden_Existing.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_GridHidden_Existing.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_GridHidden_Existing.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LBL_GridHidden_Existing.Location = New System.Drawing.Point(265, 58)
        Me.LBL_GridHidden_Existing.Name = "LBL_GridHidden_Existing"
        Me.LBL_GridHidden_Existing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_GridHidden_Existing.Size = New System.Drawing.Size(234, 14)
        Me.LBL_GridHidden_Existing.TabIndex = 52
        Me.LBL_GridHidden_Existing.Text = "Choose an Existing Pipe to Load Data into Grid"
        '
        'PNL_ChangesAppliedFlyoutSpace
        '
        Me.PNL_ChangesAppliedFlyoutSpace.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PNL_ChangesAppliedFlyoutSpace.Location = New System.Drawing.Point(0, 520)
        Me.PNL_ChangesAppliedFlyoutSpace.Name = "PNL_ChangesAppliedFlyoutSpace"
        Me.PNL_ChangesAppliedFlyoutSpace.Size = New System.Drawing.Size(200, 40)
        Me.PNL_ChangesAppliedFlyoutSpace.TabIndex = 53
        '
        'FLY_ChangesApplied
        '
        Me.FLY_ChangesApplied.Appearance.BackColor = System.Drawing.SystemColors.Info
        Me.FLY_ChangesApplied.Appearance.Options.UseBackColor = True
        Me.FLY_ChangesApplied.Controls.Add(Me.FlyoutPanelControl2)
        Me.FLY_ChangesApplied.Location = New System.Drawing.Point(723, 47)
        Me.FLY_ChangesApplied.Name = "FLY_ChangesApplied"
        Me.FLY_ChangesApplied.Options.AnchorType = DevExpress.Utils.Win.PopupToolWindowAnchor.TopLeft
        Me.FLY_ChangesApplied.Options.CloseOnOuterClick = True
        Me.FLY_ChangesApplied.OptionsBeakPanel.BackColor = System.Drawing.SystemColors.Info
        Me.FLY_ChangesApplied.OwnerControl = Me.PNL_ChangesAppliedFlyoutSpace
        Me.FLY_ChangesApplied.Size = New System.Drawing.Size(200, 40)
        Me.FLY_ChangesApplied.TabIndex = 54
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
        Me.Panel3.TabIndex = 0
        '
        'LBL_ChangesApplied
        '
        Me.LBL_ChangesApplied.ForeColor = System.Drawing.Color.Blue
        Me.LBL_ChangesApplied.Location = New System.Drawing.Point(5, 4)
        Me.LBL_ChangesApplied.Name = "LBL_ChangesApplied"
        Me.LBL_ChangesApplied.Size = New System.Drawing.Size(179, 30)
        Me.LBL_ChangesApplied.TabIndex = 0
        Me.LBL_ChangesApplied.Text = "Changes successfully applied to selected pipes. Click OK to confirm."
        '
        'CMB_ExistingPipes
        '
        Me.CMB_ExistingPipes.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_ExistingPipes.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_ExistingPipes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_ExistingPipes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_ExistingPipes.Location = New System.Drawing.Point(141, 55)
        Me.CMB_ExistingPipes.Name = "CMB_ExistingPipes"
        Me.CMB_ExistingPipes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_ExistingPipes.Size = New System.Drawing.Size(118, 21)
        Me.CMB_ExistingPipes.Sorted = True
        Me.CMB_ExistingPipes.TabIndex = 4
        '
        'LST_Pipes
        '
        Me.LST_Pipes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LST_Pipes.BackColor = System.Drawing.SystemColors.Window
        Me.LST_Pipes.CheckOnClick = True
        Me.LST_Pipes.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_Pipes.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LST_Pipes.Location = New System.Drawing.Point(18, 149)
        Me.LST_Pipes.Name = "LST_Pipes"
        Me.LST_Pipes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_Pipes.SelectedIndexLast = 0
        Me.LST_Pipes.Size = New System.Drawing.Size(216, 334)
        Me.LST_Pipes.TabIndex = 6
        '
        'GlobalPipeForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(735, 562)
        Me.Controls.Add(Me.FLY_ChangesApplied)
        Me.Controls.Add(Me.PNL_ChangesAppliedFlyoutSpace)
        Me.Controls.Add(Me.LBL_GridHidden_Existing)
        Me.Controls.Add(Me.PIC_1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.BTN_OpenSpecWindow)
        Me.Controls.Add(Me.OPT_PipeTypes_New)
        Me.Controls.Add(Me.CMB_ExistingPipes)
        Me.Controls.Add(Me.OPT_PipeTypes_Existing)
        Me.Controls.Add(Me.LBL_ExistingInfo)
        Me.Controls.Add(Me.FLY_Directions)
        Me.Controls.Add(Me.PNL_DirectionsFlyoutSpace)
        Me.Controls.Add(Me.BTN_Directions)
        Me.Controls.Add(Me.PIC_5)
        Me.Controls.Add(Me.PIC_4)
        Me.Controls.Add(Me.PIC_3b)
        Me.Controls.Add(Me.PIC_3a)
        Me.Controls.Add(Me.PIC_2)
        Me.Controls.Add(Me.OPT_DisplayPipes_All)
        Me.Controls.Add(Me.OPT_DisplayPipes_Selected)
        Me.Controls.Add(Me.GRD_SpecificPipeChanges)
        Me.Controls.Add(Me.BTN_ApplyChanges)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_Help)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.BTN_Select_Special)
        Me.Controls.Add(Me.BTN_Select_All)
        Me.Controls.Add(Me.BTN_Select_None)
        Me.Controls.Add(Me.BTN_Select_Invert)
        Me.Controls.Add(Me.BTN_Select_Workspace)
        Me.Controls.Add(Me.BTN_SelectData_None)
        Me.Controls.Add(Me.BTN_SelectData_All)
        Me.Controls.Add(Me.BTN_SelectData_Invert)
        Me.Controls.Add(Me.FRM_ShowGEParams)
        Me.Controls.Add(Me.LBL_PipeCount)
        Me.Controls.Add(Me.LBL_GridHidden_Template)
        Me.Controls.Add(Me.LBL_List)
        Me.Controls.Add(Me.LBL_Parameters)
        Me.Controls.Add(Me.LST_Pipes)
        Me.Controls.Add(Me.Panel7)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(121, 174)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(751, 601)
        Me.Name = "GlobalPipeForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Global Pipe Edit"
        CType(Me.GRD_SpecificPipeChanges, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FRM_ShowGEParams.ResumeLayout(False)
        CType(Me.PIC_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PIC_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PIC_3b, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PIC_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PIC_3a, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PIC_2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.FLY_Directions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FLY_Directions.ResumeLayout(False)
        CType(Me.FlyoutPanelControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlyoutPanelControl1.ResumeLayout(False)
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
