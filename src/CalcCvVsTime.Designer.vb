Partial Class CalcCvVsTime
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CalcCvVsTime))
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.BTN_Transfer = New System.Windows.Forms.Button()
        Me.TXT_TimeIncrement = New System.Windows.Forms.TextBox()
        Me.LBL_TimeIncrement = New System.Windows.Forms.Label()
        Me.TXT_TransientDuration = New System.Windows.Forms.TextBox()
        Me.LBL_TransientDuration = New System.Windows.Forms.Label()
        Me.TXT_FullOpenLoss = New System.Windows.Forms.TextBox()
        Me.LBL_FullOpenLoss = New System.Windows.Forms.Label()
        Me.BTN_CreateCvVsTime = New System.Windows.Forms.Button()
        Me.GRD_CvVsOpenPercent = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.BTN_ShowGraph_CvVsOpenPercent = New System.Windows.Forms.Button()
        Me.BTN_ShowGraph_CvVsTime = New System.Windows.Forms.Button()
        Me.GRD_CvVsTime = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic()
        Me.LBL_CvVsOpenPercent = New System.Windows.Forms.Label()
        Me.LBL_CvVsTime = New System.Windows.Forms.Label()
        Me.FRM_TransientType = New System.Windows.Forms.GroupBox()
        Me.OPT_Transient_Closing = New System.Windows.Forms.RadioButton()
        Me.OPT_Transient_Opening = New System.Windows.Forms.RadioButton()
        Me.LBL_TimeUnits = New System.Windows.Forms.Label()
        Me.LBL_TimeIncUnits = New System.Windows.Forms.Label()
        Me.mEditGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.mClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.mImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mAddTime = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mChangeMaxDataPoints = New System.Windows.Forms.ToolStripMenuItem()
        Me.FRM_OpenPercentType = New System.Windows.Forms.GroupBox()
        Me.cmb_PreDefinedValues = New CodeBase.AFTComboBox()
        Me.OPT_Type_PreDefined = New System.Windows.Forms.RadioButton()
        Me.BTN_EqualPercentageInfo = New System.Windows.Forms.Button()
        Me.BTN_RangeabilityInfo = New System.Windows.Forms.Button()
        Me.TXT_ValveRangeability = New System.Windows.Forms.TextBox()
        Me.LBL_ValveRangeability = New System.Windows.Forms.Label()
        Me.BTN_FillTable = New System.Windows.Forms.Button()
        Me.TXT_User_Increment = New System.Windows.Forms.TextBox()
        Me.LBL_User_Increment = New System.Windows.Forms.Label()
        Me.OPT_Type_UserDefined = New System.Windows.Forms.RadioButton()
        Me.OPT_Type_EqualPercentage = New System.Windows.Forms.RadioButton()
        Me.OPT_Type_Linear = New System.Windows.Forms.RadioButton()
        Me.OPT_Type_Transferred = New System.Windows.Forms.RadioButton()
        Me.LBL_UserDefinedInfo = New System.Windows.Forms.Label()
        Me.LBL_TransferredInfo = New System.Windows.Forms.Label()
        Me.LBL_CvTimeCalcInfo = New System.Windows.Forms.Label()
        Me.FRM_CvTimeControls = New System.Windows.Forms.Panel()
        Me.BTN_EditCVTimeGrid = New CodeBase.AFTButtonSplit()
        Me.BTN_EditPctOpenGrid = New CodeBase.AFTButtonSplit()
        CType(Me.GRD_CvVsOpenPercent, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRD_CvVsTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_TransientType.SuspendLayout()
        Me.mEditGrid.SuspendLayout()
        Me.FRM_OpenPercentType.SuspendLayout()
        Me.FRM_CvTimeControls.SuspendLayout()
        Me.SuspendLayout()
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.Image = My.Resources.Resources.aft16_db_cancel_2
        Me.BTN_Cancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Cancel.Location = New System.Drawing.Point(631, 466)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.Size = New System.Drawing.Size(68, 27)
        Me.BTN_Cancel.TabIndex = 14
        Me.BTN_Cancel.Text = "Cancel"
        Me.BTN_Cancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BTN_Cancel.UseVisualStyleBackColor = False
        '
        'BTN_Transfer
        '
        Me.BTN_Transfer.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.BTN_Transfer.Image = My.Resources.Resources.aft16_Database_Backup
        Me.BTN_Transfer.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Transfer.Location = New System.Drawing.Point(506, 466)
        Me.BTN_Transfer.Name = "BTN_Transfer"
        Me.BTN_Transfer.Size = New System.Drawing.Size(120, 27)
        Me.BTN_Transfer.TabIndex = 13
        Me.BTN_Transfer.Text = "Transfer and Close"
        Me.BTN_Transfer.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BTN_Transfer.UseVisualStyleBackColor = False
        '
        'TXT_TimeIncrement
        '
        Me.TXT_TimeIncrement.Location = New System.Drawing.Point(101, 36)
        Me.TXT_TimeIncrement.Name = "TXT_TimeIncrement"
        Me.TXT_TimeIncrement.Size = New System.Drawing.Size(54, 20)
        Me.TXT_TimeIncrement.TabIndex = 4
        '
        'LBL_TimeIncrement
        '
        Me.LBL_TimeIncrement.AutoSize = True
        Me.LBL_TimeIncrement.Location = New System.Drawing.Point(19, 39)
        Me.LBL_TimeIncrement.Name = "LBL_TimeIncrement"
        Me.LBL_TimeIncrement.Size = New System.Drawing.Size(83, 13)
        Me.LBL_TimeIncrement.TabIndex = 3
        Me.LBL_TimeIncrement.Text = "Time Increment:"
        '
        'TXT_TransientDuration
        '
        Me.TXT_TransientDuration.Location = New System.Drawing.Point(101, 8)
        Me.TXT_TransientDuration.Name = "TXT_TransientDuration"
        Me.TXT_TransientDuration.Size = New System.Drawing.Size(54, 20)
        Me.TXT_TransientDuration.TabIndex = 1
        '
        'LBL_TransientDuration
        '
        Me.LBL_TransientDuration.Location = New System.Drawing.Point(3, 11)
        Me.LBL_TransientDuration.Name = "LBL_TransientDuration"
        Me.LBL_TransientDuration.Size = New System.Drawing.Size(97, 17)
        Me.LBL_TransientDuration.TabIndex = 0
        Me.LBL_TransientDuration.Text = "Transient Duration:"
        '
        'TXT_FullOpenLoss
        '
        Me.TXT_FullOpenLoss.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_FullOpenLoss.Location = New System.Drawing.Point(338, 190)
        Me.TXT_FullOpenLoss.Name = "TXT_FullOpenLoss"
        Me.TXT_FullOpenLoss.Size = New System.Drawing.Size(54, 20)
        Me.TXT_FullOpenLoss.TabIndex = 6
        '
        'LBL_FullOpenLoss
        '
        Me.LBL_FullOpenLoss.AutoSize = True
        Me.LBL_FullOpenLoss.Location = New System.Drawing.Point(266, 193)
        Me.LBL_FullOpenLoss.Name = "LBL_FullOpenLoss"
        Me.LBL_FullOpenLoss.Size = New System.Drawing.Size(71, 13)
        Me.LBL_FullOpenLoss.TabIndex = 5
        Me.LBL_FullOpenLoss.Text = "Full Open Cv:"
        '
        'BTN_CreateCvVsTime
        '
        Me.BTN_CreateCvVsTime.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_CreateCvVsTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_CreateCvVsTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_CreateCvVsTime.Image = CType(resources.GetObject("BTN_CreateCvVsTime.Image"), System.Drawing.Image)
        Me.BTN_CreateCvVsTime.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTN_CreateCvVsTime.Location = New System.Drawing.Point(117, 92)
        Me.BTN_CreateCvVsTime.Name = "BTN_CreateCvVsTime"
        Me.BTN_CreateCvVsTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_CreateCvVsTime.Size = New System.Drawing.Size(108, 51)
        Me.BTN_CreateCvVsTime.TabIndex = 7
        Me.BTN_CreateCvVsTime.Text = "Create Cv vs Time"
        Me.BTN_CreateCvVsTime.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTN_CreateCvVsTime.UseVisualStyleBackColor = False
        '
        'GRD_CvVsOpenPercent
        '
        Me.GRD_CvVsOpenPercent.AutoSizeMode = C1.Win.C1FlexGrid.Classic.AutoSizeSettings.flexAutoSizeRowHeight
        Me.GRD_CvVsOpenPercent.ColumnInfo = "10,1,0,0,0,95,Columns:"
        Me.GRD_CvVsOpenPercent.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_CvVsOpenPercent.ExtendLastCol = True
        Me.GRD_CvVsOpenPercent.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GRD_CvVsOpenPercent.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_CvVsOpenPercent.HighLight = C1.Win.C1FlexGrid.HighLightEnum.flexHighlightNever
        Me.GRD_CvVsOpenPercent.Location = New System.Drawing.Point(29, 177)
        Me.GRD_CvVsOpenPercent.Name = "GRD_CvVsOpenPercent"
        Me.GRD_CvVsOpenPercent.NodeClosedPicture = Nothing
        Me.GRD_CvVsOpenPercent.NodeOpenPicture = Nothing
        Me.GRD_CvVsOpenPercent.OutlineCol = -1
        Me.GRD_CvVsOpenPercent.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.flexSortPositionNone
        Me.GRD_CvVsOpenPercent.Size = New System.Drawing.Size(200, 247)
        Me.GRD_CvVsOpenPercent.TabIndex = 2
        Me.GRD_CvVsOpenPercent.TreeColor = System.Drawing.Color.DarkGray
        '
        'BTN_ShowGraph_CvVsOpenPercent
        '
        Me.BTN_ShowGraph_CvVsOpenPercent.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ShowGraph_CvVsOpenPercent.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ShowGraph_CvVsOpenPercent.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ShowGraph_CvVsOpenPercent.Location = New System.Drawing.Point(124, 430)
        Me.BTN_ShowGraph_CvVsOpenPercent.Name = "BTN_ShowGraph_CvVsOpenPercent"
        Me.BTN_ShowGraph_CvVsOpenPercent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ShowGraph_CvVsOpenPercent.Size = New System.Drawing.Size(93, 23)
        Me.BTN_ShowGraph_CvVsOpenPercent.TabIndex = 4
        Me.BTN_ShowGraph_CvVsOpenPercent.Text = "Sho&w Graph..."
        Me.BTN_ShowGraph_CvVsOpenPercent.UseVisualStyleBackColor = False
        '
        'BTN_ShowGraph_CvVsTime
        '
        Me.BTN_ShowGraph_CvVsTime.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ShowGraph_CvVsTime.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ShowGraph_CvVsTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ShowGraph_CvVsTime.Location = New System.Drawing.Point(569, 430)
        Me.BTN_ShowGraph_CvVsTime.Name = "BTN_ShowGraph_CvVsTime"
        Me.BTN_ShowGraph_CvVsTime.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ShowGraph_CvVsTime.Size = New System.Drawing.Size(93, 23)
        Me.BTN_ShowGraph_CvVsTime.TabIndex = 12
        Me.BTN_ShowGraph_CvVsTime.Text = "Sho&w Graph..."
        Me.BTN_ShowGraph_CvVsTime.UseVisualStyleBackColor = False
        '
        'GRD_CvVsTime
        '
        Me.GRD_CvVsTime.ColumnInfo = "10,1,0,0,0,95,Columns:"
        Me.GRD_CvVsTime.ExtendLastCol = True
        Me.GRD_CvVsTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GRD_CvVsTime.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_CvVsTime.HighLight = C1.Win.C1FlexGrid.HighLightEnum.flexHighlightNever
        Me.GRD_CvVsTime.Location = New System.Drawing.Point(474, 177)
        Me.GRD_CvVsTime.Name = "GRD_CvVsTime"
        Me.GRD_CvVsTime.NodeClosedPicture = Nothing
        Me.GRD_CvVsTime.NodeOpenPicture = Nothing
        Me.GRD_CvVsTime.OutlineCol = -1
        Me.GRD_CvVsTime.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.flexSortPositionNone
        Me.GRD_CvVsTime.Size = New System.Drawing.Size(200, 247)
        Me.GRD_CvVsTime.TabIndex = 10
        Me.GRD_CvVsTime.TreeColor = System.Drawing.Color.DarkGray
        '
        'LBL_CvVsOpenPercent
        '
        Me.LBL_CvVsOpenPercent.AutoSize = True
        Me.LBL_CvVsOpenPercent.Location = New System.Drawing.Point(26, 161)
        Me.LBL_CvVsOpenPercent.Name = "LBL_CvVsOpenPercent"
        Me.LBL_CvVsOpenPercent.Size = New System.Drawing.Size(109, 13)
        Me.LBL_CvVsOpenPercent.TabIndex = 1
        Me.LBL_CvVsOpenPercent.Text = "Cv vs. Open Percent:"
        '
        'LBL_CvVsTime
        '
        Me.LBL_CvVsTime.AutoSize = True
        Me.LBL_CvVsTime.Location = New System.Drawing.Point(471, 161)
        Me.LBL_CvVsTime.Name = "LBL_CvVsTime"
        Me.LBL_CvVsTime.Size = New System.Drawing.Size(66, 13)
        Me.LBL_CvVsTime.TabIndex = 9
        Me.LBL_CvVsTime.Text = "Cv vs. Time:"
        '
        'FRM_TransientType
        '
        Me.FRM_TransientType.Controls.Add(Me.OPT_Transient_Closing)
        Me.FRM_TransientType.Controls.Add(Me.OPT_Transient_Opening)
        Me.FRM_TransientType.Location = New System.Drawing.Point(6, 79)
        Me.FRM_TransientType.Name = "FRM_TransientType"
        Me.FRM_TransientType.Size = New System.Drawing.Size(108, 71)
        Me.FRM_TransientType.TabIndex = 6
        Me.FRM_TransientType.TabStop = False
        Me.FRM_TransientType.Text = "Transient Type"
        '
        'OPT_Transient_Closing
        '
        Me.OPT_Transient_Closing.AutoSize = True
        Me.OPT_Transient_Closing.Location = New System.Drawing.Point(18, 43)
        Me.OPT_Transient_Closing.Name = "OPT_Transient_Closing"
        Me.OPT_Transient_Closing.Size = New System.Drawing.Size(59, 17)
        Me.OPT_Transient_Closing.TabIndex = 1
        Me.OPT_Transient_Closing.TabStop = True
        Me.OPT_Transient_Closing.Text = "Closing"
        Me.OPT_Transient_Closing.UseVisualStyleBackColor = True
        '
        'OPT_Transient_Opening
        '
        Me.OPT_Transient_Opening.AutoSize = True
        Me.OPT_Transient_Opening.Location = New System.Drawing.Point(18, 23)
        Me.OPT_Transient_Opening.Name = "OPT_Transient_Opening"
        Me.OPT_Transient_Opening.Size = New System.Drawing.Size(65, 17)
        Me.OPT_Transient_Opening.TabIndex = 0
        Me.OPT_Transient_Opening.TabStop = True
        Me.OPT_Transient_Opening.Text = "Opening"
        Me.OPT_Transient_Opening.UseVisualStyleBackColor = True
        '
        'LBL_TimeUnits
        '
        Me.LBL_TimeUnits.Location = New System.Drawing.Point(155, 11)
        Me.LBL_TimeUnits.Name = "LBL_TimeUnits"
        Me.LBL_TimeUnits.Size = New System.Drawing.Size(72, 17)
        Me.LBL_TimeUnits.TabIndex = 2
        Me.LBL_TimeUnits.Text = "(seconds)"
        '
        'LBL_TimeIncUnits
        '
        Me.LBL_TimeIncUnits.Location = New System.Drawing.Point(155, 39)
        Me.LBL_TimeIncUnits.Name = "LBL_TimeIncUnits"
        Me.LBL_TimeIncUnits.Size = New System.Drawing.Size(72, 17)
        Me.LBL_TimeIncUnits.TabIndex = 5
        Me.LBL_TimeIncUnits.Text = "(seconds)"
        '
        'mEditGrid
        '
        Me.mEditGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mPaste, Me.mClear, Me.mImport, Me.mCopy, Me.ToolStripSeparator1, Me.mAddTime, Me.ToolStripSeparator2, Me.mChangeMaxDataPoints})
        Me.mEditGrid.Name = "ContextMenuStrip1"
        Me.mEditGrid.Size = New System.Drawing.Size(292, 148)
        '
        'mPaste
        '
        Me.mPaste.Name = "mPaste"
        Me.mPaste.Size = New System.Drawing.Size(291, 22)
        Me.mPaste.Text = "&Paste"
        '
        'mClear
        '
        Me.mClear.Name = "mClear"
        Me.mClear.Size = New System.Drawing.Size(291, 22)
        Me.mClear.Text = "Clear All Data"
        '
        'mImport
        '
        Me.mImport.Name = "mImport"
        Me.mImport.Size = New System.Drawing.Size(291, 22)
        Me.mImport.Text = "Import From File..."
        '
        'mCopy
        '
        Me.mCopy.Name = "mCopy"
        Me.mCopy.Size = New System.Drawing.Size(291, 22)
        Me.mCopy.Text = "C&opy to Clipboard"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(288, 6)
        '
        'mAddTime
        '
        Me.mAddTime.Name = "mAddTime"
        Me.mAddTime.Size = New System.Drawing.Size(291, 22)
        Me.mAddTime.Text = "Add Time Offset..."
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(288, 6)
        '
        'mChangeMaxDataPoints
        '
        Me.mChangeMaxDataPoints.Name = "mChangeMaxDataPoints"
        Me.mChangeMaxDataPoints.Size = New System.Drawing.Size(291, 22)
        Me.mChangeMaxDataPoints.Text = "Change Maximum Allowed Data Points..."
        '
        'FRM_OpenPercentType
        '
        Me.FRM_OpenPercentType.Controls.Add(Me.cmb_PreDefinedValues)
        Me.FRM_OpenPercentType.Controls.Add(Me.OPT_Type_PreDefined)
        Me.FRM_OpenPercentType.Controls.Add(Me.BTN_EqualPercentageInfo)
        Me.FRM_OpenPercentType.Controls.Add(Me.BTN_RangeabilityInfo)
        Me.FRM_OpenPercentType.Controls.Add(Me.TXT_ValveRangeability)
        Me.FRM_OpenPercentType.Controls.Add(Me.LBL_ValveRangeability)
        Me.FRM_OpenPercentType.Controls.Add(Me.BTN_FillTable)
        Me.FRM_OpenPercentType.Controls.Add(Me.TXT_User_Increment)
        Me.FRM_OpenPercentType.Controls.Add(Me.LBL_User_Increment)
        Me.FRM_OpenPercentType.Controls.Add(Me.OPT_Type_UserDefined)
        Me.FRM_OpenPercentType.Controls.Add(Me.OPT_Type_EqualPercentage)
        Me.FRM_OpenPercentType.Controls.Add(Me.OPT_Type_Linear)
        Me.FRM_OpenPercentType.Controls.Add(Me.OPT_Type_Transferred)
        Me.FRM_OpenPercentType.Controls.Add(Me.LBL_UserDefinedInfo)
        Me.FRM_OpenPercentType.Controls.Add(Me.LBL_TransferredInfo)
        Me.FRM_OpenPercentType.Location = New System.Drawing.Point(29, 13)
        Me.FRM_OpenPercentType.Name = "FRM_OpenPercentType"
        Me.FRM_OpenPercentType.Size = New System.Drawing.Size(331, 131)
        Me.FRM_OpenPercentType.TabIndex = 0
        Me.FRM_OpenPercentType.TabStop = False
        Me.FRM_OpenPercentType.Text = "Cv vs. Open Percent Type"
        '
        'cmb_PreDefinedValues
        '
        Me.cmb_PreDefinedValues.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_PreDefinedValues.FormattingEnabled = True
        Me.cmb_PreDefinedValues.Location = New System.Drawing.Point(144, 103)
        Me.cmb_PreDefinedValues.Name = "cmb_PreDefinedValues"
        Me.cmb_PreDefinedValues.Size = New System.Drawing.Size(176, 21)
        Me.cmb_PreDefinedValues.Sorted = True
        Me.cmb_PreDefinedValues.TabIndex = 14
        '
        'OPT_Type_PreDefined
        '
        Me.OPT_Type_PreDefined.AutoSize = True
        Me.OPT_Type_PreDefined.Location = New System.Drawing.Point(18, 104)
        Me.OPT_Type_PreDefined.Name = "OPT_Type_PreDefined"
        Me.OPT_Type_PreDefined.Size = New System.Drawing.Size(79, 17)
        Me.OPT_Type_PreDefined.TabIndex = 13
        Me.OPT_Type_PreDefined.TabStop = True
        Me.OPT_Type_PreDefined.Text = "Pre-defined"
        Me.OPT_Type_PreDefined.UseVisualStyleBackColor = True
        '
        'BTN_EqualPercentageInfo
        '
        Me.BTN_EqualPercentageInfo.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_EqualPercentageInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_EqualPercentageInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_EqualPercentageInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_EqualPercentageInfo.Location = New System.Drawing.Point(300, 94)
        Me.BTN_EqualPercentageInfo.Name = "BTN_EqualPercentageInfo"
        Me.BTN_EqualPercentageInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_EqualPercentageInfo.Size = New System.Drawing.Size(20, 20)
        Me.BTN_EqualPercentageInfo.TabIndex = 11
        Me.BTN_EqualPercentageInfo.Text = "?"
        Me.BTN_EqualPercentageInfo.UseVisualStyleBackColor = False
        '
        'BTN_RangeabilityInfo
        '
        Me.BTN_RangeabilityInfo.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_RangeabilityInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_RangeabilityInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_RangeabilityInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_RangeabilityInfo.Location = New System.Drawing.Point(300, 42)
        Me.BTN_RangeabilityInfo.Name = "BTN_RangeabilityInfo"
        Me.BTN_RangeabilityInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_RangeabilityInfo.Size = New System.Drawing.Size(20, 20)
        Me.BTN_RangeabilityInfo.TabIndex = 6
        Me.BTN_RangeabilityInfo.Text = "?"
        Me.BTN_RangeabilityInfo.UseVisualStyleBackColor = False
        '
        'TXT_ValveRangeability
        '
        Me.TXT_ValveRangeability.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_ValveRangeability.Location = New System.Drawing.Point(240, 42)
        Me.TXT_ValveRangeability.Name = "TXT_ValveRangeability"
        Me.TXT_ValveRangeability.Size = New System.Drawing.Size(54, 20)
        Me.TXT_ValveRangeability.TabIndex = 5
        Me.TXT_ValveRangeability.Text = " "
        '
        'LBL_ValveRangeability
        '
        Me.LBL_ValveRangeability.AutoSize = True
        Me.LBL_ValveRangeability.Location = New System.Drawing.Point(141, 45)
        Me.LBL_ValveRangeability.Name = "LBL_ValveRangeability"
        Me.LBL_ValveRangeability.Size = New System.Drawing.Size(98, 13)
        Me.LBL_ValveRangeability.TabIndex = 4
        Me.LBL_ValveRangeability.Text = "Valve Rangeability:"
        '
        'BTN_FillTable
        '
        Me.BTN_FillTable.Location = New System.Drawing.Point(190, 94)
        Me.BTN_FillTable.Name = "BTN_FillTable"
        Me.BTN_FillTable.Size = New System.Drawing.Size(105, 23)
        Me.BTN_FillTable.TabIndex = 12
        Me.BTN_FillTable.Text = "Fill Table Values"
        Me.BTN_FillTable.UseVisualStyleBackColor = True
        '
        'TXT_User_Increment
        '
        Me.TXT_User_Increment.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_User_Increment.Location = New System.Drawing.Point(240, 65)
        Me.TXT_User_Increment.Name = "TXT_User_Increment"
        Me.TXT_User_Increment.Size = New System.Drawing.Size(54, 20)
        Me.TXT_User_Increment.TabIndex = 9
        Me.TXT_User_Increment.Text = " "
        '
        'LBL_User_Increment
        '
        Me.LBL_User_Increment.AutoSize = True
        Me.LBL_User_Increment.Location = New System.Drawing.Point(142, 68)
        Me.LBL_User_Increment.Name = "LBL_User_Increment"
        Me.LBL_User_Increment.Size = New System.Drawing.Size(97, 13)
        Me.LBL_User_Increment.TabIndex = 8
        Me.LBL_User_Increment.Text = "Percent Increment:"
        '
        'OPT_Type_UserDefined
        '
        Me.OPT_Type_UserDefined.AutoSize = True
        Me.OPT_Type_UserDefined.Location = New System.Drawing.Point(18, 41)
        Me.OPT_Type_UserDefined.Name = "OPT_Type_UserDefined"
        Me.OPT_Type_UserDefined.Size = New System.Drawing.Size(87, 17)
        Me.OPT_Type_UserDefined.TabIndex = 1
        Me.OPT_Type_UserDefined.TabStop = True
        Me.OPT_Type_UserDefined.Text = "User Defined"
        Me.OPT_Type_UserDefined.UseVisualStyleBackColor = True
        '
        'OPT_Type_EqualPercentage
        '
        Me.OPT_Type_EqualPercentage.AutoSize = True
        Me.OPT_Type_EqualPercentage.Location = New System.Drawing.Point(18, 83)
        Me.OPT_Type_EqualPercentage.Name = "OPT_Type_EqualPercentage"
        Me.OPT_Type_EqualPercentage.Size = New System.Drawing.Size(110, 17)
        Me.OPT_Type_EqualPercentage.TabIndex = 10
        Me.OPT_Type_EqualPercentage.TabStop = True
        Me.OPT_Type_EqualPercentage.Text = "Equal Percentage"
        Me.OPT_Type_EqualPercentage.UseVisualStyleBackColor = True
        '
        'OPT_Type_Linear
        '
        Me.OPT_Type_Linear.AutoSize = True
        Me.OPT_Type_Linear.Location = New System.Drawing.Point(18, 62)
        Me.OPT_Type_Linear.Name = "OPT_Type_Linear"
        Me.OPT_Type_Linear.Size = New System.Drawing.Size(54, 17)
        Me.OPT_Type_Linear.TabIndex = 7
        Me.OPT_Type_Linear.TabStop = True
        Me.OPT_Type_Linear.Text = "Linear"
        Me.OPT_Type_Linear.UseVisualStyleBackColor = True
        '
        'OPT_Type_Transferred
        '
        Me.OPT_Type_Transferred.AutoSize = True
        Me.OPT_Type_Transferred.Location = New System.Drawing.Point(18, 20)
        Me.OPT_Type_Transferred.Name = "OPT_Type_Transferred"
        Me.OPT_Type_Transferred.Size = New System.Drawing.Size(82, 17)
        Me.OPT_Type_Transferred.TabIndex = 0
        Me.OPT_Type_Transferred.TabStop = True
        Me.OPT_Type_Transferred.Text = "Transferred "
        Me.OPT_Type_Transferred.UseVisualStyleBackColor = True
        '
        'LBL_UserDefinedInfo
        '
        Me.LBL_UserDefinedInfo.ForeColor = System.Drawing.Color.Blue
        Me.LBL_UserDefinedInfo.Location = New System.Drawing.Point(147, 38)
        Me.LBL_UserDefinedInfo.Name = "LBL_UserDefinedInfo"
        Me.LBL_UserDefinedInfo.Size = New System.Drawing.Size(150, 37)
        Me.LBL_UserDefinedInfo.TabIndex = 3
        Me.LBL_UserDefinedInfo.Text = "Enter Data in the Cv vs. Open Percent table below."
        '
        'LBL_TransferredInfo
        '
        Me.LBL_TransferredInfo.ForeColor = System.Drawing.Color.Blue
        Me.LBL_TransferredInfo.Location = New System.Drawing.Point(142, 38)
        Me.LBL_TransferredInfo.Name = "LBL_TransferredInfo"
        Me.LBL_TransferredInfo.Size = New System.Drawing.Size(155, 37)
        Me.LBL_TransferredInfo.TabIndex = 2
        Me.LBL_TransferredInfo.Text = "Cv vs. Open Percent was transferred from previous form."
        '
        'LBL_CvTimeCalcInfo
        '
        Me.LBL_CvTimeCalcInfo.ForeColor = System.Drawing.Color.Blue
        Me.LBL_CvTimeCalcInfo.Location = New System.Drawing.Point(497, 107)
        Me.LBL_CvTimeCalcInfo.Name = "LBL_CvTimeCalcInfo"
        Me.LBL_CvTimeCalcInfo.Size = New System.Drawing.Size(158, 49)
        Me.LBL_CvTimeCalcInfo.TabIndex = 8
        Me.LBL_CvTimeCalcInfo.Text = "Cv vs. Time is calculated from Cv vs. Open Percent assuming Open Percent vs. Time " & _
    "is linear."
        '
        'FRM_CvTimeControls
        '
        Me.FRM_CvTimeControls.Controls.Add(Me.BTN_CreateCvVsTime)
        Me.FRM_CvTimeControls.Controls.Add(Me.LBL_TransientDuration)
        Me.FRM_CvTimeControls.Controls.Add(Me.TXT_TransientDuration)
        Me.FRM_CvTimeControls.Controls.Add(Me.LBL_TimeIncUnits)
        Me.FRM_CvTimeControls.Controls.Add(Me.LBL_TimeUnits)
        Me.FRM_CvTimeControls.Controls.Add(Me.TXT_TimeIncrement)
        Me.FRM_CvTimeControls.Controls.Add(Me.FRM_TransientType)
        Me.FRM_CvTimeControls.Controls.Add(Me.LBL_TimeIncrement)
        Me.FRM_CvTimeControls.Location = New System.Drawing.Point(238, 211)
        Me.FRM_CvTimeControls.Name = "FRM_CvTimeControls"
        Me.FRM_CvTimeControls.Size = New System.Drawing.Size(230, 164)
        Me.FRM_CvTimeControls.TabIndex = 7
        '
        'BTN_EditCVTimeGrid
        '
        Me.BTN_EditCVTimeGrid.ContextMenuStrip = Me.mEditGrid
        Me.BTN_EditCVTimeGrid.Image = My.Resources.Resources.aft16_Table_Draw
        Me.BTN_EditCVTimeGrid.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_EditCVTimeGrid.Location = New System.Drawing.Point(474, 430)
        Me.BTN_EditCVTimeGrid.Name = "BTN_EditCVTimeGrid"
        Me.BTN_EditCVTimeGrid.Size = New System.Drawing.Size(90, 23)
        Me.BTN_EditCVTimeGrid.SplitMenu = Nothing
        Me.BTN_EditCVTimeGrid.SplitMenuStrip = Me.mEditGrid
        Me.BTN_EditCVTimeGrid.TabIndex = 200
        Me.BTN_EditCVTimeGrid.Text = "         EditTable"
        Me.BTN_EditCVTimeGrid.UseVisualStyleBackColor = True
        '
        'BTN_EditPctOpenGrid
        '
        Me.BTN_EditPctOpenGrid.ContextMenuStrip = Me.mEditGrid
        Me.BTN_EditPctOpenGrid.Image = My.Resources.Resources.aft16_Table_Draw
        Me.BTN_EditPctOpenGrid.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_EditPctOpenGrid.Location = New System.Drawing.Point(29, 430)
        Me.BTN_EditPctOpenGrid.Name = "BTN_EditPctOpenGrid"
        Me.BTN_EditPctOpenGrid.Size = New System.Drawing.Size(90, 23)
        Me.BTN_EditPctOpenGrid.SplitMenu = Nothing
        Me.BTN_EditPctOpenGrid.SplitMenuStrip = Me.mEditGrid
        Me.BTN_EditPctOpenGrid.TabIndex = 201
        Me.BTN_EditPctOpenGrid.Text = "         EditTable"
        Me.BTN_EditPctOpenGrid.UseVisualStyleBackColor = True
        '
        'CalcCvVsTime
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(705, 501)
        Me.Controls.Add(Me.BTN_EditPctOpenGrid)
        Me.Controls.Add(Me.BTN_EditCVTimeGrid)
        Me.Controls.Add(Me.LBL_FullOpenLoss)
        Me.Controls.Add(Me.TXT_FullOpenLoss)
        Me.Controls.Add(Me.LBL_CvTimeCalcInfo)
        Me.Controls.Add(Me.FRM_OpenPercentType)
        Me.Controls.Add(Me.LBL_CvVsTime)
        Me.Controls.Add(Me.LBL_CvVsOpenPercent)
        Me.Controls.Add(Me.BTN_ShowGraph_CvVsTime)
        Me.Controls.Add(Me.GRD_CvVsTime)
        Me.Controls.Add(Me.BTN_ShowGraph_CvVsOpenPercent)
        Me.Controls.Add(Me.GRD_CvVsOpenPercent)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_Transfer)
        Me.Controls.Add(Me.FRM_CvTimeControls)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CalcCvVsTime"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Create Cv vs. Time From Open Percent"
        CType(Me.GRD_CvVsOpenPercent, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRD_CvVsTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FRM_TransientType.ResumeLayout(False)
        Me.FRM_TransientType.PerformLayout()
        Me.mEditGrid.ResumeLayout(False)
        Me.FRM_OpenPercentType.ResumeLayout(False)
        Me.FRM_OpenPercentType.PerformLayout()
        Me.FRM_CvTimeControls.ResumeLayout(False)
        Me.FRM_CvTimeControls.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
