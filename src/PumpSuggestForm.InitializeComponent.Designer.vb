Partial Class PumpSuggestForm
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PumpSuggestForm))
        ToolTip1 = New System.Windows.Forms.ToolTip(components)
        TIM_ButtonFlash = New System.Windows.Forms.Timer(components)
        BTN_ApplyPumpData = New System.Windows.Forms.Button
        BTN_ShowPump = New System.Windows.Forms.Button
        BTN_File = New System.Windows.Forms.Button
        BTN_Copy = New System.Windows.Forms.Button
        FRM_Pump = New System.Windows.Forms.GroupBox
        LBL_OperatingFlow = New System.Windows.Forms.Label
        LBL_OperatingFlowHeader = New System.Windows.Forms.Label
        LBL_OperatingNPSHA = New System.Windows.Forms.Label
        LBL_OperatingHead = New System.Windows.Forms.Label
        LBL_OperatingNPSHAHeader = New System.Windows.Forms.Label
        LBL_OperatingHeadHeader = New System.Windows.Forms.Label
        BTN_Search = New System.Windows.Forms.Button
        FRM_Criteria = New System.Windows.Forms.GroupBox
        CHK_BEP = New System.Windows.Forms.CheckBox
        CHK_NPSH = New System.Windows.Forms.CheckBox
        FRM_NPSH = New System.Windows.Forms.GroupBox
        TXT_NPSHLow = New System.Windows.Forms.TextBox
        LBL_NPSHLow = New System.Windows.Forms.Label
        FRM_BEP = New System.Windows.Forms.GroupBox
        TXT_BEPHigh = New System.Windows.Forms.TextBox
        TXT_BEPLow = New System.Windows.Forms.TextBox
        LBL_BEPHigh = New System.Windows.Forms.Label
        LBL_BEPLow = New System.Windows.Forms.Label
        FRM_Head = New System.Windows.Forms.GroupBox
        TXT_HeadLow = New System.Windows.Forms.TextBox
        TXT_HeadHigh = New System.Windows.Forms.TextBox
        LBL_HeadLow = New System.Windows.Forms.Label
        LBL_HeadHigh = New System.Windows.Forms.Label
        BTN_Default = New System.Windows.Forms.Button
        BTN_Help = New System.Windows.Forms.Button
        BTN_Close = New System.Windows.Forms.Button
        FRM_SourceDB = New System.Windows.Forms.GroupBox
        OPT_SourceDBType_Internet = New System.Windows.Forms.RadioButton
        OPT_SourceDBType_AllAvailable = New System.Windows.Forms.RadioButton
        OPT_SourceDBType_AllConnected = New System.Windows.Forms.RadioButton
        BTN_SelectSourceDB = New System.Windows.Forms.Button
        OPT_SourceDBType_AvailableExternal = New System.Windows.Forms.RadioButton
        OPT_SourceDBType_LocalUserDB = New System.Windows.Forms.RadioButton
        OPT_SourceDBType_Other = New System.Windows.Forms.RadioButton
        LBL_SourceDBFileNameHeader = New System.Windows.Forms.Label
        LBL_SourceDBTitleHeader = New System.Windows.Forms.Label
        LBL_SourceDBTitle = New System.Windows.Forms.Label
        LBL_SourceDBFileName = New System.Windows.Forms.Label
        GRD_Pumps = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        FRM_Sort = New System.Windows.Forms.GroupBox
        OPT_Sort_BEPProximity = New System.Windows.Forms.RadioButton
        OPT_Sort_OPProximity = New System.Windows.Forms.RadioButton
        OPT_Sort_Alphabetically = New System.Windows.Forms.RadioButton
        LBL_DatabaseFile = New System.Windows.Forms.Label
        LBL_Database = New System.Windows.Forms.Label
        cmFlow = New System.Windows.Forms.ContextMenuStrip(components)
        mVolFlow = New System.Windows.Forms.ToolStripMenuItem()
        mMassFlow = New System.Windows.Forms.ToolStripMenuItem()
        mInUnits = New System.Windows.Forms.ToolStripMenuItem()
        CMB_BasisPump = New AFTComboBox
        CMB_InternetDatabase = New AFTComboBox
        FRM_Pump.SuspendLayout()
        FRM_Criteria.SuspendLayout()
        FRM_NPSH.SuspendLayout()
        FRM_BEP.SuspendLayout()
        FRM_Head.SuspendLayout()
        FRM_SourceDB.SuspendLayout()
        CType(GRD_Pumps, System.ComponentModel.ISupportInitialize).BeginInit()
        FRM_Sort.SuspendLayout()
        cmFlow.SuspendLayout()
        SuspendLayout()
        '
        'TIM_ButtonFlash
        '
        TIM_ButtonFlash.Interval = 250
        '
        'BTN_ApplyPumpData
        '
        BTN_ApplyPumpData.BackColor = System.Drawing.SystemColors.Control
        BTN_ApplyPumpData.Cursor = System.Windows.Forms.Cursors.Default
        BTN_ApplyPumpData.Enabled = False
        BTN_ApplyPumpData.ForeColor = System.Drawing.SystemColors.ControlText
        BTN_ApplyPumpData.Image = My.Resources.aft16_pump_apply
        BTN_ApplyPumpData.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        BTN_ApplyPumpData.Location = New System.Drawing.Point(542, 304)
        BTN_ApplyPumpData.Name = "BTN_ApplyPumpData"
        BTN_ApplyPumpData.RightToLeft = System.Windows.Forms.RightToLeft.No
        BTN_ApplyPumpData.Size = New System.Drawing.Size(131, 27)
        BTN_ApplyPumpData.TabIndex = 6
        BTN_ApplyPumpData.Text = "     Apply Pump Data..."
        BTN_ApplyPumpData.UseVisualStyleBackColor = False
        '
        'BTN_ShowPump
        '
        BTN_ShowPump.BackColor = System.Drawing.SystemColors.Control
        BTN_ShowPump.Cursor = System.Windows.Forms.Cursors.Default
        BTN_ShowPump.Enabled = False
        BTN_ShowPump.ForeColor = System.Drawing.SystemColors.ControlText
        BTN_ShowPump.Image = My.Resources.renvevia16_chart_curve
        BTN_ShowPump.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        BTN_ShowPump.Location = New System.Drawing.Point(676, 304)
        BTN_ShowPump.Name = "BTN_ShowPump"
        BTN_ShowPump.RightToLeft = System.Windows.Forms.RightToLeft.No
        BTN_ShowPump.Size = New System.Drawing.Size(131, 27)
        BTN_ShowPump.TabIndex = 7
        BTN_ShowPump.Text = "     Sho&w Pump Curve..."
        BTN_ShowPump.UseVisualStyleBackColor = False
        '
        'BTN_File
        '
        BTN_File.BackColor = System.Drawing.SystemColors.Control
        BTN_File.Cursor = System.Windows.Forms.Cursors.Default
        BTN_File.ForeColor = System.Drawing.SystemColors.ControlText
        BTN_File.Image = My.Resources.tl_Common_1004_save
        BTN_File.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        BTN_File.Location = New System.Drawing.Point(239, 305)
        BTN_File.Name = "BTN_File"
        BTN_File.RightToLeft = System.Windows.Forms.RightToLeft.No
        BTN_File.Size = New System.Drawing.Size(101, 27)
        BTN_File.TabIndex = 5
        BTN_File.Text = "     Send To &File..."
        BTN_File.UseVisualStyleBackColor = False
        '
        'BTN_Copy
        '
        BTN_Copy.BackColor = System.Drawing.SystemColors.Control
        BTN_Copy.Cursor = System.Windows.Forms.Cursors.Default
        BTN_Copy.ForeColor = System.Drawing.SystemColors.ControlText
        BTN_Copy.Image = My.Resources.aft16_Copy
        BTN_Copy.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        BTN_Copy.Location = New System.Drawing.Point(134, 305)
        BTN_Copy.Name = "BTN_Copy"
        BTN_Copy.RightToLeft = System.Windows.Forms.RightToLeft.No
        BTN_Copy.Size = New System.Drawing.Size(94, 27)
        BTN_Copy.TabIndex = 4
        BTN_Copy.Text = "Cop&y All"
        BTN_Copy.UseVisualStyleBackColor = False
        '
        'FRM_Pump
        '
        FRM_Pump.BackColor = System.Drawing.SystemColors.Control
        FRM_Pump.Controls.Add(CMB_BasisPump)
        FRM_Pump.Controls.Add(LBL_OperatingFlow)
        FRM_Pump.Controls.Add(LBL_OperatingFlowHeader)
        FRM_Pump.Controls.Add(LBL_OperatingNPSHA)
        FRM_Pump.Controls.Add(LBL_OperatingHead)
        FRM_Pump.Controls.Add(LBL_OperatingNPSHAHeader)
        FRM_Pump.Controls.Add(LBL_OperatingHeadHeader)
        FRM_Pump.ForeColor = System.Drawing.SystemColors.ControlText
        FRM_Pump.Location = New System.Drawing.Point(13, 10)
        FRM_Pump.Name = "FRM_Pump"
        FRM_Pump.Padding = New System.Windows.Forms.Padding(0)
        FRM_Pump.RightToLeft = System.Windows.Forms.RightToLeft.No
        FRM_Pump.Size = New System.Drawing.Size(340, 103)
        FRM_Pump.TabIndex = 0
        FRM_Pump.TabStop = False
        FRM_Pump.Text = "Basis Pump From Model"
        '
        'LBL_OperatingFlow
        '
        LBL_OperatingFlow.BackColor = System.Drawing.Color.Transparent
        LBL_OperatingFlow.Cursor = System.Windows.Forms.Cursors.Default
        LBL_OperatingFlow.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_OperatingFlow.Location = New System.Drawing.Point(161, 63)
        LBL_OperatingFlow.Name = "LBL_OperatingFlow"
        LBL_OperatingFlow.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_OperatingFlow.Size = New System.Drawing.Size(166, 19)
        LBL_OperatingFlow.TabIndex = 4
        '
        'LBL_OperatingFlowHeader
        '
        LBL_OperatingFlowHeader.BackColor = System.Drawing.Color.Transparent
        LBL_OperatingFlowHeader.Cursor = System.Windows.Forms.Cursors.Default
        LBL_OperatingFlowHeader.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_OperatingFlowHeader.Location = New System.Drawing.Point(17, 63)
        LBL_OperatingFlowHeader.Name = "LBL_OperatingFlowHeader"
        LBL_OperatingFlowHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_OperatingFlowHeader.Size = New System.Drawing.Size(133, 19)
        LBL_OperatingFlowHeader.TabIndex = 3
        LBL_OperatingFlowHeader.Text = "Flow Rate:"
        '
        'LBL_OperatingNPSHA
        '
        LBL_OperatingNPSHA.BackColor = System.Drawing.Color.Transparent
        LBL_OperatingNPSHA.Cursor = System.Windows.Forms.Cursors.Default
        LBL_OperatingNPSHA.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_OperatingNPSHA.Location = New System.Drawing.Point(162, 82)
        LBL_OperatingNPSHA.Name = "LBL_OperatingNPSHA"
        LBL_OperatingNPSHA.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_OperatingNPSHA.Size = New System.Drawing.Size(166, 19)
        LBL_OperatingNPSHA.TabIndex = 6
        '
        'LBL_OperatingHead
        '
        LBL_OperatingHead.BackColor = System.Drawing.Color.Transparent
        LBL_OperatingHead.Cursor = System.Windows.Forms.Cursors.Default
        LBL_OperatingHead.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_OperatingHead.Location = New System.Drawing.Point(161, 45)
        LBL_OperatingHead.Name = "LBL_OperatingHead"
        LBL_OperatingHead.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_OperatingHead.Size = New System.Drawing.Size(166, 19)
        LBL_OperatingHead.TabIndex = 2
        '
        'LBL_OperatingNPSHAHeader
        '
        LBL_OperatingNPSHAHeader.BackColor = System.Drawing.Color.Transparent
        LBL_OperatingNPSHAHeader.Cursor = System.Windows.Forms.Cursors.Default
        LBL_OperatingNPSHAHeader.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_OperatingNPSHAHeader.Location = New System.Drawing.Point(17, 82)
        LBL_OperatingNPSHAHeader.Name = "LBL_OperatingNPSHAHeader"
        LBL_OperatingNPSHAHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_OperatingNPSHAHeader.Size = New System.Drawing.Size(133, 19)
        LBL_OperatingNPSHAHeader.TabIndex = 5
        LBL_OperatingNPSHAHeader.Text = "NPSHA:"
        '
        'LBL_OperatingHeadHeader
        '
        LBL_OperatingHeadHeader.BackColor = System.Drawing.Color.Transparent
        LBL_OperatingHeadHeader.Cursor = System.Windows.Forms.Cursors.Default
        LBL_OperatingHeadHeader.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_OperatingHeadHeader.Location = New System.Drawing.Point(17, 45)
        LBL_OperatingHeadHeader.Name = "LBL_OperatingHeadHeader"
        LBL_OperatingHeadHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_OperatingHeadHeader.Size = New System.Drawing.Size(141, 19)
        LBL_OperatingHeadHeader.TabIndex = 1
        LBL_OperatingHeadHeader.Text = "Operating Point Head Rise:"
        '
        'BTN_Search
        '
        BTN_Search.BackColor = System.Drawing.SystemColors.Control
        BTN_Search.Cursor = System.Windows.Forms.Cursors.Default
        BTN_Search.ForeColor = System.Drawing.SystemColors.ControlText
        BTN_Search.Image = My.Resources.aft16_Search
        BTN_Search.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        BTN_Search.Location = New System.Drawing.Point(15, 305)
        BTN_Search.Name = "BTN_Search"
        BTN_Search.RightToLeft = System.Windows.Forms.RightToLeft.No
        BTN_Search.Size = New System.Drawing.Size(90, 27)
        BTN_Search.TabIndex = 3
        BTN_Search.Text = "     &Search..."
        BTN_Search.UseVisualStyleBackColor = False
        '
        'FRM_Criteria
        '
        FRM_Criteria.BackColor = System.Drawing.SystemColors.Control
        FRM_Criteria.Controls.Add(CHK_BEP)
        FRM_Criteria.Controls.Add(CHK_NPSH)
        FRM_Criteria.Controls.Add(FRM_NPSH)
        FRM_Criteria.Controls.Add(FRM_BEP)
        FRM_Criteria.Controls.Add(FRM_Head)
        FRM_Criteria.Controls.Add(BTN_Default)
        FRM_Criteria.ForeColor = System.Drawing.SystemColors.ControlText
        FRM_Criteria.Location = New System.Drawing.Point(13, 118)
        FRM_Criteria.Name = "FRM_Criteria"
        FRM_Criteria.Padding = New System.Windows.Forms.Padding(0)
        FRM_Criteria.RightToLeft = System.Windows.Forms.RightToLeft.No
        FRM_Criteria.Size = New System.Drawing.Size(340, 183)
        FRM_Criteria.TabIndex = 1
        FRM_Criteria.TabStop = False
        FRM_Criteria.Text = "Database Pumps With Respect to Basis Pump Operating Point"
        '
        'CHK_BEP
        '
        CHK_BEP.BackColor = System.Drawing.SystemColors.Control
        CHK_BEP.Cursor = System.Windows.Forms.Cursors.Default
        CHK_BEP.ForeColor = System.Drawing.SystemColors.ControlText
        CHK_BEP.Location = New System.Drawing.Point(181, 19)
        CHK_BEP.Name = "CHK_BEP"
        CHK_BEP.RightToLeft = System.Windows.Forms.RightToLeft.No
        CHK_BEP.Size = New System.Drawing.Size(90, 17)
        CHK_BEP.TabIndex = 2
        CHK_BEP.Text = "BEP Pro&ximity"
        CHK_BEP.UseVisualStyleBackColor = False
        '
        'CHK_NPSH
        '
        CHK_NPSH.BackColor = System.Drawing.SystemColors.Control
        CHK_NPSH.Cursor = System.Windows.Forms.Cursors.Default
        CHK_NPSH.ForeColor = System.Drawing.SystemColors.ControlText
        CHK_NPSH.Location = New System.Drawing.Point(23, 97)
        CHK_NPSH.Name = "CHK_NPSH"
        CHK_NPSH.RightToLeft = System.Windows.Forms.RightToLeft.No
        CHK_NPSH.Size = New System.Drawing.Size(98, 17)
        CHK_NPSH.TabIndex = 4
        CHK_NPSH.Text = "N&PSH Proximity"
        CHK_NPSH.UseVisualStyleBackColor = False
        '
        'FRM_NPSH
        '
        FRM_NPSH.BackColor = System.Drawing.SystemColors.Control
        FRM_NPSH.Controls.Add(TXT_NPSHLow)
        FRM_NPSH.Controls.Add(LBL_NPSHLow)
        FRM_NPSH.ForeColor = System.Drawing.SystemColors.ControlText
        FRM_NPSH.Location = New System.Drawing.Point(16, 97)
        FRM_NPSH.Name = "FRM_NPSH"
        FRM_NPSH.Padding = New System.Windows.Forms.Padding(0)
        FRM_NPSH.RightToLeft = System.Windows.Forms.RightToLeft.No
        FRM_NPSH.Size = New System.Drawing.Size(146, 53)
        FRM_NPSH.TabIndex = 3
        FRM_NPSH.TabStop = False
        '
        'TXT_NPSHLow
        '
        TXT_NPSHLow.AcceptsReturn = True
        TXT_NPSHLow.BackColor = System.Drawing.SystemColors.Window
        TXT_NPSHLow.Cursor = System.Windows.Forms.Cursors.IBeam
        TXT_NPSHLow.ForeColor = System.Drawing.SystemColors.WindowText
        TXT_NPSHLow.Location = New System.Drawing.Point(80, 21)
        TXT_NPSHLow.MaxLength = 0
        TXT_NPSHLow.Name = "TXT_NPSHLow"
        TXT_NPSHLow.RightToLeft = System.Windows.Forms.RightToLeft.No
        TXT_NPSHLow.Size = New System.Drawing.Size(49, 23)
        TXT_NPSHLow.TabIndex = 1
        '
        'LBL_NPSHLow
        '
        LBL_NPSHLow.BackColor = System.Drawing.Color.Transparent
        LBL_NPSHLow.Cursor = System.Windows.Forms.Cursors.Default
        LBL_NPSHLow.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_NPSHLow.Location = New System.Drawing.Point(11, 26)
        LBL_NPSHLow.Name = "LBL_NPSHLow"
        LBL_NPSHLow.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_NPSHLow.Size = New System.Drawing.Size(68, 19)
        LBL_NPSHLow.TabIndex = 0
        LBL_NPSHLow.Text = "At Least (&%):"
        '
        'FRM_BEP
        '
        FRM_BEP.BackColor = System.Drawing.SystemColors.Control
        FRM_BEP.Controls.Add(TXT_BEPHigh)
        FRM_BEP.Controls.Add(TXT_BEPLow)
        FRM_BEP.Controls.Add(LBL_BEPHigh)
        FRM_BEP.Controls.Add(LBL_BEPLow)
        FRM_BEP.ForeColor = System.Drawing.SystemColors.ControlText
        FRM_BEP.Location = New System.Drawing.Point(174, 19)
        FRM_BEP.Name = "FRM_BEP"
        FRM_BEP.Padding = New System.Windows.Forms.Padding(0)
        FRM_BEP.RightToLeft = System.Windows.Forms.RightToLeft.No
        FRM_BEP.Size = New System.Drawing.Size(146, 72)
        FRM_BEP.TabIndex = 1
        FRM_BEP.TabStop = False
        '
        'TXT_BEPHigh
        '
        TXT_BEPHigh.AcceptsReturn = True
        TXT_BEPHigh.BackColor = System.Drawing.SystemColors.Window
        TXT_BEPHigh.Cursor = System.Windows.Forms.Cursors.IBeam
        TXT_BEPHigh.ForeColor = System.Drawing.SystemColors.WindowText
        TXT_BEPHigh.Location = New System.Drawing.Point(80, 21)
        TXT_BEPHigh.MaxLength = 0
        TXT_BEPHigh.Name = "TXT_BEPHigh"
        TXT_BEPHigh.RightToLeft = System.Windows.Forms.RightToLeft.No
        TXT_BEPHigh.Size = New System.Drawing.Size(49, 23)
        TXT_BEPHigh.TabIndex = 1
        '
        'TXT_BEPLow
        '
        TXT_BEPLow.AcceptsReturn = True
        TXT_BEPLow.BackColor = System.Drawing.SystemColors.Window
        TXT_BEPLow.Cursor = System.Windows.Forms.Cursors.IBeam
        TXT_BEPLow.ForeColor = System.Drawing.SystemColors.WindowText
        TXT_BEPLow.Location = New System.Drawing.Point(80, 45)
        TXT_BEPLow.MaxLength = 0
        TXT_BEPLow.Name = "TXT_BEPLow"
        TXT_BEPLow.RightToLeft = System.Windows.Forms.RightToLeft.No
        TXT_BEPLow.Size = New System.Drawing.Size(49, 23)
        TXT_BEPLow.TabIndex = 3
        '
        'LBL_BEPHigh
        '
        LBL_BEPHigh.BackColor = System.Drawing.Color.Transparent
        LBL_BEPHigh.Cursor = System.Windows.Forms.Cursors.Default
        LBL_BEPHigh.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_BEPHigh.Location = New System.Drawing.Point(11, 25)
        LBL_BEPHigh.Name = "LBL_BEPHigh"
        LBL_BEPHigh.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_BEPHigh.Size = New System.Drawing.Size(64, 19)
        LBL_BEPHigh.TabIndex = 0
        LBL_BEPHigh.Text = "A&t Most (%):"
        '
        'LBL_BEPLow
        '
        LBL_BEPLow.BackColor = System.Drawing.Color.Transparent
        LBL_BEPLow.Cursor = System.Windows.Forms.Cursors.Default
        LBL_BEPLow.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_BEPLow.Location = New System.Drawing.Point(11, 46)
        LBL_BEPLow.Name = "LBL_BEPLow"
        LBL_BEPLow.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_BEPLow.Size = New System.Drawing.Size(68, 19)
        LBL_BEPLow.TabIndex = 2
        LBL_BEPLow.Text = "&At Least (%):"
        '
        'FRM_Head
        '
        FRM_Head.BackColor = System.Drawing.SystemColors.Control
        FRM_Head.Controls.Add(TXT_HeadLow)
        FRM_Head.Controls.Add(TXT_HeadHigh)
        FRM_Head.Controls.Add(LBL_HeadLow)
        FRM_Head.Controls.Add(LBL_HeadHigh)
        FRM_Head.ForeColor = System.Drawing.SystemColors.ControlText
        FRM_Head.Location = New System.Drawing.Point(16, 19)
        FRM_Head.Name = "FRM_Head"
        FRM_Head.Padding = New System.Windows.Forms.Padding(0)
        FRM_Head.RightToLeft = System.Windows.Forms.RightToLeft.No
        FRM_Head.Size = New System.Drawing.Size(146, 72)
        FRM_Head.TabIndex = 0
        FRM_Head.TabStop = False
        FRM_Head.Text = "Pump Head Proximity"
        '
        'TXT_HeadLow
        '
        TXT_HeadLow.AcceptsReturn = True
        TXT_HeadLow.BackColor = System.Drawing.SystemColors.Window
        TXT_HeadLow.Cursor = System.Windows.Forms.Cursors.IBeam
        TXT_HeadLow.ForeColor = System.Drawing.SystemColors.WindowText
        TXT_HeadLow.Location = New System.Drawing.Point(80, 45)
        TXT_HeadLow.MaxLength = 0
        TXT_HeadLow.Name = "TXT_HeadLow"
        TXT_HeadLow.RightToLeft = System.Windows.Forms.RightToLeft.No
        TXT_HeadLow.Size = New System.Drawing.Size(49, 23)
        TXT_HeadLow.TabIndex = 3
        '
        'TXT_HeadHigh
        '
        TXT_HeadHigh.AcceptsReturn = True
        TXT_HeadHigh.BackColor = System.Drawing.SystemColors.Window
        TXT_HeadHigh.Cursor = System.Windows.Forms.Cursors.IBeam
        TXT_HeadHigh.ForeColor = System.Drawing.SystemColors.WindowText
        TXT_HeadHigh.Location = New System.Drawing.Point(80, 21)
        TXT_HeadHigh.MaxLength = 0
        TXT_HeadHigh.Name = "TXT_HeadHigh"
        TXT_HeadHigh.RightToLeft = System.Windows.Forms.RightToLeft.No
        TXT_HeadHigh.Size = New System.Drawing.Size(49, 23)
        TXT_HeadHigh.TabIndex = 1
        '
        'LBL_HeadLow
        '
        LBL_HeadLow.BackColor = System.Drawing.Color.Transparent
        LBL_HeadLow.Cursor = System.Windows.Forms.Cursors.Default
        LBL_HeadLow.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_HeadLow.Location = New System.Drawing.Point(10, 46)
        LBL_HeadLow.Name = "LBL_HeadLow"
        LBL_HeadLow.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_HeadLow.Size = New System.Drawing.Size(68, 19)
        LBL_HeadLow.TabIndex = 2
        LBL_HeadLow.Text = "At L&east (%):"
        '
        'LBL_HeadHigh
        '
        LBL_HeadHigh.BackColor = System.Drawing.Color.Transparent
        LBL_HeadHigh.Cursor = System.Windows.Forms.Cursors.Default
        LBL_HeadHigh.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_HeadHigh.Location = New System.Drawing.Point(11, 25)
        LBL_HeadHigh.Name = "LBL_HeadHigh"
        LBL_HeadHigh.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_HeadHigh.Size = New System.Drawing.Size(64, 19)
        LBL_HeadHigh.TabIndex = 0
        LBL_HeadHigh.Text = "At &Most (%):"
        '
        'BTN_Default
        '
        BTN_Default.BackColor = System.Drawing.SystemColors.Control
        BTN_Default.Cursor = System.Windows.Forms.Cursors.Default
        BTN_Default.ForeColor = System.Drawing.SystemColors.ControlText
        BTN_Default.Location = New System.Drawing.Point(245, 129)
        BTN_Default.Name = "BTN_Default"
        BTN_Default.RightToLeft = System.Windows.Forms.RightToLeft.No
        BTN_Default.Size = New System.Drawing.Size(75, 22)
        BTN_Default.TabIndex = 5
        BTN_Default.Text = "&Default"
        BTN_Default.UseVisualStyleBackColor = False
        '
        'BTN_Help
        '
        BTN_Help.BackColor = System.Drawing.SystemColors.Control
        BTN_Help.Cursor = System.Windows.Forms.Cursors.Default
        BTN_Help.ForeColor = System.Drawing.SystemColors.ControlText
        BTN_Help.Image = My.Resources.aft16_Help
        BTN_Help.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        BTN_Help.Location = New System.Drawing.Point(717, 42)
        BTN_Help.Name = "BTN_Help"
        BTN_Help.RightToLeft = System.Windows.Forms.RightToLeft.No
        BTN_Help.Size = New System.Drawing.Size(90, 27)
        BTN_Help.TabIndex = 10
        BTN_Help.Text = "&Help"
        BTN_Help.UseVisualStyleBackColor = False
        '
        'BTN_Close
        '
        BTN_Close.BackColor = System.Drawing.SystemColors.Control
        BTN_Close.Cursor = System.Windows.Forms.Cursors.Default
        BTN_Close.DialogResult = System.Windows.Forms.DialogResult.Cancel
        BTN_Close.ForeColor = System.Drawing.SystemColors.ControlText
        BTN_Close.Image = My.Resources.aft16_close
        BTN_Close.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        BTN_Close.Location = New System.Drawing.Point(717, 12)
        BTN_Close.Name = "BTN_Close"
        BTN_Close.RightToLeft = System.Windows.Forms.RightToLeft.No
        BTN_Close.Size = New System.Drawing.Size(90, 27)
        BTN_Close.TabIndex = 9
        BTN_Close.Text = "Cl&ose"
        BTN_Close.UseVisualStyleBackColor = False
        '
        'FRM_SourceDB
        '
        FRM_SourceDB.BackColor = System.Drawing.SystemColors.Control
        FRM_SourceDB.Controls.Add(CMB_InternetDatabase)
        FRM_SourceDB.Controls.Add(OPT_SourceDBType_Internet)
        FRM_SourceDB.Controls.Add(OPT_SourceDBType_AllAvailable)
        FRM_SourceDB.Controls.Add(OPT_SourceDBType_AllConnected)
        FRM_SourceDB.Controls.Add(BTN_SelectSourceDB)
        FRM_SourceDB.Controls.Add(OPT_SourceDBType_AvailableExternal)
        FRM_SourceDB.Controls.Add(OPT_SourceDBType_LocalUserDB)
        FRM_SourceDB.Controls.Add(OPT_SourceDBType_Other)
        FRM_SourceDB.Controls.Add(LBL_SourceDBFileNameHeader)
        FRM_SourceDB.Controls.Add(LBL_SourceDBTitleHeader)
        FRM_SourceDB.Controls.Add(LBL_SourceDBTitle)
        FRM_SourceDB.Controls.Add(LBL_SourceDBFileName)
        FRM_SourceDB.ForeColor = System.Drawing.SystemColors.ControlText
        FRM_SourceDB.Location = New System.Drawing.Point(359, 10)
        FRM_SourceDB.Name = "FRM_SourceDB"
        FRM_SourceDB.Padding = New System.Windows.Forms.Padding(0)
        FRM_SourceDB.RightToLeft = System.Windows.Forms.RightToLeft.No
        FRM_SourceDB.Size = New System.Drawing.Size(317, 240)
        FRM_SourceDB.TabIndex = 2
        FRM_SourceDB.TabStop = False
        FRM_SourceDB.Text = "Source Database"
        '
        'OPT_SourceDBType_Internet
        '
        OPT_SourceDBType_Internet.BackColor = System.Drawing.SystemColors.Control
        OPT_SourceDBType_Internet.Cursor = System.Windows.Forms.Cursors.Default
        OPT_SourceDBType_Internet.ForeColor = System.Drawing.SystemColors.ControlText
        OPT_SourceDBType_Internet.Location = New System.Drawing.Point(12, 112)
        OPT_SourceDBType_Internet.Name = "OPT_SourceDBType_Internet"
        OPT_SourceDBType_Internet.RightToLeft = System.Windows.Forms.RightToLeft.No
        OPT_SourceDBType_Internet.Size = New System.Drawing.Size(67, 18)
        OPT_SourceDBType_Internet.TabIndex = 6
        OPT_SourceDBType_Internet.TabStop = True
        OPT_SourceDBType_Internet.Tag = "5"
        OPT_SourceDBType_Internet.Text = "Internet:"
        OPT_SourceDBType_Internet.UseVisualStyleBackColor = False
        '
        'OPT_SourceDBType_AllAvailable
        '
        OPT_SourceDBType_AllAvailable.BackColor = System.Drawing.SystemColors.Control
        OPT_SourceDBType_AllAvailable.Cursor = System.Windows.Forms.Cursors.Default
        OPT_SourceDBType_AllAvailable.ForeColor = System.Drawing.SystemColors.ControlText
        OPT_SourceDBType_AllAvailable.Location = New System.Drawing.Point(12, 38)
        OPT_SourceDBType_AllAvailable.Name = "OPT_SourceDBType_AllAvailable"
        OPT_SourceDBType_AllAvailable.RightToLeft = System.Windows.Forms.RightToLeft.No
        OPT_SourceDBType_AllAvailable.Size = New System.Drawing.Size(197, 18)
        OPT_SourceDBType_AllAvailable.TabIndex = 1
        OPT_SourceDBType_AllAvailable.TabStop = True
        OPT_SourceDBType_AllAvailable.Tag = "4"
        OPT_SourceDBType_AllAvailable.Text = "All A&vailable Databases"
        OPT_SourceDBType_AllAvailable.UseVisualStyleBackColor = False
        '
        'OPT_SourceDBType_AllConnected
        '
        OPT_SourceDBType_AllConnected.BackColor = System.Drawing.SystemColors.Control
        OPT_SourceDBType_AllConnected.Cursor = System.Windows.Forms.Cursors.Default
        OPT_SourceDBType_AllConnected.ForeColor = System.Drawing.SystemColors.ControlText
        OPT_SourceDBType_AllConnected.Location = New System.Drawing.Point(12, 19)
        OPT_SourceDBType_AllConnected.Name = "OPT_SourceDBType_AllConnected"
        OPT_SourceDBType_AllConnected.RightToLeft = System.Windows.Forms.RightToLeft.No
        OPT_SourceDBType_AllConnected.Size = New System.Drawing.Size(146, 18)
        OPT_SourceDBType_AllConnected.TabIndex = 0
        OPT_SourceDBType_AllConnected.TabStop = True
        OPT_SourceDBType_AllConnected.Tag = "1"
        OPT_SourceDBType_AllConnected.Text = "All &Connected Databases"
        OPT_SourceDBType_AllConnected.UseVisualStyleBackColor = False
        '
        'BTN_SelectSourceDB
        '
        BTN_SelectSourceDB.BackColor = System.Drawing.SystemColors.Control
        BTN_SelectSourceDB.Cursor = System.Windows.Forms.Cursors.Default
        BTN_SelectSourceDB.Enabled = False
        BTN_SelectSourceDB.ForeColor = System.Drawing.SystemColors.ControlText
        BTN_SelectSourceDB.Location = New System.Drawing.Point(176, 82)
        BTN_SelectSourceDB.Name = "BTN_SelectSourceDB"
        BTN_SelectSourceDB.RightToLeft = System.Windows.Forms.RightToLeft.No
        BTN_SelectSourceDB.Size = New System.Drawing.Size(114, 22)
        BTN_SelectSourceDB.TabIndex = 4
        BTN_SelectSourceDB.Text = "Se&lect Database..."
        BTN_SelectSourceDB.UseVisualStyleBackColor = False
        '
        'OPT_SourceDBType_AvailableExternal
        '
        OPT_SourceDBType_AvailableExternal.BackColor = System.Drawing.SystemColors.Control
        OPT_SourceDBType_AvailableExternal.Cursor = System.Windows.Forms.Cursors.Default
        OPT_SourceDBType_AvailableExternal.ForeColor = System.Drawing.SystemColors.ControlText
        OPT_SourceDBType_AvailableExternal.Location = New System.Drawing.Point(12, 75)
        OPT_SourceDBType_AvailableExternal.Name = "OPT_SourceDBType_AvailableExternal"
        OPT_SourceDBType_AvailableExternal.RightToLeft = System.Windows.Forms.RightToLeft.No
        OPT_SourceDBType_AvailableExternal.Size = New System.Drawing.Size(167, 18)
        OPT_SourceDBType_AvailableExternal.TabIndex = 3
        OPT_SourceDBType_AvailableExternal.TabStop = True
        OPT_SourceDBType_AvailableExternal.Tag = "0"
        OPT_SourceDBType_AvailableExternal.Text = "Currently Ava&ilable External"
        OPT_SourceDBType_AvailableExternal.UseVisualStyleBackColor = False
        '
        'OPT_SourceDBType_LocalUserDB
        '
        OPT_SourceDBType_LocalUserDB.BackColor = System.Drawing.SystemColors.Control
        OPT_SourceDBType_LocalUserDB.Cursor = System.Windows.Forms.Cursors.Default
        OPT_SourceDBType_LocalUserDB.ForeColor = System.Drawing.SystemColors.ControlText
        OPT_SourceDBType_LocalUserDB.Location = New System.Drawing.Point(12, 57)
        OPT_SourceDBType_LocalUserDB.Name = "OPT_SourceDBType_LocalUserDB"
        OPT_SourceDBType_LocalUserDB.RightToLeft = System.Windows.Forms.RightToLeft.No
        OPT_SourceDBType_LocalUserDB.Size = New System.Drawing.Size(199, 18)
        OPT_SourceDBType_LocalUserDB.TabIndex = 2
        OPT_SourceDBType_LocalUserDB.TabStop = True
        OPT_SourceDBType_LocalUserDB.Tag = "2"
        OPT_SourceDBType_LocalUserDB.Text = "Local &User Database"
        OPT_SourceDBType_LocalUserDB.UseVisualStyleBackColor = False
        '
        'OPT_SourceDBType_Other
        '
        OPT_SourceDBType_Other.BackColor = System.Drawing.SystemColors.Control
        OPT_SourceDBType_Other.Cursor = System.Windows.Forms.Cursors.Default
        OPT_SourceDBType_Other.ForeColor = System.Drawing.SystemColors.ControlText
        OPT_SourceDBType_Other.Location = New System.Drawing.Point(12, 94)
        OPT_SourceDBType_Other.Name = "OPT_SourceDBType_Other"
        OPT_SourceDBType_Other.RightToLeft = System.Windows.Forms.RightToLeft.No
        OPT_SourceDBType_Other.Size = New System.Drawing.Size(89, 18)
        OPT_SourceDBType_Other.TabIndex = 5
        OPT_SourceDBType_Other.TabStop = True
        OPT_SourceDBType_Other.Tag = "3"
        OPT_SourceDBType_Other.Text = "Othe&r External"
        OPT_SourceDBType_Other.UseVisualStyleBackColor = False
        '
        'LBL_SourceDBFileNameHeader
        '
        LBL_SourceDBFileNameHeader.BackColor = System.Drawing.Color.Transparent
        LBL_SourceDBFileNameHeader.Cursor = System.Windows.Forms.Cursors.Default
        LBL_SourceDBFileNameHeader.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_SourceDBFileNameHeader.Location = New System.Drawing.Point(12, 135)
        LBL_SourceDBFileNameHeader.Name = "LBL_SourceDBFileNameHeader"
        LBL_SourceDBFileNameHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_SourceDBFileNameHeader.Size = New System.Drawing.Size(69, 13)
        LBL_SourceDBFileNameHeader.TabIndex = 8
        LBL_SourceDBFileNameHeader.Text = "Filename:"
        '
        'LBL_SourceDBTitleHeader
        '
        LBL_SourceDBTitleHeader.BackColor = System.Drawing.Color.Transparent
        LBL_SourceDBTitleHeader.Cursor = System.Windows.Forms.Cursors.Default
        LBL_SourceDBTitleHeader.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_SourceDBTitleHeader.Location = New System.Drawing.Point(12, 182)
        LBL_SourceDBTitleHeader.Name = "LBL_SourceDBTitleHeader"
        LBL_SourceDBTitleHeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_SourceDBTitleHeader.Size = New System.Drawing.Size(113, 13)
        LBL_SourceDBTitleHeader.TabIndex = 10
        LBL_SourceDBTitleHeader.Text = "Database Name/Title:"
        '
        'LBL_SourceDBTitle
        '
        LBL_SourceDBTitle.BackColor = System.Drawing.SystemColors.Control
        LBL_SourceDBTitle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        LBL_SourceDBTitle.Cursor = System.Windows.Forms.Cursors.Default
        LBL_SourceDBTitle.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_SourceDBTitle.Location = New System.Drawing.Point(12, 197)
        LBL_SourceDBTitle.Name = "LBL_SourceDBTitle"
        LBL_SourceDBTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_SourceDBTitle.Size = New System.Drawing.Size(293, 31)
        LBL_SourceDBTitle.TabIndex = 11
        '
        'LBL_SourceDBFileName
        '
        LBL_SourceDBFileName.BackColor = System.Drawing.SystemColors.Control
        LBL_SourceDBFileName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        LBL_SourceDBFileName.Cursor = System.Windows.Forms.Cursors.Default
        LBL_SourceDBFileName.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_SourceDBFileName.Location = New System.Drawing.Point(12, 149)
        LBL_SourceDBFileName.Name = "LBL_SourceDBFileName"
        LBL_SourceDBFileName.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_SourceDBFileName.Size = New System.Drawing.Size(293, 31)
        LBL_SourceDBFileName.TabIndex = 9
        '
        'GRD_Pumps
        '
        GRD_Pumps.Cols = 9
        GRD_Pumps.ColumnInfo = "9,1,0,0,0,110,Columns:"
        GRD_Pumps.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        GRD_Pumps.GridColorFixed = System.Drawing.SystemColors.ControlDark
        GRD_Pumps.Location = New System.Drawing.Point(13, 338)
        GRD_Pumps.Name = "GRD_Pumps"
        GRD_Pumps.NodeClosedPicture = Nothing
        GRD_Pumps.NodeOpenPicture = Nothing
        GRD_Pumps.OutlineCol = -1
        GRD_Pumps.Rows = 5
        GRD_Pumps.Size = New System.Drawing.Size(794, 130)
        GRD_Pumps.StyleInfo = resources.GetString("GRD_Pumps.StyleInfo")
        GRD_Pumps.TabIndex = 8
        GRD_Pumps.TreeColor = System.Drawing.Color.DarkGray
        '
        'FRM_Sort
        '
        FRM_Sort.BackColor = System.Drawing.SystemColors.Control
        FRM_Sort.Controls.Add(OPT_Sort_BEPProximity)
        FRM_Sort.Controls.Add(OPT_Sort_OPProximity)
        FRM_Sort.Controls.Add(OPT_Sort_Alphabetically)
        FRM_Sort.ForeColor = System.Drawing.SystemColors.ControlText
        FRM_Sort.Location = New System.Drawing.Point(359, 254)
        FRM_Sort.Name = "FRM_Sort"
        FRM_Sort.Padding = New System.Windows.Forms.Padding(0)
        FRM_Sort.RightToLeft = System.Windows.Forms.RightToLeft.No
        FRM_Sort.Size = New System.Drawing.Size(178, 76)
        FRM_Sort.TabIndex = 40
        FRM_Sort.TabStop = False
        FRM_Sort.Text = "Sort List"
        '
        'OPT_Sort_BEPProximity
        '
        OPT_Sort_BEPProximity.BackColor = System.Drawing.SystemColors.Control
        OPT_Sort_BEPProximity.Cursor = System.Windows.Forms.Cursors.Default
        OPT_Sort_BEPProximity.ForeColor = System.Drawing.SystemColors.ControlText
        OPT_Sort_BEPProximity.Location = New System.Drawing.Point(12, 38)
        OPT_Sort_BEPProximity.Name = "OPT_Sort_BEPProximity"
        OPT_Sort_BEPProximity.RightToLeft = System.Windows.Forms.RightToLeft.No
        OPT_Sort_BEPProximity.Size = New System.Drawing.Size(162, 17)
        OPT_Sort_BEPProximity.TabIndex = 42
        OPT_Sort_BEPProximity.TabStop = True
        OPT_Sort_BEPProximity.Tag = "1"
        OPT_Sort_BEPProximity.Text = "By BEP Proximity to &100%"
        OPT_Sort_BEPProximity.UseVisualStyleBackColor = False
        '
        'OPT_Sort_OPProximity
        '
        OPT_Sort_OPProximity.BackColor = System.Drawing.SystemColors.Control
        OPT_Sort_OPProximity.Cursor = System.Windows.Forms.Cursors.Default
        OPT_Sort_OPProximity.ForeColor = System.Drawing.SystemColors.ControlText
        OPT_Sort_OPProximity.Location = New System.Drawing.Point(12, 20)
        OPT_Sort_OPProximity.Name = "OPT_Sort_OPProximity"
        OPT_Sort_OPProximity.RightToLeft = System.Windows.Forms.RightToLeft.No
        OPT_Sort_OPProximity.Size = New System.Drawing.Size(162, 17)
        OPT_Sort_OPProximity.TabIndex = 41
        OPT_Sort_OPProximity.TabStop = True
        OPT_Sort_OPProximity.Tag = "0"
        OPT_Sort_OPProximity.Text = "By Operatin&g Point Proximity"
        OPT_Sort_OPProximity.UseVisualStyleBackColor = False
        '
        'OPT_Sort_Alphabetically
        '
        OPT_Sort_Alphabetically.BackColor = System.Drawing.SystemColors.Control
        OPT_Sort_Alphabetically.Cursor = System.Windows.Forms.Cursors.Default
        OPT_Sort_Alphabetically.ForeColor = System.Drawing.SystemColors.ControlText
        OPT_Sort_Alphabetically.Location = New System.Drawing.Point(12, 56)
        OPT_Sort_Alphabetically.Name = "OPT_Sort_Alphabetically"
        OPT_Sort_Alphabetically.RightToLeft = System.Windows.Forms.RightToLeft.No
        OPT_Sort_Alphabetically.Size = New System.Drawing.Size(162, 17)
        OPT_Sort_Alphabetically.TabIndex = 43
        OPT_Sort_Alphabetically.TabStop = True
        OPT_Sort_Alphabetically.Tag = "2"
        OPT_Sort_Alphabetically.Text = "Alpha&betically"
        OPT_Sort_Alphabetically.UseVisualStyleBackColor = False
        '
        'LBL_DatabaseFile
        '
        LBL_DatabaseFile.BackColor = System.Drawing.Color.Transparent
        LBL_DatabaseFile.Cursor = System.Windows.Forms.Cursors.Default
        LBL_DatabaseFile.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_DatabaseFile.Location = New System.Drawing.Point(13, 491)
        LBL_DatabaseFile.Name = "LBL_DatabaseFile"
        LBL_DatabaseFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_DatabaseFile.Size = New System.Drawing.Size(775, 18)
        LBL_DatabaseFile.TabIndex = 51
        LBL_DatabaseFile.Text = "Database Filename:"
        '
        'LBL_Database
        '
        LBL_Database.BackColor = System.Drawing.Color.Transparent
        LBL_Database.Cursor = System.Windows.Forms.Cursors.Default
        LBL_Database.ForeColor = System.Drawing.SystemColors.ControlText
        LBL_Database.Location = New System.Drawing.Point(13, 474)
        LBL_Database.Name = "LBL_Database"
        LBL_Database.RightToLeft = System.Windows.Forms.RightToLeft.No
        LBL_Database.Size = New System.Drawing.Size(773, 18)
        LBL_Database.TabIndex = 50
        LBL_Database.Text = "Database:"
        '
        'cmFlow
        '
        cmFlow.ImageScalingSize = New System.Drawing.Size(20, 20)
        cmFlow.Items.AddRange(New System.Windows.Forms.ToolStripItem() {mVolFlow, mMassFlow, mInUnits})
        cmFlow.Name = "cmFlow"
        cmFlow.Size = New System.Drawing.Size(273, 76)
        '
        'mVolFlow
        '
        mVolFlow.Name = "mVolFlow"
        mVolFlow.Size = New System.Drawing.Size(272, 24)
        mVolFlow.Text = "Volume Flow"
        '
        'mMassFlow
        '
        mMassFlow.Name = "mMassFlow"
        mMassFlow.Size = New System.Drawing.Size(272, 24)
        mMassFlow.Text = "Mass Flow"
        '
        'mInUnits
        '
        mInUnits.Name = "mInUnits"
        mInUnits.Size = New System.Drawing.Size(272, 24)
        mInUnits.Text = "In Units from Compressor Fan"
        '
        'CMB_BasisPump
        '
        CMB_BasisPump.BackColor = System.Drawing.SystemColors.Window
        CMB_BasisPump.Cursor = System.Windows.Forms.Cursors.Default
        CMB_BasisPump.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CMB_BasisPump.ForeColor = System.Drawing.SystemColors.WindowText
        CMB_BasisPump.Location = New System.Drawing.Point(17, 19)
        CMB_BasisPump.Name = "CMB_BasisPump"
        CMB_BasisPump.RightToLeft = System.Windows.Forms.RightToLeft.No
        CMB_BasisPump.Size = New System.Drawing.Size(301, 25)
        CMB_BasisPump.TabIndex = 0
        '
        'CMB_InternetDatabase
        '
        CMB_InternetDatabase.BackColor = System.Drawing.SystemColors.Window
        CMB_InternetDatabase.Cursor = System.Windows.Forms.Cursors.Default
        CMB_InternetDatabase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        CMB_InternetDatabase.ForeColor = System.Drawing.SystemColors.WindowText
        CMB_InternetDatabase.Location = New System.Drawing.Point(79, 110)
        CMB_InternetDatabase.Name = "CMB_InternetDatabase"
        CMB_InternetDatabase.RightToLeft = System.Windows.Forms.RightToLeft.No
        CMB_InternetDatabase.Size = New System.Drawing.Size(226, 25)
        CMB_InternetDatabase.TabIndex = 7
        '
        'PumpSuggestForm
        '
        AcceptButton = BTN_Close
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        BackColor = System.Drawing.SystemColors.Control
        CancelButton = BTN_Close
        ClientSize = New System.Drawing.Size(816, 509)
        Controls.Add(BTN_ApplyPumpData)
        Controls.Add(BTN_ShowPump)
        Controls.Add(BTN_File)
        Controls.Add(BTN_Copy)
        Controls.Add(FRM_Pump)
        Controls.Add(BTN_Search)
        Controls.Add(FRM_Criteria)
        Controls.Add(BTN_Help)
        Controls.Add(BTN_Close)
        Controls.Add(FRM_SourceDB)
        Controls.Add(GRD_Pumps)
        Controls.Add(FRM_Sort)
        Controls.Add(LBL_DatabaseFile)
        Controls.Add(LBL_Database)
        Cursor = System.Windows.Forms.Cursors.Default
        Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Location = New System.Drawing.Point(3, 22)
        MaximizeBox = False
        MinimizeBox = False
        Name = "PumpSuggestForm"
        RightToLeft = System.Windows.Forms.RightToLeft.No
        ShowInTaskbar = False
        StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Text = "Suggested Pumps"
        FRM_Pump.ResumeLayout(False)
        FRM_Criteria.ResumeLayout(False)
        FRM_NPSH.ResumeLayout(False)
        FRM_NPSH.PerformLayout()
        FRM_BEP.ResumeLayout(False)
        FRM_BEP.PerformLayout()
        FRM_Head.ResumeLayout(False)
        FRM_Head.PerformLayout()
        FRM_SourceDB.ResumeLayout(False)
        CType(GRD_Pumps, System.ComponentModel.ISupportInitialize).EndInit()
        FRM_Sort.ResumeLayout(False)
        cmFlow.ResumeLayout(False)
        ResumeLayout(False)

    End Sub
#End Region
End Class
