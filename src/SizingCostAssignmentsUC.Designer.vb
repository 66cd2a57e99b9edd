Partial Class SizingCostAssignmentsUC
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SizingCostAssignmentsUC))
        Me.IMG_OptUnSelected = New System.Windows.Forms.PictureBox()
        Me.IMG_OptSelected = New System.Windows.Forms.PictureBox()
        Me.TBS_SizeCostAssignmentsType = New System.Windows.Forms.TabControl()
        Me.TAB_Pipes = New System.Windows.Forms.TabPage()
        Me.TAB_Pumps = New System.Windows.Forms.TabPage()
        Me.TAB_ControlValves = New System.Windows.Forms.TabPage()
        Me.TAB_GeneralJunctions = New System.Windows.Forms.TabPage()
        Me.BTN_Select_Special = New System.Windows.Forms.Button()
        Me.BTN_Select_All = New System.Windows.Forms.Button()
        Me.BTN_Select_Invert = New System.Windows.Forms.Button()
        Me.BTN_Select_Workspace = New System.Windows.Forms.Button()
        Me.BTN_Select_None = New System.Windows.Forms.Button()
        Me.PIC_EditGrouping = New System.Windows.Forms.PictureBox()
        Me.BTN_EditGrouping = New System.Windows.Forms.Button()
        Me.PIC_SizeAndCostOptions = New System.Windows.Forms.PictureBox()
        Me.BTN_SizeAndCostOptions = New System.Windows.Forms.Button()
        Me.LBL_ShowSelectedCount = New System.Windows.Forms.Label()
        Me.mEditGrouping = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mNewGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mRenameGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mDeleteGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mColorSep = New System.Windows.Forms.ToolStripSeparator()
        Me.mColorGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSelectGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mEditGroupingSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.mAddSelectedtoGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.mOrgSep = New System.Windows.Forms.ToolStripSeparator()
        Me.mOrganizeGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mEditSizeCostOptions = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mAutoAlwaysInclude = New System.Windows.Forms.ToolStripMenuItem()
        Me.mAutoSizeChanges = New System.Windows.Forms.ToolStripMenuItem()
        Me.mDoNotSizeInclude = New System.Windows.Forms.ToolStripMenuItem()
        Me.mDoNotSizeNotInclude = New System.Windows.Forms.ToolStripMenuItem()
        Me.CMB_CostGroupEditor = New System.Windows.Forms.ComboBox()
        Me.mGroupNameList = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CHK_Lock = New System.Windows.Forms.CheckBox()
        Me.BTN_Undo = New System.Windows.Forms.Button()
        Me.BTN_Redo = New System.Windows.Forms.Button()
        Me.BTN_NewGroup = New System.Windows.Forms.Button()
        Me.BTN_NoInclude = New System.Windows.Forms.Button()
        Me.BTN_AlwaysInclude = New System.Windows.Forms.Button()
        Me.BTN_IncludeNoSize = New System.Windows.Forms.Button()
        Me.BTN_SizeChanges = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.PIC_LockMouseIcon = New System.Windows.Forms.PictureBox()
        Me.PIC_SortIcon = New System.Windows.Forms.PictureBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.LBL_NumDesignVariables = New System.Windows.Forms.Label()
        Me.mEditGroupingSingle = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.TIM_ShowLock = New System.Windows.Forms.Timer(Me.components)
        Me.TT_DisableInfo = New System.Windows.Forms.ToolTip(Me.components)
        Me.GRD_SizeCostAssignments = New CodeBase.RENVEVIAGrid()
        Me.Panel1 = New CodeBase.AFTPanel()
        Me.FRM_CostAssignmentButtons = New CodeBase.AFTPanel()
        Me.FRM_ButtonHolder = New CodeBase.AFTPanel()
        Me.BTN_MoveSelected = New DevExpress.XtraEditors.DropDownButton()
        Me.BTN_DeleteGroup = New DevExpress.XtraEditors.DropDownButton()
        Me.BTN_RenameGroup = New DevExpress.XtraEditors.DropDownButton()
        Me.FRM_MoveButtonHolder = New CodeBase.AFTPanel()
        Me.LBL_MoveTo = New System.Windows.Forms.Label()
        Me.pnlHeader = New CodeBase.AFTPanel()
        Me.LBL_SizeCostAssignment = New System.Windows.Forms.Label()
        CType(Me.IMG_OptUnSelected, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IMG_OptSelected, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TBS_SizeCostAssignmentsType.SuspendLayout()
        CType(Me.PIC_EditGrouping, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PIC_SizeAndCostOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mEditGrouping.SuspendLayout()
        Me.mEditSizeCostOptions.SuspendLayout()
        Me.mGroupNameList.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.PIC_LockMouseIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PIC_SortIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.mEditGroupingSingle.SuspendLayout()
        CType(Me.GRD_SizeCostAssignments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.FRM_CostAssignmentButtons.SuspendLayout()
        Me.FRM_ButtonHolder.SuspendLayout()
        Me.FRM_MoveButtonHolder.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        Me.SuspendLayout()
        '
        'IMG_OptUnSelected
        '
        Me.IMG_OptUnSelected.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_OptUnSelected.Image = My.Resources.Resources.aft16_GridImageRadioFalse
        Me.IMG_OptUnSelected.Location = New System.Drawing.Point(641, 17)
        Me.IMG_OptUnSelected.Name = "IMG_OptUnSelected"
        Me.IMG_OptUnSelected.Size = New System.Drawing.Size(16, 15)
        Me.IMG_OptUnSelected.TabIndex = 25
        Me.IMG_OptUnSelected.TabStop = False
        Me.IMG_OptUnSelected.Visible = False
        '
        'IMG_OptSelected
        '
        Me.IMG_OptSelected.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_OptSelected.Image = My.Resources.Resources.aft16_GridImageRadioTrue
        Me.IMG_OptSelected.Location = New System.Drawing.Point(621, 17)
        Me.IMG_OptSelected.Name = "IMG_OptSelected"
        Me.IMG_OptSelected.Size = New System.Drawing.Size(16, 15)
        Me.IMG_OptSelected.TabIndex = 26
        Me.IMG_OptSelected.TabStop = False
        Me.IMG_OptSelected.Visible = False
        '
        'TBS_SizeCostAssignmentsType
        '
        Me.TBS_SizeCostAssignmentsType.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.TBS_SizeCostAssignmentsType.Controls.Add(Me.TAB_Pipes)
        Me.TBS_SizeCostAssignmentsType.Controls.Add(Me.TAB_Pumps)
        Me.TBS_SizeCostAssignmentsType.Controls.Add(Me.TAB_ControlValves)
        Me.TBS_SizeCostAssignmentsType.Controls.Add(Me.TAB_GeneralJunctions)
        Me.TBS_SizeCostAssignmentsType.Location = New System.Drawing.Point(0, 8)
        Me.TBS_SizeCostAssignmentsType.Name = "TBS_SizeCostAssignmentsType"
        Me.TBS_SizeCostAssignmentsType.SelectedIndex = 0
        Me.TBS_SizeCostAssignmentsType.Size = New System.Drawing.Size(350, 24)
        Me.TBS_SizeCostAssignmentsType.TabIndex = 0
        '
        'TAB_Pipes
        '
        Me.TAB_Pipes.Location = New System.Drawing.Point(4, 25)
        Me.TAB_Pipes.Name = "TAB_Pipes"
        Me.TAB_Pipes.Size = New System.Drawing.Size(342, 0)
        Me.TAB_Pipes.TabIndex = 0
        Me.TAB_Pipes.Text = "Pipes"
        Me.TAB_Pipes.UseVisualStyleBackColor = True
        '
        'TAB_Pumps
        '
        Me.TAB_Pumps.Location = New System.Drawing.Point(4, 25)
        Me.TAB_Pumps.Name = "TAB_Pumps"
        Me.TAB_Pumps.Padding = New System.Windows.Forms.Padding(3)
        Me.TAB_Pumps.Size = New System.Drawing.Size(342, 0)
        Me.TAB_Pumps.TabIndex = 1
        Me.TAB_Pumps.Text = "Pumps"
        Me.TAB_Pumps.UseVisualStyleBackColor = True
        '
        'TAB_ControlValves
        '
        Me.TAB_ControlValves.Location = New System.Drawing.Point(4, 25)
        Me.TAB_ControlValves.Name = "TAB_ControlValves"
        Me.TAB_ControlValves.Padding = New System.Windows.Forms.Padding(3)
        Me.TAB_ControlValves.Size = New System.Drawing.Size(342, 0)
        Me.TAB_ControlValves.TabIndex = 2
        Me.TAB_ControlValves.Text = "Control Valves"
        Me.TAB_ControlValves.UseVisualStyleBackColor = True
        '
        'TAB_GeneralJunctions
        '
        Me.TAB_GeneralJunctions.Location = New System.Drawing.Point(4, 25)
        Me.TAB_GeneralJunctions.Name = "TAB_GeneralJunctions"
        Me.TAB_GeneralJunctions.Padding = New System.Windows.Forms.Padding(3)
        Me.TAB_GeneralJunctions.Size = New System.Drawing.Size(342, 0)
        Me.TAB_GeneralJunctions.TabIndex = 3
        Me.TAB_GeneralJunctions.Text = "General Junctions"
        Me.TAB_GeneralJunctions.UseVisualStyleBackColor = True
        '
        'BTN_Select_Special
        '
        Me.BTN_Select_Special.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Select_Special.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Select_Special.Location = New System.Drawing.Point(211, 3)
        Me.BTN_Select_Special.Name = "BTN_Select_Special"
        Me.BTN_Select_Special.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Select_Special.Size = New System.Drawing.Size(63, 21)
        Me.BTN_Select_Special.TabIndex = 4
        Me.BTN_Select_Special.Text = "Special..."
        Me.BTN_Select_Special.UseVisualStyleBackColor = False
        '
        'BTN_Select_All
        '
        Me.BTN_Select_All.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Select_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Select_All.Location = New System.Drawing.Point(2, 3)
        Me.BTN_Select_All.Name = "BTN_Select_All"
        Me.BTN_Select_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Select_All.Size = New System.Drawing.Size(45, 21)
        Me.BTN_Select_All.TabIndex = 0
        Me.BTN_Select_All.Text = "All"
        Me.BTN_Select_All.UseVisualStyleBackColor = False
        '
        'BTN_Select_Invert
        '
        Me.BTN_Select_Invert.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Select_Invert.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Select_Invert.Location = New System.Drawing.Point(92, 3)
        Me.BTN_Select_Invert.Name = "BTN_Select_Invert"
        Me.BTN_Select_Invert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Select_Invert.Size = New System.Drawing.Size(45, 21)
        Me.BTN_Select_Invert.TabIndex = 2
        Me.BTN_Select_Invert.Text = "Invert"
        Me.BTN_Select_Invert.UseVisualStyleBackColor = False
        '
        'BTN_Select_Workspace
        '
        Me.BTN_Select_Workspace.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Select_Workspace.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Select_Workspace.Location = New System.Drawing.Point(137, 3)
        Me.BTN_Select_Workspace.Name = "BTN_Select_Workspace"
        Me.BTN_Select_Workspace.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Select_Workspace.Size = New System.Drawing.Size(74, 21)
        Me.BTN_Select_Workspace.TabIndex = 3
        Me.BTN_Select_Workspace.Text = "Workspace"
        Me.BTN_Select_Workspace.UseVisualStyleBackColor = False
        '
        'BTN_Select_None
        '
        Me.BTN_Select_None.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Select_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Select_None.Location = New System.Drawing.Point(47, 3)
        Me.BTN_Select_None.Name = "BTN_Select_None"
        Me.BTN_Select_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Select_None.Size = New System.Drawing.Size(45, 21)
        Me.BTN_Select_None.TabIndex = 1
        Me.BTN_Select_None.Text = "None"
        Me.BTN_Select_None.UseVisualStyleBackColor = False
        '
        'PIC_EditGrouping
        '
        Me.PIC_EditGrouping.BackColor = System.Drawing.SystemColors.Control
        Me.PIC_EditGrouping.Cursor = System.Windows.Forms.Cursors.Default
        Me.PIC_EditGrouping.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PIC_EditGrouping.Image = CType(resources.GetObject("PIC_EditGrouping.Image"), System.Drawing.Image)
        Me.PIC_EditGrouping.Location = New System.Drawing.Point(536, 12)
        Me.PIC_EditGrouping.Name = "PIC_EditGrouping"
        Me.PIC_EditGrouping.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PIC_EditGrouping.Size = New System.Drawing.Size(15, 10)
        Me.PIC_EditGrouping.TabIndex = 299
        Me.PIC_EditGrouping.TabStop = False
        '
        'BTN_EditGrouping
        '
        Me.BTN_EditGrouping.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_EditGrouping.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_EditGrouping.Location = New System.Drawing.Point(424, 5)
        Me.BTN_EditGrouping.Name = "BTN_EditGrouping"
        Me.BTN_EditGrouping.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_EditGrouping.Size = New System.Drawing.Size(130, 21)
        Me.BTN_EditGrouping.TabIndex = 6
        Me.BTN_EditGrouping.Text = "Modify Pipe Grouping"
        Me.BTN_EditGrouping.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_EditGrouping.UseVisualStyleBackColor = False
        Me.BTN_EditGrouping.Visible = False
        '
        'PIC_SizeAndCostOptions
        '
        Me.PIC_SizeAndCostOptions.BackColor = System.Drawing.SystemColors.Control
        Me.PIC_SizeAndCostOptions.Cursor = System.Windows.Forms.Cursors.Default
        Me.PIC_SizeAndCostOptions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PIC_SizeAndCostOptions.Image = CType(resources.GetObject("PIC_SizeAndCostOptions.Image"), System.Drawing.Image)
        Me.PIC_SizeAndCostOptions.Location = New System.Drawing.Point(719, 12)
        Me.PIC_SizeAndCostOptions.Name = "PIC_SizeAndCostOptions"
        Me.PIC_SizeAndCostOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PIC_SizeAndCostOptions.Size = New System.Drawing.Size(15, 10)
        Me.PIC_SizeAndCostOptions.TabIndex = 301
        Me.PIC_SizeAndCostOptions.TabStop = False
        Me.PIC_SizeAndCostOptions.Visible = False
        '
        'BTN_SizeAndCostOptions
        '
        Me.BTN_SizeAndCostOptions.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SizeAndCostOptions.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SizeAndCostOptions.Location = New System.Drawing.Point(560, 5)
        Me.BTN_SizeAndCostOptions.Name = "BTN_SizeAndCostOptions"
        Me.BTN_SizeAndCostOptions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SizeAndCostOptions.Size = New System.Drawing.Size(180, 21)
        Me.BTN_SizeAndCostOptions.TabIndex = 7
        Me.BTN_SizeAndCostOptions.Text = "Modify Sizing and Cost Options"
        Me.BTN_SizeAndCostOptions.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_SizeAndCostOptions.UseVisualStyleBackColor = False
        Me.BTN_SizeAndCostOptions.Visible = False
        '
        'LBL_ShowSelectedCount
        '
        Me.LBL_ShowSelectedCount.BackColor = System.Drawing.Color.Transparent
        Me.LBL_ShowSelectedCount.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ShowSelectedCount.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL_ShowSelectedCount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LBL_ShowSelectedCount.Location = New System.Drawing.Point(1, 29)
        Me.LBL_ShowSelectedCount.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LBL_ShowSelectedCount.Name = "LBL_ShowSelectedCount"
        Me.LBL_ShowSelectedCount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ShowSelectedCount.Size = New System.Drawing.Size(349, 15)
        Me.LBL_ShowSelectedCount.TabIndex = 5
        Me.LBL_ShowSelectedCount.Text = "Selected: 1 of 10"
        '
        'mEditGrouping
        '
        Me.mEditGrouping.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mNewGroup, Me.mRenameGroup, Me.mDeleteGroup, Me.mColorSep, Me.mColorGroup, Me.mSelectGroup, Me.mEditGroupingSeparator, Me.mAddSelectedtoGroup, Me.mOrgSep, Me.mOrganizeGroup})
        Me.mEditGrouping.Name = "ContextMenuStrip1"
        Me.mEditGrouping.Size = New System.Drawing.Size(297, 176)
        '
        'mNewGroup
        '
        Me.mNewGroup.Name = "mNewGroup"
        Me.mNewGroup.Size = New System.Drawing.Size(296, 22)
        Me.mNewGroup.Text = "New Common Size Group..."
        '
        'mRenameGroup
        '
        Me.mRenameGroup.Name = "mRenameGroup"
        Me.mRenameGroup.Size = New System.Drawing.Size(296, 22)
        Me.mRenameGroup.Text = "Rename Common Size Group"
        '
        'mDeleteGroup
        '
        Me.mDeleteGroup.Name = "mDeleteGroup"
        Me.mDeleteGroup.Size = New System.Drawing.Size(296, 22)
        Me.mDeleteGroup.Text = "Delete Common Size Group"
        '
        'mColorSep
        '
        Me.mColorSep.Name = "mColorSep"
        Me.mColorSep.Size = New System.Drawing.Size(293, 6)
        '
        'mColorGroup
        '
        Me.mColorGroup.Name = "mColorGroup"
        Me.mColorGroup.Size = New System.Drawing.Size(296, 22)
        Me.mColorGroup.Text = "Color Common Size Group on Workspace"
        '
        'mSelectGroup
        '
        Me.mSelectGroup.Name = "mSelectGroup"
        Me.mSelectGroup.Size = New System.Drawing.Size(296, 22)
        Me.mSelectGroup.Text = "Select Common Size Group on Workspace"
        '
        'mEditGroupingSeparator
        '
        Me.mEditGroupingSeparator.Name = "mEditGroupingSeparator"
        Me.mEditGroupingSeparator.Size = New System.Drawing.Size(293, 6)
        '
        'mAddSelectedtoGroup
        '
        Me.mAddSelectedtoGroup.Name = "mAddSelectedtoGroup"
        Me.mAddSelectedtoGroup.Size = New System.Drawing.Size(296, 22)
        Me.mAddSelectedtoGroup.Text = "Add Selected To Common Size Group"
        '
        'mOrgSep
        '
        Me.mOrgSep.Name = "mOrgSep"
        Me.mOrgSep.Size = New System.Drawing.Size(293, 6)
        '
        'mOrganizeGroup
        '
        Me.mOrganizeGroup.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator2})
        Me.mOrganizeGroup.Name = "mOrganizeGroup"
        Me.mOrganizeGroup.Size = New System.Drawing.Size(296, 22)
        Me.mOrganizeGroup.Text = "Organize Grid by Common Size Group"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(57, 6)
        '
        'mEditSizeCostOptions
        '
        Me.mEditSizeCostOptions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mAutoAlwaysInclude, Me.mAutoSizeChanges, Me.mDoNotSizeInclude, Me.mDoNotSizeNotInclude})
        Me.mEditSizeCostOptions.Name = "ContextMenuStrip1"
        Me.mEditSizeCostOptions.Size = New System.Drawing.Size(353, 92)
        '
        'mAutoAlwaysInclude
        '
        Me.mAutoAlwaysInclude.Name = "mAutoAlwaysInclude"
        Me.mAutoAlwaysInclude.Size = New System.Drawing.Size(352, 22)
        Me.mAutoAlwaysInclude.Text = "Move Selected to: Auto Size - Always Include"
        '
        'mAutoSizeChanges
        '
        Me.mAutoSizeChanges.Name = "mAutoSizeChanges"
        Me.mAutoSizeChanges.Size = New System.Drawing.Size(352, 22)
        Me.mAutoSizeChanges.Text = "Move Selected to: Auto Size - Include if Size Changes"
        '
        'mDoNotSizeInclude
        '
        Me.mDoNotSizeInclude.Name = "mDoNotSizeInclude"
        Me.mDoNotSizeInclude.Size = New System.Drawing.Size(352, 22)
        Me.mDoNotSizeInclude.Text = "Move Selected to: Do Not Size - Include"
        '
        'mDoNotSizeNotInclude
        '
        Me.mDoNotSizeNotInclude.Name = "mDoNotSizeNotInclude"
        Me.mDoNotSizeNotInclude.Size = New System.Drawing.Size(352, 22)
        Me.mDoNotSizeNotInclude.Text = "Move Selected to: Do Not Size - Do Not Include"
        '
        'CMB_CostGroupEditor
        '
        Me.CMB_CostGroupEditor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_CostGroupEditor.FormattingEnabled = True
        Me.CMB_CostGroupEditor.Location = New System.Drawing.Point(278, 5)
        Me.CMB_CostGroupEditor.Name = "CMB_CostGroupEditor"
        Me.CMB_CostGroupEditor.Size = New System.Drawing.Size(137, 21)
        Me.CMB_CostGroupEditor.TabIndex = 8
        '
        'mGroupNameList
        '
        Me.mGroupNameList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
        Me.mGroupNameList.Name = "ContextMenuStrip1"
        Me.mGroupNameList.Size = New System.Drawing.Size(137, 26)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(136, 22)
        Me.ToolStripMenuItem1.Text = "Placeholder"
        '
        'CHK_Lock
        '
        Me.CHK_Lock.Appearance = System.Windows.Forms.Appearance.Button
        Me.CHK_Lock.BackColor = System.Drawing.SystemColors.ControlLight
        Me.CHK_Lock.FlatAppearance.CheckedBackColor = System.Drawing.SystemColors.Info
        Me.CHK_Lock.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Info
        Me.CHK_Lock.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CHK_Lock.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CHK_Lock.Location = New System.Drawing.Point(356, 8)
        Me.CHK_Lock.Name = "CHK_Lock"
        Me.CHK_Lock.Size = New System.Drawing.Size(22, 24)
        Me.CHK_Lock.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.CHK_Lock, "Toggle Grid Lock")
        Me.CHK_Lock.UseVisualStyleBackColor = False
        Me.CHK_Lock.Visible = False
        '
        'BTN_Undo
        '
        Me.BTN_Undo.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Undo.Enabled = False
        Me.BTN_Undo.Location = New System.Drawing.Point(384, 8)
        Me.BTN_Undo.Name = "BTN_Undo"
        Me.BTN_Undo.Size = New System.Drawing.Size(43, 25)
        Me.BTN_Undo.TabIndex = 5
        Me.BTN_Undo.Text = "Undo"
        Me.ToolTip1.SetToolTip(Me.BTN_Undo, "Undo Previous Action")
        Me.BTN_Undo.UseVisualStyleBackColor = False
        Me.BTN_Undo.Visible = False
        '
        'BTN_Redo
        '
        Me.BTN_Redo.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Redo.Enabled = False
        Me.BTN_Redo.Location = New System.Drawing.Point(429, 8)
        Me.BTN_Redo.Name = "BTN_Redo"
        Me.BTN_Redo.Size = New System.Drawing.Size(43, 25)
        Me.BTN_Redo.TabIndex = 30
        Me.BTN_Redo.Text = "Redo"
        Me.ToolTip1.SetToolTip(Me.BTN_Redo, "Redo Previous Undo Action")
        Me.BTN_Redo.UseVisualStyleBackColor = False
        Me.BTN_Redo.Visible = False
        '
        'BTN_NewGroup
        '
        Me.BTN_NewGroup.AutoSize = True
        Me.BTN_NewGroup.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_NewGroup.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_NewGroup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BTN_NewGroup.Image = CType(resources.GetObject("BTN_NewGroup.Image"), System.Drawing.Image)
        Me.BTN_NewGroup.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTN_NewGroup.Location = New System.Drawing.Point(6, 4)
        Me.BTN_NewGroup.Name = "BTN_NewGroup"
        Me.BTN_NewGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_NewGroup.Size = New System.Drawing.Size(68, 38)
        Me.BTN_NewGroup.TabIndex = 0
        Me.BTN_NewGroup.Text = "New..."
        Me.BTN_NewGroup.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BTN_NewGroup, "Add new Common Size Group")
        Me.BTN_NewGroup.UseVisualStyleBackColor = False
        '
        'BTN_NoInclude
        '
        Me.BTN_NoInclude.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_NoInclude.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BTN_NoInclude.Location = New System.Drawing.Point(235, 6)
        Me.BTN_NoInclude.Name = "BTN_NoInclude"
        Me.BTN_NoInclude.Size = New System.Drawing.Size(60, 23)
        Me.BTN_NoInclude.TabIndex = 4
        Me.BTN_NoInclude.Text = "Move To"
        Me.ToolTip1.SetToolTip(Me.BTN_NoInclude, "Set selected pipes to Do Not Size - Do Not Include in Cost")
        Me.BTN_NoInclude.UseVisualStyleBackColor = False
        '
        'BTN_AlwaysInclude
        '
        Me.BTN_AlwaysInclude.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_AlwaysInclude.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BTN_AlwaysInclude.Location = New System.Drawing.Point(62, 6)
        Me.BTN_AlwaysInclude.Name = "BTN_AlwaysInclude"
        Me.BTN_AlwaysInclude.Size = New System.Drawing.Size(62, 23)
        Me.BTN_AlwaysInclude.TabIndex = 1
        Me.BTN_AlwaysInclude.Text = "Auto Size"
        Me.ToolTip1.SetToolTip(Me.BTN_AlwaysInclude, "Set selected pipes to Automatically Size - Always Include in Cost")
        Me.BTN_AlwaysInclude.UseVisualStyleBackColor = False
        '
        'BTN_IncludeNoSize
        '
        Me.BTN_IncludeNoSize.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_IncludeNoSize.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BTN_IncludeNoSize.Location = New System.Drawing.Point(185, 6)
        Me.BTN_IncludeNoSize.Name = "BTN_IncludeNoSize"
        Me.BTN_IncludeNoSize.Size = New System.Drawing.Size(48, 23)
        Me.BTN_IncludeNoSize.TabIndex = 3
        Me.BTN_IncludeNoSize.Text = "Delete"
        Me.ToolTip1.SetToolTip(Me.BTN_IncludeNoSize, "Set selected pipes to Do Not Size - Include in Cost")
        Me.BTN_IncludeNoSize.UseVisualStyleBackColor = False
        '
        'BTN_SizeChanges
        '
        Me.BTN_SizeChanges.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SizeChanges.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BTN_SizeChanges.Location = New System.Drawing.Point(126, 6)
        Me.BTN_SizeChanges.Name = "BTN_SizeChanges"
        Me.BTN_SizeChanges.Size = New System.Drawing.Size(57, 23)
        Me.BTN_SizeChanges.TabIndex = 2
        Me.BTN_SizeChanges.Text = "Rename"
        Me.ToolTip1.SetToolTip(Me.BTN_SizeChanges, "Set selected pipes to Automatically Size - Include in Cost if Size Changes")
        Me.BTN_SizeChanges.UseVisualStyleBackColor = False
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.PIC_LockMouseIcon)
        Me.Panel3.Controls.Add(Me.BTN_Redo)
        Me.Panel3.Controls.Add(Me.BTN_Undo)
        Me.Panel3.Controls.Add(Me.CHK_Lock)
        Me.Panel3.Controls.Add(Me.PIC_SortIcon)
        Me.Panel3.Controls.Add(Me.TBS_SizeCostAssignmentsType)
        Me.Panel3.Controls.Add(Me.IMG_OptSelected)
        Me.Panel3.Controls.Add(Me.IMG_OptUnSelected)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1067, 37)
        Me.Panel3.TabIndex = 0
        '
        'PIC_LockMouseIcon
        '
        Me.PIC_LockMouseIcon.BackColor = System.Drawing.Color.Transparent
        Me.PIC_LockMouseIcon.Location = New System.Drawing.Point(517, 8)
        Me.PIC_LockMouseIcon.Name = "PIC_LockMouseIcon"
        Me.PIC_LockMouseIcon.Size = New System.Drawing.Size(22, 24)
        Me.PIC_LockMouseIcon.TabIndex = 31
        Me.PIC_LockMouseIcon.TabStop = False
        Me.PIC_LockMouseIcon.Visible = False
        '
        'PIC_SortIcon
        '
        Me.PIC_SortIcon.BackColor = System.Drawing.Color.Transparent
        Me.PIC_SortIcon.Cursor = System.Windows.Forms.Cursors.Default
        Me.PIC_SortIcon.Image = My.Resources.Resources.aft16_GridImageRadioFalse
        Me.PIC_SortIcon.Location = New System.Drawing.Point(678, 16)
        Me.PIC_SortIcon.Name = "PIC_SortIcon"
        Me.PIC_SortIcon.Size = New System.Drawing.Size(16, 15)
        Me.PIC_SortIcon.TabIndex = 27
        Me.PIC_SortIcon.TabStop = False
        Me.PIC_SortIcon.Visible = False
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.LBL_NumDesignVariables)
        Me.Panel4.Controls.Add(Me.BTN_Select_All)
        Me.Panel4.Controls.Add(Me.BTN_Select_Workspace)
        Me.Panel4.Controls.Add(Me.BTN_Select_Invert)
        Me.Panel4.Controls.Add(Me.BTN_Select_Special)
        Me.Panel4.Controls.Add(Me.BTN_Select_None)
        Me.Panel4.Controls.Add(Me.CMB_CostGroupEditor)
        Me.Panel4.Controls.Add(Me.BTN_EditGrouping)
        Me.Panel4.Controls.Add(Me.LBL_ShowSelectedCount)
        Me.Panel4.Controls.Add(Me.PIC_EditGrouping)
        Me.Panel4.Controls.Add(Me.PIC_SizeAndCostOptions)
        Me.Panel4.Controls.Add(Me.BTN_SizeAndCostOptions)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(0, 620)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1067, 47)
        Me.Panel4.TabIndex = 1
        '
        'LBL_NumDesignVariables
        '
        Me.LBL_NumDesignVariables.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LBL_NumDesignVariables.BackColor = System.Drawing.Color.Transparent
        Me.LBL_NumDesignVariables.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_NumDesignVariables.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL_NumDesignVariables.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LBL_NumDesignVariables.Location = New System.Drawing.Point(853, 7)
        Me.LBL_NumDesignVariables.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LBL_NumDesignVariables.Name = "LBL_NumDesignVariables"
        Me.LBL_NumDesignVariables.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_NumDesignVariables.Size = New System.Drawing.Size(212, 15)
        Me.LBL_NumDesignVariables.TabIndex = 302
        Me.LBL_NumDesignVariables.Text = "Number of Independent Pipe Sizes: 999"
        Me.LBL_NumDesignVariables.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'mEditGroupingSingle
        '
        Me.mEditGroupingSingle.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem3, Me.ToolStripMenuItem4, Me.ToolStripMenuItem5, Me.ToolStripSeparator3, Me.ToolStripMenuItem6, Me.ToolStripSeparator4, Me.ToolStripMenuItem7})
        Me.mEditGroupingSingle.Name = "ContextMenuStrip1"
        Me.mEditGroupingSingle.Size = New System.Drawing.Size(276, 126)
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(275, 22)
        Me.ToolStripMenuItem3.Text = "New Common Size Group..."
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(275, 22)
        Me.ToolStripMenuItem4.Text = "Rename Common Size Group"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(275, 22)
        Me.ToolStripMenuItem5.Text = "Delete Common Size Group"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(272, 6)
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(275, 22)
        Me.ToolStripMenuItem6.Text = "Add Selected To Common Size Group"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(272, 6)
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator5})
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(275, 22)
        Me.ToolStripMenuItem7.Text = "Organize Grid by Common Size Group"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(57, 6)
        '
        'TIM_ShowLock
        '
        Me.TIM_ShowLock.Interval = 50
        '
        'GRD_SizeCostAssignments
        '
        Me.GRD_SizeCostAssignments.AllowUserResizing = C1.Win.C1FlexGrid.Classic.AllowUserResizeSettings.flexResizeNone
        Me.GRD_SizeCostAssignments.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.GRD_SizeCostAssignments.ColumnInfo = "10,1,0,0,0,95,Columns:"
        Me.GRD_SizeCostAssignments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRD_SizeCostAssignments.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.GRD_SizeCostAssignments.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_SizeCostAssignments.FixedRows = 0
        Me.GRD_SizeCostAssignments.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.GRD_SizeCostAssignments.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GRD_SizeCostAssignments.GridCollapsed = True
        Me.GRD_SizeCostAssignments.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_SizeCostAssignments.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.GRD_SizeCostAssignments.Location = New System.Drawing.Point(1, 74)
        Me.GRD_SizeCostAssignments.MouseDownCol = 0
        Me.GRD_SizeCostAssignments.MouseDownRow = 0
        Me.GRD_SizeCostAssignments.Name = "GRD_SizeCostAssignments"
        Me.GRD_SizeCostAssignments.NodeClosedPicture = Nothing
        Me.GRD_SizeCostAssignments.NodeOpenPicture = Nothing
        Me.GRD_SizeCostAssignments.OutlineCol = -1
        Me.GRD_SizeCostAssignments.SelectionMode = C1.Win.C1FlexGrid.Classic.SelModeSettings.flexSelectionListBox
        Me.GRD_SizeCostAssignments.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
        Me.GRD_SizeCostAssignments.Size = New System.Drawing.Size(1065, 508)
        Me.GRD_SizeCostAssignments.TabIndex = 1
        Me.TT_DisableInfo.SetToolTip(Me.GRD_SizeCostAssignments, "Common Size Groups are not applicable for non-sized objects")
        Me.GRD_SizeCostAssignments.TreeColor = System.Drawing.Color.DarkGray
        '
        'Panel1
        '
        Me.Panel1.BorderColorDark = System.Drawing.Color.Black
        Me.Panel1.BorderColorLight = System.Drawing.SystemColors.Window
        Me.Panel1.BorderShowTop = False
        Me.Panel1.Caption = ""
        Me.Panel1.Controls.Add(Me.GRD_SizeCostAssignments)
        Me.Panel1.Controls.Add(Me.FRM_CostAssignmentButtons)
        Me.Panel1.Controls.Add(Me.pnlHeader)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.FrameStyle = CodeBase.AFTPanel.FrameStyleEnum.FixedSingle
        Me.Panel1.GradientAngle = 90.0!
        Me.Panel1.GradientButtonHoverDark = System.Drawing.SystemColors.Control
        Me.Panel1.GradientButtonHoverLight = System.Drawing.SystemColors.Control
        Me.Panel1.GradientButtonNormalDark = System.Drawing.SystemColors.Control
        Me.Panel1.GradientButtonNormalLight = System.Drawing.SystemColors.Control
        Me.Panel1.Location = New System.Drawing.Point(0, 37)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(1, 0, 1, 1)
        Me.Panel1.Size = New System.Drawing.Size(1067, 583)
        Me.Panel1.TabIndex = 305
        Me.Panel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FRM_CostAssignmentButtons
        '
        Me.FRM_CostAssignmentButtons.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_CostAssignmentButtons.BorderColorDark = System.Drawing.Color.Black
        Me.FRM_CostAssignmentButtons.BorderColorLight = System.Drawing.SystemColors.Window
        Me.FRM_CostAssignmentButtons.BorderColorShowDarkOnly = True
        Me.FRM_CostAssignmentButtons.BorderShowLeft = False
        Me.FRM_CostAssignmentButtons.BorderShowRight = False
        Me.FRM_CostAssignmentButtons.BorderShowTop = False
        Me.FRM_CostAssignmentButtons.Caption = ""
        Me.FRM_CostAssignmentButtons.Controls.Add(Me.FRM_ButtonHolder)
        Me.FRM_CostAssignmentButtons.Controls.Add(Me.FRM_MoveButtonHolder)
        Me.FRM_CostAssignmentButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.FRM_CostAssignmentButtons.FrameStyle = CodeBase.AFTPanel.FrameStyleEnum.FixedSingle
        Me.FRM_CostAssignmentButtons.GradientAngle = 90.0!
        Me.FRM_CostAssignmentButtons.GradientButtonHoverDark = System.Drawing.SystemColors.Control
        Me.FRM_CostAssignmentButtons.GradientButtonHoverLight = System.Drawing.SystemColors.Control
        Me.FRM_CostAssignmentButtons.GradientButtonNormalDark = System.Drawing.SystemColors.Control
        Me.FRM_CostAssignmentButtons.GradientButtonNormalLight = System.Drawing.SystemColors.Control
        Me.FRM_CostAssignmentButtons.Location = New System.Drawing.Point(1, 27)
        Me.FRM_CostAssignmentButtons.Name = "FRM_CostAssignmentButtons"
        Me.FRM_CostAssignmentButtons.Size = New System.Drawing.Size(1065, 47)
        Me.FRM_CostAssignmentButtons.TabIndex = 104
        Me.FRM_CostAssignmentButtons.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FRM_ButtonHolder
        '
        Me.FRM_ButtonHolder.BorderColorDark = System.Drawing.Color.Black
        Me.FRM_ButtonHolder.BorderColorLight = System.Drawing.SystemColors.Window
        Me.FRM_ButtonHolder.BorderColorShowDarkOnly = True
        Me.FRM_ButtonHolder.BorderShowRight = False
        Me.FRM_ButtonHolder.BorderShowTop = False
        Me.FRM_ButtonHolder.Caption = ""
        Me.FRM_ButtonHolder.Controls.Add(Me.BTN_MoveSelected)
        Me.FRM_ButtonHolder.Controls.Add(Me.BTN_DeleteGroup)
        Me.FRM_ButtonHolder.Controls.Add(Me.BTN_RenameGroup)
        Me.FRM_ButtonHolder.Controls.Add(Me.BTN_NewGroup)
        Me.FRM_ButtonHolder.Dock = System.Windows.Forms.DockStyle.Right
        Me.FRM_ButtonHolder.FrameStyle = CodeBase.AFTPanel.FrameStyleEnum.FixedSingle
        Me.FRM_ButtonHolder.GradientAngle = 90.0!
        Me.FRM_ButtonHolder.GradientButtonHoverDark = System.Drawing.SystemColors.Control
        Me.FRM_ButtonHolder.GradientButtonHoverLight = System.Drawing.SystemColors.Control
        Me.FRM_ButtonHolder.GradientButtonNormalDark = System.Drawing.SystemColors.Control
        Me.FRM_ButtonHolder.GradientButtonNormalLight = System.Drawing.SystemColors.Control
        Me.FRM_ButtonHolder.Location = New System.Drawing.Point(422, 0)
        Me.FRM_ButtonHolder.Name = "FRM_ButtonHolder"
        Me.FRM_ButtonHolder.Size = New System.Drawing.Size(643, 47)
        Me.FRM_ButtonHolder.TabIndex = 1
        Me.FRM_ButtonHolder.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BTN_MoveSelected
        '
        Me.BTN_MoveSelected.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_MoveSelected.Appearance.BackColor2 = System.Drawing.SystemColors.ButtonFace
        Me.BTN_MoveSelected.Appearance.BorderColor = System.Drawing.Color.Gray
        Me.BTN_MoveSelected.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.BTN_MoveSelected.Appearance.Options.UseBackColor = True
        Me.BTN_MoveSelected.Appearance.Options.UseBorderColor = True
        Me.BTN_MoveSelected.Appearance.Options.UseTextOptions = True
        Me.BTN_MoveSelected.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BTN_MoveSelected.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Bottom
        Me.BTN_MoveSelected.AppearanceDisabled.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_MoveSelected.AppearanceDisabled.BorderColor = System.Drawing.Color.Gray
        Me.BTN_MoveSelected.AppearanceDisabled.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.BTN_MoveSelected.AppearanceDisabled.Options.UseBackColor = True
        Me.BTN_MoveSelected.AppearanceDisabled.Options.UseBorderColor = True
        Me.BTN_MoveSelected.AppearanceDisabled.Options.UseForeColor = True
        Me.BTN_MoveSelected.AppearanceDropDown.BorderColor = System.Drawing.Color.Gray
        Me.BTN_MoveSelected.AppearanceDropDown.Options.UseBorderColor = True
        Me.BTN_MoveSelected.AppearanceDropDownHovered.BackColor = System.Drawing.Color.Gainsboro
        Me.BTN_MoveSelected.AppearanceDropDownHovered.BorderColor = System.Drawing.SystemColors.Highlight
        Me.BTN_MoveSelected.AppearanceDropDownHovered.Options.UseBackColor = True
        Me.BTN_MoveSelected.AppearanceDropDownHovered.Options.UseBorderColor = True
        Me.BTN_MoveSelected.AppearanceHovered.BackColor = System.Drawing.Color.Gainsboro
        Me.BTN_MoveSelected.AppearanceHovered.BorderColor = System.Drawing.SystemColors.Highlight
        Me.BTN_MoveSelected.AppearanceHovered.Options.UseBackColor = True
        Me.BTN_MoveSelected.AppearanceHovered.Options.UseBorderColor = True
        Me.BTN_MoveSelected.AppearancePressed.BorderColor = System.Drawing.SystemColors.MenuHighlight
        Me.BTN_MoveSelected.AppearancePressed.Options.UseBorderColor = True
        Me.BTN_MoveSelected.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.Office2003
        Me.BTN_MoveSelected.ImageOptions.Image = My.Resources.Resources.tl_MenuEdit_1116_clear
        Me.BTN_MoveSelected.ImageOptions.ImageToTextAlignment = DevExpress.XtraEditors.ImageAlignToText.TopCenter
        Me.BTN_MoveSelected.Location = New System.Drawing.Point(244, 4)
        Me.BTN_MoveSelected.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Office2003
        Me.BTN_MoveSelected.Name = "BTN_MoveSelected"
        Me.BTN_MoveSelected.Size = New System.Drawing.Size(76, 38)
        Me.BTN_MoveSelected.TabIndex = 307
        Me.BTN_MoveSelected.Text = "Move To"
        '
        'BTN_DeleteGroup
        '
        Me.BTN_DeleteGroup.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_DeleteGroup.Appearance.BackColor2 = System.Drawing.SystemColors.ButtonFace
        Me.BTN_DeleteGroup.Appearance.BorderColor = System.Drawing.Color.Gray
        Me.BTN_DeleteGroup.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.BTN_DeleteGroup.Appearance.Options.UseBackColor = True
        Me.BTN_DeleteGroup.Appearance.Options.UseBorderColor = True
        Me.BTN_DeleteGroup.Appearance.Options.UseTextOptions = True
        Me.BTN_DeleteGroup.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BTN_DeleteGroup.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Bottom
        Me.BTN_DeleteGroup.AppearanceDisabled.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_DeleteGroup.AppearanceDisabled.BorderColor = System.Drawing.Color.Gray
        Me.BTN_DeleteGroup.AppearanceDisabled.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.BTN_DeleteGroup.AppearanceDisabled.Options.UseBackColor = True
        Me.BTN_DeleteGroup.AppearanceDisabled.Options.UseBorderColor = True
        Me.BTN_DeleteGroup.AppearanceDisabled.Options.UseForeColor = True
        Me.BTN_DeleteGroup.AppearanceDropDown.BorderColor = System.Drawing.Color.Gray
        Me.BTN_DeleteGroup.AppearanceDropDown.Options.UseBorderColor = True
        Me.BTN_DeleteGroup.AppearanceDropDownHovered.BackColor = System.Drawing.Color.Gainsboro
        Me.BTN_DeleteGroup.AppearanceDropDownHovered.BorderColor = System.Drawing.SystemColors.Highlight
        Me.BTN_DeleteGroup.AppearanceDropDownHovered.Options.UseBackColor = True
        Me.BTN_DeleteGroup.AppearanceDropDownHovered.Options.UseBorderColor = True
        Me.BTN_DeleteGroup.AppearanceHovered.BackColor = System.Drawing.Color.Gainsboro
        Me.BTN_DeleteGroup.AppearanceHovered.BorderColor = System.Drawing.SystemColors.Highlight
        Me.BTN_DeleteGroup.AppearanceHovered.Options.UseBackColor = True
        Me.BTN_DeleteGroup.AppearanceHovered.Options.UseBorderColor = True
        Me.BTN_DeleteGroup.AppearancePressed.BorderColor = System.Drawing.SystemColors.MenuHighlight
        Me.BTN_DeleteGroup.AppearancePressed.Options.UseBorderColor = True
        Me.BTN_DeleteGroup.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.Office2003
        Me.BTN_DeleteGroup.ImageOptions.Image = My.Resources.Resources.aft16_Delete
        Me.BTN_DeleteGroup.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.BTN_DeleteGroup.Location = New System.Drawing.Point(162, 4)
        Me.BTN_DeleteGroup.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Office2003
        Me.BTN_DeleteGroup.Name = "BTN_DeleteGroup"
        Me.BTN_DeleteGroup.Size = New System.Drawing.Size(76, 38)
        Me.BTN_DeleteGroup.TabIndex = 306
        Me.BTN_DeleteGroup.Text = "Delete"
        '
        'BTN_RenameGroup
        '
        Me.BTN_RenameGroup.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_RenameGroup.Appearance.BackColor2 = System.Drawing.SystemColors.ButtonFace
        Me.BTN_RenameGroup.Appearance.BorderColor = System.Drawing.Color.Gray
        Me.BTN_RenameGroup.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.BTN_RenameGroup.Appearance.Options.UseBackColor = True
        Me.BTN_RenameGroup.Appearance.Options.UseBorderColor = True
        Me.BTN_RenameGroup.Appearance.Options.UseTextOptions = True
        Me.BTN_RenameGroup.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BTN_RenameGroup.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Bottom
        Me.BTN_RenameGroup.AppearanceDisabled.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_RenameGroup.AppearanceDisabled.BorderColor = System.Drawing.Color.Gray
        Me.BTN_RenameGroup.AppearanceDisabled.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.BTN_RenameGroup.AppearanceDisabled.Options.UseBackColor = True
        Me.BTN_RenameGroup.AppearanceDisabled.Options.UseBorderColor = True
        Me.BTN_RenameGroup.AppearanceDisabled.Options.UseForeColor = True
        Me.BTN_RenameGroup.AppearanceDropDown.BorderColor = System.Drawing.Color.Gray
        Me.BTN_RenameGroup.AppearanceDropDown.Options.UseBorderColor = True
        Me.BTN_RenameGroup.AppearanceDropDownHovered.BackColor = System.Drawing.Color.Gainsboro
        Me.BTN_RenameGroup.AppearanceDropDownHovered.BorderColor = System.Drawing.SystemColors.Highlight
        Me.BTN_RenameGroup.AppearanceDropDownHovered.Options.UseBackColor = True
        Me.BTN_RenameGroup.AppearanceDropDownHovered.Options.UseBorderColor = True
        Me.BTN_RenameGroup.AppearanceHovered.BackColor = System.Drawing.Color.Gainsboro
        Me.BTN_RenameGroup.AppearanceHovered.BorderColor = System.Drawing.SystemColors.Highlight
        Me.BTN_RenameGroup.AppearanceHovered.Options.UseBackColor = True
        Me.BTN_RenameGroup.AppearanceHovered.Options.UseBorderColor = True
        Me.BTN_RenameGroup.AppearancePressed.BorderColor = System.Drawing.SystemColors.MenuHighlight
        Me.BTN_RenameGroup.AppearancePressed.Options.UseBorderColor = True
        Me.BTN_RenameGroup.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.Office2003
        Me.BTN_RenameGroup.ImageOptions.Image = My.Resources.Resources.Replace
        Me.BTN_RenameGroup.ImageOptions.Location = DevExpress.XtraEditors.ImageLocation.MiddleCenter
        Me.BTN_RenameGroup.Location = New System.Drawing.Point(80, 4)
        Me.BTN_RenameGroup.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Office2003
        Me.BTN_RenameGroup.Name = "BTN_RenameGroup"
        Me.BTN_RenameGroup.Size = New System.Drawing.Size(76, 38)
        Me.BTN_RenameGroup.TabIndex = 305
        Me.BTN_RenameGroup.Text = "Rename"
        '
        'FRM_MoveButtonHolder
        '
        Me.FRM_MoveButtonHolder.BorderColorDark = System.Drawing.Color.Black
        Me.FRM_MoveButtonHolder.BorderColorLight = System.Drawing.SystemColors.Window
        Me.FRM_MoveButtonHolder.BorderColorShowDarkOnly = True
        Me.FRM_MoveButtonHolder.BorderShowLeft = False
        Me.FRM_MoveButtonHolder.BorderShowRight = False
        Me.FRM_MoveButtonHolder.BorderShowTop = False
        Me.FRM_MoveButtonHolder.Caption = ""
        Me.FRM_MoveButtonHolder.Controls.Add(Me.BTN_NoInclude)
        Me.FRM_MoveButtonHolder.Controls.Add(Me.BTN_AlwaysInclude)
        Me.FRM_MoveButtonHolder.Controls.Add(Me.BTN_IncludeNoSize)
        Me.FRM_MoveButtonHolder.Controls.Add(Me.BTN_SizeChanges)
        Me.FRM_MoveButtonHolder.Controls.Add(Me.LBL_MoveTo)
        Me.FRM_MoveButtonHolder.FrameStyle = CodeBase.AFTPanel.FrameStyleEnum.FixedSingle
        Me.FRM_MoveButtonHolder.GradientAngle = 90.0!
        Me.FRM_MoveButtonHolder.GradientButtonHoverDark = System.Drawing.SystemColors.Control
        Me.FRM_MoveButtonHolder.GradientButtonHoverLight = System.Drawing.SystemColors.Control
        Me.FRM_MoveButtonHolder.GradientButtonNormalDark = System.Drawing.SystemColors.Control
        Me.FRM_MoveButtonHolder.GradientButtonNormalLight = System.Drawing.SystemColors.Control
        Me.FRM_MoveButtonHolder.Location = New System.Drawing.Point(0, 0)
        Me.FRM_MoveButtonHolder.Name = "FRM_MoveButtonHolder"
        Me.FRM_MoveButtonHolder.Size = New System.Drawing.Size(315, 47)
        Me.FRM_MoveButtonHolder.TabIndex = 0
        Me.FRM_MoveButtonHolder.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LBL_MoveTo
        '
        Me.LBL_MoveTo.AutoSize = True
        Me.LBL_MoveTo.Location = New System.Drawing.Point(7, 16)
        Me.LBL_MoveTo.Name = "LBL_MoveTo"
        Me.LBL_MoveTo.Size = New System.Drawing.Size(49, 13)
        Me.LBL_MoveTo.TabIndex = 0
        Me.LBL_MoveTo.Text = "Move to:"
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.Color.Bisque
        Me.pnlHeader.BorderColorDark = System.Drawing.Color.Black
        Me.pnlHeader.BorderColorLight = System.Drawing.SystemColors.Window
        Me.pnlHeader.BorderColorShowDarkOnly = True
        Me.pnlHeader.BorderShowLeft = False
        Me.pnlHeader.BorderShowRight = False
        Me.pnlHeader.Caption = ""
        Me.pnlHeader.Controls.Add(Me.LBL_SizeCostAssignment)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.FrameStyle = CodeBase.AFTPanel.FrameStyleEnum.FixedSingle
        Me.pnlHeader.GradientAngle = 90.0!
        Me.pnlHeader.GradientButtonHoverDark = System.Drawing.Color.Bisque
        Me.pnlHeader.GradientButtonHoverLight = System.Drawing.Color.Bisque
        Me.pnlHeader.GradientButtonNormalDark = System.Drawing.Color.Bisque
        Me.pnlHeader.GradientButtonNormalLight = System.Drawing.Color.Bisque
        Me.pnlHeader.Location = New System.Drawing.Point(1, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(1065, 27)
        Me.pnlHeader.TabIndex = 0
        Me.pnlHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LBL_SizeCostAssignment
        '
        Me.LBL_SizeCostAssignment.AutoSize = True
        Me.LBL_SizeCostAssignment.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LBL_SizeCostAssignment.Location = New System.Drawing.Point(7, 6)
        Me.LBL_SizeCostAssignment.Name = "LBL_SizeCostAssignment"
        Me.LBL_SizeCostAssignment.Size = New System.Drawing.Size(159, 13)
        Me.LBL_SizeCostAssignment.TabIndex = 0
        Me.LBL_SizeCostAssignment.Text = "Size and Cost Assignments"
        '
        'SizingCostAssignmentsUC
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoScroll = True
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "SizingCostAssignmentsUC"
        Me.Size = New System.Drawing.Size(1067, 667)
        CType(Me.IMG_OptUnSelected, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMG_OptSelected, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TBS_SizeCostAssignmentsType.ResumeLayout(False)
        CType(Me.PIC_EditGrouping, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PIC_SizeAndCostOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mEditGrouping.ResumeLayout(False)
        Me.mEditSizeCostOptions.ResumeLayout(False)
        Me.mGroupNameList.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        CType(Me.PIC_LockMouseIcon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PIC_SortIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.mEditGroupingSingle.ResumeLayout(False)
        CType(Me.GRD_SizeCostAssignments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.FRM_CostAssignmentButtons.ResumeLayout(False)
        Me.FRM_ButtonHolder.ResumeLayout(False)
        Me.FRM_ButtonHolder.PerformLayout()
        Me.FRM_MoveButtonHolder.ResumeLayout(False)
        Me.FRM_MoveButtonHolder.PerformLayout()
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
