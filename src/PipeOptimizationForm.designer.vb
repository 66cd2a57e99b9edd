<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PipeOptimizationForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PipeOptimizationForm))
        Me.SSTab = New RENVEVIATabControl()
        Me.TAB_SizeRangeSets = New RENVEVIATabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.FRM_DiscreteDiameter = New System.Windows.Forms.GroupBox()
        Me.OPT_RangeSet_Continuous = New System.Windows.Forms.RadioButton()
        Me.OPT_RangeSet_Discrete = New System.Windows.Forms.RadioButton()
        Me.CMB_PipeMaterials = New AFTComboBox()
        Me.BTN_SetPipeCost = New System.Windows.Forms.Button()
        Me.BTN_SelectPipes = New System.Windows.Forms.Button()
        Me.LBL_CostDBDesc = New System.Windows.Forms.Label()
        Me.LST_CostsInfo = New AFTListBox()
        Me.LST_PipeSizes = New AFTListBox()
        Me.LBL_SizeRanges = New System.Windows.Forms.Label()
        Me.BTN_EditRangeSet = New System.Windows.Forms.Button()
        Me.LST_PipeSizeRangeDataSets = New AFTListBox()
        Me.BTN_CreatePipeSizeRangeDataSet = New System.Windows.Forms.Button()
        Me.TAB_ConstraintSets = New RENVEVIATabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.OPT_ShowConstraintParams_Selected = New System.Windows.Forms.RadioButton()
        Me.LBL_ConstraintSets = New System.Windows.Forms.Label()
        Me.OPT_ShowConstraintParams_All = New System.Windows.Forms.RadioButton()
        Me.LST_ConstraintDataSets = New AFTListBox()
        Me.BTN_EditConstraintSet = New System.Windows.Forms.Button()
        Me.GRD_ConstraintParams = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.BTN_CreateConstraintSet = New System.Windows.Forms.Button()
        Me.BTN_Help = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.BTN_OK = New System.Windows.Forms.Button()
        Me.LBL_ReadOnly = New System.Windows.Forms.Label()
        Me.mEditRangeAndConstraint = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mDeleteSet = New System.Windows.Forms.ToolStripMenuItem()
        Me.mRenameSet = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSaveSet = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSaveAllSets = New System.Windows.Forms.ToolStripMenuItem()
        Me.mLoadSets = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.SSTab, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSTab.SuspendLayout()
        Me.TAB_SizeRangeSets.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.FRM_DiscreteDiameter.SuspendLayout()
        Me.TAB_ConstraintSets.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.GRD_ConstraintParams, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mEditRangeAndConstraint.SuspendLayout()
        Me.SuspendLayout()
        '
        'SSTab
        '
        Me.SSTab.Alignment = System.Windows.Forms.TabAlignment.Top
        Me.SSTab.Controls.Add(Me.TAB_SizeRangeSets)
        Me.SSTab.Controls.Add(Me.TAB_ConstraintSets)
        Me.SSTab.ImageList = Nothing
        Me.SSTab.Location = New System.Drawing.Point(13, 16)
        Me.SSTab.Name = "SSTab"
        Me.SSTab.SelectedIndex = 0
        Me.SSTab.SelectedTab = Me.TAB_SizeRangeSets
        Me.SSTab.SelectedTabPage = Me.TAB_SizeRangeSets
        Me.SSTab.ShowTabHeader = DevExpress.Utils.DefaultBoolean.[True]
        Me.SSTab.ShowTabs = True
        Me.SSTab.Size = New System.Drawing.Size(765, 483)
        Me.SSTab.TabIndex = 0
        Me.SSTab.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.TAB_SizeRangeSets, Me.TAB_ConstraintSets})
        Me.SSTab.TabsSpacing = 0
        '
        'TAB_SizeRangeSets
        '
        Me.TAB_SizeRangeSets.Controls.Add(Me.Panel1)
        Me.TAB_SizeRangeSets.Name = "TAB_SizeRangeSets"
        Me.TAB_SizeRangeSets.Size = New System.Drawing.Size(763, 458)
        Me.TAB_SizeRangeSets.TabVisible = True
        Me.TAB_SizeRangeSets.Text = "Common Size Groups"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.FRM_DiscreteDiameter)
        Me.Panel1.Controls.Add(Me.LBL_SizeRanges)
        Me.Panel1.Controls.Add(Me.BTN_EditRangeSet)
        Me.Panel1.Controls.Add(Me.LST_PipeSizeRangeDataSets)
        Me.Panel1.Controls.Add(Me.BTN_CreatePipeSizeRangeDataSet)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(763, 458)
        Me.Panel1.TabIndex = 5
        '
        'FRM_DiscreteDiameter
        '
        Me.FRM_DiscreteDiameter.CausesValidation = False
        Me.FRM_DiscreteDiameter.Controls.Add(Me.OPT_RangeSet_Continuous)
        Me.FRM_DiscreteDiameter.Controls.Add(Me.OPT_RangeSet_Discrete)
        Me.FRM_DiscreteDiameter.Controls.Add(Me.CMB_PipeMaterials)
        Me.FRM_DiscreteDiameter.Controls.Add(Me.BTN_SetPipeCost)
        Me.FRM_DiscreteDiameter.Controls.Add(Me.BTN_SelectPipes)
        Me.FRM_DiscreteDiameter.Controls.Add(Me.LBL_CostDBDesc)
        Me.FRM_DiscreteDiameter.Controls.Add(Me.LST_CostsInfo)
        Me.FRM_DiscreteDiameter.Controls.Add(Me.LST_PipeSizes)
        Me.FRM_DiscreteDiameter.Location = New System.Drawing.Point(9, 156)
        Me.FRM_DiscreteDiameter.Name = "FRM_DiscreteDiameter"
        Me.FRM_DiscreteDiameter.Size = New System.Drawing.Size(723, 277)
        Me.FRM_DiscreteDiameter.TabIndex = 4
        Me.FRM_DiscreteDiameter.TabStop = False
        Me.FRM_DiscreteDiameter.Text = "Common Size Group Definition"
        '
        'OPT_RangeSet_Continuous
        '
        Me.OPT_RangeSet_Continuous.AutoSize = True
        Me.OPT_RangeSet_Continuous.Location = New System.Drawing.Point(96, 24)
        Me.OPT_RangeSet_Continuous.Name = "OPT_RangeSet_Continuous"
        Me.OPT_RangeSet_Continuous.Size = New System.Drawing.Size(248, 17)
        Me.OPT_RangeSet_Continuous.TabIndex = 1
        Me.OPT_RangeSet_Continuous.TabStop = True
        Me.OPT_RangeSet_Continuous.Text = "Co&ntinuous (Select both a max and a min pipe)"
        Me.OPT_RangeSet_Continuous.UseVisualStyleBackColor = True
        '
        'OPT_RangeSet_Discrete
        '
        Me.OPT_RangeSet_Discrete.AutoSize = True
        Me.OPT_RangeSet_Discrete.Location = New System.Drawing.Point(24, 24)
        Me.OPT_RangeSet_Discrete.Name = "OPT_RangeSet_Discrete"
        Me.OPT_RangeSet_Discrete.Size = New System.Drawing.Size(64, 17)
        Me.OPT_RangeSet_Discrete.TabIndex = 0
        Me.OPT_RangeSet_Discrete.TabStop = True
        Me.OPT_RangeSet_Discrete.Text = "&Discrete"
        Me.OPT_RangeSet_Discrete.UseVisualStyleBackColor = True
        '
        'CMB_PipeMaterials
        '
        Me.CMB_PipeMaterials.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_PipeMaterials.FormattingEnabled = True
        Me.CMB_PipeMaterials.Location = New System.Drawing.Point(16, 56)
        Me.CMB_PipeMaterials.Name = "CMB_PipeMaterials"
        Me.CMB_PipeMaterials.Size = New System.Drawing.Size(169, 21)
        Me.CMB_PipeMaterials.Sorted = True
        Me.CMB_PipeMaterials.TabIndex = 2
        '
        'BTN_SetPipeCost
        '
        Me.BTN_SetPipeCost.Location = New System.Drawing.Point(350, 240)
        Me.BTN_SetPipeCost.Name = "BTN_SetPipeCost"
        Me.BTN_SetPipeCost.Size = New System.Drawing.Size(141, 23)
        Me.BTN_SetPipeCost.TabIndex = 7
        Me.BTN_SetPipeCost.Text = "Cost Application..."
        Me.BTN_SetPipeCost.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BTN_SetPipeCost.UseVisualStyleBackColor = False
        '
        'BTN_SelectPipes
        '
        Me.BTN_SelectPipes.Location = New System.Drawing.Point(206, 56)
        Me.BTN_SelectPipes.Name = "BTN_SelectPipes"
        Me.BTN_SelectPipes.Size = New System.Drawing.Size(125, 23)
        Me.BTN_SelectPipes.TabIndex = 3
        Me.BTN_SelectPipes.Text = "Select &Pipe Sizes..."
        Me.BTN_SelectPipes.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BTN_SelectPipes.UseVisualStyleBackColor = False
        '
        'LBL_CostDBDesc
        '
        Me.LBL_CostDBDesc.AutoSize = True
        Me.LBL_CostDBDesc.Location = New System.Drawing.Point(350, 66)
        Me.LBL_CostDBDesc.Name = "LBL_CostDBDesc"
        Me.LBL_CostDBDesc.Size = New System.Drawing.Size(118, 13)
        Me.LBL_CostDBDesc.TabIndex = 5
        Me.LBL_CostDBDesc.Text = "Cost Data&base Source:"
        '
        'LST_CostsInfo
        '
        Me.LST_CostsInfo.FormattingEnabled = True
        Me.LST_CostsInfo.Location = New System.Drawing.Point(350, 86)
        Me.LST_CostsInfo.Name = "LST_CostsInfo"
        Me.LST_CostsInfo.SelectedIndexLast = 0
        Me.LST_CostsInfo.Size = New System.Drawing.Size(363, 121)
        Me.LST_CostsInfo.TabIndex = 6
        '
        'LST_PipeSizes
        '
        Me.LST_PipeSizes.FormattingEnabled = True
        Me.LST_PipeSizes.Location = New System.Drawing.Point(16, 88)
        Me.LST_PipeSizes.Name = "LST_PipeSizes"
        Me.LST_PipeSizes.SelectedIndexLast = 0
        Me.LST_PipeSizes.Size = New System.Drawing.Size(315, 160)
        Me.LST_PipeSizes.TabIndex = 4
        '
        'LBL_SizeRanges
        '
        Me.LBL_SizeRanges.AutoSize = True
        Me.LBL_SizeRanges.Location = New System.Drawing.Point(9, 9)
        Me.LBL_SizeRanges.Name = "LBL_SizeRanges"
        Me.LBL_SizeRanges.Size = New System.Drawing.Size(135, 13)
        Me.LBL_SizeRanges.TabIndex = 0
        Me.LBL_SizeRanges.Text = "Size Ranges In This &Model:"
        '
        'BTN_EditRangeSet
        '
        Me.BTN_EditRangeSet.Location = New System.Drawing.Point(332, 56)
        Me.BTN_EditRangeSet.Name = "BTN_EditRangeSet"
        Me.BTN_EditRangeSet.Size = New System.Drawing.Size(106, 23)
        Me.BTN_EditRangeSet.TabIndex = 3
        Me.BTN_EditRangeSet.Text = "  Other &Actions"
        Me.BTN_EditRangeSet.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_EditRangeSet.UseVisualStyleBackColor = False
        '
        'LST_PipeSizeRangeDataSets
        '
        Me.LST_PipeSizeRangeDataSets.FormattingEnabled = True
        Me.LST_PipeSizeRangeDataSets.Location = New System.Drawing.Point(9, 27)
        Me.LST_PipeSizeRangeDataSets.Name = "LST_PipeSizeRangeDataSets"
        Me.LST_PipeSizeRangeDataSets.SelectedIndexLast = 0
        Me.LST_PipeSizeRangeDataSets.Size = New System.Drawing.Size(316, 95)
        Me.LST_PipeSizeRangeDataSets.TabIndex = 1
        Me.LST_PipeSizeRangeDataSets.Tag = "-1"
        '
        'BTN_CreatePipeSizeRangeDataSet
        '
        Me.BTN_CreatePipeSizeRangeDataSet.Location = New System.Drawing.Point(332, 27)
        Me.BTN_CreatePipeSizeRangeDataSet.Name = "BTN_CreatePipeSizeRangeDataSet"
        Me.BTN_CreatePipeSizeRangeDataSet.Size = New System.Drawing.Size(106, 23)
        Me.BTN_CreatePipeSizeRangeDataSet.TabIndex = 2
        Me.BTN_CreatePipeSizeRangeDataSet.Text = "Cr&eate Set..."
        Me.BTN_CreatePipeSizeRangeDataSet.UseVisualStyleBackColor = False
        '
        'TAB_ConstraintSets
        '
        Me.TAB_ConstraintSets.Controls.Add(Me.Panel2)
        Me.TAB_ConstraintSets.Name = "TAB_ConstraintSets"
        Me.TAB_ConstraintSets.Size = New System.Drawing.Size(763, 458)
        Me.TAB_ConstraintSets.TabVisible = True
        Me.TAB_ConstraintSets.Text = "Design Requirements"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.Panel2.Controls.Add(Me.OPT_ShowConstraintParams_Selected)
        Me.Panel2.Controls.Add(Me.LBL_ConstraintSets)
        Me.Panel2.Controls.Add(Me.OPT_ShowConstraintParams_All)
        Me.Panel2.Controls.Add(Me.LST_ConstraintDataSets)
        Me.Panel2.Controls.Add(Me.BTN_EditConstraintSet)
        Me.Panel2.Controls.Add(Me.GRD_ConstraintParams)
        Me.Panel2.Controls.Add(Me.BTN_CreateConstraintSet)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(763, 458)
        Me.Panel2.TabIndex = 5
        '
        'OPT_ShowConstraintParams_Selected
        '
        Me.OPT_ShowConstraintParams_Selected.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_ShowConstraintParams_Selected.AutoSize = True
        Me.OPT_ShowConstraintParams_Selected.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ShowConstraintParams_Selected.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ShowConstraintParams_Selected.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ShowConstraintParams_Selected.Image = CType(resources.GetObject("OPT_ShowConstraintParams_Selected.Image"), System.Drawing.Image)
        Me.OPT_ShowConstraintParams_Selected.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OPT_ShowConstraintParams_Selected.Location = New System.Drawing.Point(37, 423)
        Me.OPT_ShowConstraintParams_Selected.Name = "OPT_ShowConstraintParams_Selected"
        Me.OPT_ShowConstraintParams_Selected.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ShowConstraintParams_Selected.Size = New System.Drawing.Size(22, 22)
        Me.OPT_ShowConstraintParams_Selected.TabIndex = 5
        Me.OPT_ShowConstraintParams_Selected.TabStop = True
        Me.OPT_ShowConstraintParams_Selected.Tag = "1"
        Me.OPT_ShowConstraintParams_Selected.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OPT_ShowConstraintParams_Selected.UseVisualStyleBackColor = False
        '
        'LBL_ConstraintSets
        '
        Me.LBL_ConstraintSets.AutoSize = True
        Me.LBL_ConstraintSets.Location = New System.Drawing.Point(8, 7)
        Me.LBL_ConstraintSets.Name = "LBL_ConstraintSets"
        Me.LBL_ConstraintSets.Size = New System.Drawing.Size(178, 13)
        Me.LBL_ConstraintSets.TabIndex = 0
        Me.LBL_ConstraintSets.Text = "Design Requirements In This &Model:"
        '
        'OPT_ShowConstraintParams_All
        '
        Me.OPT_ShowConstraintParams_All.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_ShowConstraintParams_All.AutoSize = True
        Me.OPT_ShowConstraintParams_All.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_ShowConstraintParams_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_ShowConstraintParams_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_ShowConstraintParams_All.Image = CType(resources.GetObject("OPT_ShowConstraintParams_All.Image"), System.Drawing.Image)
        Me.OPT_ShowConstraintParams_All.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OPT_ShowConstraintParams_All.Location = New System.Drawing.Point(15, 423)
        Me.OPT_ShowConstraintParams_All.Name = "OPT_ShowConstraintParams_All"
        Me.OPT_ShowConstraintParams_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_ShowConstraintParams_All.Size = New System.Drawing.Size(22, 22)
        Me.OPT_ShowConstraintParams_All.TabIndex = 4
        Me.OPT_ShowConstraintParams_All.TabStop = True
        Me.OPT_ShowConstraintParams_All.Tag = "0"
        Me.OPT_ShowConstraintParams_All.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OPT_ShowConstraintParams_All.UseVisualStyleBackColor = False
        '
        'LST_ConstraintDataSets
        '
        Me.LST_ConstraintDataSets.FormattingEnabled = True
        Me.LST_ConstraintDataSets.Location = New System.Drawing.Point(15, 27)
        Me.LST_ConstraintDataSets.Name = "LST_ConstraintDataSets"
        Me.LST_ConstraintDataSets.SelectedIndexLast = 0
        Me.LST_ConstraintDataSets.Size = New System.Drawing.Size(316, 108)
        Me.LST_ConstraintDataSets.TabIndex = 1
        Me.LST_ConstraintDataSets.Tag = "-1"
        '
        'BTN_EditConstraintSet
        '
        Me.BTN_EditConstraintSet.Location = New System.Drawing.Point(338, 56)
        Me.BTN_EditConstraintSet.Name = "BTN_EditConstraintSet"
        Me.BTN_EditConstraintSet.Size = New System.Drawing.Size(106, 23)
        Me.BTN_EditConstraintSet.TabIndex = 3
        Me.BTN_EditConstraintSet.Text = "  Other &Actions"
        Me.BTN_EditConstraintSet.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_EditConstraintSet.UseVisualStyleBackColor = False
        '
        'GRD_ConstraintParams
        '
        Me.GRD_ConstraintParams.Cols = 4
        Me.GRD_ConstraintParams.ColumnInfo = "4,0,0,0,0,100,Columns:"
        Me.GRD_ConstraintParams.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_ConstraintParams.EditOptions = CType(106, C1.Win.C1FlexGrid.EditFlags)
        Me.GRD_ConstraintParams.FixedCols = 0
        Me.GRD_ConstraintParams.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.GRD_ConstraintParams.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_ConstraintParams.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.GRD_ConstraintParams.IgnoreDiacritics = True
        Me.GRD_ConstraintParams.Location = New System.Drawing.Point(15, 156)
        Me.GRD_ConstraintParams.Name = "GRD_ConstraintParams"
        Me.GRD_ConstraintParams.NodeClosedPicture = Nothing
        Me.GRD_ConstraintParams.NodeOpenPicture = Nothing
        Me.GRD_ConstraintParams.OutlineCol = -1
        Me.GRD_ConstraintParams.Rows = 25
        Me.GRD_ConstraintParams.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Never
        Me.GRD_ConstraintParams.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.GRD_ConstraintParams.Size = New System.Drawing.Size(558, 261)
        Me.GRD_ConstraintParams.StyleInfo = resources.GetString("GRD_ConstraintParams.StyleInfo")
        Me.GRD_ConstraintParams.TabIndex = 6
        Me.GRD_ConstraintParams.TreeColor = System.Drawing.Color.DarkGray
        '
        'BTN_CreateConstraintSet
        '
        Me.BTN_CreateConstraintSet.Location = New System.Drawing.Point(338, 27)
        Me.BTN_CreateConstraintSet.Name = "BTN_CreateConstraintSet"
        Me.BTN_CreateConstraintSet.Size = New System.Drawing.Size(106, 23)
        Me.BTN_CreateConstraintSet.TabIndex = 2
        Me.BTN_CreateConstraintSet.Text = "Cr&eate Requirement..."
        Me.BTN_CreateConstraintSet.UseVisualStyleBackColor = False
        '
        'BTN_Help
        '
        Me.BTN_Help.Location = New System.Drawing.Point(689, 510)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.Size = New System.Drawing.Size(90, 23)
        Me.BTN_Help.TabIndex = 4
        Me.BTN_Help.Text = "&Help"
        Me.BTN_Help.UseVisualStyleBackColor = False
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.Location = New System.Drawing.Point(593, 510)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.Size = New System.Drawing.Size(90, 23)
        Me.BTN_Cancel.TabIndex = 3
        Me.BTN_Cancel.Text = "Cancel"
        Me.BTN_Cancel.UseVisualStyleBackColor = False
        '
        'BTN_OK
        '
        Me.BTN_OK.Location = New System.Drawing.Point(497, 510)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.Size = New System.Drawing.Size(90, 23)
        Me.BTN_OK.TabIndex = 2
        Me.BTN_OK.Text = "&OK"
        Me.BTN_OK.UseVisualStyleBackColor = False
        '
        'LBL_ReadOnly
        '
        Me.LBL_ReadOnly.AutoSize = True
        Me.LBL_ReadOnly.ForeColor = System.Drawing.Color.Red
        Me.LBL_ReadOnly.Location = New System.Drawing.Point(436, 515)
        Me.LBL_ReadOnly.Name = "LBL_ReadOnly"
        Me.LBL_ReadOnly.Size = New System.Drawing.Size(147, 13)
        Me.LBL_ReadOnly.TabIndex = 1
        Me.LBL_ReadOnly.Text = "READ-ONLY INFORMATION"
        Me.LBL_ReadOnly.Visible = False
        '
        'mEditRangeAndConstraint
        '
        Me.mEditRangeAndConstraint.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.mEditRangeAndConstraint.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mDeleteSet, Me.mRenameSet, Me.mSaveSet, Me.mSaveAllSets, Me.mLoadSets})
        Me.mEditRangeAndConstraint.Name = "mEditConstraint"
        Me.mEditRangeAndConstraint.Size = New System.Drawing.Size(146, 114)
        '
        'mDeleteSet
        '
        Me.mDeleteSet.Name = "mDeleteSet"
        Me.mDeleteSet.Size = New System.Drawing.Size(145, 22)
        Me.mDeleteSet.Text = "&Delete Set"
        '
        'mRenameSet
        '
        Me.mRenameSet.Name = "mRenameSet"
        Me.mRenameSet.Size = New System.Drawing.Size(145, 22)
        Me.mRenameSet.Text = "&Rename Set..."
        '
        'mSaveSet
        '
        Me.mSaveSet.Name = "mSaveSet"
        Me.mSaveSet.Size = New System.Drawing.Size(145, 22)
        Me.mSaveSet.Text = "&Save..."
        '
        'mSaveAllSets
        '
        Me.mSaveAllSets.Name = "mSaveAllSets"
        Me.mSaveAllSets.Size = New System.Drawing.Size(145, 22)
        Me.mSaveAllSets.Text = "Sa&ve All..."
        '
        'mLoadSets
        '
        Me.mLoadSets.Name = "mLoadSets"
        Me.mLoadSets.Size = New System.Drawing.Size(145, 22)
        Me.mLoadSets.Text = "&Load..."
        '
        'PipeOptimizationForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(794, 545)
        Me.Controls.Add(Me.BTN_Help)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.SSTab)
        Me.Controls.Add(Me.LBL_ReadOnly)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PipeOptimizationForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Pipe Sizing Parameters"
        CType(Me.SSTab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSTab.ResumeLayout(False)
        Me.TAB_SizeRangeSets.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.FRM_DiscreteDiameter.ResumeLayout(False)
        Me.FRM_DiscreteDiameter.PerformLayout()
        Me.TAB_ConstraintSets.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.GRD_ConstraintParams, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mEditRangeAndConstraint.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SSTab As RENVEVIATabControl
    Friend WithEvents TAB_SizeRangeSets As RENVEVIATabPage
    Friend WithEvents TAB_ConstraintSets As RENVEVIATabPage
    Friend WithEvents BTN_EditRangeSet As System.Windows.Forms.Button
    Friend WithEvents BTN_CreatePipeSizeRangeDataSet As System.Windows.Forms.Button
    Friend WithEvents LBL_SizeRanges As System.Windows.Forms.Label
    Friend WithEvents LST_PipeSizeRangeDataSets As AFTListBox
    Friend WithEvents FRM_DiscreteDiameter As System.Windows.Forms.GroupBox
    Friend WithEvents BTN_SetPipeCost As System.Windows.Forms.Button
    Friend WithEvents BTN_SelectPipes As System.Windows.Forms.Button
    Friend WithEvents LBL_CostDBDesc As System.Windows.Forms.Label
    Friend WithEvents LST_CostsInfo As AFTListBox
    Friend WithEvents LST_PipeSizes As AFTListBox
    Friend WithEvents CMB_PipeMaterials As AFTComboBox
    Friend WithEvents OPT_RangeSet_Continuous As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_RangeSet_Discrete As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ShowConstraintParams_Selected As System.Windows.Forms.RadioButton
    Public WithEvents OPT_ShowConstraintParams_All As System.Windows.Forms.RadioButton
    Friend WithEvents BTN_EditConstraintSet As System.Windows.Forms.Button
    Friend WithEvents BTN_CreateConstraintSet As System.Windows.Forms.Button
    Public WithEvents GRD_ConstraintParams As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Friend WithEvents LBL_ConstraintSets As System.Windows.Forms.Label
    Friend WithEvents LST_ConstraintDataSets As AFTListBox
    Friend WithEvents BTN_Help As System.Windows.Forms.Button
    Friend WithEvents BTN_Cancel As System.Windows.Forms.Button
    Friend WithEvents BTN_OK As System.Windows.Forms.Button
    Friend WithEvents LBL_ReadOnly As System.Windows.Forms.Label
    Friend WithEvents mEditRangeAndConstraint As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mDeleteSet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mRenameSet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSaveSet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSaveAllSets As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mLoadSets As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
End Class
