Partial Class ElbowForm
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        'NOTE: The following procedure is required by the Windows Form Designer
        'It can be modified using the Windows Form Designer.
        'Do not modify it using the code editor.
        components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ElbowForm))
        ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.FRM_Elevation = New System.Windows.Forms.GroupBox
        Me.TXT_Elevation = New System.Windows.Forms.TextBox
        Me.CMB_ElevationUnits = New AFTComboBox
        Me.TXT_ElevationOut = New System.Windows.Forms.TextBox
        Me.CHK_ElevationSame = New System.Windows.Forms.CheckBox
        Me.LBL_ElevationIn = New System.Windows.Forms.Label
        Me.LBL_ElevationOut = New System.Windows.Forms.Label
        Me.FRM_Pipes = New System.Windows.Forms.GroupBox
        Me.LBL_ConnectedPipe_Downstream = New System.Windows.Forms.Label
        Me.LBL_ConnectedPipe_Upstream = New System.Windows.Forms.Label
        Me.LBL_DownstreamPipe = New System.Windows.Forms.Label
        Me.LBL_UpstreamPipe = New System.Windows.Forms.Label
        Me.BTN_Jump = New System.Windows.Forms.Button
        Me.BTN_OK = New System.Windows.Forms.Button
        Me.BTN_Cancel = New System.Windows.Forms.Button
        Me.BTN_Help = New System.Windows.Forms.Button
        Me.TXT_JctNumber = New System.Windows.Forms.TextBox
        Me.TAB_Specs = New RENVEVIATabControl
        Me.TAB_BendModel = New RENVEVIATabPage
        Me._FRM_TabFolder_0 = New System.Windows.Forms.Panel
        Me.LBL_EquivLengthModified_Units = New System.Windows.Forms.Label
        Me.LBL_EquivLengthTable_Units = New System.Windows.Forms.Label
        Me.IMG_3KEquation = New System.Windows.Forms.PictureBox
        Me.TXT_Loss3 = New System.Windows.Forms.TextBox
        Me.TXT_Loss2 = New System.Windows.Forms.TextBox
        Me.TXT_BaseArea = New System.Windows.Forms.TextBox
        Me.FRM_RestrictedArea = New System.Windows.Forms.GroupBox
        Me.CMB_RestrictedAreaUnits = New AFTComboBox
        Me.TXT_RestrictedArea = New System.Windows.Forms.TextBox
        Me.FRM_BaseAreaType = New System.Windows.Forms.GroupBox
        Me.CMB_UserBaseAreaUnits = New AFTComboBox
        Me.TXT_UserBaseArea = New System.Windows.Forms.TextBox
        Me.CMB_BaseAreaType = New AFTComboBox
        Me.FRM_Type = New System.Windows.Forms.GroupBox
        Me.OPT_Type_EquivLength = New System.Windows.Forms.RadioButton
        Me.BTN_AltLossInfo = New System.Windows.Forms.Button
        Me.CMB_AltLossSelections = New AFTComboBox
        Me.OPT_Type_3K = New System.Windows.Forms.RadioButton
        Me.LBL_AlternateLoss = New System.Windows.Forms.Label
        Me.LBL_1K = New System.Windows.Forms.Label
        Me.OPT_Type_User = New System.Windows.Forms.RadioButton
        Me.OPT_Type_Mitre = New System.Windows.Forms.RadioButton
        Me.OPT_Type_Smooth = New System.Windows.Forms.RadioButton
        Me.OPT_Type_Standard = New System.Windows.Forms.RadioButton
        Me.TXT_Loss = New System.Windows.Forms.TextBox
        Me.TXT_R_D = New System.Windows.Forms.TextBox
        Me.FRM_Angle = New System.Windows.Forms.GroupBox
        Me.TXT_Angle = New System.Windows.Forms.TextBox
        Me.OPT_Angle_90 = New System.Windows.Forms.RadioButton
        Me.OPT_Angle_Non90 = New System.Windows.Forms.RadioButton
        Me.LBL_Angle = New System.Windows.Forms.Label
        Me.LBL_Degree = New System.Windows.Forms.Label
        Me.LBL_R_D = New System.Windows.Forms.Label
        Me.LBL_Image = New System.Windows.Forms.Label
        Me.IMG_Mitre90 = New System.Windows.Forms.PictureBox
        Me.IMG_Standard90 = New System.Windows.Forms.PictureBox
        Me.IMG_Smooth90 = New System.Windows.Forms.PictureBox
        Me.TAB_Curve = New RENVEVIATabControl
        Me.TAB_CurveTab = New RENVEVIATabPage
        Me.BTN_EditLossGrid = New AFTButtonSplit
        Me.mEditGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mPaste = New System.Windows.Forms.ToolStripMenuItem
        Me.mClear = New System.Windows.Forms.ToolStripMenuItem
        Me.mImport = New System.Windows.Forms.ToolStripMenuItem
        Me.mCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.mAddTime = New System.Windows.Forms.ToolStripMenuItem
        Me.LBL_MultiplierDiameterUnits = New System.Windows.Forms.Label
        Me.LBL_OptionalColor = New System.Windows.Forms.Label
        Me.GRD_LossMultiplier = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.CMB_MultiplierDiameterUnits = New AFTComboBox
        Me.TXT_Check = New System.Windows.Forms.TextBox
        Me.BTN_ScaleMultiplier = New System.Windows.Forms.Button
        Me.BTN_GetNominalID = New System.Windows.Forms.Button
        Me.IMG_Mitre45 = New System.Windows.Forms.PictureBox
        Me.IMG_Standard45 = New System.Windows.Forms.PictureBox
        Me.IMG_Smooth45 = New System.Windows.Forms.PictureBox
        Me.LBL_Loss2 = New System.Windows.Forms.Label
        Me.LBL_Loss = New System.Windows.Forms.Label
        Me.LBL_Loss3 = New System.Windows.Forms.Label
        Me.LBL_EquivLength_Note = New System.Windows.Forms.Label
        Me.TAB_Optional = New RENVEVIATabPage
        Me._FRM_TabFolder_1 = New System.Windows.Forms.Panel
        Me.FRM_Display = New System.Windows.Forms.GroupBox
        Me.CHK_DisplayName = New System.Windows.Forms.CheckBox
        Me.CHK_DisplayNumber = New System.Windows.Forms.CheckBox
        Me.FRM_InitialPressure = New System.Windows.Forms.GroupBox
        Me.TXT_InitialPressure = New System.Windows.Forms.TextBox
        Me.CMB_InitialPressureUnits = New AFTComboBox
        Me.OPT_InitialPressure_Pressure = New System.Windows.Forms.RadioButton
        Me.OPT_InitialPressure_Head = New System.Windows.Forms.RadioButton
        Me.CMB_InitialTemperatureUnits = New AFTComboBox
        Me.TXT_InitialTemperature = New System.Windows.Forms.TextBox
        Me.LBL_InitialPressure = New System.Windows.Forms.Label
        Me.LBL_InitialTemperature = New System.Windows.Forms.Label
        Me.FRM_Design = New System.Windows.Forms.GroupBox
        Me.TXT_DesignFactorJct = New System.Windows.Forms.TextBox
        Me.LBL_DesignFactorJct = New System.Windows.Forms.Label
        Me.FRM_Icon = New System.Windows.Forms.GroupBox
        Me.CHK_DefaultIconSize = New System.Windows.Forms.CheckBox
        Me.CMB_IconSize = New AFTComboBox
        Me.BTN_ChangeIcon = New System.Windows.Forms.Button
        Me.LBL_IconSize = New System.Windows.Forms.Label
        Me.IMG_Icon = New System.Windows.Forms.PictureBox
        Me.TAB_DesignAlerts = New RENVEVIATabPage
        Me._FRM_DesignAlerts = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.BTN_DAInvert = New System.Windows.Forms.Button
        Me.BTN_DAAll = New System.Windows.Forms.Button
        Me.BTN_DANone = New System.Windows.Forms.Button
        Me.BTN_DAManager = New System.Windows.Forms.Button
        Me.LST_DesignAlerts = New AFTCheckedListBox
        Me.TAB_Sizing = New RENVEVIATabPage
        Me._FRM_TabFolder_2 = New System.Windows.Forms.Panel
        Me.BTN_Constraints = New System.Windows.Forms.Button
        Me.BTN_SizingSummary = New System.Windows.Forms.Button
        Me.BTN_SelectConstraint_None = New System.Windows.Forms.Button
        Me.BTN_SelectConstraint_All = New System.Windows.Forms.Button
        Me.BTN_SelectConstraint_Invert = New System.Windows.Forms.Button
        Me.LST_Constraints = New AFTCheckedListBox
        Me.BTN_SetJctCost = New System.Windows.Forms.Button
        Me.LST_CostsInfo = New AFTListBox
        Me.FRM_Sizing = New System.Windows.Forms.GroupBox
        Me.OPT_IncludeCost_DoNotInclude = New System.Windows.Forms.RadioButton
        Me.OPT_IncludeCost_CostReportOnly = New System.Windows.Forms.RadioButton
        Me.OPT_IncludeCost_All = New System.Windows.Forms.RadioButton
        Me.LBL_Constraints = New System.Windows.Forms.Label
        Me.LBL_CostDBDesc = New System.Windows.Forms.Label
        Me.TAB_Notes = New RENVEVIATabPage
        Me._FRM_TabFolder_3 = New System.Windows.Forms.Panel
        Me.TXT_Notes = New System.Windows.Forms.TextBox
        Me.BTN_ClearText = New System.Windows.Forms.Button
        Me.TAB_Status = New RENVEVIATabPage
        Me._FRM_TabFolder_4 = New System.Windows.Forms.Panel
        Me.LST_Undefined = New AFTListBox
        Me.LBL_Undefined = New System.Windows.Forms.Label
        Me.LBL_ReadOnly = New System.Windows.Forms.Label
        Me.LBL_JctNumber = New System.Windows.Forms.Label
        Me.LBL_SameAs = New System.Windows.Forms.Label
        Me.LBL_Name = New System.Windows.Forms.Label
        Me.LBL_CustomList = New System.Windows.Forms.Label
        Me.CMB_SameAs = New AFTComboBox
        Me.CMB_Name = New AFTComboBox
        Me.CMB_CustomList = New AFTComboBox
        Me.FRM_Elevation.SuspendLayout()
        Me.FRM_Pipes.SuspendLayout()
        CType(Me.TAB_Specs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Specs.SuspendLayout()
        Me.TAB_BendModel.SuspendLayout()
        Me._FRM_TabFolder_0.SuspendLayout()
        CType(Me.IMG_3KEquation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_RestrictedArea.SuspendLayout()
        Me.FRM_BaseAreaType.SuspendLayout()
        Me.FRM_Type.SuspendLayout()
        Me.FRM_Angle.SuspendLayout()
        CType(Me.IMG_Mitre90, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IMG_Standard90, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IMG_Smooth90, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TAB_Curve, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Curve.SuspendLayout()
        Me.TAB_CurveTab.SuspendLayout()
        Me.mEditGrid.SuspendLayout()
        CType(Me.GRD_LossMultiplier, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IMG_Mitre45, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IMG_Standard45, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IMG_Smooth45, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_Optional.SuspendLayout()
        Me._FRM_TabFolder_1.SuspendLayout()
        Me.FRM_Display.SuspendLayout()
        Me.FRM_InitialPressure.SuspendLayout()
        Me.FRM_Design.SuspendLayout()
        Me.FRM_Icon.SuspendLayout()
        CType(Me.IMG_Icon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TAB_DesignAlerts.SuspendLayout()
        Me._FRM_DesignAlerts.SuspendLayout()
        Me.TAB_Sizing.SuspendLayout()
        Me._FRM_TabFolder_2.SuspendLayout()
        Me.FRM_Sizing.SuspendLayout()
        Me.TAB_Notes.SuspendLayout()
        Me._FRM_TabFolder_3.SuspendLayout()
        Me.TAB_Status.SuspendLayout()
        Me._FRM_TabFolder_4.SuspendLayout()
        Me.SuspendLayout()
        '
        'FRM_Elevation
        '
        Me.FRM_Elevation.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Elevation.Controls.Add(Me.TXT_Elevation)
        Me.FRM_Elevation.Controls.Add(Me.CMB_ElevationUnits)
        Me.FRM_Elevation.Controls.Add(Me.TXT_ElevationOut)
        Me.FRM_Elevation.Controls.Add(Me.CHK_ElevationSame)
        Me.FRM_Elevation.Controls.Add(Me.LBL_ElevationIn)
        Me.FRM_Elevation.Controls.Add(Me.LBL_ElevationOut)
        Me.FRM_Elevation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Elevation.Location = New System.Drawing.Point(353, 52)
        Me.FRM_Elevation.Name = "FRM_Elevation"
        Me.FRM_Elevation.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Elevation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Elevation.Size = New System.Drawing.Size(203, 67)
        Me.FRM_Elevation.TabIndex = 14
        Me.FRM_Elevation.TabStop = False
        Me.FRM_Elevation.Text = "Ele&vation"
        '
        'TXT_Elevation
        '
        Me.TXT_Elevation.AcceptsReturn = True
        Me.TXT_Elevation.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Elevation.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Elevation.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Elevation.Location = New System.Drawing.Point(41, 18)
        Me.TXT_Elevation.MaxLength = 0
        Me.TXT_Elevation.Name = "TXT_Elevation"
        Me.TXT_Elevation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Elevation.Size = New System.Drawing.Size(63, 20)
        Me.TXT_Elevation.TabIndex = 1
        '
        'CMB_ElevationUnits
        '
        Me.CMB_ElevationUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_ElevationUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_ElevationUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_ElevationUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_ElevationUnits.Location = New System.Drawing.Point(107, 18)
        Me.CMB_ElevationUnits.Name = "CMB_ElevationUnits"
        Me.CMB_ElevationUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_ElevationUnits.Size = New System.Drawing.Size(91, 21)
        Me.CMB_ElevationUnits.TabIndex = 2
        '
        'TXT_ElevationOut
        '
        Me.TXT_ElevationOut.AcceptsReturn = True
        Me.TXT_ElevationOut.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_ElevationOut.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_ElevationOut.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_ElevationOut.Location = New System.Drawing.Point(41, 41)
        Me.TXT_ElevationOut.MaxLength = 0
        Me.TXT_ElevationOut.Name = "TXT_ElevationOut"
        Me.TXT_ElevationOut.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_ElevationOut.Size = New System.Drawing.Size(63, 20)
        Me.TXT_ElevationOut.TabIndex = 4
        '
        'CHK_ElevationSame
        '
        Me.CHK_ElevationSame.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_ElevationSame.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_ElevationSame.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_ElevationSame.Location = New System.Drawing.Point(107, 44)
        Me.CHK_ElevationSame.Name = "CHK_ElevationSame"
        Me.CHK_ElevationSame.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_ElevationSame.Size = New System.Drawing.Size(91, 17)
        Me.CHK_ElevationSame.TabIndex = 5
        Me.CHK_ElevationSame.Text = "Same as Inlet"
        Me.CHK_ElevationSame.UseVisualStyleBackColor = False
        '
        'LBL_ElevationIn
        '
        Me.LBL_ElevationIn.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ElevationIn.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ElevationIn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ElevationIn.Location = New System.Drawing.Point(6, 21)
        Me.LBL_ElevationIn.Name = "LBL_ElevationIn"
        Me.LBL_ElevationIn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ElevationIn.Size = New System.Drawing.Size(33, 15)
        Me.LBL_ElevationIn.TabIndex = 0
        Me.LBL_ElevationIn.Text = "Inlet:"
        '
        'LBL_ElevationOut
        '
        Me.LBL_ElevationOut.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ElevationOut.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ElevationOut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ElevationOut.Location = New System.Drawing.Point(6, 45)
        Me.LBL_ElevationOut.Name = "LBL_ElevationOut"
        Me.LBL_ElevationOut.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ElevationOut.Size = New System.Drawing.Size(38, 15)
        Me.LBL_ElevationOut.TabIndex = 3
        Me.LBL_ElevationOut.Text = "Outlet:"
        '
        'FRM_Pipes
        '
        Me.FRM_Pipes.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Pipes.Controls.Add(Me.LBL_ConnectedPipe_Downstream)
        Me.FRM_Pipes.Controls.Add(Me.LBL_ConnectedPipe_Upstream)
        Me.FRM_Pipes.Controls.Add(Me.LBL_DownstreamPipe)
        Me.FRM_Pipes.Controls.Add(Me.LBL_UpstreamPipe)
        Me.FRM_Pipes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Pipes.Location = New System.Drawing.Point(353, 2)
        Me.FRM_Pipes.Name = "FRM_Pipes"
        Me.FRM_Pipes.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Pipes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Pipes.Size = New System.Drawing.Size(203, 48)
        Me.FRM_Pipes.TabIndex = 13
        Me.FRM_Pipes.TabStop = False
        '
        'LBL_ConnectedPipe_Downstream
        '
        Me.LBL_ConnectedPipe_Downstream.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ConnectedPipe_Downstream.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ConnectedPipe_Downstream.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ConnectedPipe_Downstream.Location = New System.Drawing.Point(149, 29)
        Me.LBL_ConnectedPipe_Downstream.Name = "LBL_ConnectedPipe_Downstream"
        Me.LBL_ConnectedPipe_Downstream.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ConnectedPipe_Downstream.Size = New System.Drawing.Size(43, 14)
        Me.LBL_ConnectedPipe_Downstream.TabIndex = 3
        Me.LBL_ConnectedPipe_Downstream.Text = "2"
        Me.LBL_ConnectedPipe_Downstream.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_ConnectedPipe_Upstream
        '
        Me.LBL_ConnectedPipe_Upstream.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ConnectedPipe_Upstream.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ConnectedPipe_Upstream.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_ConnectedPipe_Upstream.Location = New System.Drawing.Point(149, 11)
        Me.LBL_ConnectedPipe_Upstream.Name = "LBL_ConnectedPipe_Upstream"
        Me.LBL_ConnectedPipe_Upstream.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ConnectedPipe_Upstream.Size = New System.Drawing.Size(43, 14)
        Me.LBL_ConnectedPipe_Upstream.TabIndex = 1
        Me.LBL_ConnectedPipe_Upstream.Text = "1"
        Me.LBL_ConnectedPipe_Upstream.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_DownstreamPipe
        '
        Me.LBL_DownstreamPipe.AutoSize = True
        Me.LBL_DownstreamPipe.BackColor = System.Drawing.Color.Transparent
        Me.LBL_DownstreamPipe.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_DownstreamPipe.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_DownstreamPipe.Location = New System.Drawing.Point(8, 29)
        Me.LBL_DownstreamPipe.Name = "LBL_DownstreamPipe"
        Me.LBL_DownstreamPipe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_DownstreamPipe.Size = New System.Drawing.Size(93, 13)
        Me.LBL_DownstreamPipe.TabIndex = 2
        Me.LBL_DownstreamPipe.Text = "Downstream Pipe:"
        '
        'LBL_UpstreamPipe
        '
        Me.LBL_UpstreamPipe.AutoSize = True
        Me.LBL_UpstreamPipe.BackColor = System.Drawing.Color.Transparent
        Me.LBL_UpstreamPipe.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_UpstreamPipe.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_UpstreamPipe.Location = New System.Drawing.Point(8, 11)
        Me.LBL_UpstreamPipe.Name = "LBL_UpstreamPipe"
        Me.LBL_UpstreamPipe.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_UpstreamPipe.Size = New System.Drawing.Size(79, 13)
        Me.LBL_UpstreamPipe.TabIndex = 0
        Me.LBL_UpstreamPipe.Text = "Upstream Pipe:"
        '
        'BTN_Jump
        '
        Me.BTN_Jump.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Jump.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Jump.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Jump.Image = My.Resources.Resources.aft16_object_rotate_right
        Me.BTN_Jump.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Jump.Location = New System.Drawing.Point(633, 65)
        Me.BTN_Jump.Name = "BTN_Jump"
        Me.BTN_Jump.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Jump.Size = New System.Drawing.Size(85, 27)
        Me.BTN_Jump.TabIndex = 2
        Me.BTN_Jump.Text = "     &Jump..."
        Me.BTN_Jump.UseVisualStyleBackColor = False
        '
        'BTN_OK
        '
        Me.BTN_OK.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_OK.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_OK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_OK.Image = My.Resources.Resources.aft16_check
        Me.BTN_OK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_OK.Location = New System.Drawing.Point(633, 9)
        Me.BTN_OK.Name = "BTN_OK"
        Me.BTN_OK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_OK.Size = New System.Drawing.Size(85, 27)
        Me.BTN_OK.TabIndex = 0
        Me.BTN_OK.Text = "&OK"
        Me.BTN_OK.UseVisualStyleBackColor = False
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Cancel.Image = My.Resources.Resources.aft16_db_cancel_2
        Me.BTN_Cancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Cancel.Location = New System.Drawing.Point(633, 37)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Cancel.Size = New System.Drawing.Size(85, 27)
        Me.BTN_Cancel.TabIndex = 1
        Me.BTN_Cancel.Text = "     Cancel"
        Me.BTN_Cancel.UseVisualStyleBackColor = False
        '
        'BTN_Help
        '
        Me.BTN_Help.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Help.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Help.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Help.Image = My.Resources.Resources.aft16_Help
        Me.BTN_Help.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Help.Location = New System.Drawing.Point(633, 93)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Help.Size = New System.Drawing.Size(85, 27)
        Me.BTN_Help.TabIndex = 3
        Me.BTN_Help.Text = "&Help"
        Me.BTN_Help.UseVisualStyleBackColor = False
        '
        'TXT_JctNumber
        '
        Me.TXT_JctNumber.AcceptsReturn = True
        Me.TXT_JctNumber.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_JctNumber.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_JctNumber.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_JctNumber.Location = New System.Drawing.Point(128, 12)
        Me.TXT_JctNumber.MaxLength = 0
        Me.TXT_JctNumber.Name = "TXT_JctNumber"
        Me.TXT_JctNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_JctNumber.Size = New System.Drawing.Size(65, 20)
        Me.TXT_JctNumber.TabIndex = 5
        '
        'TAB_Specs
        '
        Me.TAB_Specs.Alignment = System.Windows.Forms.TabAlignment.Top
        Me.TAB_Specs.Controls.Add(Me.TAB_BendModel)
        Me.TAB_Specs.Controls.Add(Me.TAB_Optional)
        Me.TAB_Specs.Controls.Add(Me.TAB_DesignAlerts)
        Me.TAB_Specs.Controls.Add(Me.TAB_Sizing)
        Me.TAB_Specs.Controls.Add(Me.TAB_Notes)
        Me.TAB_Specs.Controls.Add(Me.TAB_Status)
        Me.TAB_Specs.ImageList = Nothing
        Me.TAB_Specs.Location = New System.Drawing.Point(8, 127)
        Me.TAB_Specs.Name = "TAB_Specs"
        Me.TAB_Specs.SelectedIndex = 0
        Me.TAB_Specs.SelectedTab = Me.TAB_BendModel
        Me.TAB_Specs.SelectedTabPage = Me.TAB_BendModel
        Me.TAB_Specs.ShowTabHeader = DevExpress.Utils.DefaultBoolean.True
        Me.TAB_Specs.ShowTabs = True
        Me.TAB_Specs.Size = New System.Drawing.Size(710, 434)
        Me.TAB_Specs.TabIndex = 15
        Me.TAB_Specs.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.TAB_BendModel, Me.TAB_Optional, Me.TAB_DesignAlerts, Me.TAB_Sizing, Me.TAB_Notes, Me.TAB_Status})
        Me.TAB_Specs.TabsSpacing = 0
        '
        'TAB_BendModel
        '
        Me.TAB_BendModel.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_BendModel.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_BendModel.Controls.Add(Me._FRM_TabFolder_0)
        Me.TAB_BendModel.Name = "TAB_BendModel"
        Me.TAB_BendModel.Size = New System.Drawing.Size(708, 409)
        Me.TAB_BendModel.TabVisible = True
        Me.TAB_BendModel.Text = "Bend Mode&l"
        '
        '_FRM_TabFolder_0
        '
        Me._FRM_TabFolder_0.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_EquivLengthModified_Units)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_EquivLengthTable_Units)
        Me._FRM_TabFolder_0.Controls.Add(Me.IMG_3KEquation)
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_Loss3)
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_Loss2)
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_BaseArea)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_RestrictedArea)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_BaseAreaType)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_Type)
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_Loss)
        Me._FRM_TabFolder_0.Controls.Add(Me.TXT_R_D)
        Me._FRM_TabFolder_0.Controls.Add(Me.FRM_Angle)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_R_D)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_Image)
        Me._FRM_TabFolder_0.Controls.Add(Me.IMG_Mitre90)
        Me._FRM_TabFolder_0.Controls.Add(Me.IMG_Standard90)
        Me._FRM_TabFolder_0.Controls.Add(Me.IMG_Smooth90)
        Me._FRM_TabFolder_0.Controls.Add(Me.TAB_Curve)
        Me._FRM_TabFolder_0.Controls.Add(Me.IMG_Mitre45)
        Me._FRM_TabFolder_0.Controls.Add(Me.IMG_Standard45)
        Me._FRM_TabFolder_0.Controls.Add(Me.IMG_Smooth45)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_Loss2)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_Loss)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_Loss3)
        Me._FRM_TabFolder_0.Controls.Add(Me.LBL_EquivLength_Note)
        Me._FRM_TabFolder_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_0.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_0.Name = "_FRM_TabFolder_0"
        Me._FRM_TabFolder_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_0.Size = New System.Drawing.Size(708, 409)
        Me._FRM_TabFolder_0.TabIndex = 0
        Me._FRM_TabFolder_0.Text = "Frame1"
        '
        'LBL_EquivLengthModified_Units
        '
        Me.LBL_EquivLengthModified_Units.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_EquivLengthModified_Units.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_EquivLengthModified_Units.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_EquivLengthModified_Units.Location = New System.Drawing.Point(507, 290)
        Me.LBL_EquivLengthModified_Units.Name = "LBL_EquivLengthModified_Units"
        Me.LBL_EquivLengthModified_Units.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_EquivLengthModified_Units.Size = New System.Drawing.Size(40, 15)
        Me.LBL_EquivLengthModified_Units.TabIndex = 15
        Me.LBL_EquivLengthModified_Units.Text = "feet"
        '
        'LBL_EquivLengthTable_Units
        '
        Me.LBL_EquivLengthTable_Units.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_EquivLengthTable_Units.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_EquivLengthTable_Units.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_EquivLengthTable_Units.Location = New System.Drawing.Point(507, 271)
        Me.LBL_EquivLengthTable_Units.Name = "LBL_EquivLengthTable_Units"
        Me.LBL_EquivLengthTable_Units.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_EquivLengthTable_Units.Size = New System.Drawing.Size(40, 15)
        Me.LBL_EquivLengthTable_Units.TabIndex = 14
        Me.LBL_EquivLengthTable_Units.Text = "meters"
        '
        'IMG_3KEquation
        '
        Me.IMG_3KEquation.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IMG_3KEquation.Image = My.Resources.Resources.Darby_3K_Equation
        Me.IMG_3KEquation.Location = New System.Drawing.Point(317, 133)
        Me.IMG_3KEquation.Name = "IMG_3KEquation"
        Me.IMG_3KEquation.Size = New System.Drawing.Size(212, 61)
        Me.IMG_3KEquation.TabIndex = 130
        Me.IMG_3KEquation.TabStop = False
        '
        'TXT_Loss3
        '
        Me.TXT_Loss3.AcceptsReturn = True
        Me.TXT_Loss3.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Loss3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Loss3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Loss3.Location = New System.Drawing.Point(424, 332)
        Me.TXT_Loss3.MaxLength = 0
        Me.TXT_Loss3.Name = "TXT_Loss3"
        Me.TXT_Loss3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Loss3.Size = New System.Drawing.Size(63, 21)
        Me.TXT_Loss3.TabIndex = 12
        '
        'TXT_Loss2
        '
        Me.TXT_Loss2.AcceptsReturn = True
        Me.TXT_Loss2.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Loss2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Loss2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Loss2.Location = New System.Drawing.Point(331, 332)
        Me.TXT_Loss2.MaxLength = 0
        Me.TXT_Loss2.Name = "TXT_Loss2"
        Me.TXT_Loss2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Loss2.Size = New System.Drawing.Size(63, 21)
        Me.TXT_Loss2.TabIndex = 10
        '
        'TXT_BaseArea
        '
        Me.TXT_BaseArea.BackColor = System.Drawing.SystemColors.Control
        Me.TXT_BaseArea.HideSelection = False
        Me.TXT_BaseArea.Location = New System.Drawing.Point(210, 360)
        Me.TXT_BaseArea.MaxLength = 0
        Me.TXT_BaseArea.Multiline = True
        Me.TXT_BaseArea.Name = "TXT_BaseArea"
        Me.TXT_BaseArea.ReadOnly = True
        Me.TXT_BaseArea.Size = New System.Drawing.Size(205, 37)
        Me.TXT_BaseArea.TabIndex = 13
        Me.TXT_BaseArea.Text = "Base Area: Upstream pipe not specified"
        '
        'FRM_RestrictedArea
        '
        Me.FRM_RestrictedArea.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_RestrictedArea.Controls.Add(Me.CMB_RestrictedAreaUnits)
        Me.FRM_RestrictedArea.Controls.Add(Me.TXT_RestrictedArea)
        Me.FRM_RestrictedArea.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_RestrictedArea.Location = New System.Drawing.Point(14, 346)
        Me.FRM_RestrictedArea.Name = "FRM_RestrictedArea"
        Me.FRM_RestrictedArea.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_RestrictedArea.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_RestrictedArea.Size = New System.Drawing.Size(186, 51)
        Me.FRM_RestrictedArea.TabIndex = 4
        Me.FRM_RestrictedArea.TabStop = False
        Me.FRM_RestrictedArea.Text = "Re&stricted Flow Area"
        '
        'CMB_RestrictedAreaUnits
        '
        Me.CMB_RestrictedAreaUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_RestrictedAreaUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_RestrictedAreaUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_RestrictedAreaUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_RestrictedAreaUnits.Location = New System.Drawing.Point(71, 21)
        Me.CMB_RestrictedAreaUnits.Name = "CMB_RestrictedAreaUnits"
        Me.CMB_RestrictedAreaUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_RestrictedAreaUnits.Size = New System.Drawing.Size(87, 21)
        Me.CMB_RestrictedAreaUnits.TabIndex = 1
        '
        'TXT_RestrictedArea
        '
        Me.TXT_RestrictedArea.AcceptsReturn = True
        Me.TXT_RestrictedArea.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_RestrictedArea.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_RestrictedArea.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_RestrictedArea.Location = New System.Drawing.Point(13, 21)
        Me.TXT_RestrictedArea.MaxLength = 0
        Me.TXT_RestrictedArea.Name = "TXT_RestrictedArea"
        Me.TXT_RestrictedArea.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_RestrictedArea.Size = New System.Drawing.Size(54, 21)
        Me.TXT_RestrictedArea.TabIndex = 0
        '
        'FRM_BaseAreaType
        '
        Me.FRM_BaseAreaType.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_BaseAreaType.Controls.Add(Me.CMB_UserBaseAreaUnits)
        Me.FRM_BaseAreaType.Controls.Add(Me.TXT_UserBaseArea)
        Me.FRM_BaseAreaType.Controls.Add(Me.CMB_BaseAreaType)
        Me.FRM_BaseAreaType.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_BaseAreaType.Location = New System.Drawing.Point(14, 271)
        Me.FRM_BaseAreaType.Name = "FRM_BaseAreaType"
        Me.FRM_BaseAreaType.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_BaseAreaType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_BaseAreaType.Size = New System.Drawing.Size(186, 69)
        Me.FRM_BaseAreaType.TabIndex = 3
        Me.FRM_BaseAreaType.TabStop = False
        Me.FRM_BaseAreaType.Text = "Basis Area for Loss Model"
        '
        'CMB_UserBaseAreaUnits
        '
        Me.CMB_UserBaseAreaUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_UserBaseAreaUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_UserBaseAreaUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_UserBaseAreaUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_UserBaseAreaUnits.Location = New System.Drawing.Point(71, 43)
        Me.CMB_UserBaseAreaUnits.Name = "CMB_UserBaseAreaUnits"
        Me.CMB_UserBaseAreaUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_UserBaseAreaUnits.Size = New System.Drawing.Size(87, 21)
        Me.CMB_UserBaseAreaUnits.TabIndex = 2
        '
        'TXT_UserBaseArea
        '
        Me.TXT_UserBaseArea.AcceptsReturn = True
        Me.TXT_UserBaseArea.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_UserBaseArea.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_UserBaseArea.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_UserBaseArea.Location = New System.Drawing.Point(13, 43)
        Me.TXT_UserBaseArea.MaxLength = 0
        Me.TXT_UserBaseArea.Name = "TXT_UserBaseArea"
        Me.TXT_UserBaseArea.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_UserBaseArea.Size = New System.Drawing.Size(54, 21)
        Me.TXT_UserBaseArea.TabIndex = 1
        '
        'CMB_BaseAreaType
        '
        Me.CMB_BaseAreaType.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_BaseAreaType.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_BaseAreaType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_BaseAreaType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_BaseAreaType.Location = New System.Drawing.Point(13, 19)
        Me.CMB_BaseAreaType.Name = "CMB_BaseAreaType"
        Me.CMB_BaseAreaType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_BaseAreaType.Size = New System.Drawing.Size(145, 21)
        Me.CMB_BaseAreaType.TabIndex = 0
        '
        'FRM_Type
        '
        Me.FRM_Type.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Type.Controls.Add(Me.OPT_Type_EquivLength)
        Me.FRM_Type.Controls.Add(Me.BTN_AltLossInfo)
        Me.FRM_Type.Controls.Add(Me.CMB_AltLossSelections)
        Me.FRM_Type.Controls.Add(Me.OPT_Type_3K)
        Me.FRM_Type.Controls.Add(Me.LBL_AlternateLoss)
        Me.FRM_Type.Controls.Add(Me.LBL_1K)
        Me.FRM_Type.Controls.Add(Me.OPT_Type_User)
        Me.FRM_Type.Controls.Add(Me.OPT_Type_Mitre)
        Me.FRM_Type.Controls.Add(Me.OPT_Type_Smooth)
        Me.FRM_Type.Controls.Add(Me.OPT_Type_Standard)
        Me.FRM_Type.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Type.Location = New System.Drawing.Point(14, 7)
        Me.FRM_Type.Name = "FRM_Type"
        Me.FRM_Type.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Type.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Type.Size = New System.Drawing.Size(288, 173)
        Me.FRM_Type.TabIndex = 0
        Me.FRM_Type.TabStop = False
        Me.FRM_Type.Text = "Type"
        '
        'OPT_Type_EquivLength
        '
        Me.OPT_Type_EquivLength.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Type_EquivLength.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Type_EquivLength.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Type_EquivLength.Location = New System.Drawing.Point(179, 106)
        Me.OPT_Type_EquivLength.Name = "OPT_Type_EquivLength"
        Me.OPT_Type_EquivLength.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Type_EquivLength.Size = New System.Drawing.Size(21, 19)
        Me.OPT_Type_EquivLength.TabIndex = 5
        Me.OPT_Type_EquivLength.TabStop = True
        Me.OPT_Type_EquivLength.Tag = "5"
        Me.OPT_Type_EquivLength.UseVisualStyleBackColor = False
        '
        'BTN_AltLossInfo
        '
        Me.BTN_AltLossInfo.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_AltLossInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_AltLossInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BTN_AltLossInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_AltLossInfo.Location = New System.Drawing.Point(260, 122)
        Me.BTN_AltLossInfo.Name = "BTN_AltLossInfo"
        Me.BTN_AltLossInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_AltLossInfo.Size = New System.Drawing.Size(20, 20)
        Me.BTN_AltLossInfo.TabIndex = 9
        Me.BTN_AltLossInfo.Text = "?"
        Me.BTN_AltLossInfo.UseVisualStyleBackColor = False
        '
        'CMB_AltLossSelections
        '
        Me.CMB_AltLossSelections.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_AltLossSelections.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_AltLossSelections.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_AltLossSelections.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_AltLossSelections.Location = New System.Drawing.Point(38, 144)
        Me.CMB_AltLossSelections.Name = "CMB_AltLossSelections"
        Me.CMB_AltLossSelections.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_AltLossSelections.Size = New System.Drawing.Size(242, 21)
        Me.CMB_AltLossSelections.TabIndex = 8
        '
        'OPT_Type_3K
        '
        Me.OPT_Type_3K.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Type_3K.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Type_3K.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Type_3K.Location = New System.Drawing.Point(19, 145)
        Me.OPT_Type_3K.Name = "OPT_Type_3K"
        Me.OPT_Type_3K.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Type_3K.Size = New System.Drawing.Size(21, 19)
        Me.OPT_Type_3K.TabIndex = 7
        Me.OPT_Type_3K.TabStop = True
        Me.OPT_Type_3K.Tag = "4"
        Me.OPT_Type_3K.UseVisualStyleBackColor = False
        '
        'LBL_AlternateLoss
        '
        Me.LBL_AlternateLoss.BackColor = System.Drawing.Color.Transparent
        Me.LBL_AlternateLoss.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_AlternateLoss.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_AlternateLoss.Location = New System.Drawing.Point(9, 127)
        Me.LBL_AlternateLoss.Name = "LBL_AlternateLoss"
        Me.LBL_AlternateLoss.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_AlternateLoss.Size = New System.Drawing.Size(182, 15)
        Me.LBL_AlternateLoss.TabIndex = 6
        Me.LBL_AlternateLoss.Text = "3-K (Darby):"
        '
        'LBL_1K
        '
        Me.LBL_1K.BackColor = System.Drawing.Color.Transparent
        Me.LBL_1K.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_1K.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_1K.Location = New System.Drawing.Point(8, 23)
        Me.LBL_1K.Name = "LBL_1K"
        Me.LBL_1K.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_1K.Size = New System.Drawing.Size(94, 15)
        Me.LBL_1K.TabIndex = 0
        Me.LBL_1K.Text = "1-K (Traditional):"
        '
        'OPT_Type_User
        '
        Me.OPT_Type_User.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Type_User.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Type_User.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Type_User.Location = New System.Drawing.Point(19, 102)
        Me.OPT_Type_User.Name = "OPT_Type_User"
        Me.OPT_Type_User.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Type_User.Size = New System.Drawing.Size(214, 19)
        Me.OPT_Type_User.TabIndex = 4
        Me.OPT_Type_User.TabStop = True
        Me.OPT_Type_User.Tag = "3"
        Me.OPT_Type_User.Text = "&User Specified"
        Me.OPT_Type_User.UseVisualStyleBackColor = False
        '
        'OPT_Type_Mitre
        '
        Me.OPT_Type_Mitre.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Type_Mitre.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Type_Mitre.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Type_Mitre.Location = New System.Drawing.Point(19, 81)
        Me.OPT_Type_Mitre.Name = "OPT_Type_Mitre"
        Me.OPT_Type_Mitre.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Type_Mitre.Size = New System.Drawing.Size(214, 19)
        Me.OPT_Type_Mitre.TabIndex = 3
        Me.OPT_Type_Mitre.TabStop = True
        Me.OPT_Type_Mitre.Tag = "2"
        Me.OPT_Type_Mitre.Text = "M&itre Bend"
        Me.OPT_Type_Mitre.UseVisualStyleBackColor = False
        '
        'OPT_Type_Smooth
        '
        Me.OPT_Type_Smooth.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Type_Smooth.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Type_Smooth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Type_Smooth.Location = New System.Drawing.Point(19, 41)
        Me.OPT_Type_Smooth.Name = "OPT_Type_Smooth"
        Me.OPT_Type_Smooth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Type_Smooth.Size = New System.Drawing.Size(214, 19)
        Me.OPT_Type_Smooth.TabIndex = 1
        Me.OPT_Type_Smooth.TabStop = True
        Me.OPT_Type_Smooth.Tag = "0"
        Me.OPT_Type_Smooth.Text = "&Smooth Bend (flanged or butt-welded)"
        Me.OPT_Type_Smooth.UseVisualStyleBackColor = False
        '
        'OPT_Type_Standard
        '
        Me.OPT_Type_Standard.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Type_Standard.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Type_Standard.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Type_Standard.Location = New System.Drawing.Point(19, 61)
        Me.OPT_Type_Standard.Name = "OPT_Type_Standard"
        Me.OPT_Type_Standard.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Type_Standard.Size = New System.Drawing.Size(214, 19)
        Me.OPT_Type_Standard.TabIndex = 2
        Me.OPT_Type_Standard.TabStop = True
        Me.OPT_Type_Standard.Tag = "1"
        Me.OPT_Type_Standard.Text = "Standard &Elbow (knee, threaded)"
        Me.OPT_Type_Standard.UseVisualStyleBackColor = False
        '
        'TXT_Loss
        '
        Me.TXT_Loss.AcceptsReturn = True
        Me.TXT_Loss.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Loss.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Loss.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Loss.Location = New System.Drawing.Point(236, 332)
        Me.TXT_Loss.MaxLength = 0
        Me.TXT_Loss.Name = "TXT_Loss"
        Me.TXT_Loss.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Loss.Size = New System.Drawing.Size(63, 21)
        Me.TXT_Loss.TabIndex = 8
        '
        'TXT_R_D
        '
        Me.TXT_R_D.AcceptsReturn = True
        Me.TXT_R_D.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_R_D.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_R_D.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_R_D.Location = New System.Drawing.Point(236, 306)
        Me.TXT_R_D.MaxLength = 0
        Me.TXT_R_D.Name = "TXT_R_D"
        Me.TXT_R_D.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_R_D.Size = New System.Drawing.Size(63, 21)
        Me.TXT_R_D.TabIndex = 6
        '
        'FRM_Angle
        '
        Me.FRM_Angle.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Angle.Controls.Add(Me.TXT_Angle)
        Me.FRM_Angle.Controls.Add(Me.OPT_Angle_90)
        Me.FRM_Angle.Controls.Add(Me.OPT_Angle_Non90)
        Me.FRM_Angle.Controls.Add(Me.LBL_Angle)
        Me.FRM_Angle.Controls.Add(Me.LBL_Degree)
        Me.FRM_Angle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Angle.Location = New System.Drawing.Point(14, 186)
        Me.FRM_Angle.Name = "FRM_Angle"
        Me.FRM_Angle.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Angle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Angle.Size = New System.Drawing.Size(245, 74)
        Me.FRM_Angle.TabIndex = 2
        Me.FRM_Angle.TabStop = False
        Me.FRM_Angle.Text = "Angle"
        '
        'TXT_Angle
        '
        Me.TXT_Angle.AcceptsReturn = True
        Me.TXT_Angle.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Angle.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Angle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Angle.Location = New System.Drawing.Point(72, 47)
        Me.TXT_Angle.MaxLength = 0
        Me.TXT_Angle.Name = "TXT_Angle"
        Me.TXT_Angle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Angle.Size = New System.Drawing.Size(63, 21)
        Me.TXT_Angle.TabIndex = 3
        '
        'OPT_Angle_90
        '
        Me.OPT_Angle_90.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Angle_90.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Angle_90.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Angle_90.Location = New System.Drawing.Point(24, 22)
        Me.OPT_Angle_90.Name = "OPT_Angle_90"
        Me.OPT_Angle_90.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Angle_90.Size = New System.Drawing.Size(93, 17)
        Me.OPT_Angle_90.TabIndex = 0
        Me.OPT_Angle_90.TabStop = True
        Me.OPT_Angle_90.Tag = "0"
        Me.OPT_Angle_90.Text = "&90 Degrees"
        Me.OPT_Angle_90.UseVisualStyleBackColor = False
        '
        'OPT_Angle_Non90
        '
        Me.OPT_Angle_Non90.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Angle_Non90.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Angle_Non90.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Angle_Non90.Location = New System.Drawing.Point(122, 22)
        Me.OPT_Angle_Non90.Name = "OPT_Angle_Non90"
        Me.OPT_Angle_Non90.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Angle_Non90.Size = New System.Drawing.Size(109, 17)
        Me.OPT_Angle_Non90.TabIndex = 1
        Me.OPT_Angle_Non90.TabStop = True
        Me.OPT_Angle_Non90.Tag = "1"
        Me.OPT_Angle_Non90.Text = "&Non-90 Degrees"
        Me.OPT_Angle_Non90.UseVisualStyleBackColor = False
        '
        'LBL_Angle
        '
        Me.LBL_Angle.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Angle.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Angle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Angle.Location = New System.Drawing.Point(8, 50)
        Me.LBL_Angle.Name = "LBL_Angle"
        Me.LBL_Angle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Angle.Size = New System.Drawing.Size(73, 15)
        Me.LBL_Angle.TabIndex = 2
        Me.LBL_Angle.Text = "An&gle (µ):"
        '
        'LBL_Degree
        '
        Me.LBL_Degree.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Degree.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Degree.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Degree.Location = New System.Drawing.Point(142, 50)
        Me.LBL_Degree.Name = "LBL_Degree"
        Me.LBL_Degree.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Degree.Size = New System.Drawing.Size(85, 15)
        Me.LBL_Degree.TabIndex = 4
        Me.LBL_Degree.Text = "Degrees (0-180)"
        '
        'LBL_R_D
        '
        Me.LBL_R_D.BackColor = System.Drawing.Color.Transparent
        Me.LBL_R_D.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_R_D.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_R_D.Location = New System.Drawing.Point(207, 310)
        Me.LBL_R_D.Name = "LBL_R_D"
        Me.LBL_R_D.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_R_D.Size = New System.Drawing.Size(30, 13)
        Me.LBL_R_D.TabIndex = 5
        Me.LBL_R_D.Text = "&r/D:"
        '
        'LBL_Image
        '
        Me.LBL_Image.AutoSize = True
        Me.LBL_Image.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Image.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Image.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Image.Location = New System.Drawing.Point(316, 15)
        Me.LBL_Image.Name = "LBL_Image"
        Me.LBL_Image.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Image.Size = New System.Drawing.Size(58, 13)
        Me.LBL_Image.TabIndex = 1
        Me.LBL_Image.Text = "Mitre Bend"
        '
        'IMG_Mitre90
        '
        Me.IMG_Mitre90.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IMG_Mitre90.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Mitre90.Image = CType(resources.GetObject("IMG_Mitre90.Image"), System.Drawing.Image)
        Me.IMG_Mitre90.Location = New System.Drawing.Point(468, 34)
        Me.IMG_Mitre90.Name = "IMG_Mitre90"
        Me.IMG_Mitre90.Size = New System.Drawing.Size(104, 106)
        Me.IMG_Mitre90.TabIndex = 100
        Me.IMG_Mitre90.TabStop = False
        '
        'IMG_Standard90
        '
        Me.IMG_Standard90.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IMG_Standard90.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Standard90.Image = CType(resources.GetObject("IMG_Standard90.Image"), System.Drawing.Image)
        Me.IMG_Standard90.Location = New System.Drawing.Point(459, 34)
        Me.IMG_Standard90.Name = "IMG_Standard90"
        Me.IMG_Standard90.Size = New System.Drawing.Size(104, 106)
        Me.IMG_Standard90.TabIndex = 101
        Me.IMG_Standard90.TabStop = False
        '
        'IMG_Smooth90
        '
        Me.IMG_Smooth90.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IMG_Smooth90.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Smooth90.Image = CType(resources.GetObject("IMG_Smooth90.Image"), System.Drawing.Image)
        Me.IMG_Smooth90.Location = New System.Drawing.Point(358, 34)
        Me.IMG_Smooth90.Name = "IMG_Smooth90"
        Me.IMG_Smooth90.Size = New System.Drawing.Size(134, 115)
        Me.IMG_Smooth90.TabIndex = 102
        Me.IMG_Smooth90.TabStop = False
        '
        'TAB_Curve
        '
        Me.TAB_Curve.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TAB_Curve.Controls.Add(Me.TAB_CurveTab)
        Me.TAB_Curve.HeaderLocation = DevExpress.XtraTab.TabHeaderLocation.Bottom
        Me.TAB_Curve.ImageList = Nothing
        Me.TAB_Curve.Location = New System.Drawing.Point(319, 9)
        Me.TAB_Curve.Name = "TAB_Curve"
        Me.TAB_Curve.SelectedIndex = 0
        Me.TAB_Curve.SelectedTab = Me.TAB_CurveTab
        Me.TAB_Curve.SelectedTabPage = Me.TAB_CurveTab
        Me.TAB_Curve.ShowTabHeader = DevExpress.Utils.DefaultBoolean.True
        Me.TAB_Curve.ShowTabs = True
        Me.TAB_Curve.Size = New System.Drawing.Size(276, 259)
        Me.TAB_Curve.TabIndex = 40
        Me.TAB_Curve.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.TAB_CurveTab})
        Me.TAB_Curve.TabsSpacing = 0
        '
        'TAB_CurveTab
        '
        Me.TAB_CurveTab.Controls.Add(Me.BTN_EditLossGrid)
        Me.TAB_CurveTab.Controls.Add(Me.LBL_MultiplierDiameterUnits)
        Me.TAB_CurveTab.Controls.Add(Me.LBL_OptionalColor)
        Me.TAB_CurveTab.Controls.Add(Me.GRD_LossMultiplier)
        Me.TAB_CurveTab.Controls.Add(Me.CMB_MultiplierDiameterUnits)
        Me.TAB_CurveTab.Controls.Add(Me.TXT_Check)
        Me.TAB_CurveTab.Controls.Add(Me.BTN_ScaleMultiplier)
        Me.TAB_CurveTab.Controls.Add(Me.BTN_GetNominalID)
        Me.TAB_CurveTab.Name = "TAB_CurveTab"
        Me.TAB_CurveTab.Size = New System.Drawing.Size(274, 234)
        Me.TAB_CurveTab.TabVisible = True
        Me.TAB_CurveTab.Text = "Loss Multipliers"
        '
        'BTN_EditLossGrid
        '
        Me.BTN_EditLossGrid.ContextMenuStrip = Me.mEditGrid
        Me.BTN_EditLossGrid.Image = My.Resources.Resources.aft16_Datasheet_Edit
        Me.BTN_EditLossGrid.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_EditLossGrid.Location = New System.Drawing.Point(172, 183)
        Me.BTN_EditLossGrid.Name = "BTN_EditLossGrid"
        Me.BTN_EditLossGrid.Size = New System.Drawing.Size(95, 23)
        Me.BTN_EditLossGrid.SplitMenu = Nothing
        Me.BTN_EditLossGrid.SplitMenuStrip = Me.mEditGrid
        Me.BTN_EditLossGrid.TabIndex = 131
        Me.BTN_EditLossGrid.Text = "        Edit Table"
        Me.BTN_EditLossGrid.UseVisualStyleBackColor = True
        '
        'mEditGrid
        '
        Me.mEditGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mPaste, Me.mClear, Me.mImport, Me.mCopy, Me.mAddTime})
        Me.mEditGrid.Name = "ContextMenuStrip1"
        Me.mEditGrid.Size = New System.Drawing.Size(172, 114)
        '
        'mPaste
        '
        Me.mPaste.Image = My.Resources.Resources.aft16_Paste
        Me.mPaste.Name = "mPaste"
        Me.mPaste.Size = New System.Drawing.Size(171, 22)
        Me.mPaste.Text = "&Paste"
        '
        'mClear
        '
        Me.mClear.Image = My.Resources.Resources.aft16_Eraser_2
        Me.mClear.Name = "mClear"
        Me.mClear.Size = New System.Drawing.Size(171, 22)
        Me.mClear.Text = "Clear All Data"
        '
        'mImport
        '
        Me.mImport.Name = "mImport"
        Me.mImport.Size = New System.Drawing.Size(171, 22)
        Me.mImport.Text = "Import From File..."
        '
        'mCopy
        '
        Me.mCopy.Image = My.Resources.Resources.aft16_Copy
        Me.mCopy.Name = "mCopy"
        Me.mCopy.Size = New System.Drawing.Size(171, 22)
        Me.mCopy.Text = "C&opy to Clipboard"
        '
        'mAddTime
        '
        Me.mAddTime.Name = "mAddTime"
        Me.mAddTime.Size = New System.Drawing.Size(171, 22)
        Me.mAddTime.Text = "Add Time Offset"
        '
        'LBL_MultiplierDiameterUnits
        '
        Me.LBL_MultiplierDiameterUnits.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_MultiplierDiameterUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_MultiplierDiameterUnits.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_MultiplierDiameterUnits.Location = New System.Drawing.Point(9, 187)
        Me.LBL_MultiplierDiameterUnits.Name = "LBL_MultiplierDiameterUnits"
        Me.LBL_MultiplierDiameterUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_MultiplierDiameterUnits.Size = New System.Drawing.Size(80, 18)
        Me.LBL_MultiplierDiameterUnits.TabIndex = 3
        Me.LBL_MultiplierDiameterUnits.Text = "Diameter Units:"
        '
        'LBL_OptionalColor
        '
        Me.LBL_OptionalColor.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.LBL_OptionalColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LBL_OptionalColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_OptionalColor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LBL_OptionalColor.Location = New System.Drawing.Point(178, 167)
        Me.LBL_OptionalColor.Name = "LBL_OptionalColor"
        Me.LBL_OptionalColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_OptionalColor.Size = New System.Drawing.Size(89, 15)
        Me.LBL_OptionalColor.TabIndex = 5
        Me.LBL_OptionalColor.Text = "Optional Data"
        Me.LBL_OptionalColor.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'GRD_LossMultiplier
        '
        Me.GRD_LossMultiplier.ColumnInfo = "10,1,0,0,0,100,Columns:"
        Me.GRD_LossMultiplier.ExtendLastCol = True
        Me.GRD_LossMultiplier.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.GRD_LossMultiplier.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_LossMultiplier.Location = New System.Drawing.Point(12, 12)
        Me.GRD_LossMultiplier.Name = "GRD_LossMultiplier"
        Me.GRD_LossMultiplier.NodeClosedPicture = Nothing
        Me.GRD_LossMultiplier.NodeOpenPicture = Nothing
        Me.GRD_LossMultiplier.OutlineCol = -1
        Me.GRD_LossMultiplier.Size = New System.Drawing.Size(252, 153)
        Me.GRD_LossMultiplier.StyleInfo = resources.GetString("GRD_LossMultiplier.StyleInfo")
        Me.GRD_LossMultiplier.TabIndex = 0
        Me.GRD_LossMultiplier.TreeColor = System.Drawing.Color.DarkGray
        '
        'CMB_MultiplierDiameterUnits
        '
        Me.CMB_MultiplierDiameterUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_MultiplierDiameterUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_MultiplierDiameterUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_MultiplierDiameterUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_MultiplierDiameterUnits.Location = New System.Drawing.Point(89, 184)
        Me.CMB_MultiplierDiameterUnits.Name = "CMB_MultiplierDiameterUnits"
        Me.CMB_MultiplierDiameterUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_MultiplierDiameterUnits.Size = New System.Drawing.Size(80, 21)
        Me.CMB_MultiplierDiameterUnits.TabIndex = 4
        '
        'TXT_Check
        '
        Me.TXT_Check.AcceptsReturn = True
        Me.TXT_Check.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Check.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Check.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Check.Location = New System.Drawing.Point(12, 165)
        Me.TXT_Check.MaxLength = 0
        Me.TXT_Check.Name = "TXT_Check"
        Me.TXT_Check.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Check.Size = New System.Drawing.Size(49, 21)
        Me.TXT_Check.TabIndex = 2
        Me.TXT_Check.Visible = False
        '
        'BTN_ScaleMultiplier
        '
        Me.BTN_ScaleMultiplier.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ScaleMultiplier.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ScaleMultiplier.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ScaleMultiplier.Location = New System.Drawing.Point(138, 209)
        Me.BTN_ScaleMultiplier.Name = "BTN_ScaleMultiplier"
        Me.BTN_ScaleMultiplier.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ScaleMultiplier.Size = New System.Drawing.Size(126, 21)
        Me.BTN_ScaleMultiplier.TabIndex = 7
        Me.BTN_ScaleMultiplier.Text = "Calculate Multipliers"
        Me.BTN_ScaleMultiplier.UseVisualStyleBackColor = False
        '
        'BTN_GetNominalID
        '
        Me.BTN_GetNominalID.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_GetNominalID.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_GetNominalID.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_GetNominalID.Location = New System.Drawing.Point(3, 209)
        Me.BTN_GetNominalID.Name = "BTN_GetNominalID"
        Me.BTN_GetNominalID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_GetNominalID.Size = New System.Drawing.Size(129, 21)
        Me.BTN_GetNominalID.TabIndex = 6
        Me.BTN_GetNominalID.Text = "Get Nominal Diameter..."
        Me.BTN_GetNominalID.UseVisualStyleBackColor = False
        '
        'IMG_Mitre45
        '
        Me.IMG_Mitre45.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IMG_Mitre45.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Mitre45.Image = CType(resources.GetObject("IMG_Mitre45.Image"), System.Drawing.Image)
        Me.IMG_Mitre45.Location = New System.Drawing.Point(323, 34)
        Me.IMG_Mitre45.Name = "IMG_Mitre45"
        Me.IMG_Mitre45.Size = New System.Drawing.Size(144, 106)
        Me.IMG_Mitre45.TabIndex = 103
        Me.IMG_Mitre45.TabStop = False
        '
        'IMG_Standard45
        '
        Me.IMG_Standard45.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IMG_Standard45.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Standard45.Image = CType(resources.GetObject("IMG_Standard45.Image"), System.Drawing.Image)
        Me.IMG_Standard45.Location = New System.Drawing.Point(316, 34)
        Me.IMG_Standard45.Name = "IMG_Standard45"
        Me.IMG_Standard45.Size = New System.Drawing.Size(144, 97)
        Me.IMG_Standard45.TabIndex = 104
        Me.IMG_Standard45.TabStop = False
        '
        'IMG_Smooth45
        '
        Me.IMG_Smooth45.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IMG_Smooth45.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Smooth45.Image = CType(resources.GetObject("IMG_Smooth45.Image"), System.Drawing.Image)
        Me.IMG_Smooth45.Location = New System.Drawing.Point(354, 34)
        Me.IMG_Smooth45.Name = "IMG_Smooth45"
        Me.IMG_Smooth45.Size = New System.Drawing.Size(144, 134)
        Me.IMG_Smooth45.TabIndex = 105
        Me.IMG_Smooth45.TabStop = False
        '
        'LBL_Loss2
        '
        Me.LBL_Loss2.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Loss2.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Loss2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Loss2.Location = New System.Drawing.Point(314, 336)
        Me.LBL_Loss2.Name = "LBL_Loss2"
        Me.LBL_Loss2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Loss2.Size = New System.Drawing.Size(21, 13)
        Me.LBL_Loss2.TabIndex = 9
        Me.LBL_Loss2.Text = "K&i:"
        '
        'LBL_Loss
        '
        Me.LBL_Loss.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Loss.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Loss.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Loss.Location = New System.Drawing.Point(215, 336)
        Me.LBL_Loss.Name = "LBL_Loss"
        Me.LBL_Loss.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Loss.Size = New System.Drawing.Size(18, 13)
        Me.LBL_Loss.TabIndex = 7
        Me.LBL_Loss.Text = "&K:"
        '
        'LBL_Loss3
        '
        Me.LBL_Loss3.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Loss3.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Loss3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Loss3.Location = New System.Drawing.Point(403, 336)
        Me.LBL_Loss3.Name = "LBL_Loss3"
        Me.LBL_Loss3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Loss3.Size = New System.Drawing.Size(25, 13)
        Me.LBL_Loss3.TabIndex = 11
        Me.LBL_Loss3.Text = "K&d:"
        '
        'LBL_EquivLength_Note
        '
        Me.LBL_EquivLength_Note.BackColor = System.Drawing.Color.Transparent
        Me.LBL_EquivLength_Note.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_EquivLength_Note.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LBL_EquivLength_Note.Location = New System.Drawing.Point(480, 303)
        Me.LBL_EquivLength_Note.Name = "LBL_EquivLength_Note"
        Me.LBL_EquivLength_Note.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_EquivLength_Note.Size = New System.Drawing.Size(218, 94)
        Me.LBL_EquivLength_Note.TabIndex = 16
        Me.LBL_EquivLength_Note.Text = resources.GetString("LBL_EquivLength_Note.Text")
        Me.LBL_EquivLength_Note.Visible = False
        '
        'TAB_Optional
        '
        Me.TAB_Optional.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Optional.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_Optional.Controls.Add(Me._FRM_TabFolder_1)
        Me.TAB_Optional.Name = "TAB_Optional"
        Me.TAB_Optional.Size = New System.Drawing.Size(708, 409)
        Me.TAB_Optional.TabVisible = True
        Me.TAB_Optional.Text = "O&ptional"
        '
        '_FRM_TabFolder_1
        '
        Me._FRM_TabFolder_1.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_1.Controls.Add(Me.FRM_Display)
        Me._FRM_TabFolder_1.Controls.Add(Me.FRM_InitialPressure)
        Me._FRM_TabFolder_1.Controls.Add(Me.FRM_Design)
        Me._FRM_TabFolder_1.Controls.Add(Me.FRM_Icon)
        Me._FRM_TabFolder_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_1.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_1.Name = "_FRM_TabFolder_1"
        Me._FRM_TabFolder_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_1.Size = New System.Drawing.Size(708, 409)
        Me._FRM_TabFolder_1.TabIndex = 0
        Me._FRM_TabFolder_1.Text = "Frame1"
        '
        'FRM_Display
        '
        Me.FRM_Display.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Display.Controls.Add(Me.CHK_DisplayName)
        Me.FRM_Display.Controls.Add(Me.CHK_DisplayNumber)
        Me.FRM_Display.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Display.Location = New System.Drawing.Point(236, 8)
        Me.FRM_Display.Name = "FRM_Display"
        Me.FRM_Display.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Display.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Display.Size = New System.Drawing.Size(204, 72)
        Me.FRM_Display.TabIndex = 3
        Me.FRM_Display.TabStop = False
        Me.FRM_Display.Text = "Display on Workspace"
        '
        'CHK_DisplayName
        '
        Me.CHK_DisplayName.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_DisplayName.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_DisplayName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_DisplayName.Location = New System.Drawing.Point(16, 45)
        Me.CHK_DisplayName.Name = "CHK_DisplayName"
        Me.CHK_DisplayName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_DisplayName.Size = New System.Drawing.Size(127, 19)
        Me.CHK_DisplayName.TabIndex = 1
        Me.CHK_DisplayName.Text = "J&unction Name"
        Me.CHK_DisplayName.UseVisualStyleBackColor = False
        '
        'CHK_DisplayNumber
        '
        Me.CHK_DisplayNumber.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_DisplayNumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_DisplayNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_DisplayNumber.Location = New System.Drawing.Point(16, 20)
        Me.CHK_DisplayNumber.Name = "CHK_DisplayNumber"
        Me.CHK_DisplayNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_DisplayNumber.Size = New System.Drawing.Size(127, 19)
        Me.CHK_DisplayNumber.TabIndex = 0
        Me.CHK_DisplayNumber.Text = "Junction Numb&er"
        Me.CHK_DisplayNumber.UseVisualStyleBackColor = False
        '
        'FRM_InitialPressure
        '
        Me.FRM_InitialPressure.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_InitialPressure.Controls.Add(Me.TXT_InitialPressure)
        Me.FRM_InitialPressure.Controls.Add(Me.CMB_InitialPressureUnits)
        Me.FRM_InitialPressure.Controls.Add(Me.OPT_InitialPressure_Pressure)
        Me.FRM_InitialPressure.Controls.Add(Me.OPT_InitialPressure_Head)
        Me.FRM_InitialPressure.Controls.Add(Me.CMB_InitialTemperatureUnits)
        Me.FRM_InitialPressure.Controls.Add(Me.TXT_InitialTemperature)
        Me.FRM_InitialPressure.Controls.Add(Me.LBL_InitialPressure)
        Me.FRM_InitialPressure.Controls.Add(Me.LBL_InitialTemperature)
        Me.FRM_InitialPressure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_InitialPressure.Location = New System.Drawing.Point(15, 8)
        Me.FRM_InitialPressure.Name = "FRM_InitialPressure"
        Me.FRM_InitialPressure.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_InitialPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_InitialPressure.Size = New System.Drawing.Size(204, 102)
        Me.FRM_InitialPressure.TabIndex = 0
        Me.FRM_InitialPressure.TabStop = False
        Me.FRM_InitialPressure.Text = "Initial Guesses"
        '
        'TXT_InitialPressure
        '
        Me.TXT_InitialPressure.AcceptsReturn = True
        Me.TXT_InitialPressure.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_InitialPressure.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_InitialPressure.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_InitialPressure.Location = New System.Drawing.Point(14, 35)
        Me.TXT_InitialPressure.MaxLength = 0
        Me.TXT_InitialPressure.Name = "TXT_InitialPressure"
        Me.TXT_InitialPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_InitialPressure.Size = New System.Drawing.Size(67, 21)
        Me.TXT_InitialPressure.TabIndex = 3
        '
        'CMB_InitialPressureUnits
        '
        Me.CMB_InitialPressureUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_InitialPressureUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_InitialPressureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_InitialPressureUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_InitialPressureUnits.Location = New System.Drawing.Point(89, 35)
        Me.CMB_InitialPressureUnits.Name = "CMB_InitialPressureUnits"
        Me.CMB_InitialPressureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_InitialPressureUnits.Size = New System.Drawing.Size(96, 21)
        Me.CMB_InitialPressureUnits.TabIndex = 4
        '
        'OPT_InitialPressure_Pressure
        '
        Me.OPT_InitialPressure_Pressure.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_InitialPressure_Pressure.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_InitialPressure_Pressure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_InitialPressure_Pressure.Location = New System.Drawing.Point(107, 16)
        Me.OPT_InitialPressure_Pressure.Name = "OPT_InitialPressure_Pressure"
        Me.OPT_InitialPressure_Pressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_InitialPressure_Pressure.Size = New System.Drawing.Size(73, 17)
        Me.OPT_InitialPressure_Pressure.TabIndex = 2
        Me.OPT_InitialPressure_Pressure.TabStop = True
        Me.OPT_InitialPressure_Pressure.Tag = "1"
        Me.OPT_InitialPressure_Pressure.Text = "Pressu&re"
        Me.OPT_InitialPressure_Pressure.UseVisualStyleBackColor = False
        '
        'OPT_InitialPressure_Head
        '
        Me.OPT_InitialPressure_Head.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_InitialPressure_Head.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_InitialPressure_Head.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_InitialPressure_Head.Location = New System.Drawing.Point(16, 16)
        Me.OPT_InitialPressure_Head.Name = "OPT_InitialPressure_Head"
        Me.OPT_InitialPressure_Head.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_InitialPressure_Head.Size = New System.Drawing.Size(82, 17)
        Me.OPT_InitialPressure_Head.TabIndex = 0
        Me.OPT_InitialPressure_Head.TabStop = True
        Me.OPT_InitialPressure_Head.Tag = "0"
        Me.OPT_InitialPressure_Head.Text = "Hea&d (HGL)"
        Me.OPT_InitialPressure_Head.UseVisualStyleBackColor = False
        '
        'CMB_InitialTemperatureUnits
        '
        Me.CMB_InitialTemperatureUnits.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_InitialTemperatureUnits.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_InitialTemperatureUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_InitialTemperatureUnits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_InitialTemperatureUnits.Location = New System.Drawing.Point(89, 73)
        Me.CMB_InitialTemperatureUnits.Name = "CMB_InitialTemperatureUnits"
        Me.CMB_InitialTemperatureUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_InitialTemperatureUnits.Size = New System.Drawing.Size(96, 21)
        Me.CMB_InitialTemperatureUnits.TabIndex = 7
        '
        'TXT_InitialTemperature
        '
        Me.TXT_InitialTemperature.AcceptsReturn = True
        Me.TXT_InitialTemperature.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_InitialTemperature.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_InitialTemperature.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_InitialTemperature.Location = New System.Drawing.Point(14, 73)
        Me.TXT_InitialTemperature.MaxLength = 0
        Me.TXT_InitialTemperature.Name = "TXT_InitialTemperature"
        Me.TXT_InitialTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_InitialTemperature.Size = New System.Drawing.Size(67, 21)
        Me.TXT_InitialTemperature.TabIndex = 6
        '
        'LBL_InitialPressure
        '
        Me.LBL_InitialPressure.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_InitialPressure.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_InitialPressure.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_InitialPressure.Location = New System.Drawing.Point(15, 19)
        Me.LBL_InitialPressure.Name = "LBL_InitialPressure"
        Me.LBL_InitialPressure.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_InitialPressure.Size = New System.Drawing.Size(135, 13)
        Me.LBL_InitialPressure.TabIndex = 1
        Me.LBL_InitialPressure.Text = "Initial Pressu&re:"
        '
        'LBL_InitialTemperature
        '
        Me.LBL_InitialTemperature.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_InitialTemperature.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_InitialTemperature.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_InitialTemperature.Location = New System.Drawing.Point(15, 58)
        Me.LBL_InitialTemperature.Name = "LBL_InitialTemperature"
        Me.LBL_InitialTemperature.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_InitialTemperature.Size = New System.Drawing.Size(135, 13)
        Me.LBL_InitialTemperature.TabIndex = 5
        Me.LBL_InitialTemperature.Text = "Initial Temperatu&re:"
        '
        'FRM_Design
        '
        Me.FRM_Design.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Design.Controls.Add(Me.TXT_DesignFactorJct)
        Me.FRM_Design.Controls.Add(Me.LBL_DesignFactorJct)
        Me.FRM_Design.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Design.Location = New System.Drawing.Point(14, 114)
        Me.FRM_Design.Name = "FRM_Design"
        Me.FRM_Design.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Design.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Design.Size = New System.Drawing.Size(204, 45)
        Me.FRM_Design.TabIndex = 1
        Me.FRM_Design.TabStop = False
        Me.FRM_Design.Text = "Design Factor"
        '
        'TXT_DesignFactorJct
        '
        Me.TXT_DesignFactorJct.AcceptsReturn = True
        Me.TXT_DesignFactorJct.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_DesignFactorJct.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_DesignFactorJct.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_DesignFactorJct.Location = New System.Drawing.Point(157, 16)
        Me.TXT_DesignFactorJct.MaxLength = 0
        Me.TXT_DesignFactorJct.Name = "TXT_DesignFactorJct"
        Me.TXT_DesignFactorJct.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_DesignFactorJct.Size = New System.Drawing.Size(33, 21)
        Me.TXT_DesignFactorJct.TabIndex = 1
        Me.TXT_DesignFactorJct.Text = "1"
        '
        'LBL_DesignFactorJct
        '
        Me.LBL_DesignFactorJct.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_DesignFactorJct.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_DesignFactorJct.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_DesignFactorJct.Location = New System.Drawing.Point(16, 21)
        Me.LBL_DesignFactorJct.Name = "LBL_DesignFactorJct"
        Me.LBL_DesignFactorJct.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_DesignFactorJct.Size = New System.Drawing.Size(133, 17)
        Me.LBL_DesignFactorJct.TabIndex = 0
        Me.LBL_DesignFactorJct.Text = "Junction &Friction Loss:"
        '
        'FRM_Icon
        '
        Me.FRM_Icon.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Icon.Controls.Add(Me.CHK_DefaultIconSize)
        Me.FRM_Icon.Controls.Add(Me.CMB_IconSize)
        Me.FRM_Icon.Controls.Add(Me.BTN_ChangeIcon)
        Me.FRM_Icon.Controls.Add(Me.LBL_IconSize)
        Me.FRM_Icon.Controls.Add(Me.IMG_Icon)
        Me.FRM_Icon.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Icon.Location = New System.Drawing.Point(14, 164)
        Me.FRM_Icon.Name = "FRM_Icon"
        Me.FRM_Icon.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Icon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Icon.Size = New System.Drawing.Size(204, 100)
        Me.FRM_Icon.TabIndex = 2
        Me.FRM_Icon.TabStop = False
        Me.FRM_Icon.Text = "Workspace Icon"
        '
        'CHK_DefaultIconSize
        '
        Me.CHK_DefaultIconSize.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_DefaultIconSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_DefaultIconSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_DefaultIconSize.Location = New System.Drawing.Point(16, 55)
        Me.CHK_DefaultIconSize.Name = "CHK_DefaultIconSize"
        Me.CHK_DefaultIconSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_DefaultIconSize.Size = New System.Drawing.Size(180, 17)
        Me.CHK_DefaultIconSize.TabIndex = 1
        Me.CHK_DefaultIconSize.Text = "Use &Workspace Default for Size"
        Me.CHK_DefaultIconSize.UseVisualStyleBackColor = False
        '
        'CMB_IconSize
        '
        Me.CMB_IconSize.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_IconSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_IconSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_IconSize.Enabled = False
        Me.CMB_IconSize.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_IconSize.Location = New System.Drawing.Point(123, 72)
        Me.CMB_IconSize.Name = "CMB_IconSize"
        Me.CMB_IconSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_IconSize.Size = New System.Drawing.Size(73, 21)
        Me.CMB_IconSize.TabIndex = 3
        '
        'BTN_ChangeIcon
        '
        Me.BTN_ChangeIcon.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ChangeIcon.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ChangeIcon.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ChangeIcon.Location = New System.Drawing.Point(73, 22)
        Me.BTN_ChangeIcon.Name = "BTN_ChangeIcon"
        Me.BTN_ChangeIcon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ChangeIcon.Size = New System.Drawing.Size(104, 21)
        Me.BTN_ChangeIcon.TabIndex = 0
        Me.BTN_ChangeIcon.Text = "Change &Icon..."
        Me.BTN_ChangeIcon.UseVisualStyleBackColor = False
        '
        'LBL_IconSize
        '
        Me.LBL_IconSize.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_IconSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_IconSize.Enabled = False
        Me.LBL_IconSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_IconSize.Location = New System.Drawing.Point(33, 75)
        Me.LBL_IconSize.Name = "LBL_IconSize"
        Me.LBL_IconSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_IconSize.Size = New System.Drawing.Size(97, 14)
        Me.LBL_IconSize.TabIndex = 2
        Me.LBL_IconSize.Text = "Custom Icon Si&ze:"
        '
        'IMG_Icon
        '
        Me.IMG_Icon.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_Icon.Location = New System.Drawing.Point(16, 17)
        Me.IMG_Icon.Name = "IMG_Icon"
        Me.IMG_Icon.Size = New System.Drawing.Size(42, 32)
        Me.IMG_Icon.TabIndex = 66
        Me.IMG_Icon.TabStop = False
        '
        'TAB_DesignAlerts
        '
        Me.TAB_DesignAlerts.Controls.Add(Me._FRM_DesignAlerts)
        Me.TAB_DesignAlerts.Name = "TAB_DesignAlerts"
        Me.TAB_DesignAlerts.Size = New System.Drawing.Size(708, 409)
        Me.TAB_DesignAlerts.TabVisible = True
        Me.TAB_DesignAlerts.Text = "&Design Alerts"
        '
        '_FRM_DesignAlerts
        '
        Me._FRM_DesignAlerts.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_DesignAlerts.Controls.Add(Me.Label3)
        Me._FRM_DesignAlerts.Controls.Add(Me.BTN_DAInvert)
        Me._FRM_DesignAlerts.Controls.Add(Me.BTN_DAAll)
        Me._FRM_DesignAlerts.Controls.Add(Me.BTN_DANone)
        Me._FRM_DesignAlerts.Controls.Add(Me.BTN_DAManager)
        Me._FRM_DesignAlerts.Controls.Add(Me.LST_DesignAlerts)
        Me._FRM_DesignAlerts.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_DesignAlerts.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_DesignAlerts.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_DesignAlerts.Location = New System.Drawing.Point(0, 0)
        Me._FRM_DesignAlerts.Name = "_FRM_DesignAlerts"
        Me._FRM_DesignAlerts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_DesignAlerts.Size = New System.Drawing.Size(708, 409)
        Me._FRM_DesignAlerts.TabIndex = 0
        Me._FRM_DesignAlerts.Text = "Frame1"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(26, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(185, 14)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "D&efined Design Alerts:"
        '
        'BTN_DAInvert
        '
        Me.BTN_DAInvert.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_DAInvert.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_DAInvert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_DAInvert.Location = New System.Drawing.Point(110, 183)
        Me.BTN_DAInvert.Name = "BTN_DAInvert"
        Me.BTN_DAInvert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_DAInvert.Size = New System.Drawing.Size(48, 21)
        Me.BTN_DAInvert.TabIndex = 4
        Me.BTN_DAInvert.Text = "Invert"
        Me.BTN_DAInvert.UseVisualStyleBackColor = False
        '
        'BTN_DAAll
        '
        Me.BTN_DAAll.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_DAAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_DAAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_DAAll.Location = New System.Drawing.Point(28, 183)
        Me.BTN_DAAll.Name = "BTN_DAAll"
        Me.BTN_DAAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_DAAll.Size = New System.Drawing.Size(41, 21)
        Me.BTN_DAAll.TabIndex = 2
        Me.BTN_DAAll.Text = "All"
        Me.BTN_DAAll.UseVisualStyleBackColor = False
        '
        'BTN_DANone
        '
        Me.BTN_DANone.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_DANone.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_DANone.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_DANone.Location = New System.Drawing.Point(69, 183)
        Me.BTN_DANone.Name = "BTN_DANone"
        Me.BTN_DANone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_DANone.Size = New System.Drawing.Size(41, 21)
        Me.BTN_DANone.TabIndex = 3
        Me.BTN_DANone.Text = "None"
        Me.BTN_DANone.UseVisualStyleBackColor = False
        '
        'BTN_DAManager
        '
        Me.BTN_DAManager.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_DAManager.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_DAManager.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_DAManager.Image = My.Resources.Resources.DesignAlertBlack_16
        Me.BTN_DAManager.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_DAManager.Location = New System.Drawing.Point(326, 183)
        Me.BTN_DAManager.Name = "BTN_DAManager"
        Me.BTN_DAManager.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_DAManager.Size = New System.Drawing.Size(150, 27)
        Me.BTN_DAManager.TabIndex = 5
        Me.BTN_DAManager.Text = "     Design Alert &Manager..."
        Me.BTN_DAManager.UseVisualStyleBackColor = False
        '
        'LST_DesignAlerts
        '
        Me.LST_DesignAlerts.BackColor = System.Drawing.SystemColors.Window
        Me.LST_DesignAlerts.CheckOnClick = True
        Me.LST_DesignAlerts.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_DesignAlerts.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_DesignAlerts.HorizontalScrollbar = True
        Me.LST_DesignAlerts.Location = New System.Drawing.Point(28, 33)
        Me.LST_DesignAlerts.Name = "LST_DesignAlerts"
        Me.LST_DesignAlerts.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_DesignAlerts.SelectedIndexLast = 0
        Me.LST_DesignAlerts.Size = New System.Drawing.Size(448, 148)
        Me.LST_DesignAlerts.TabIndex = 1
        '
        'TAB_Sizing
        '
        Me.TAB_Sizing.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Sizing.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_Sizing.Controls.Add(Me._FRM_TabFolder_2)
        Me.TAB_Sizing.Name = "TAB_Sizing"
        Me.TAB_Sizing.Size = New System.Drawing.Size(708, 409)
        Me.TAB_Sizing.TabVisible = True
        Me.TAB_Sizing.Text = "Si&zing"
        '
        '_FRM_TabFolder_2
        '
        Me._FRM_TabFolder_2.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_2.Controls.Add(Me.BTN_Constraints)
        Me._FRM_TabFolder_2.Controls.Add(Me.BTN_SizingSummary)
        Me._FRM_TabFolder_2.Controls.Add(Me.BTN_SelectConstraint_None)
        Me._FRM_TabFolder_2.Controls.Add(Me.BTN_SelectConstraint_All)
        Me._FRM_TabFolder_2.Controls.Add(Me.BTN_SelectConstraint_Invert)
        Me._FRM_TabFolder_2.Controls.Add(Me.LST_Constraints)
        Me._FRM_TabFolder_2.Controls.Add(Me.BTN_SetJctCost)
        Me._FRM_TabFolder_2.Controls.Add(Me.LST_CostsInfo)
        Me._FRM_TabFolder_2.Controls.Add(Me.FRM_Sizing)
        Me._FRM_TabFolder_2.Controls.Add(Me.LBL_Constraints)
        Me._FRM_TabFolder_2.Controls.Add(Me.LBL_CostDBDesc)
        Me._FRM_TabFolder_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_2.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_2.Name = "_FRM_TabFolder_2"
        Me._FRM_TabFolder_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_2.Size = New System.Drawing.Size(708, 409)
        Me._FRM_TabFolder_2.TabIndex = 0
        Me._FRM_TabFolder_2.Text = "Frame1"
        '
        'BTN_Constraints
        '
        Me.BTN_Constraints.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Constraints.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Constraints.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Constraints.Location = New System.Drawing.Point(422, 275)
        Me.BTN_Constraints.Name = "BTN_Constraints"
        Me.BTN_Constraints.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Constraints.Size = New System.Drawing.Size(118, 21)
        Me.BTN_Constraints.TabIndex = 10
        Me.BTN_Constraints.Text = "Sizing &Parameters..."
        Me.BTN_Constraints.UseVisualStyleBackColor = False
        '
        'BTN_SizingSummary
        '
        Me.BTN_SizingSummary.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SizingSummary.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SizingSummary.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SizingSummary.Location = New System.Drawing.Point(300, 275)
        Me.BTN_SizingSummary.Name = "BTN_SizingSummary"
        Me.BTN_SizingSummary.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SizingSummary.Size = New System.Drawing.Size(116, 21)
        Me.BTN_SizingSummary.TabIndex = 9
        Me.BTN_SizingSummary.Text = "Sizing Summar&y..."
        Me.BTN_SizingSummary.UseVisualStyleBackColor = False
        '
        'BTN_SelectConstraint_None
        '
        Me.BTN_SelectConstraint_None.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectConstraint_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectConstraint_None.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectConstraint_None.Location = New System.Drawing.Point(342, 248)
        Me.BTN_SelectConstraint_None.Name = "BTN_SelectConstraint_None"
        Me.BTN_SelectConstraint_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectConstraint_None.Size = New System.Drawing.Size(42, 21)
        Me.BTN_SelectConstraint_None.TabIndex = 7
        Me.BTN_SelectConstraint_None.Tag = "1"
        Me.BTN_SelectConstraint_None.Text = "None"
        Me.BTN_SelectConstraint_None.UseVisualStyleBackColor = False
        '
        'BTN_SelectConstraint_All
        '
        Me.BTN_SelectConstraint_All.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectConstraint_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectConstraint_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectConstraint_All.Location = New System.Drawing.Point(300, 248)
        Me.BTN_SelectConstraint_All.Name = "BTN_SelectConstraint_All"
        Me.BTN_SelectConstraint_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectConstraint_All.Size = New System.Drawing.Size(42, 21)
        Me.BTN_SelectConstraint_All.TabIndex = 6
        Me.BTN_SelectConstraint_All.Tag = "0"
        Me.BTN_SelectConstraint_All.Text = "All"
        Me.BTN_SelectConstraint_All.UseVisualStyleBackColor = False
        '
        'BTN_SelectConstraint_Invert
        '
        Me.BTN_SelectConstraint_Invert.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SelectConstraint_Invert.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SelectConstraint_Invert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SelectConstraint_Invert.Location = New System.Drawing.Point(384, 248)
        Me.BTN_SelectConstraint_Invert.Name = "BTN_SelectConstraint_Invert"
        Me.BTN_SelectConstraint_Invert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SelectConstraint_Invert.Size = New System.Drawing.Size(45, 21)
        Me.BTN_SelectConstraint_Invert.TabIndex = 8
        Me.BTN_SelectConstraint_Invert.Tag = "2"
        Me.BTN_SelectConstraint_Invert.Text = "Invert"
        Me.BTN_SelectConstraint_Invert.UseVisualStyleBackColor = False
        '
        'LST_Constraints
        '
        Me.LST_Constraints.BackColor = System.Drawing.SystemColors.Window
        Me.LST_Constraints.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_Constraints.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_Constraints.Location = New System.Drawing.Point(300, 163)
        Me.LST_Constraints.Name = "LST_Constraints"
        Me.LST_Constraints.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_Constraints.SelectedIndexLast = 0
        Me.LST_Constraints.Size = New System.Drawing.Size(384, 68)
        Me.LST_Constraints.Sorted = True
        Me.LST_Constraints.TabIndex = 5
        '
        'BTN_SetJctCost
        '
        Me.BTN_SetJctCost.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SetJctCost.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SetJctCost.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SetJctCost.Location = New System.Drawing.Point(300, 112)
        Me.BTN_SetJctCost.Name = "BTN_SetJctCost"
        Me.BTN_SetJctCost.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SetJctCost.Size = New System.Drawing.Size(155, 21)
        Me.BTN_SetJctCost.TabIndex = 3
        Me.BTN_SetJctCost.Text = "Cost Application..."
        Me.BTN_SetJctCost.UseVisualStyleBackColor = False
        '
        'LST_CostsInfo
        '
        Me.LST_CostsInfo.BackColor = System.Drawing.SystemColors.Window
        Me.LST_CostsInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_CostsInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_CostsInfo.Location = New System.Drawing.Point(300, 24)
        Me.LST_CostsInfo.Name = "LST_CostsInfo"
        Me.LST_CostsInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_CostsInfo.SelectedIndexLast = 0
        Me.LST_CostsInfo.Size = New System.Drawing.Size(384, 82)
        Me.LST_CostsInfo.TabIndex = 2
        '
        'FRM_Sizing
        '
        Me.FRM_Sizing.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Sizing.Controls.Add(Me.OPT_IncludeCost_DoNotInclude)
        Me.FRM_Sizing.Controls.Add(Me.OPT_IncludeCost_CostReportOnly)
        Me.FRM_Sizing.Controls.Add(Me.OPT_IncludeCost_All)
        Me.FRM_Sizing.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Sizing.Location = New System.Drawing.Point(14, 19)
        Me.FRM_Sizing.Name = "FRM_Sizing"
        Me.FRM_Sizing.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Sizing.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Sizing.Size = New System.Drawing.Size(268, 87)
        Me.FRM_Sizing.TabIndex = 0
        Me.FRM_Sizing.TabStop = False
        Me.FRM_Sizing.Text = "Sizing and Cost"
        '
        'OPT_IncludeCost_DoNotInclude
        '
        Me.OPT_IncludeCost_DoNotInclude.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_IncludeCost_DoNotInclude.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_IncludeCost_DoNotInclude.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_IncludeCost_DoNotInclude.Location = New System.Drawing.Point(10, 19)
        Me.OPT_IncludeCost_DoNotInclude.Name = "OPT_IncludeCost_DoNotInclude"
        Me.OPT_IncludeCost_DoNotInclude.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_IncludeCost_DoNotInclude.Size = New System.Drawing.Size(169, 19)
        Me.OPT_IncludeCost_DoNotInclude.TabIndex = 0
        Me.OPT_IncludeCost_DoNotInclude.TabStop = True
        Me.OPT_IncludeCost_DoNotInclude.Tag = "0"
        Me.OPT_IncludeCost_DoNotInclude.Text = "Do Not Inclu&de Cost"
        Me.OPT_IncludeCost_DoNotInclude.UseVisualStyleBackColor = False
        '
        'OPT_IncludeCost_CostReportOnly
        '
        Me.OPT_IncludeCost_CostReportOnly.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_IncludeCost_CostReportOnly.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_IncludeCost_CostReportOnly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_IncludeCost_CostReportOnly.Location = New System.Drawing.Point(10, 40)
        Me.OPT_IncludeCost_CostReportOnly.Name = "OPT_IncludeCost_CostReportOnly"
        Me.OPT_IncludeCost_CostReportOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_IncludeCost_CostReportOnly.Size = New System.Drawing.Size(249, 19)
        Me.OPT_IncludeCost_CostReportOnly.TabIndex = 1
        Me.OPT_IncludeCost_CostReportOnly.TabStop = True
        Me.OPT_IncludeCost_CostReportOnly.Tag = "1"
        Me.OPT_IncludeCost_CostReportOnly.Text = "Include Cost in Cost &Report Only"
        Me.OPT_IncludeCost_CostReportOnly.UseVisualStyleBackColor = False
        '
        'OPT_IncludeCost_All
        '
        Me.OPT_IncludeCost_All.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_IncludeCost_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_IncludeCost_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_IncludeCost_All.Location = New System.Drawing.Point(10, 60)
        Me.OPT_IncludeCost_All.Name = "OPT_IncludeCost_All"
        Me.OPT_IncludeCost_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_IncludeCost_All.Size = New System.Drawing.Size(249, 19)
        Me.OPT_IncludeCost_All.TabIndex = 2
        Me.OPT_IncludeCost_All.TabStop = True
        Me.OPT_IncludeCost_All.Tag = "2"
        Me.OPT_IncludeCost_All.Text = "&Include in Cost Report and Sizing Calculations"
        Me.OPT_IncludeCost_All.UseVisualStyleBackColor = False
        '
        'LBL_Constraints
        '
        Me.LBL_Constraints.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Constraints.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Constraints.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Constraints.Location = New System.Drawing.Point(300, 147)
        Me.LBL_Constraints.Name = "LBL_Constraints"
        Me.LBL_Constraints.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Constraints.Size = New System.Drawing.Size(168, 14)
        Me.LBL_Constraints.TabIndex = 4
        Me.LBL_Constraints.Text = "Design Requirements:"
        '
        'LBL_CostDBDesc
        '
        Me.LBL_CostDBDesc.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_CostDBDesc.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_CostDBDesc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_CostDBDesc.Location = New System.Drawing.Point(300, 8)
        Me.LBL_CostDBDesc.Name = "LBL_CostDBDesc"
        Me.LBL_CostDBDesc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_CostDBDesc.Size = New System.Drawing.Size(275, 14)
        Me.LBL_CostDBDesc.TabIndex = 1
        Me.LBL_CostDBDesc.Text = "Cost Information:"
        '
        'TAB_Notes
        '
        Me.TAB_Notes.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Notes.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_Notes.Controls.Add(Me._FRM_TabFolder_3)
        Me.TAB_Notes.Name = "TAB_Notes"
        Me.TAB_Notes.Size = New System.Drawing.Size(708, 409)
        Me.TAB_Notes.TabVisible = True
        Me.TAB_Notes.Text = "No&tes"
        '
        '_FRM_TabFolder_3
        '
        Me._FRM_TabFolder_3.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_3.Controls.Add(Me.TXT_Notes)
        Me._FRM_TabFolder_3.Controls.Add(Me.BTN_ClearText)
        Me._FRM_TabFolder_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_3.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_3.Name = "_FRM_TabFolder_3"
        Me._FRM_TabFolder_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_3.Size = New System.Drawing.Size(708, 409)
        Me._FRM_TabFolder_3.TabIndex = 0
        Me._FRM_TabFolder_3.Text = "Frame1"
        '
        'TXT_Notes
        '
        Me.TXT_Notes.AcceptsReturn = True
        Me.TXT_Notes.BackColor = System.Drawing.SystemColors.Window
        Me.TXT_Notes.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TXT_Notes.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TXT_Notes.Location = New System.Drawing.Point(20, 27)
        Me.TXT_Notes.MaxLength = 0
        Me.TXT_Notes.Multiline = True
        Me.TXT_Notes.Name = "TXT_Notes"
        Me.TXT_Notes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TXT_Notes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TXT_Notes.Size = New System.Drawing.Size(662, 255)
        Me.TXT_Notes.TabIndex = 0
        '
        'BTN_ClearText
        '
        Me.BTN_ClearText.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_ClearText.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_ClearText.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_ClearText.Location = New System.Drawing.Point(295, 299)
        Me.BTN_ClearText.Name = "BTN_ClearText"
        Me.BTN_ClearText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_ClearText.Size = New System.Drawing.Size(105, 21)
        Me.BTN_ClearText.TabIndex = 1
        Me.BTN_ClearText.Text = "Clear Te&xt"
        Me.BTN_ClearText.UseVisualStyleBackColor = False
        '
        'TAB_Status
        '
        Me.TAB_Status.Appearance.PageClient.BackColor = System.Drawing.SystemColors.Control
        Me.TAB_Status.Appearance.PageClient.Options.UseBackColor = True
        Me.TAB_Status.Controls.Add(Me._FRM_TabFolder_4)
        Me.TAB_Status.Name = "TAB_Status"
        Me.TAB_Status.Size = New System.Drawing.Size(708, 409)
        Me.TAB_Status.TabVisible = True
        Me.TAB_Status.Text = "&Status"
        '
        '_FRM_TabFolder_4
        '
        Me._FRM_TabFolder_4.BackColor = System.Drawing.SystemColors.Control
        Me._FRM_TabFolder_4.Controls.Add(Me.LST_Undefined)
        Me._FRM_TabFolder_4.Controls.Add(Me.LBL_Undefined)
        Me._FRM_TabFolder_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._FRM_TabFolder_4.Dock = System.Windows.Forms.DockStyle.Fill
        Me._FRM_TabFolder_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._FRM_TabFolder_4.Location = New System.Drawing.Point(0, 0)
        Me._FRM_TabFolder_4.Name = "_FRM_TabFolder_4"
        Me._FRM_TabFolder_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._FRM_TabFolder_4.Size = New System.Drawing.Size(708, 409)
        Me._FRM_TabFolder_4.TabIndex = 0
        Me._FRM_TabFolder_4.Text = "Frame1"
        '
        'LST_Undefined
        '
        Me.LST_Undefined.BackColor = System.Drawing.SystemColors.Window
        Me.LST_Undefined.Cursor = System.Windows.Forms.Cursors.Default
        Me.LST_Undefined.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LST_Undefined.Location = New System.Drawing.Point(20, 33)
        Me.LST_Undefined.Name = "LST_Undefined"
        Me.LST_Undefined.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LST_Undefined.SelectedIndexLast = 0
        Me.LST_Undefined.Size = New System.Drawing.Size(662, 251)
        Me.LST_Undefined.TabIndex = 1
        '
        'LBL_Undefined
        '
        Me.LBL_Undefined.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Undefined.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Undefined.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Undefined.Location = New System.Drawing.Point(17, 16)
        Me.LBL_Undefined.Name = "LBL_Undefined"
        Me.LBL_Undefined.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Undefined.Size = New System.Drawing.Size(208, 13)
        Me.LBL_Undefined.TabIndex = 0
        Me.LBL_Undefined.Text = "Undefined Items:"
        '
        'LBL_ReadOnly
        '
        Me.LBL_ReadOnly.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_ReadOnly.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ReadOnly.ForeColor = System.Drawing.Color.Red
        Me.LBL_ReadOnly.Location = New System.Drawing.Point(269, 6)
        Me.LBL_ReadOnly.Name = "LBL_ReadOnly"
        Me.LBL_ReadOnly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ReadOnly.Size = New System.Drawing.Size(86, 27)
        Me.LBL_ReadOnly.TabIndex = 6
        Me.LBL_ReadOnly.Text = "READ-ONLY INFORMATION"
        Me.LBL_ReadOnly.Visible = False
        '
        'LBL_JctNumber
        '
        Me.LBL_JctNumber.AutoSize = True
        Me.LBL_JctNumber.BackColor = System.Drawing.Color.Transparent
        Me.LBL_JctNumber.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_JctNumber.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_JctNumber.Location = New System.Drawing.Point(19, 16)
        Me.LBL_JctNumber.Name = "LBL_JctNumber"
        Me.LBL_JctNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_JctNumber.Size = New System.Drawing.Size(47, 13)
        Me.LBL_JctNumber.TabIndex = 4
        Me.LBL_JctNumber.Text = "Num&ber:"
        Me.LBL_JctNumber.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LBL_SameAs
        '
        Me.LBL_SameAs.AutoSize = True
        Me.LBL_SameAs.BackColor = System.Drawing.Color.Transparent
        Me.LBL_SameAs.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_SameAs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_SameAs.Location = New System.Drawing.Point(19, 85)
        Me.LBL_SameAs.Name = "LBL_SameAs"
        Me.LBL_SameAs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_SameAs.Size = New System.Drawing.Size(109, 13)
        Me.LBL_SameAs.TabIndex = 11
        Me.LBL_SameAs.Text = "Copy Data From J&ct..."
        '
        'LBL_Name
        '
        Me.LBL_Name.AutoSize = True
        Me.LBL_Name.BackColor = System.Drawing.Color.Transparent
        Me.LBL_Name.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Name.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Name.Location = New System.Drawing.Point(19, 39)
        Me.LBL_Name.Name = "LBL_Name"
        Me.LBL_Name.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Name.Size = New System.Drawing.Size(38, 13)
        Me.LBL_Name.TabIndex = 7
        Me.LBL_Name.Text = "Na&me:"
        '
        'LBL_CustomList
        '
        Me.LBL_CustomList.AutoSize = True
        Me.LBL_CustomList.BackColor = System.Drawing.Color.Transparent
        Me.LBL_CustomList.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_CustomList.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_CustomList.Location = New System.Drawing.Point(19, 62)
        Me.LBL_CustomList.Name = "LBL_CustomList"
        Me.LBL_CustomList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_CustomList.Size = New System.Drawing.Size(75, 13)
        Me.LBL_CustomList.TabIndex = 9
        Me.LBL_CustomList.Text = "D&atabase List:"
        '
        'CMB_SameAs
        '
        Me.CMB_SameAs.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_SameAs.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_SameAs.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_SameAs.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_SameAs.Location = New System.Drawing.Point(128, 82)
        Me.CMB_SameAs.Name = "CMB_SameAs"
        Me.CMB_SameAs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_SameAs.Size = New System.Drawing.Size(220, 21)
        Me.CMB_SameAs.TabIndex = 12
        '
        'CMB_Name
        '
        Me.CMB_Name.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_Name.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_Name.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_Name.Location = New System.Drawing.Point(128, 35)
        Me.CMB_Name.Name = "CMB_Name"
        Me.CMB_Name.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_Name.Size = New System.Drawing.Size(220, 21)
        Me.CMB_Name.Sorted = True
        Me.CMB_Name.TabIndex = 8
        '
        'CMB_CustomList
        '
        Me.CMB_CustomList.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_CustomList.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_CustomList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CMB_CustomList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_CustomList.Location = New System.Drawing.Point(128, 58)
        Me.CMB_CustomList.Name = "CMB_CustomList"
        Me.CMB_CustomList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_CustomList.Size = New System.Drawing.Size(220, 21)
        Me.CMB_CustomList.Sorted = True
        Me.CMB_CustomList.TabIndex = 10
        '
        'ElbowForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(727, 568)
        Me.Controls.Add(Me.FRM_Elevation)
        Me.Controls.Add(Me.FRM_Pipes)
        Me.Controls.Add(Me.CMB_SameAs)
        Me.Controls.Add(Me.BTN_Jump)
        Me.Controls.Add(Me.CMB_Name)
        Me.Controls.Add(Me.BTN_OK)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_Help)
        Me.Controls.Add(Me.TXT_JctNumber)
        Me.Controls.Add(Me.CMB_CustomList)
        Me.Controls.Add(Me.TAB_Specs)
        Me.Controls.Add(Me.LBL_ReadOnly)
        Me.Controls.Add(Me.LBL_JctNumber)
        Me.Controls.Add(Me.LBL_SameAs)
        Me.Controls.Add(Me.LBL_Name)
        Me.Controls.Add(Me.LBL_CustomList)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(99, 146)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ElbowForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Bend Properties"
        Me.FRM_Elevation.ResumeLayout(False)
        Me.FRM_Elevation.PerformLayout()
        Me.FRM_Pipes.ResumeLayout(False)
        Me.FRM_Pipes.PerformLayout()
        CType(Me.TAB_Specs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_Specs.ResumeLayout(False)
        Me.TAB_BendModel.ResumeLayout(False)
        Me._FRM_TabFolder_0.ResumeLayout(False)
        Me._FRM_TabFolder_0.PerformLayout()
        CType(Me.IMG_3KEquation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FRM_RestrictedArea.ResumeLayout(False)
        Me.FRM_RestrictedArea.PerformLayout()
        Me.FRM_BaseAreaType.ResumeLayout(False)
        Me.FRM_BaseAreaType.PerformLayout()
        Me.FRM_Type.ResumeLayout(False)
        Me.FRM_Angle.ResumeLayout(False)
        Me.FRM_Angle.PerformLayout()
        CType(Me.IMG_Mitre90, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMG_Standard90, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMG_Smooth90, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TAB_Curve, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_Curve.ResumeLayout(False)
        Me.TAB_CurveTab.ResumeLayout(False)
        Me.TAB_CurveTab.PerformLayout()
        Me.mEditGrid.ResumeLayout(False)
        CType(Me.GRD_LossMultiplier, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMG_Mitre45, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMG_Standard45, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMG_Smooth45, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_Optional.ResumeLayout(False)
        Me._FRM_TabFolder_1.ResumeLayout(False)
        Me.FRM_Display.ResumeLayout(False)
        Me.FRM_InitialPressure.ResumeLayout(False)
        Me.FRM_InitialPressure.PerformLayout()
        Me.FRM_Design.ResumeLayout(False)
        Me.FRM_Design.PerformLayout()
        Me.FRM_Icon.ResumeLayout(False)
        CType(Me.IMG_Icon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TAB_DesignAlerts.ResumeLayout(False)
        Me._FRM_DesignAlerts.ResumeLayout(False)
        Me.TAB_Sizing.ResumeLayout(False)
        Me._FRM_TabFolder_2.ResumeLayout(False)
        Me.FRM_Sizing.ResumeLayout(False)
        Me.TAB_Notes.ResumeLayout(False)
        Me._FRM_TabFolder_3.ResumeLayout(False)
        Me._FRM_TabFolder_3.PerformLayout()
        Me.TAB_Status.ResumeLayout(False)
        Me._FRM_TabFolder_4.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
