Partial Class SizingSummary
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.BTN_ExpandNode = New System.Windows.Forms.Button
        Me.BTN_CollapseTree = New System.Windows.Forms.Button
        Me.BTN_ExpandTree = New System.Windows.Forms.Button
		Me.BTN_File = New System.Windows.Forms.Button
        Me.BTN_Copy = New System.Windows.Forms.Button
		Me.BTN_Close = New System.Windows.Forms.Button
        Me.BTN_Help = New System.Windows.Forms.Button
        Me.SSTab = New RENVEVIATabControl
        Me.SSTAB_Diagram = New RENVEVIATabPage
        Me.pnlDiagram = New System.Windows.Forms.Panel
        Me.DiagramTree1 = New CodeBase.DiagramTreeView
        Me.IML_SSTab = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Chk_Pipes = New System.Windows.Forms.CheckBox
        Me.chk_AssignedCostDatabases = New System.Windows.Forms.CheckBox
        Me.LST_Summary = New AFTListBox
        Me.chk_DesignRequirements = New System.Windows.Forms.CheckBox
        Me.Chk_CandidateSets = New System.Windows.Forms.CheckBox
        Me.chk_SizeCostAssign = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.SSTab_Linking = New RENVEVIATabPage
        Me._FRM_TabFolder_2 = New System.Windows.Forms.Panel
        Me.TVW_Links = New System.Windows.Forms.TreeView
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.LBL_NumberUnoptimizedPipesHdr = New System.Windows.Forms.Label
        Me.LBL_DVHeader = New System.Windows.Forms.Label
        Me.LBL_NumberUnoptimizedPipes = New System.Windows.Forms.Label
        Me.LBL_NumberOfDesignVariables = New System.Windows.Forms.Label
        Me.LBL_NumberOfLinkedPipes = New System.Windows.Forms.Label
        Me.LBL_NumberOfLinkedPipesHdr = New System.Windows.Forms.Label
        Me.LBL_LinkHeader = New System.Windows.Forms.Label
        Me.SSTab_RangeSets = New RENVEVIATabPage
        Me._FRM_TabFolder_1 = New System.Windows.Forms.Panel
        Me.TVW_RangeSets = New System.Windows.Forms.TreeView
        Me.LBL_RangeSets = New System.Windows.Forms.Label
        Me.SSTab_ConstraintSets = New RENVEVIATabPage
        Me._FRM_TabFolder_0 = New System.Windows.Forms.Panel
        Me.TVW_Constraints = New System.Windows.Forms.TreeView
        Me.LBL_Constraints = New System.Windows.Forms.Label
        Me.SSTab_CostDatabases = New RENVEVIATabPage
        Me._FRM_TabFolder_3 = New System.Windows.Forms.Panel
        Me.TVW_CostDBs = New System.Windows.Forms.TreeView
        Me.LBL_CostDB = New System.Windows.Forms.Label
        Me.mDiag = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mExpandAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mExpandAllDetails = New System.Windows.Forms.ToolStripMenuItem
        Me.mCollapseAllSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.mCollapseAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mExpandNodeChildrenSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.mExpandNodeChildren = New System.Windows.Forms.ToolStripMenuItem
        Me.mExpandNodeChildrenDetail = New System.Windows.Forms.ToolStripMenuItem
        Me.mCollapseNodeChildrenSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.mCollapseNodeChildren = New System.Windows.Forms.ToolStripMenuItem
        Me.mShowParentNodesSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.mShowParentNodes = New System.Windows.Forms.ToolStripMenuItem
        Me.mCopyDatatoClipBoardTreeSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.mCopyDatatoClipBoardTree = New System.Windows.Forms.ToolStripMenuItem
        Me.mCopyDatatoClipBoardNode = New System.Windows.Forms.ToolStripMenuItem
        Me.Button1 = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.Bar3 = New DevExpress.XtraBars.Bar
        Me.tbiCollapse = New DevExpress.XtraBars.BarButtonItem
        Me.tbiExpandNodeMenu = New DevExpress.XtraBars.BarSubItem
        Me.tbiExpandCurrentNode = New DevExpress.XtraBars.BarButtonItem
        Me.tbiExpandCurrentNodeAndDetails = New DevExpress.XtraBars.BarButtonItem
        Me.tbiExpandTreeMenu = New DevExpress.XtraBars.BarSubItem
        Me.tbiExpandTreeAllNodesOnly = New DevExpress.XtraBars.BarButtonItem
        Me.tbiExpandTreeAllNodesAndDetails = New DevExpress.XtraBars.BarButtonItem
        Me.tbiPrintPreview = New DevExpress.XtraBars.BarButtonItem
        Me.tbiStatus = New DevExpress.XtraBars.BarStaticItem
        Me.tbiZoomFit = New DevExpress.XtraBars.BarButtonItem
        Me.tbiZoom100 = New DevExpress.XtraBars.BarButtonItem
        Me.tbiZoomGlobalTrack = New DevExpress.XtraBars.BarEditItem
        Me.RepositoryItemZoomTrackBar1 = New DevExpress.XtraEditors.Repository.RepositoryItemZoomTrackBar
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem
        CType(Me.SSTab, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSTab.SuspendLayout()
        Me.SSTAB_Diagram.SuspendLayout()
        Me.pnlDiagram.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SSTab_Linking.SuspendLayout()
        Me._FRM_TabFolder_2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SSTab_RangeSets.SuspendLayout()
        Me._FRM_TabFolder_1.SuspendLayout()
        Me.SSTab_ConstraintSets.SuspendLayout()
        Me._FRM_TabFolder_0.SuspendLayout()
        Me.SSTab_CostDatabases.SuspendLayout()
        Me._FRM_TabFolder_3.SuspendLayout()
        Me.mDiag.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemZoomTrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BTN_ExpandNode
        '
		Me.BTN_ExpandNode.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_ExpandNode.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_ExpandNode.Dock = System.Windows.Forms.DockStyle.Right
        Me.BTN_ExpandNode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ExpandNode.Image = My.Resources.Resources.tb_ExpandTree
		Me.BTN_ExpandNode.Location = New System.Drawing.Point(18, 0)
		Me.BTN_ExpandNode.Name = "BTN_ExpandNode"
		Me.BTN_ExpandNode.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_ExpandNode.Size = New System.Drawing.Size(24, 23)
        Me.BTN_ExpandNode.TabIndex = 2
        Me.BTN_ExpandNode.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.BTN_ExpandNode, "Expand Entire Branch")
		Me.BTN_ExpandNode.UseVisualStyleBackColor = False
        '
        'BTN_CollapseTree
        '
        Me.BTN_CollapseTree.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_CollapseTree.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_CollapseTree.Dock = System.Windows.Forms.DockStyle.Right
        Me.BTN_CollapseTree.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_CollapseTree.Image = My.Resources.Resources.tb_CollapseTree
        Me.BTN_CollapseTree.Location = New System.Drawing.Point(42, 0)
        Me.BTN_CollapseTree.Name = "BTN_CollapseTree"
        Me.BTN_CollapseTree.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_CollapseTree.Size = New System.Drawing.Size(24, 23)
        Me.BTN_CollapseTree.TabIndex = 3
        Me.BTN_CollapseTree.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BTN_CollapseTree, "Collapse Tree and All Branches")
        Me.BTN_CollapseTree.UseVisualStyleBackColor = False
        '
        'BTN_ExpandTree
        '
        Me.BTN_ExpandTree.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ExpandTree.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ExpandTree.Dock = System.Windows.Forms.DockStyle.Right
        Me.BTN_ExpandTree.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ExpandTree.Image = My.Resources.Resources.tb_ExpandAllTree
        Me.BTN_ExpandTree.Location = New System.Drawing.Point(66, 0)
        Me.BTN_ExpandTree.Name = "BTN_ExpandTree"
        Me.BTN_ExpandTree.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ExpandTree.Size = New System.Drawing.Size(24, 23)
        Me.BTN_ExpandTree.TabIndex = 1
        Me.BTN_ExpandTree.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.BTN_ExpandTree, "Expand Entire Tree")
        Me.BTN_ExpandTree.UseVisualStyleBackColor = False
        '
        'BTN_File
        '
		Me.BTN_File.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_File.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_File.Dock = System.Windows.Forms.DockStyle.Right
        Me.BTN_File.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_File.Image = My.Resources.Resources.aft16_Save_Tick
		Me.BTN_File.Location = New System.Drawing.Point(90, 0)
		Me.BTN_File.Name = "BTN_File"
		Me.BTN_File.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_File.Size = New System.Drawing.Size(24, 23)
        Me.BTN_File.TabIndex = 2
        Me.BTN_File.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.BTN_File, "Saves list to file")
		Me.BTN_File.UseVisualStyleBackColor = False
        '
        'BTN_Copy
        '
		Me.BTN_Copy.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_Copy.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_Copy.Dock = System.Windows.Forms.DockStyle.Right
        Me.BTN_Copy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Copy.Image = My.Resources.Resources.aft16_Copy
		Me.BTN_Copy.Location = New System.Drawing.Point(114, 0)
		Me.BTN_Copy.Name = "BTN_Copy"
		Me.BTN_Copy.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_Copy.Size = New System.Drawing.Size(24, 23)
        Me.BTN_Copy.TabIndex = 0
        Me.BTN_Copy.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.ToolTip1.SetToolTip(Me.BTN_Copy, "Copies list to Clipboard")
		Me.BTN_Copy.UseVisualStyleBackColor = False
        '
        'BTN_Close
        '
		Me.BTN_Close.BackColor = System.Drawing.SystemColors.Control
		Me.BTN_Close.Cursor = System.Windows.Forms.Cursors.Default
		Me.BTN_Close.ForeColor = System.Drawing.SystemColors.ControlText
		Me.BTN_Close.Location = New System.Drawing.Point(869, 0)
		Me.BTN_Close.Name = "BTN_Close"
		Me.BTN_Close.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.BTN_Close.Size = New System.Drawing.Size(90, 21)
        Me.BTN_Close.TabIndex = 7
        Me.BTN_Close.Text = "Close"
		Me.BTN_Close.UseVisualStyleBackColor = False
        Me.BTN_Close.Visible = False
        '
        'BTN_Help
        '
        Me.BTN_Help.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Help.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Help.Dock = System.Windows.Forms.DockStyle.Right
        Me.BTN_Help.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Help.Location = New System.Drawing.Point(138, 0)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Help.Size = New System.Drawing.Size(24, 23)
        Me.BTN_Help.TabIndex = 8
        Me.BTN_Help.Text = "?"
        Me.BTN_Help.UseVisualStyleBackColor = False
        Me.BTN_Help.Visible = False
        '
        'SSTab
        '
        Me.SSTab.Alignment = System.Windows.Forms.TabAlignment.Top
        Me.SSTab.Controls.Add(Me.SSTAB_Diagram)
        Me.SSTab.Controls.Add(Me.SSTab_Linking)
        Me.SSTab.Controls.Add(Me.SSTab_RangeSets)
        Me.SSTab.Controls.Add(Me.SSTab_ConstraintSets)
        Me.SSTab.Controls.Add(Me.SSTab_CostDatabases)
        Me.SSTab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SSTab.ImageList = Me.IML_SSTab
        Me.SSTab.Images = Me.IML_SSTab
        Me.SSTab.Location = New System.Drawing.Point(0, 0)
        Me.SSTab.Name = "SSTab"
        Me.SSTab.SelectedIndex = 0
        Me.SSTab.SelectedTab = Me.SSTAB_Diagram
        Me.SSTab.SelectedTabPage = Me.SSTAB_Diagram
        Me.SSTab.ShowTabHeader = DevExpress.Utils.DefaultBoolean.[False]
        Me.SSTab.ShowTabs = False
        Me.SSTab.Size = New System.Drawing.Size(989, 565)
        Me.SSTab.TabIndex = 0
        Me.SSTab.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.SSTAB_Diagram, Me.SSTab_Linking, Me.SSTab_RangeSets, Me.SSTab_ConstraintSets, Me.SSTab_CostDatabases})
        Me.SSTab.TabsSpacing = 0
        '
        'SSTAB_Diagram
        '
        Me.SSTAB_Diagram.Controls.Add(Me.pnlDiagram)
        Me.SSTAB_Diagram.Name = "SSTAB_Diagram"
        Me.SSTAB_Diagram.Size = New System.Drawing.Size(983, 559)
        Me.SSTAB_Diagram.TabVisible = True
        Me.SSTAB_Diagram.Text = "Summary Diagram"
        '
        'pnlDiagram
        '
        Me.pnlDiagram.Controls.Add(Me.DiagramTree1)
        Me.pnlDiagram.Controls.Add(Me.Panel3)
        Me.pnlDiagram.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDiagram.Location = New System.Drawing.Point(0, 0)
        Me.pnlDiagram.Name = "pnlDiagram"
        Me.pnlDiagram.Size = New System.Drawing.Size(983, 559)
        Me.pnlDiagram.TabIndex = 11
        '
        'DiagramTree1
        '
        Me.DiagramTree1.ArrowMoveLarge = 10.0!
        Me.DiagramTree1.ArrowMoveSmall = 1.0!
        Me.DiagramTree1.BackColor = System.Drawing.Color.White
        Me.DiagramTree1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DiagramTree1.CompositingQuality = System.Drawing.Drawing2D.CompositingQuality.HighQuality
        Me.DiagramTree1.ContextClickSingleSelection = False
        Me.DiagramTree1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DiagramTree1.ImageList = Me.IML_SSTab
        Me.DiagramTree1.Location = New System.Drawing.Point(0, 24)
        Me.DiagramTree1.Name = "DiagramTree1"
        Me.DiagramTree1.PrimarySelectionColor = System.Drawing.Color.Red
        Me.DiagramTree1.SecondarySelectionColor = System.Drawing.Color.Red
        Me.DiagramTree1.Size = New System.Drawing.Size(983, 535)
        Me.DiagramTree1.TabIndex = 9
        '
        'IML_SSTab
        '
        Me.IML_SSTab.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.IML_SSTab.ImageSize = New System.Drawing.Size(16, 16)
        Me.IML_SSTab.TransparentColor = System.Drawing.Color.Transparent
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Chk_Pipes)
        Me.Panel3.Controls.Add(Me.chk_AssignedCostDatabases)
        Me.Panel3.Controls.Add(Me.LST_Summary)
        Me.Panel3.Controls.Add(Me.chk_DesignRequirements)
        Me.Panel3.Controls.Add(Me.BTN_Close)
        Me.Panel3.Controls.Add(Me.Chk_CandidateSets)
        Me.Panel3.Controls.Add(Me.chk_SizeCostAssign)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Padding = New System.Windows.Forms.Padding(4, 4, 0, 0)
        Me.Panel3.Size = New System.Drawing.Size(983, 24)
        Me.Panel3.TabIndex = 11
        '
        'Chk_Pipes
        '
        Me.Chk_Pipes.AutoSize = True
        Me.Chk_Pipes.Dock = System.Windows.Forms.DockStyle.Left
        Me.Chk_Pipes.Location = New System.Drawing.Point(616, 4)
        Me.Chk_Pipes.Name = "Chk_Pipes"
        Me.Chk_Pipes.Size = New System.Drawing.Size(127, 20)
        Me.Chk_Pipes.TabIndex = 5
        Me.Chk_Pipes.Text = "Pipes (Reverse View)"
        Me.Chk_Pipes.UseVisualStyleBackColor = True
        '
        'chk_AssignedCostDatabases
        '
        Me.chk_AssignedCostDatabases.AutoSize = True
        Me.chk_AssignedCostDatabases.Checked = True
        Me.chk_AssignedCostDatabases.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_AssignedCostDatabases.Dock = System.Windows.Forms.DockStyle.Left
        Me.chk_AssignedCostDatabases.Location = New System.Drawing.Point(468, 4)
        Me.chk_AssignedCostDatabases.Name = "chk_AssignedCostDatabases"
        Me.chk_AssignedCostDatabases.Size = New System.Drawing.Size(148, 20)
        Me.chk_AssignedCostDatabases.TabIndex = 3
        Me.chk_AssignedCostDatabases.Text = "Assigned Cost Databases"
        Me.chk_AssignedCostDatabases.UseVisualStyleBackColor = True
        '
        'LST_Summary
        '
        Me.LST_Summary.FormattingEnabled = True
        Me.LST_Summary.Location = New System.Drawing.Point(798, 4)
        Me.LST_Summary.Name = "LST_Summary"
        Me.LST_Summary.SelectedIndexLast = 0
        Me.LST_Summary.Size = New System.Drawing.Size(65, 17)
        Me.LST_Summary.TabIndex = 6
        Me.LST_Summary.Visible = False
        '
        'chk_DesignRequirements
        '
        Me.chk_DesignRequirements.AutoSize = True
        Me.chk_DesignRequirements.Checked = True
        Me.chk_DesignRequirements.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_DesignRequirements.Dock = System.Windows.Forms.DockStyle.Left
        Me.chk_DesignRequirements.Location = New System.Drawing.Point(341, 4)
        Me.chk_DesignRequirements.Name = "chk_DesignRequirements"
        Me.chk_DesignRequirements.Size = New System.Drawing.Size(127, 20)
        Me.chk_DesignRequirements.TabIndex = 2
        Me.chk_DesignRequirements.Text = "Design Requirements"
        Me.chk_DesignRequirements.UseVisualStyleBackColor = True
        '
        'Chk_CandidateSets
        '
        Me.Chk_CandidateSets.AutoSize = True
        Me.Chk_CandidateSets.Checked = True
        Me.Chk_CandidateSets.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_CandidateSets.Dock = System.Windows.Forms.DockStyle.Left
        Me.Chk_CandidateSets.Location = New System.Drawing.Point(242, 4)
        Me.Chk_CandidateSets.Name = "Chk_CandidateSets"
        Me.Chk_CandidateSets.Size = New System.Drawing.Size(99, 20)
        Me.Chk_CandidateSets.TabIndex = 1
        Me.Chk_CandidateSets.Text = "Candidate Sets"
        Me.Chk_CandidateSets.UseVisualStyleBackColor = True
        '
        'chk_SizeCostAssign
        '
        Me.chk_SizeCostAssign.AutoSize = True
        Me.chk_SizeCostAssign.Checked = True
        Me.chk_SizeCostAssign.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_SizeCostAssign.Dock = System.Windows.Forms.DockStyle.Left
        Me.chk_SizeCostAssign.Location = New System.Drawing.Point(100, 4)
        Me.chk_SizeCostAssign.Name = "chk_SizeCostAssign"
        Me.chk_SizeCostAssign.Size = New System.Drawing.Size(142, 20)
        Me.chk_SizeCostAssign.TabIndex = 0
        Me.chk_SizeCostAssign.Text = "Sizing/Cost Assignments"
        Me.chk_SizeCostAssign.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label1.Location = New System.Drawing.Point(4, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(0, 0, 0, 4)
        Me.Label1.Size = New System.Drawing.Size(96, 20)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Show Categories:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SSTab_Linking
        '
        Me.SSTab_Linking.Controls.Add(Me._FRM_TabFolder_2)
        Me.SSTab_Linking.Name = "SSTab_Linking"
        Me.SSTab_Linking.Size = New System.Drawing.Size(983, 559)
        Me.SSTab_Linking.TabVisible = True
        Me.SSTab_Linking.Text = "  Size/Cost Assigments"
        '
        '_FRM_TabFolder_2
        '
        Me._FRM_TabFolder_2.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_2.Controls.Add(Me.TVW_Links)
        Me._FRM_TabFolder_2.Controls.Add(Me.Panel1)
        Me._FRM_TabFolder_2.Controls.Add(Me.LBL_LinkHeader)
        Me._FRM_TabFolder_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_2.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_2.Name = "_FRM_TabFolder_2"
        Me._FRM_TabFolder_2.Padding = New System.Windows.Forms.Padding(10)
        Me._FRM_TabFolder_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_2.Size = New System.Drawing.Size(983, 559)
        Me._FRM_TabFolder_2.TabIndex = 0
        Me._FRM_TabFolder_2.Text = "Frame1"
        '
        'TVW_Links
        '
        Me.TVW_Links.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TVW_Links.Location = New System.Drawing.Point(10, 25)
        Me.TVW_Links.Name = "TVW_Links"
        Me.TVW_Links.Size = New System.Drawing.Size(963, 454)
        Me.TVW_Links.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.LBL_NumberUnoptimizedPipesHdr)
        Me.Panel1.Controls.Add(Me.LBL_DVHeader)
        Me.Panel1.Controls.Add(Me.LBL_NumberUnoptimizedPipes)
        Me.Panel1.Controls.Add(Me.LBL_NumberOfDesignVariables)
        Me.Panel1.Controls.Add(Me.LBL_NumberOfLinkedPipes)
        Me.Panel1.Controls.Add(Me.LBL_NumberOfLinkedPipesHdr)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(10, 479)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(963, 70)
        Me.Panel1.TabIndex = 8
        '
        'LBL_NumberUnoptimizedPipesHdr
        '
        Me.LBL_NumberUnoptimizedPipesHdr.BackColor = System.Drawing.Color.Transparent
        Me.LBL_NumberUnoptimizedPipesHdr.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_NumberUnoptimizedPipesHdr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_NumberUnoptimizedPipesHdr.Location = New System.Drawing.Point(12, 47)
        Me.LBL_NumberUnoptimizedPipesHdr.Name = "LBL_NumberUnoptimizedPipesHdr"
        Me.LBL_NumberUnoptimizedPipesHdr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_NumberUnoptimizedPipesHdr.Size = New System.Drawing.Size(175, 15)
        Me.LBL_NumberUnoptimizedPipesHdr.TabIndex = 6
        Me.LBL_NumberUnoptimizedPipesHdr.Text = "Number of Pipes Not in Group:"
        '
        'LBL_DVHeader
        '
        Me.LBL_DVHeader.BackColor = System.Drawing.Color.Transparent
        Me.LBL_DVHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_DVHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_DVHeader.Location = New System.Drawing.Point(12, 8)
        Me.LBL_DVHeader.Name = "LBL_DVHeader"
        Me.LBL_DVHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_DVHeader.Size = New System.Drawing.Size(266, 15)
        Me.LBL_DVHeader.TabIndex = 2
        Me.LBL_DVHeader.Text = "Number of Pipes Sized (CSGs and Not in Group):"
        '
        'LBL_NumberUnoptimizedPipes
        '
        Me.LBL_NumberUnoptimizedPipes.BackColor = System.Drawing.Color.Transparent
        Me.LBL_NumberUnoptimizedPipes.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_NumberUnoptimizedPipes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_NumberUnoptimizedPipes.Location = New System.Drawing.Point(279, 47)
        Me.LBL_NumberUnoptimizedPipes.Name = "LBL_NumberUnoptimizedPipes"
        Me.LBL_NumberUnoptimizedPipes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_NumberUnoptimizedPipes.Size = New System.Drawing.Size(54, 15)
        Me.LBL_NumberUnoptimizedPipes.TabIndex = 7
        Me.LBL_NumberUnoptimizedPipes.Text = "0"
        '
        'LBL_NumberOfDesignVariables
        '
        Me.LBL_NumberOfDesignVariables.BackColor = System.Drawing.Color.Transparent
        Me.LBL_NumberOfDesignVariables.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_NumberOfDesignVariables.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_NumberOfDesignVariables.Location = New System.Drawing.Point(279, 8)
        Me.LBL_NumberOfDesignVariables.Name = "LBL_NumberOfDesignVariables"
        Me.LBL_NumberOfDesignVariables.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_NumberOfDesignVariables.Size = New System.Drawing.Size(54, 15)
        Me.LBL_NumberOfDesignVariables.TabIndex = 3
        Me.LBL_NumberOfDesignVariables.Text = "0"
        '
        'LBL_NumberOfLinkedPipes
        '
        Me.LBL_NumberOfLinkedPipes.BackColor = System.Drawing.Color.Transparent
        Me.LBL_NumberOfLinkedPipes.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_NumberOfLinkedPipes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_NumberOfLinkedPipes.Location = New System.Drawing.Point(279, 27)
        Me.LBL_NumberOfLinkedPipes.Name = "LBL_NumberOfLinkedPipes"
        Me.LBL_NumberOfLinkedPipes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_NumberOfLinkedPipes.Size = New System.Drawing.Size(54, 15)
        Me.LBL_NumberOfLinkedPipes.TabIndex = 5
        Me.LBL_NumberOfLinkedPipes.Text = "0"
        '
        'LBL_NumberOfLinkedPipesHdr
        '
        Me.LBL_NumberOfLinkedPipesHdr.BackColor = System.Drawing.Color.Transparent
        Me.LBL_NumberOfLinkedPipesHdr.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_NumberOfLinkedPipesHdr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_NumberOfLinkedPipesHdr.Location = New System.Drawing.Point(12, 27)
        Me.LBL_NumberOfLinkedPipesHdr.Name = "LBL_NumberOfLinkedPipesHdr"
        Me.LBL_NumberOfLinkedPipesHdr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_NumberOfLinkedPipesHdr.Size = New System.Drawing.Size(212, 15)
        Me.LBL_NumberOfLinkedPipesHdr.TabIndex = 4
        Me.LBL_NumberOfLinkedPipesHdr.Text = "Number of Pipes in Common Size Groups:"
        '
        'LBL_LinkHeader
        '
        Me.LBL_LinkHeader.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_LinkHeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_LinkHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.LBL_LinkHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_LinkHeader.Location = New System.Drawing.Point(10, 10)
        Me.LBL_LinkHeader.Name = "LBL_LinkHeader"
        Me.LBL_LinkHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_LinkHeader.Size = New System.Drawing.Size(963, 15)
        Me.LBL_LinkHeader.TabIndex = 0
        Me.LBL_LinkHeader.Text = "Common Size Group Relationships:"
        '
        'SSTab_RangeSets
        '
        Me.SSTab_RangeSets.Controls.Add(Me._FRM_TabFolder_1)
        Me.SSTab_RangeSets.Name = "SSTab_RangeSets"
        Me.SSTab_RangeSets.Size = New System.Drawing.Size(983, 559)
        Me.SSTab_RangeSets.TabVisible = True
        Me.SSTab_RangeSets.Text = "   &Candidate Sets  "
        '
        '_FRM_TabFolder_1
        '
        Me._FRM_TabFolder_1.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_1.Controls.Add(Me.TVW_RangeSets)
        Me._FRM_TabFolder_1.Controls.Add(Me.LBL_RangeSets)
        Me._FRM_TabFolder_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_1.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_1.Name = "_FRM_TabFolder_1"
        Me._FRM_TabFolder_1.Padding = New System.Windows.Forms.Padding(10)
        Me._FRM_TabFolder_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_1.Size = New System.Drawing.Size(983, 559)
        Me._FRM_TabFolder_1.TabIndex = 0
        Me._FRM_TabFolder_1.Text = "Frame1"
        '
        'TVW_RangeSets
        '
        Me.TVW_RangeSets.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TVW_RangeSets.Location = New System.Drawing.Point(10, 25)
        Me.TVW_RangeSets.Name = "TVW_RangeSets"
        Me.TVW_RangeSets.Size = New System.Drawing.Size(963, 524)
        Me.TVW_RangeSets.TabIndex = 1
        '
        'LBL_RangeSets
        '
        Me.LBL_RangeSets.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_RangeSets.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_RangeSets.Dock = System.Windows.Forms.DockStyle.Top
        Me.LBL_RangeSets.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_RangeSets.Location = New System.Drawing.Point(10, 10)
        Me.LBL_RangeSets.Name = "LBL_RangeSets"
        Me.LBL_RangeSets.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_RangeSets.Size = New System.Drawing.Size(963, 15)
        Me.LBL_RangeSets.TabIndex = 0
        Me.LBL_RangeSets.Text = "Candidate Set Usage:"
        '
        'SSTab_ConstraintSets
        '
        Me.SSTab_ConstraintSets.Controls.Add(Me._FRM_TabFolder_0)
        Me.SSTab_ConstraintSets.Name = "SSTab_ConstraintSets"
        Me.SSTab_ConstraintSets.Size = New System.Drawing.Size(983, 559)
        Me.SSTab_ConstraintSets.TabVisible = True
        Me.SSTab_ConstraintSets.Text = "  &Design Requirements "
        '
        '_FRM_TabFolder_0
        '
        Me._FRM_TabFolder_0.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_0.Controls.Add(Me.TVW_Constraints)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_Constraints)
        Me._FRM_TabFolder_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_0.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_0.Name = "_FRM_TabFolder_0"
        Me._FRM_TabFolder_0.Padding = New System.Windows.Forms.Padding(10)
        Me._FRM_TabFolder_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_0.Size = New System.Drawing.Size(983, 559)
        Me._FRM_TabFolder_0.TabIndex = 0
        Me._FRM_TabFolder_0.Text = "Frame1"
        '
        'TVW_Constraints
        '
        Me.TVW_Constraints.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TVW_Constraints.Location = New System.Drawing.Point(10, 25)
        Me.TVW_Constraints.Name = "TVW_Constraints"
        Me.TVW_Constraints.Size = New System.Drawing.Size(963, 524)
        Me.TVW_Constraints.TabIndex = 4
        '
        'LBL_Constraints
        '
        Me.LBL_Constraints.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Constraints.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Constraints.Dock = System.Windows.Forms.DockStyle.Top
        Me.LBL_Constraints.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Constraints.Location = New System.Drawing.Point(10, 10)
        Me.LBL_Constraints.Name = "LBL_Constraints"
        Me.LBL_Constraints.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Constraints.Size = New System.Drawing.Size(963, 15)
        Me.LBL_Constraints.TabIndex = 0
        Me.LBL_Constraints.Text = "Design Requirement Usage:"
        '
        'SSTab_CostDatabases
        '
        Me.SSTab_CostDatabases.Controls.Add(Me._FRM_TabFolder_3)
        Me.SSTab_CostDatabases.Name = "SSTab_CostDatabases"
        Me.SSTab_CostDatabases.Size = New System.Drawing.Size(983, 559)
        Me.SSTab_CostDatabases.TabVisible = True
        Me.SSTab_CostDatabases.Text = "  Assigned &Cost Databases  "
        '
        '_FRM_TabFolder_3
        '
        Me._FRM_TabFolder_3.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_3.Controls.Add(Me.TVW_CostDBs)
        Me._FRM_TabFolder_3.Controls.Add(Me.LBL_CostDB)
        Me._FRM_TabFolder_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_3.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_3.Name = "_FRM_TabFolder_3"
        Me._FRM_TabFolder_3.Padding = New System.Windows.Forms.Padding(10)
        Me._FRM_TabFolder_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_3.Size = New System.Drawing.Size(983, 559)
        Me._FRM_TabFolder_3.TabIndex = 0
        Me._FRM_TabFolder_3.Text = "Frame1"
        '
        'TVW_CostDBs
        '
        Me.TVW_CostDBs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TVW_CostDBs.Location = New System.Drawing.Point(10, 25)
        Me.TVW_CostDBs.Name = "TVW_CostDBs"
        Me.TVW_CostDBs.Size = New System.Drawing.Size(963, 524)
        Me.TVW_CostDBs.TabIndex = 1
        '
        'LBL_CostDB
        '
        Me.LBL_CostDB.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_CostDB.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_CostDB.Dock = System.Windows.Forms.DockStyle.Top
        Me.LBL_CostDB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_CostDB.Location = New System.Drawing.Point(10, 10)
        Me.LBL_CostDB.Name = "LBL_CostDB"
        Me.LBL_CostDB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_CostDB.Size = New System.Drawing.Size(963, 15)
        Me.LBL_CostDB.TabIndex = 0
        Me.LBL_CostDB.Text = "Cost Database Usage:"
        '
        'mDiag
        '
        Me.mDiag.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mExpandAll, Me.mExpandAllDetails, Me.mCollapseAllSeparator, Me.mCollapseAll, Me.mExpandNodeChildrenSeparator, Me.mExpandNodeChildren, Me.mExpandNodeChildrenDetail, Me.mCollapseNodeChildrenSeparator, Me.mCollapseNodeChildren, Me.mShowParentNodesSeparator, Me.mShowParentNodes, Me.mCopyDatatoClipBoardTreeSeparator, Me.mCopyDatatoClipBoardTree, Me.mCopyDatatoClipBoardNode})
        Me.mDiag.Name = "mDiag"
        Me.mDiag.Size = New System.Drawing.Size(309, 232)
        '
        'mExpandAll
        '
        Me.mExpandAll.Name = "mExpandAll"
        Me.mExpandAll.Size = New System.Drawing.Size(308, 22)
        Me.mExpandAll.Text = "Expand All Tree Nodes"
        '
        'mExpandAllDetails
        '
        Me.mExpandAllDetails.Name = "mExpandAllDetails"
        Me.mExpandAllDetails.Size = New System.Drawing.Size(308, 22)
        Me.mExpandAllDetails.Text = "Expand All Tree Nodes and Details"
        '
        'mCollapseAllSeparator
        '
        Me.mCollapseAllSeparator.Name = "mCollapseAllSeparator"
        Me.mCollapseAllSeparator.Size = New System.Drawing.Size(305, 6)
        '
        'mCollapseAll
        '
        Me.mCollapseAll.Name = "mCollapseAll"
        Me.mCollapseAll.Size = New System.Drawing.Size(308, 22)
        Me.mCollapseAll.Text = "Collapse All Tree Nodes"
        '
        'mExpandNodeChildrenSeparator
        '
        Me.mExpandNodeChildrenSeparator.Name = "mExpandNodeChildrenSeparator"
        Me.mExpandNodeChildrenSeparator.Size = New System.Drawing.Size(305, 6)
        '
        'mExpandNodeChildren
        '
        Me.mExpandNodeChildren.Name = "mExpandNodeChildren"
        Me.mExpandNodeChildren.Size = New System.Drawing.Size(308, 22)
        Me.mExpandNodeChildren.Text = "Selected Node - Expand Children"
        '
        'mExpandNodeChildrenDetail
        '
        Me.mExpandNodeChildrenDetail.Name = "mExpandNodeChildrenDetail"
        Me.mExpandNodeChildrenDetail.Size = New System.Drawing.Size(308, 22)
        Me.mExpandNodeChildrenDetail.Text = "Selected Node - Expand Children and Details"
        '
        'mCollapseNodeChildrenSeparator
        '
        Me.mCollapseNodeChildrenSeparator.Name = "mCollapseNodeChildrenSeparator"
        Me.mCollapseNodeChildrenSeparator.Size = New System.Drawing.Size(305, 6)
        '
        'mCollapseNodeChildren
        '
        Me.mCollapseNodeChildren.Name = "mCollapseNodeChildren"
        Me.mCollapseNodeChildren.Size = New System.Drawing.Size(308, 22)
        Me.mCollapseNodeChildren.Text = "Selected Node - Collapse Children"
        '
        'mShowParentNodesSeparator
        '
        Me.mShowParentNodesSeparator.Name = "mShowParentNodesSeparator"
        Me.mShowParentNodesSeparator.Size = New System.Drawing.Size(305, 6)
        '
        'mShowParentNodes
        '
        Me.mShowParentNodes.Name = "mShowParentNodes"
        Me.mShowParentNodes.Size = New System.Drawing.Size(308, 22)
        Me.mShowParentNodes.Text = "Show Parent Nodes"
        '
        'mCopyDatatoClipBoardTreeSeparator
        '
        Me.mCopyDatatoClipBoardTreeSeparator.Name = "mCopyDatatoClipBoardTreeSeparator"
        Me.mCopyDatatoClipBoardTreeSeparator.Size = New System.Drawing.Size(305, 6)
        '
        'mCopyDatatoClipBoardTree
        '
        Me.mCopyDatatoClipBoardTree.Name = "mCopyDatatoClipBoardTree"
        Me.mCopyDatatoClipBoardTree.Size = New System.Drawing.Size(308, 22)
        Me.mCopyDatatoClipBoardTree.Text = "Copy Tree Data (All Children) to Clipboard"
        '
        'mCopyDatatoClipBoardNode
        '
        Me.mCopyDatatoClipBoardNode.Name = "mCopyDatatoClipBoardNode"
        Me.mCopyDatatoClipBoardNode.Size = New System.Drawing.Size(308, 22)
        Me.mCopyDatatoClipBoardNode.Text = "Copy Node Data (All Children) to Clipboard"
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Location = New System.Drawing.Point(963, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(22, 19)
        Me.Button1.TabIndex = 0
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.Controls.Add(Me.BTN_ExpandNode)
        Me.Panel2.Controls.Add(Me.BTN_CollapseTree)
        Me.Panel2.Controls.Add(Me.BTN_ExpandTree)
        Me.Panel2.Controls.Add(Me.BTN_File)
        Me.Panel2.Controls.Add(Me.BTN_Copy)
        Me.Panel2.Controls.Add(Me.BTN_Help)
        Me.Panel2.Location = New System.Drawing.Point(815, 26)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(162, 23)
        Me.Panel2.TabIndex = 4
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.Bar3})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.tbiCollapse, Me.tbiExpandNodeMenu, Me.tbiExpandTreeMenu, Me.tbiPrintPreview, Me.tbiStatus, Me.tbiExpandCurrentNode, Me.tbiExpandCurrentNodeAndDetails, Me.tbiExpandTreeAllNodesOnly, Me.tbiExpandTreeAllNodesAndDetails, Me.tbiZoomGlobalTrack, Me.tbiZoomFit, Me.BarButtonItem2, Me.tbiZoom100})
        Me.BarManager1.MaxItemId = 13
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemZoomTrackBar1})
        Me.BarManager1.StatusBar = Me.Bar3
        '
        'Bar3
        '
        Me.Bar3.BarName = "Status bar"
        Me.Bar3.CanDockStyle = DevExpress.XtraBars.BarCanDockStyle.Bottom
        Me.Bar3.DockCol = 0
        Me.Bar3.DockRow = 0
        Me.Bar3.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.Bar3.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tbiCollapse), New DevExpress.XtraBars.LinkPersistInfo(Me.tbiExpandNodeMenu, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tbiExpandTreeMenu), New DevExpress.XtraBars.LinkPersistInfo(Me.tbiPrintPreview), New DevExpress.XtraBars.LinkPersistInfo(Me.tbiStatus), New DevExpress.XtraBars.LinkPersistInfo(Me.tbiZoomFit, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tbiZoom100, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tbiZoomGlobalTrack, True)})
        Me.Bar3.OptionsBar.AllowQuickCustomization = False
        Me.Bar3.OptionsBar.DrawDragBorder = False
        Me.Bar3.OptionsBar.UseWholeRow = True
        Me.Bar3.Text = "Status bar"
        '
        'tbiCollapse
        '
        Me.tbiCollapse.Caption = "Collapse Tree Node"
        Me.tbiCollapse.Id = 0
        Me.tbiCollapse.ImageOptions.Image = My.Resources.Resources.tb_CollapseTree
        Me.tbiCollapse.Name = "tbiCollapse"
        '
        'tbiExpandNodeMenu
        '
        Me.tbiExpandNodeMenu.Caption = "Node Menu"
        Me.tbiExpandNodeMenu.Id = 1
        Me.tbiExpandNodeMenu.ImageOptions.Image = My.Resources.Resources.tb_ExpandTree
        Me.tbiExpandNodeMenu.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tbiExpandCurrentNode), New DevExpress.XtraBars.LinkPersistInfo(Me.tbiExpandCurrentNodeAndDetails)})
        Me.tbiExpandNodeMenu.Name = "tbiExpandNodeMenu"
        Me.tbiExpandNodeMenu.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        '
        'tbiExpandCurrentNode
        '
        Me.tbiExpandCurrentNode.Caption = "Expand Current Node"
        Me.tbiExpandCurrentNode.Id = 5
        Me.tbiExpandCurrentNode.ImageOptions.Image = My.Resources.Resources.tb_ExpandTree
        Me.tbiExpandCurrentNode.Name = "tbiExpandCurrentNode"
        '
        'tbiExpandCurrentNodeAndDetails
        '
        Me.tbiExpandCurrentNodeAndDetails.Caption = "Expand Current Node and Details"
        Me.tbiExpandCurrentNodeAndDetails.Id = 6
        Me.tbiExpandCurrentNodeAndDetails.Name = "tbiExpandCurrentNodeAndDetails"
        '
        'tbiExpandTreeMenu
        '
        Me.tbiExpandTreeMenu.Caption = "Tree Menu"
        Me.tbiExpandTreeMenu.Id = 2
        Me.tbiExpandTreeMenu.ImageOptions.Image = My.Resources.Resources.tb_ExpandAllTree
        Me.tbiExpandTreeMenu.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tbiExpandTreeAllNodesOnly), New DevExpress.XtraBars.LinkPersistInfo(Me.tbiExpandTreeAllNodesAndDetails)})
        Me.tbiExpandTreeMenu.Name = "tbiExpandTreeMenu"
        Me.tbiExpandTreeMenu.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        '
        'tbiExpandTreeAllNodesOnly
        '
        Me.tbiExpandTreeAllNodesOnly.Caption = "Expand All Tree Nodes"
        Me.tbiExpandTreeAllNodesOnly.Id = 7
        Me.tbiExpandTreeAllNodesOnly.ImageOptions.Image = My.Resources.Resources.tb_ExpandAllTree
        Me.tbiExpandTreeAllNodesOnly.Name = "tbiExpandTreeAllNodesOnly"
        '
        'tbiExpandTreeAllNodesAndDetails
        '
        Me.tbiExpandTreeAllNodesAndDetails.Caption = "Expand All Tree Nodes and Details"
        Me.tbiExpandTreeAllNodesAndDetails.Id = 8
        Me.tbiExpandTreeAllNodesAndDetails.Name = "tbiExpandTreeAllNodesAndDetails"
        '
        'tbiPrintPreview
        '
        Me.tbiPrintPreview.Caption = "Print Preview"
        Me.tbiPrintPreview.Description = "Print Preview"
        Me.tbiPrintPreview.Id = 3
        Me.tbiPrintPreview.ImageOptions.Image = My.Resources.Resources.ti_tb_File_PrintPreViewSpecial
        Me.tbiPrintPreview.Name = "tbiPrintPreview"
        '
        'tbiStatus
        '
        Me.tbiStatus.Caption = "Status"
        Me.tbiStatus.Id = 4
        Me.tbiStatus.Name = "tbiStatus"
        '
        'tbiZoomFit
        '
        Me.tbiZoomFit.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.tbiZoomFit.Caption = "Zoom To Fit"
        Me.tbiZoomFit.Id = 10
        Me.tbiZoomFit.ImageOptions.Image = My.Resources.Resources.aft16_View_Fit_To_Window
        Me.tbiZoomFit.Name = "tbiZoomFit"
        '
        'tbiZoom100
        '
        Me.tbiZoom100.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.tbiZoom100.Caption = "100%"
        Me.tbiZoom100.Id = 12
        Me.tbiZoom100.ImageOptions.Image = My.Resources.Resources.aft16_Zoom
        Me.tbiZoom100.Name = "tbiZoom100"
        Me.tbiZoom100.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'tbiZoomGlobalTrack
        '
        Me.tbiZoomGlobalTrack.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.tbiZoomGlobalTrack.Caption = "BarEditItem1"
        Me.tbiZoomGlobalTrack.Edit = Me.RepositoryItemZoomTrackBar1
        Me.tbiZoomGlobalTrack.EditValue = "100"
        Me.tbiZoomGlobalTrack.Id = 9
        Me.tbiZoomGlobalTrack.Name = "tbiZoomGlobalTrack"
        Me.tbiZoomGlobalTrack.Size = New System.Drawing.Size(200, 0)
        '
        'RepositoryItemZoomTrackBar1
        '
        Me.RepositoryItemZoomTrackBar1.Maximum = 200
        Me.RepositoryItemZoomTrackBar1.Name = "RepositoryItemZoomTrackBar1"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(989, 0)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Location = New System.Drawing.Point(0, 565)
        Me.barDockControlBottom.Manager = Me.BarManager1
        Me.barDockControlBottom.Size = New System.Drawing.Size(989, 27)
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlLeft.Manager = Me.BarManager1
        Me.barDockControlLeft.Size = New System.Drawing.Size(0, 565)
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Location = New System.Drawing.Point(989, 0)
        Me.barDockControlRight.Manager = Me.BarManager1
        Me.barDockControlRight.Size = New System.Drawing.Size(0, 565)
        '
        'BarButtonItem2
        '
        Me.BarButtonItem2.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Right
        Me.BarButtonItem2.Caption = "BarButtonItem2"
        Me.BarButtonItem2.Id = 11
        Me.BarButtonItem2.Name = "BarButtonItem2"
        '
        'SizingSummary
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(989, 592)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.SSTab)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SizingSummary"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.Text = "Sizing Summary"
        CType(Me.SSTab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSTab.ResumeLayout(False)
        Me.SSTAB_Diagram.ResumeLayout(False)
        Me.pnlDiagram.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.SSTab_Linking.ResumeLayout(False)
        Me._FRM_TabFolder_2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.SSTab_RangeSets.ResumeLayout(False)
        Me._FRM_TabFolder_1.ResumeLayout(False)
        Me.SSTab_ConstraintSets.ResumeLayout(False)
        Me._FRM_TabFolder_0.ResumeLayout(False)
        Me.SSTab_CostDatabases.ResumeLayout(False)
        Me._FRM_TabFolder_3.ResumeLayout(False)
        Me.mDiag.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemZoomTrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region

End Class
