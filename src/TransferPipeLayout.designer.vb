Partial Friend Class TransferPipeLayout
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.lstProperties = New System.Windows.Forms.ListBox
        Me.btn_Import = New System.Windows.Forms.Button
        Me.btn_Cancel = New System.Windows.Forms.Button
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.btn_TroubleShooting = New System.Windows.Forms.Button
        Me.btn_Help = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnSelectNone = New System.Windows.Forms.Button
        Me.btnSelectInvert = New System.Windows.Forms.Button
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.pnlProps = New System.Windows.Forms.Panel
        Me.chkAdvanced = New System.Windows.Forms.CheckBox
        Me.btn_copy = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.pnlAllCollapse = New System.Windows.Forms.Panel
        Me.pnl3 = New CodeBase.AFTPanelXpand
        Me.Label3 = New System.Windows.Forms.Label
        Me.pnlOptions = New System.Windows.Forms.Panel
        Me.GroupBox3 = New System.Windows.Forms.Panel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.chkShowText = New System.Windows.Forms.CheckBox
        Me.chkAutoZoom = New System.Windows.Forms.CheckBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.chkImportToNotes = New System.Windows.Forms.CheckBox
        Me.chkIgnoreFittingLengths = New System.Windows.Forms.CheckBox
        Me.chk_ImportBendsAsPipes = New System.Windows.Forms.CheckBox
        Me.chkCombinePipes = New System.Windows.Forms.CheckBox
        Me.chkShowJunctions = New System.Windows.Forms.CheckBox
        Me.chkShowPipes = New System.Windows.Forms.CheckBox
        Me.lblSmallestPipeDiameterUnits = New System.Windows.Forms.Label
        Me.txtSmallestPipeDiameter = New System.Windows.Forms.TextBox
        Me.lblSmallestPipeDiameter = New System.Windows.Forms.Label
        Me.lblSmallestPipeLengthUnits = New System.Windows.Forms.Label
        Me.lblMinMaxPipeUnits = New System.Windows.Forms.Label
        Me.chkAutoScale = New System.Windows.Forms.CheckBox
        Me.txtIgnoredPipeCount = New System.Windows.Forms.TextBox
        Me.txtMaxPipe = New System.Windows.Forms.TextBox
        Me.txtMinPipe = New System.Windows.Forms.TextBox
        Me.lblMinMaxPipe = New System.Windows.Forms.Label
        Me.lblIgnoredPipes = New System.Windows.Forms.Label
        Me.txtScale = New System.Windows.Forms.TextBox
        Me.lblScale = New System.Windows.Forms.Label
        Me.txtSmallestPipeLength = New System.Windows.Forms.TextBox
        Me.lblSmallestPipeLength = New System.Windows.Forms.Label
        Me.Splitter2 = New System.Windows.Forms.Splitter
        Me.pnl2 = New CodeBase.AFTPanelXpand
        Me.Label2 = New System.Windows.Forms.Label
        Me.pnlMid = New System.Windows.Forms.Panel
        Me.grdPCFObjects = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.cmGrd = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mSelectJct = New System.Windows.Forms.ToolStripMenuItem
        Me.cmSelect = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mSelectInvert = New System.Windows.Forms.ToolStripMenuItem
        Me.mSelectNone = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnProperties = New System.Windows.Forms.Button
        Me.btn_CaesarProperties = New System.Windows.Forms.Button
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.chkShowIgnored = New System.Windows.Forms.CheckBox
        Me.AftButtonSplit1 = New CodeBase.AFTButtonSplit
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.pnl1 = New CodeBase.AFTPanelXpand
        Me.Label1 = New System.Windows.Forms.Label
        Me.pnlTop = New System.Windows.Forms.Panel
        Me.lstFiles = New System.Windows.Forms.ListBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.txtFolder = New System.Windows.Forms.TextBox
        Me.btnFolder = New System.Windows.Forms.Button
        Me.pnlAll = New System.Windows.Forms.Panel
        Me.pnlBottom.SuspendLayout()
        Me.pnlProps.SuspendLayout()
        Me.pnlAllCollapse.SuspendLayout()
        Me.pnl3.SuspendLayout()
        Me.pnlOptions.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.pnl2.SuspendLayout()
        Me.pnlMid.SuspendLayout()
        CType(Me.grdPCFObjects, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmGrd.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.pnl1.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.pnlAll.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstProperties
        '
        Me.lstProperties.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstProperties.FormattingEnabled = True
        Me.lstProperties.IntegralHeight = False
        Me.lstProperties.Location = New System.Drawing.Point(4, 4)
        Me.lstProperties.Name = "lstProperties"
        Me.lstProperties.Size = New System.Drawing.Size(406, 309)
        Me.lstProperties.TabIndex = 8
        '
        'btn_Import
        '
        Me.btn_Import.Enabled = False
        Me.btn_Import.Image = My.Resources.Resources.aft16_load2
        Me.btn_Import.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_Import.Location = New System.Drawing.Point(10, 6)
        Me.btn_Import.Name = "btn_Import"
        Me.btn_Import.Size = New System.Drawing.Size(63, 24)
        Me.btn_Import.TabIndex = 13
        Me.btn_Import.Text = "Import"
        Me.btn_Import.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btn_Import.UseVisualStyleBackColor = True
        '
        'btn_Cancel
        '
        Me.btn_Cancel.Image = My.Resources.Resources.aft16_db_cancel_2
        Me.btn_Cancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_Cancel.Location = New System.Drawing.Point(78, 6)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(62, 24)
        Me.btn_Cancel.TabIndex = 19
        Me.btn_Cancel.Text = "Close"
        Me.btn_Cancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.btn_TroubleShooting)
        Me.pnlBottom.Controls.Add(Me.btn_Help)
        Me.pnlBottom.Controls.Add(Me.btn_Import)
        Me.pnlBottom.Controls.Add(Me.btn_Cancel)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 650)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Size = New System.Drawing.Size(364, 38)
        Me.pnlBottom.TabIndex = 30
        '
        'btn_TroubleShooting
        '
        Me.btn_TroubleShooting.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_TroubleShooting.Image = My.Resources.Resources.aft16_Internet_Link
        Me.btn_TroubleShooting.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_TroubleShooting.Location = New System.Drawing.Point(246, 6)
        Me.btn_TroubleShooting.Name = "btn_TroubleShooting"
        Me.btn_TroubleShooting.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.btn_TroubleShooting.Size = New System.Drawing.Size(110, 24)
        Me.btn_TroubleShooting.TabIndex = 21
        Me.btn_TroubleShooting.Text = "Troubleshooting"
        Me.btn_TroubleShooting.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btn_TroubleShooting, "Online Troubleshooting")
        Me.btn_TroubleShooting.UseVisualStyleBackColor = True
        '
        'btn_Help
        '
        Me.btn_Help.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_Help.Image = My.Resources.Resources.aft16_Help
        Me.btn_Help.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_Help.Location = New System.Drawing.Point(178, 6)
        Me.btn_Help.Name = "btn_Help"
        Me.btn_Help.Size = New System.Drawing.Size(63, 24)
        Me.btn_Help.TabIndex = 20
        Me.btn_Help.Text = "     Help"
        Me.btn_Help.UseVisualStyleBackColor = True
        '
        'btnSelectNone
        '
        Me.btnSelectNone.AutoSize = True
        Me.btnSelectNone.Location = New System.Drawing.Point(93, 4)
        Me.btnSelectNone.Name = "btnSelectNone"
        Me.btnSelectNone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSelectNone.Size = New System.Drawing.Size(47, 25)
        Me.btnSelectNone.TabIndex = 1
        Me.btnSelectNone.Text = "&None"
        Me.ToolTip1.SetToolTip(Me.btnSelectNone, "Uncheck All Objects")
        '
        'btnSelectInvert
        '
        Me.btnSelectInvert.AutoSize = True
        Me.btnSelectInvert.Location = New System.Drawing.Point(138, 4)
        Me.btnSelectInvert.Name = "btnSelectInvert"
        Me.btnSelectInvert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnSelectInvert.Size = New System.Drawing.Size(46, 25)
        Me.btnSelectInvert.TabIndex = 2
        Me.btnSelectInvert.Text = "Invert"
        Me.ToolTip1.SetToolTip(Me.btnSelectInvert, "Invert Checked/Unchecked Visible Pipes")
        '
        'pnlProps
        '
        Me.pnlProps.Controls.Add(Me.chkAdvanced)
        Me.pnlProps.Controls.Add(Me.btn_copy)
        Me.pnlProps.Controls.Add(Me.btnClose)
        Me.pnlProps.Controls.Add(Me.lstProperties)
        Me.pnlProps.Location = New System.Drawing.Point(412, 110)
        Me.pnlProps.Name = "pnlProps"
        Me.pnlProps.Padding = New System.Windows.Forms.Padding(4, 4, 4, 30)
        Me.pnlProps.Size = New System.Drawing.Size(414, 343)
        Me.pnlProps.TabIndex = 31
        Me.pnlProps.Visible = False
        '
        'chkAdvanced
        '
        Me.chkAdvanced.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkAdvanced.AutoSize = True
        Me.chkAdvanced.Location = New System.Drawing.Point(7, 319)
        Me.chkAdvanced.Name = "chkAdvanced"
        Me.chkAdvanced.Size = New System.Drawing.Size(155, 17)
        Me.chkAdvanced.TabIndex = 43
        Me.chkAdvanced.Text = "Show Advanced Properties"
        Me.chkAdvanced.UseVisualStyleBackColor = True
        '
        'btn_copy
        '
        Me.btn_copy.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btn_copy.Location = New System.Drawing.Point(280, 316)
        Me.btn_copy.Name = "btn_copy"
        Me.btn_copy.Size = New System.Drawing.Size(62, 24)
        Me.btn_copy.TabIndex = 21
        Me.btn_copy.Text = "Copy"
        Me.btn_copy.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(348, 316)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(62, 24)
        Me.btnClose.TabIndex = 20
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'pnlAllCollapse
        '
        Me.pnlAllCollapse.Controls.Add(Me.pnl3)
        Me.pnlAllCollapse.Controls.Add(Me.Splitter2)
        Me.pnlAllCollapse.Controls.Add(Me.pnl2)
        Me.pnlAllCollapse.Controls.Add(Me.Splitter1)
        Me.pnlAllCollapse.Controls.Add(Me.pnl1)
        Me.pnlAllCollapse.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlAllCollapse.Location = New System.Drawing.Point(0, 0)
        Me.pnlAllCollapse.Name = "pnlAllCollapse"
        Me.pnlAllCollapse.Size = New System.Drawing.Size(364, 650)
        Me.pnlAllCollapse.TabIndex = 32
        '
        'pnl3
        '
        Me.pnl3.BorderBottom = True
        Me.pnl3.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.pnl3.BorderLeft = False
        Me.pnl3.BorderRight = False
        Me.pnl3.BorderTop = False
        Me.pnl3.BorderUnderHeader = False
        Me.pnl3.Caption = "Options"
        Me.pnl3.CollapsedImage = My.Resources.Resources.chevrondown
        Me.pnl3.Controls.Add(Me.Label3)
        Me.pnl3.Controls.Add(Me.pnlOptions)
        Me.pnl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl3.ExpandedHeight = 289
        Me.pnl3.ExpandedImage = My.Resources.Resources.chevronup
        Me.pnl3.ExpandToFillContainer = False
        Me.pnl3.HasHeader = True
        Me.pnl3.HeaderHeight = 25
        Me.pnl3.HeightMax = 0
        Me.pnl3.HeightMin = 0
        Me.pnl3.IsExpanded = True
        Me.pnl3.Location = New System.Drawing.Point(0, 361)
        Me.pnl3.Name = "pnl3"
        Me.pnl3.Padding = New System.Windows.Forms.Padding(0, 0, 0, 1)
        Me.pnl3.Size = New System.Drawing.Size(364, 289)
        Me.pnl3.TabIndex = 2
        Me.pnl3.Text = "AFTPanelXPand"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(27, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(75, 16)
        Me.Label3.TabIndex = 35
        Me.Label3.Text = "Options"
        Me.Label3.Visible = False
        '
        'pnlOptions
        '
        Me.pnlOptions.Controls.Add(Me.GroupBox3)
        Me.pnlOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlOptions.Location = New System.Drawing.Point(0, 23)
        Me.pnlOptions.Name = "pnlOptions"
        Me.pnlOptions.Size = New System.Drawing.Size(364, 265)
        Me.pnlOptions.TabIndex = 32
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Panel4)
        Me.GroupBox3.Controls.Add(Me.Panel2)
        Me.GroupBox3.Controls.Add(Me.lblSmallestPipeDiameterUnits)
        Me.GroupBox3.Controls.Add(Me.txtSmallestPipeDiameter)
        Me.GroupBox3.Controls.Add(Me.lblSmallestPipeDiameter)
        Me.GroupBox3.Controls.Add(Me.lblSmallestPipeLengthUnits)
        Me.GroupBox3.Controls.Add(Me.lblMinMaxPipeUnits)
        Me.GroupBox3.Controls.Add(Me.chkAutoScale)
        Me.GroupBox3.Controls.Add(Me.txtIgnoredPipeCount)
        Me.GroupBox3.Controls.Add(Me.txtMaxPipe)
        Me.GroupBox3.Controls.Add(Me.txtMinPipe)
        Me.GroupBox3.Controls.Add(Me.lblMinMaxPipe)
        Me.GroupBox3.Controls.Add(Me.lblIgnoredPipes)
        Me.GroupBox3.Controls.Add(Me.txtScale)
        Me.GroupBox3.Controls.Add(Me.lblScale)
        Me.GroupBox3.Controls.Add(Me.txtSmallestPipeLength)
        Me.GroupBox3.Controls.Add(Me.lblSmallestPipeLength)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox3.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.GroupBox3.Size = New System.Drawing.Size(364, 265)
        Me.GroupBox3.TabIndex = 33
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.chkShowText)
        Me.Panel4.Controls.Add(Me.chkAutoZoom)
        Me.Panel4.Location = New System.Drawing.Point(194, 128)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(164, 130)
        Me.Panel4.TabIndex = 50
        '
        'chkShowText
        '
        Me.chkShowText.AutoSize = True
        Me.chkShowText.Checked = True
        Me.chkShowText.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowText.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkShowText.Location = New System.Drawing.Point(0, 21)
        Me.chkShowText.Name = "chkShowText"
        Me.chkShowText.Padding = New System.Windows.Forms.Padding(2)
        Me.chkShowText.Size = New System.Drawing.Size(164, 21)
        Me.chkShowText.TabIndex = 45
        Me.chkShowText.Text = "Show Labels In Preview"
        Me.chkShowText.UseVisualStyleBackColor = True
        '
        'chkAutoZoom
        '
        Me.chkAutoZoom.AutoSize = True
        Me.chkAutoZoom.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkAutoZoom.Location = New System.Drawing.Point(0, 0)
        Me.chkAutoZoom.Name = "chkAutoZoom"
        Me.chkAutoZoom.Padding = New System.Windows.Forms.Padding(2)
        Me.chkAutoZoom.Size = New System.Drawing.Size(164, 21)
        Me.chkAutoZoom.TabIndex = 42
        Me.chkAutoZoom.Text = "Auto-Zoom Preview"
        Me.chkAutoZoom.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.chkImportToNotes)
        Me.Panel2.Controls.Add(Me.chkIgnoreFittingLengths)
        Me.Panel2.Controls.Add(Me.chk_ImportBendsAsPipes)
        Me.Panel2.Controls.Add(Me.chkCombinePipes)
        Me.Panel2.Controls.Add(Me.chkShowJunctions)
        Me.Panel2.Controls.Add(Me.chkShowPipes)
        Me.Panel2.Location = New System.Drawing.Point(9, 128)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(177, 131)
        Me.Panel2.TabIndex = 49
        '
        'chkImportToNotes
        '
        Me.chkImportToNotes.AutoSize = True
        Me.chkImportToNotes.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkImportToNotes.Location = New System.Drawing.Point(0, 105)
        Me.chkImportToNotes.Name = "chkImportToNotes"
        Me.chkImportToNotes.Padding = New System.Windows.Forms.Padding(2)
        Me.chkImportToNotes.Size = New System.Drawing.Size(177, 21)
        Me.chkImportToNotes.TabIndex = 20
        Me.chkImportToNotes.Text = "Import Data to Notes Field"
        Me.chkImportToNotes.UseVisualStyleBackColor = True
        '
        'chkIgnoreFittingLengths
        '
        Me.chkIgnoreFittingLengths.AutoSize = True
        Me.chkIgnoreFittingLengths.Checked = True
        Me.chkIgnoreFittingLengths.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIgnoreFittingLengths.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkIgnoreFittingLengths.Location = New System.Drawing.Point(0, 84)
        Me.chkIgnoreFittingLengths.Name = "chkIgnoreFittingLengths"
        Me.chkIgnoreFittingLengths.Padding = New System.Windows.Forms.Padding(2)
        Me.chkIgnoreFittingLengths.Size = New System.Drawing.Size(177, 21)
        Me.chkIgnoreFittingLengths.TabIndex = 42
        Me.chkIgnoreFittingLengths.Text = "Ignore Fitting Lengths"
        Me.chkIgnoreFittingLengths.UseVisualStyleBackColor = True
        '
        'chk_ImportBendsAsPipes
        '
        Me.chk_ImportBendsAsPipes.AutoSize = True
        Me.chk_ImportBendsAsPipes.Checked = True
        Me.chk_ImportBendsAsPipes.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_ImportBendsAsPipes.Dock = System.Windows.Forms.DockStyle.Top
        Me.chk_ImportBendsAsPipes.Location = New System.Drawing.Point(0, 63)
        Me.chk_ImportBendsAsPipes.Name = "chk_ImportBendsAsPipes"
        Me.chk_ImportBendsAsPipes.Padding = New System.Windows.Forms.Padding(2)
        Me.chk_ImportBendsAsPipes.Size = New System.Drawing.Size(177, 21)
        Me.chk_ImportBendsAsPipes.TabIndex = 22
        Me.chk_ImportBendsAsPipes.Text = "Import Bends as Pipes"
        Me.chk_ImportBendsAsPipes.UseVisualStyleBackColor = True
        '
        'chkCombinePipes
        '
        Me.chkCombinePipes.AutoSize = True
        Me.chkCombinePipes.Checked = True
        Me.chkCombinePipes.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCombinePipes.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkCombinePipes.Location = New System.Drawing.Point(0, 42)
        Me.chkCombinePipes.Name = "chkCombinePipes"
        Me.chkCombinePipes.Padding = New System.Windows.Forms.Padding(2)
        Me.chkCombinePipes.Size = New System.Drawing.Size(177, 21)
        Me.chkCombinePipes.TabIndex = 41
        Me.chkCombinePipes.Text = "Combine Pipes When Possible"
        Me.chkCombinePipes.UseVisualStyleBackColor = True
        '
        'chkShowJunctions
        '
        Me.chkShowJunctions.AutoSize = True
        Me.chkShowJunctions.Checked = True
        Me.chkShowJunctions.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowJunctions.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkShowJunctions.Location = New System.Drawing.Point(0, 21)
        Me.chkShowJunctions.Name = "chkShowJunctions"
        Me.chkShowJunctions.Padding = New System.Windows.Forms.Padding(2)
        Me.chkShowJunctions.Size = New System.Drawing.Size(177, 21)
        Me.chkShowJunctions.TabIndex = 38
        Me.chkShowJunctions.Text = "Show Junctions In Preview"
        Me.chkShowJunctions.UseVisualStyleBackColor = True
        '
        'chkShowPipes
        '
        Me.chkShowPipes.AutoSize = True
        Me.chkShowPipes.Checked = True
        Me.chkShowPipes.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowPipes.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkShowPipes.Location = New System.Drawing.Point(0, 0)
        Me.chkShowPipes.Name = "chkShowPipes"
        Me.chkShowPipes.Padding = New System.Windows.Forms.Padding(2)
        Me.chkShowPipes.Size = New System.Drawing.Size(177, 21)
        Me.chkShowPipes.TabIndex = 37
        Me.chkShowPipes.Text = "Show Pipes in Preview"
        Me.chkShowPipes.UseVisualStyleBackColor = True
        '
        'lblSmallestPipeDiameterUnits
        '
        Me.lblSmallestPipeDiameterUnits.AutoSize = True
        Me.lblSmallestPipeDiameterUnits.Location = New System.Drawing.Point(264, 60)
        Me.lblSmallestPipeDiameterUnits.Name = "lblSmallestPipeDiameterUnits"
        Me.lblSmallestPipeDiameterUnits.Size = New System.Drawing.Size(16, 13)
        Me.lblSmallestPipeDiameterUnits.TabIndex = 48
        Me.lblSmallestPipeDiameterUnits.Text = "   "
        '
        'txtSmallestPipeDiameter
        '
        Me.txtSmallestPipeDiameter.Location = New System.Drawing.Point(195, 57)
        Me.txtSmallestPipeDiameter.Name = "txtSmallestPipeDiameter"
        Me.txtSmallestPipeDiameter.Size = New System.Drawing.Size(61, 20)
        Me.txtSmallestPipeDiameter.TabIndex = 47
        Me.txtSmallestPipeDiameter.Text = "0"
        '
        'lblSmallestPipeDiameter
        '
        Me.lblSmallestPipeDiameter.Location = New System.Drawing.Point(8, 55)
        Me.lblSmallestPipeDiameter.Name = "lblSmallestPipeDiameter"
        Me.lblSmallestPipeDiameter.Size = New System.Drawing.Size(184, 22)
        Me.lblSmallestPipeDiameter.TabIndex = 46
        Me.lblSmallestPipeDiameter.Text = "Ignore Pipes of Diameter Less Than:"
        Me.lblSmallestPipeDiameter.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSmallestPipeLengthUnits
        '
        Me.lblSmallestPipeLengthUnits.AutoSize = True
        Me.lblSmallestPipeLengthUnits.Location = New System.Drawing.Point(264, 35)
        Me.lblSmallestPipeLengthUnits.Name = "lblSmallestPipeLengthUnits"
        Me.lblSmallestPipeLengthUnits.Size = New System.Drawing.Size(16, 13)
        Me.lblSmallestPipeLengthUnits.TabIndex = 44
        Me.lblSmallestPipeLengthUnits.Text = "   "
        '
        'lblMinMaxPipeUnits
        '
        Me.lblMinMaxPipeUnits.AutoSize = True
        Me.lblMinMaxPipeUnits.Location = New System.Drawing.Point(329, 11)
        Me.lblMinMaxPipeUnits.Name = "lblMinMaxPipeUnits"
        Me.lblMinMaxPipeUnits.Size = New System.Drawing.Size(16, 13)
        Me.lblMinMaxPipeUnits.TabIndex = 43
        Me.lblMinMaxPipeUnits.Text = "   "
        '
        'chkAutoScale
        '
        Me.chkAutoScale.AutoSize = True
        Me.chkAutoScale.Checked = True
        Me.chkAutoScale.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAutoScale.Location = New System.Drawing.Point(262, 107)
        Me.chkAutoScale.Name = "chkAutoScale"
        Me.chkAutoScale.Size = New System.Drawing.Size(78, 17)
        Me.chkAutoScale.TabIndex = 40
        Me.chkAutoScale.Text = "Auto Scale"
        Me.chkAutoScale.UseVisualStyleBackColor = True
        '
        'txtIgnoredPipeCount
        '
        Me.txtIgnoredPipeCount.Location = New System.Drawing.Point(195, 82)
        Me.txtIgnoredPipeCount.Name = "txtIgnoredPipeCount"
        Me.txtIgnoredPipeCount.ReadOnly = True
        Me.txtIgnoredPipeCount.Size = New System.Drawing.Size(61, 20)
        Me.txtIgnoredPipeCount.TabIndex = 36
        Me.txtIgnoredPipeCount.Text = "1"
        '
        'txtMaxPipe
        '
        Me.txtMaxPipe.Location = New System.Drawing.Point(262, 8)
        Me.txtMaxPipe.Name = "txtMaxPipe"
        Me.txtMaxPipe.ReadOnly = True
        Me.txtMaxPipe.Size = New System.Drawing.Size(60, 20)
        Me.txtMaxPipe.TabIndex = 35
        Me.txtMaxPipe.Text = "0"
        '
        'txtMinPipe
        '
        Me.txtMinPipe.Location = New System.Drawing.Point(196, 8)
        Me.txtMinPipe.Name = "txtMinPipe"
        Me.txtMinPipe.ReadOnly = True
        Me.txtMinPipe.Size = New System.Drawing.Size(60, 20)
        Me.txtMinPipe.TabIndex = 33
        Me.txtMinPipe.Text = "0"
        '
        'lblMinMaxPipe
        '
        Me.lblMinMaxPipe.Location = New System.Drawing.Point(8, 6)
        Me.lblMinMaxPipe.Name = "lblMinMaxPipe"
        Me.lblMinMaxPipe.Size = New System.Drawing.Size(128, 22)
        Me.lblMinMaxPipe.TabIndex = 30
        Me.lblMinMaxPipe.Text = "Min Pipe/Max Pipe:"
        Me.lblMinMaxPipe.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblIgnoredPipes
        '
        Me.lblIgnoredPipes.AutoSize = True
        Me.lblIgnoredPipes.Location = New System.Drawing.Point(8, 85)
        Me.lblIgnoredPipes.Name = "lblIgnoredPipes"
        Me.lblIgnoredPipes.Size = New System.Drawing.Size(75, 13)
        Me.lblIgnoredPipes.TabIndex = 27
        Me.lblIgnoredPipes.Text = "Ignored Pipes:"
        '
        'txtScale
        '
        Me.txtScale.Enabled = False
        Me.txtScale.Location = New System.Drawing.Point(195, 105)
        Me.txtScale.Name = "txtScale"
        Me.txtScale.Size = New System.Drawing.Size(61, 20)
        Me.txtScale.TabIndex = 23
        Me.txtScale.Text = "100"
        '
        'lblScale
        '
        Me.lblScale.Location = New System.Drawing.Point(8, 103)
        Me.lblScale.Name = "lblScale"
        Me.lblScale.Size = New System.Drawing.Size(128, 22)
        Me.lblScale.TabIndex = 22
        Me.lblScale.Text = "Preferred Scale:"
        Me.lblScale.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSmallestPipeLength
        '
        Me.txtSmallestPipeLength.Location = New System.Drawing.Point(195, 32)
        Me.txtSmallestPipeLength.Name = "txtSmallestPipeLength"
        Me.txtSmallestPipeLength.Size = New System.Drawing.Size(61, 20)
        Me.txtSmallestPipeLength.TabIndex = 21
        Me.txtSmallestPipeLength.Text = "0"
        '
        'lblSmallestPipeLength
        '
        Me.lblSmallestPipeLength.Location = New System.Drawing.Point(8, 30)
        Me.lblSmallestPipeLength.Name = "lblSmallestPipeLength"
        Me.lblSmallestPipeLength.Size = New System.Drawing.Size(173, 22)
        Me.lblSmallestPipeLength.TabIndex = 20
        Me.lblSmallestPipeLength.Text = "Ignore Pipes of Length Less Than:"
        Me.lblSmallestPipeLength.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Splitter2
        '
        Me.Splitter2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter2.Location = New System.Drawing.Point(0, 355)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(364, 6)
        Me.Splitter2.TabIndex = 4
        Me.Splitter2.TabStop = False
        '
        'pnl2
        '
        Me.pnl2.BorderBottom = True
        Me.pnl2.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.pnl2.BorderLeft = False
        Me.pnl2.BorderRight = False
        Me.pnl2.BorderTop = False
        Me.pnl2.BorderUnderHeader = False
        Me.pnl2.Caption = "Object List"
        Me.pnl2.CollapsedImage = My.Resources.Resources.chevrondown
        Me.pnl2.Controls.Add(Me.Label2)
        Me.pnl2.Controls.Add(Me.pnlMid)
        Me.pnl2.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl2.ExpandedHeight = 212
        Me.pnl2.ExpandedImage = My.Resources.Resources.chevronup
        Me.pnl2.ExpandToFillContainer = False
        Me.pnl2.HasHeader = True
        Me.pnl2.HeaderHeight = 25
        Me.pnl2.HeightMax = 0
        Me.pnl2.HeightMin = 0
        Me.pnl2.IsExpanded = True
        Me.pnl2.Location = New System.Drawing.Point(0, 143)
        Me.pnl2.Name = "pnl2"
        Me.pnl2.Padding = New System.Windows.Forms.Padding(0, 0, 0, 1)
        Me.pnl2.Size = New System.Drawing.Size(364, 212)
        Me.pnl2.TabIndex = 1
        Me.pnl2.Text = "AFTPanelXPand"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(29, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.Label2.Size = New System.Drawing.Size(75, 19)
        Me.Label2.TabIndex = 34
        Me.Label2.Text = "Object List"
        Me.Label2.Visible = False
        '
        'pnlMid
        '
        Me.pnlMid.Controls.Add(Me.grdPCFObjects)
        Me.pnlMid.Controls.Add(Me.Panel1)
        Me.pnlMid.Controls.Add(Me.Panel6)
        Me.pnlMid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMid.Location = New System.Drawing.Point(0, 23)
        Me.pnlMid.Name = "pnlMid"
        Me.pnlMid.Size = New System.Drawing.Size(364, 188)
        Me.pnlMid.TabIndex = 31
        '
        'grdPCFObjects
        '
        Me.grdPCFObjects.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.grdPCFObjects.ColumnInfo = "10,1,0,0,0,110,Columns:1{Style:""Font:Microsoft Sans Serif, 8.25pt;Margins:1, 0, 0," & _
            " 0;TextEffect:Flat;TextDirection:Normal;Trimming:None;"";}" & vbTab & "2{Style:""ComboList:""""..."""";" & _
            """;}" & vbTab
        Me.grdPCFObjects.ContextMenuStrip = Me.cmGrd
        Me.grdPCFObjects.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdPCFObjects.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.grdPCFObjects.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.grdPCFObjects.ExplorerBar = C1.Win.C1FlexGrid.Classic.ExplorerBarSettings.flexExSortShow
        Me.grdPCFObjects.ExtendLastCol = True
        Me.grdPCFObjects.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdPCFObjects.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.grdPCFObjects.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.grdPCFObjects.Location = New System.Drawing.Point(0, 25)
        Me.grdPCFObjects.Name = "grdPCFObjects"
        Me.grdPCFObjects.NodeClosedPicture = Nothing
        Me.grdPCFObjects.NodeOpenPicture = Nothing
        Me.grdPCFObjects.OutlineCol = -1
        Me.grdPCFObjects.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.grdPCFObjects.Size = New System.Drawing.Size(364, 130)
        Me.grdPCFObjects.TabIndex = 14
        Me.grdPCFObjects.TreeColor = System.Drawing.Color.DarkGray
        '
        'cmGrd
        '
        Me.cmGrd.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mSelectJct, Me.mSelectInvert, Me.mSelectNone, Me.ToolStripMenuItem1})
        Me.cmGrd.Name = "cmSelect"
        Me.cmGrd.Size = New System.Drawing.Size(156, 76)
        '
        'mSelectJct
        '
        Me.mSelectJct.DropDown = Me.cmSelect
        Me.mSelectJct.Name = "mSelectJct"
        Me.mSelectJct.Size = New System.Drawing.Size(155, 22)
        Me.mSelectJct.Text = "Select"
        '
        'cmSelect
        '
        Me.cmSelect.Name = "cmSelect"
        Me.cmSelect.OwnerItem = Me.mSelectJct
        Me.cmSelect.Size = New System.Drawing.Size(61, 4)
        '
        'mSelectInvert
        '
        Me.mSelectInvert.Name = "mSelectInvert"
        Me.mSelectInvert.Size = New System.Drawing.Size(155, 22)
        Me.mSelectInvert.Text = "Invert Selection"
        '
        'mSelectNone
        '
        Me.mSelectNone.Name = "mSelectNone"
        Me.mSelectNone.Size = New System.Drawing.Size(155, 22)
        Me.mSelectNone.Text = "Select None"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(152, 6)
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnProperties)
        Me.Panel1.Controls.Add(Me.btn_CaesarProperties)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.Panel1.Size = New System.Drawing.Size(364, 25)
        Me.Panel1.TabIndex = 35
        '
        'btnProperties
        '
        Me.btnProperties.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnProperties.Location = New System.Drawing.Point(4, 2)
        Me.btnProperties.Name = "btnProperties"
        Me.btnProperties.Size = New System.Drawing.Size(117, 21)
        Me.btnProperties.TabIndex = 31
        Me.btnProperties.Text = "Property Window"
        Me.btnProperties.UseVisualStyleBackColor = True
        '
        'btn_CaesarProperties
        '
        Me.btn_CaesarProperties.Dock = System.Windows.Forms.DockStyle.Right
        Me.btn_CaesarProperties.Enabled = False
        Me.btn_CaesarProperties.Location = New System.Drawing.Point(267, 2)
        Me.btn_CaesarProperties.Name = "btn_CaesarProperties"
        Me.btn_CaesarProperties.Size = New System.Drawing.Size(93, 21)
        Me.btn_CaesarProperties.TabIndex = 30
        Me.btn_CaesarProperties.Text = "CAESAR II Info"
        Me.btn_CaesarProperties.UseVisualStyleBackColor = True
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.chkShowIgnored)
        Me.Panel6.Controls.Add(Me.AftButtonSplit1)
        Me.Panel6.Controls.Add(Me.btnSelectNone)
        Me.Panel6.Controls.Add(Me.btnSelectInvert)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel6.Location = New System.Drawing.Point(0, 155)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(364, 33)
        Me.Panel6.TabIndex = 33
        '
        'chkShowIgnored
        '
        Me.chkShowIgnored.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkShowIgnored.AutoSize = True
        Me.chkShowIgnored.Location = New System.Drawing.Point(233, 8)
        Me.chkShowIgnored.Name = "chkShowIgnored"
        Me.chkShowIgnored.Size = New System.Drawing.Size(131, 17)
        Me.chkShowIgnored.TabIndex = 41
        Me.chkShowIgnored.Text = "Show Ignored Objects"
        Me.chkShowIgnored.UseVisualStyleBackColor = True
        '
        'AftButtonSplit1
        '
        Me.AftButtonSplit1.AutoSize = True
        Me.AftButtonSplit1.ContextMenuStrip = Me.cmSelect
        Me.AftButtonSplit1.Location = New System.Drawing.Point(3, 4)
        Me.AftButtonSplit1.Name = "AftButtonSplit1"
        Me.AftButtonSplit1.Size = New System.Drawing.Size(87, 25)
        Me.AftButtonSplit1.SplitMenu = Nothing
        Me.AftButtonSplit1.SplitMenuStrip = Me.cmSelect
        Me.AftButtonSplit1.TabIndex = 3
        Me.AftButtonSplit1.Text = "Select All"
        Me.AftButtonSplit1.UseVisualStyleBackColor = True
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(0, 137)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(364, 6)
        Me.Splitter1.TabIndex = 3
        Me.Splitter1.TabStop = False
        '
        'pnl1
        '
        Me.pnl1.BorderBottom = True
        Me.pnl1.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.pnl1.BorderLeft = False
        Me.pnl1.BorderRight = False
        Me.pnl1.BorderTop = False
        Me.pnl1.BorderUnderHeader = False
        Me.pnl1.Caption = "Folder Browser"
        Me.pnl1.CollapsedImage = My.Resources.Resources.chevrondown
        Me.pnl1.Controls.Add(Me.Label1)
        Me.pnl1.Controls.Add(Me.pnlTop)
        Me.pnl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnl1.ExpandedHeight = 137
        Me.pnl1.ExpandedImage = My.Resources.Resources.chevronup
        Me.pnl1.ExpandToFillContainer = False
        Me.pnl1.HasHeader = True
        Me.pnl1.HeaderHeight = 25
        Me.pnl1.HeightMax = 0
        Me.pnl1.HeightMin = 0
        Me.pnl1.IsExpanded = True
        Me.pnl1.Location = New System.Drawing.Point(0, 0)
        Me.pnl1.Name = "pnl1"
        Me.pnl1.Size = New System.Drawing.Size(364, 137)
        Me.pnl1.TabIndex = 0
        Me.pnl1.Text = "AFTPanelXPand"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(27, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(154, 14)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Folder Browser"
        Me.Label1.Visible = False
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.lstFiles)
        Me.pnlTop.Controls.Add(Me.Panel3)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTop.Location = New System.Drawing.Point(0, 23)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(364, 114)
        Me.pnlTop.TabIndex = 21
        '
        'lstFiles
        '
        Me.lstFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstFiles.FormattingEnabled = True
        Me.lstFiles.IntegralHeight = False
        Me.lstFiles.Location = New System.Drawing.Point(0, 28)
        Me.lstFiles.Name = "lstFiles"
        Me.lstFiles.Size = New System.Drawing.Size(364, 86)
        Me.lstFiles.TabIndex = 4
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.txtFolder)
        Me.Panel3.Controls.Add(Me.btnFolder)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(364, 28)
        Me.Panel3.TabIndex = 5
        '
        'txtFolder
        '
        Me.txtFolder.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFolder.Location = New System.Drawing.Point(2, 3)
        Me.txtFolder.Name = "txtFolder"
        Me.txtFolder.ReadOnly = True
        Me.txtFolder.Size = New System.Drawing.Size(323, 20)
        Me.txtFolder.TabIndex = 2
        '
        'btnFolder
        '
        Me.btnFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFolder.Location = New System.Drawing.Point(331, 3)
        Me.btnFolder.Name = "btnFolder"
        Me.btnFolder.Size = New System.Drawing.Size(28, 20)
        Me.btnFolder.TabIndex = 3
        Me.btnFolder.Text = "..."
        '
        'pnlAll
        '
        Me.pnlAll.Controls.Add(Me.pnlAllCollapse)
        Me.pnlAll.Controls.Add(Me.pnlBottom)
        Me.pnlAll.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlAll.Location = New System.Drawing.Point(0, 0)
        Me.pnlAll.Name = "pnlAll"
        Me.pnlAll.Size = New System.Drawing.Size(364, 688)
        Me.pnlAll.TabIndex = 33
        '
        'TransferPipeLayout
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(854, 688)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlAll)
        Me.Controls.Add(Me.pnlProps)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TransferPipeLayout"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Import Piping Component File"
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlProps.ResumeLayout(False)
        Me.pnlProps.PerformLayout()
        Me.pnlAllCollapse.ResumeLayout(False)
        Me.pnl3.ResumeLayout(False)
        Me.pnlOptions.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.pnl2.ResumeLayout(False)
        Me.pnlMid.ResumeLayout(False)
        CType(Me.grdPCFObjects, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmGrd.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.pnl1.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.pnlAll.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
