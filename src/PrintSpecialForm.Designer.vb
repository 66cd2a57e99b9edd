<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class PrintSpecialForm
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		Call InitListControls(Me)
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents BTN_PrintFormat As System.Windows.Forms.Button
	Public WithEvents OPT_Orient_Landscape As System.Windows.Forms.RadioButton
	Public WithEvents OPT_Orient_Portrait As System.Windows.Forms.RadioButton
	Public WithEvents IMG_imgOrient_Landscape As System.Windows.Forms.PictureBox
	Public WithEvents IMG_imgOrient_Portrait As System.Windows.Forms.PictureBox
	Public WithEvents FRM_Orientation As System.Windows.Forms.GroupBox
	Public WithEvents CMB_Pages As CodeBase.AFTComboBox
	Public WithEvents OPT_Type_FitToMultiple As System.Windows.Forms.RadioButton
	Public WithEvents CHK_Vertical As System.Windows.Forms.CheckBox
	Public WithEvents CHK_Horizontal As System.Windows.Forms.CheckBox
	Public WithEvents OPT_Type_Normal As System.Windows.Forms.RadioButton
	Public WithEvents OPT_Type_FitOnOne As System.Windows.Forms.RadioButton
	Public WithEvents LBL_Pages As System.Windows.Forms.Label
	Public WithEvents FRM_Options As System.Windows.Forms.GroupBox
	Public WithEvents CHK_PrintGrid As System.Windows.Forms.CheckBox
	Public WithEvents CHK_BackgroundPicture As System.Windows.Forms.CheckBox
	Public WithEvents CHK_Monochrome As System.Windows.Forms.CheckBox
	Public WithEvents OPT_PrintIcons_WorkspaceColor As System.Windows.Forms.RadioButton
	Public WithEvents OPT_PrintIcons_BlackAndWhite As System.Windows.Forms.RadioButton
	Public WithEvents FRA_Print As System.Windows.Forms.GroupBox
	Public WithEvents BTN_Help As System.Windows.Forms.Button
	Public WithEvents BTN_Cancel As System.Windows.Forms.Button
	Public WithEvents BTN_Print As System.Windows.Forms.Button
	Public WithEvents CHK_Hidden As System.Windows.Forms.CheckBox
	Public WithEvents CHK_Selected As System.Windows.Forms.CheckBox
	Public WithEvents FRM_Special As System.Windows.Forms.GroupBox
	Public WithEvents BTN_Preview As System.Windows.Forms.Button
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PrintSpecialForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.BTN_PrintFormat = New System.Windows.Forms.Button()
        Me.FRM_Orientation = New System.Windows.Forms.GroupBox()
        Me.OPT_Orient_Landscape = New System.Windows.Forms.RadioButton()
        Me.OPT_Orient_Portrait = New System.Windows.Forms.RadioButton()
        Me.IMG_imgOrient_Landscape = New System.Windows.Forms.PictureBox()
        Me.IMG_imgOrient_Portrait = New System.Windows.Forms.PictureBox()
        Me.FRM_Options = New System.Windows.Forms.GroupBox()
        Me.CMB_Pages = New CodeBase.AFTComboBox()
        Me.OPT_Type_FitToMultiple = New System.Windows.Forms.RadioButton()
        Me.CHK_Vertical = New System.Windows.Forms.CheckBox()
        Me.CHK_Horizontal = New System.Windows.Forms.CheckBox()
        Me.OPT_Type_Normal = New System.Windows.Forms.RadioButton()
        Me.OPT_Type_FitOnOne = New System.Windows.Forms.RadioButton()
        Me.LBL_Pages = New System.Windows.Forms.Label()
        Me.FRA_Print = New System.Windows.Forms.GroupBox()
        Me.CHK_PrintGrid = New System.Windows.Forms.CheckBox()
        Me.CHK_BackgroundPicture = New System.Windows.Forms.CheckBox()
        Me.CHK_Monochrome = New System.Windows.Forms.CheckBox()
        Me.OPT_PrintIcons_WorkspaceColor = New System.Windows.Forms.RadioButton()
        Me.OPT_PrintIcons_BlackAndWhite = New System.Windows.Forms.RadioButton()
        Me.BTN_Help = New System.Windows.Forms.Button()
        Me.BTN_Cancel = New System.Windows.Forms.Button()
        Me.BTN_Print = New System.Windows.Forms.Button()
        Me.FRM_Special = New System.Windows.Forms.GroupBox()
        Me.CHK_Hidden = New System.Windows.Forms.CheckBox()
        Me.CHK_Selected = New System.Windows.Forms.CheckBox()
        Me.BTN_Preview = New System.Windows.Forms.Button()
        Me.FRM_Orientation.SuspendLayout()
        CType(Me.IMG_imgOrient_Landscape, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IMG_imgOrient_Portrait, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_Options.SuspendLayout()
        Me.FRA_Print.SuspendLayout()
        Me.FRM_Special.SuspendLayout()
        Me.SuspendLayout()
        '
        'BTN_PrintFormat
        '
        Me.BTN_PrintFormat.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_PrintFormat.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_PrintFormat.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_PrintFormat.Image = CType(resources.GetObject("BTN_PrintFormat.Image"), System.Drawing.Image)
        Me.BTN_PrintFormat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_PrintFormat.Location = New System.Drawing.Point(10, 231)
        Me.BTN_PrintFormat.Name = "BTN_PrintFormat"
        Me.BTN_PrintFormat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_PrintFormat.Size = New System.Drawing.Size(101, 25)
        Me.BTN_PrintFormat.TabIndex = 4
        Me.BTN_PrintFormat.Text = "P&rint Content..."
        Me.BTN_PrintFormat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BTN_PrintFormat.UseVisualStyleBackColor = False
        Me.BTN_PrintFormat.Visible = False
        '
        'FRM_Orientation
        '
        Me.FRM_Orientation.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Orientation.Controls.Add(Me.OPT_Orient_Landscape)
        Me.FRM_Orientation.Controls.Add(Me.OPT_Orient_Portrait)
        Me.FRM_Orientation.Controls.Add(Me.IMG_imgOrient_Landscape)
        Me.FRM_Orientation.Controls.Add(Me.IMG_imgOrient_Portrait)
        Me.FRM_Orientation.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Orientation.Location = New System.Drawing.Point(265, 5)
        Me.FRM_Orientation.Name = "FRM_Orientation"
        Me.FRM_Orientation.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Orientation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Orientation.Size = New System.Drawing.Size(216, 73)
        Me.FRM_Orientation.TabIndex = 2
        Me.FRM_Orientation.TabStop = False
        Me.FRM_Orientation.Text = "Orientation"
        '
        'OPT_Orient_Landscape
        '
        Me.OPT_Orient_Landscape.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Orient_Landscape.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Orient_Landscape.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Orient_Landscape.Location = New System.Drawing.Point(123, 29)
        Me.OPT_Orient_Landscape.Name = "OPT_Orient_Landscape"
        Me.OPT_Orient_Landscape.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Orient_Landscape.Size = New System.Drawing.Size(84, 21)
        Me.OPT_Orient_Landscape.TabIndex = 1
        Me.OPT_Orient_Landscape.TabStop = True
        Me.OPT_Orient_Landscape.Tag = "1"
        Me.OPT_Orient_Landscape.Text = "&Landscape"
        Me.OPT_Orient_Landscape.UseVisualStyleBackColor = False
        '
        'OPT_Orient_Portrait
        '
        Me.OPT_Orient_Portrait.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Orient_Portrait.Checked = True
        Me.OPT_Orient_Portrait.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Orient_Portrait.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Orient_Portrait.Location = New System.Drawing.Point(55, 29)
        Me.OPT_Orient_Portrait.Name = "OPT_Orient_Portrait"
        Me.OPT_Orient_Portrait.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Orient_Portrait.Size = New System.Drawing.Size(61, 21)
        Me.OPT_Orient_Portrait.TabIndex = 0
        Me.OPT_Orient_Portrait.TabStop = True
        Me.OPT_Orient_Portrait.Tag = "0"
        Me.OPT_Orient_Portrait.Text = "P&ortrait"
        Me.OPT_Orient_Portrait.UseVisualStyleBackColor = False
        '
        'IMG_imgOrient_Landscape
        '
        Me.IMG_imgOrient_Landscape.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_imgOrient_Landscape.Image = CType(resources.GetObject("IMG_imgOrient_Landscape.Image"), System.Drawing.Image)
        Me.IMG_imgOrient_Landscape.Location = New System.Drawing.Point(15, 25)
        Me.IMG_imgOrient_Landscape.Name = "IMG_imgOrient_Landscape"
        Me.IMG_imgOrient_Landscape.Size = New System.Drawing.Size(32, 32)
        Me.IMG_imgOrient_Landscape.TabIndex = 19
        Me.IMG_imgOrient_Landscape.TabStop = False
        Me.IMG_imgOrient_Landscape.Visible = False
        '
        'IMG_imgOrient_Portrait
        '
        Me.IMG_imgOrient_Portrait.Cursor = System.Windows.Forms.Cursors.Default
        Me.IMG_imgOrient_Portrait.Image = CType(resources.GetObject("IMG_imgOrient_Portrait.Image"), System.Drawing.Image)
        Me.IMG_imgOrient_Portrait.Location = New System.Drawing.Point(15, 25)
        Me.IMG_imgOrient_Portrait.Name = "IMG_imgOrient_Portrait"
        Me.IMG_imgOrient_Portrait.Size = New System.Drawing.Size(32, 32)
        Me.IMG_imgOrient_Portrait.TabIndex = 20
        Me.IMG_imgOrient_Portrait.TabStop = False
        '
        'FRM_Options
        '
        Me.FRM_Options.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Options.Controls.Add(Me.CMB_Pages)
        Me.FRM_Options.Controls.Add(Me.OPT_Type_FitToMultiple)
        Me.FRM_Options.Controls.Add(Me.CHK_Vertical)
        Me.FRM_Options.Controls.Add(Me.CHK_Horizontal)
        Me.FRM_Options.Controls.Add(Me.OPT_Type_Normal)
        Me.FRM_Options.Controls.Add(Me.OPT_Type_FitOnOne)
        Me.FRM_Options.Controls.Add(Me.LBL_Pages)
        Me.FRM_Options.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Options.Location = New System.Drawing.Point(10, 5)
        Me.FRM_Options.Name = "FRM_Options"
        Me.FRM_Options.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Options.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Options.Size = New System.Drawing.Size(243, 124)
        Me.FRM_Options.TabIndex = 0
        Me.FRM_Options.TabStop = False
        Me.FRM_Options.Text = "Layout"
        '
        'CMB_Pages
        '
        Me.CMB_Pages.BackColor = System.Drawing.SystemColors.Window
        Me.CMB_Pages.Cursor = System.Windows.Forms.Cursors.Default
        Me.CMB_Pages.Enabled = False
        Me.CMB_Pages.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CMB_Pages.Location = New System.Drawing.Point(144, 37)
        Me.CMB_Pages.Name = "CMB_Pages"
        Me.CMB_Pages.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CMB_Pages.Size = New System.Drawing.Size(56, 21)
        Me.CMB_Pages.TabIndex = 2
        Me.CMB_Pages.Text = "Combo1"
        '
        'OPT_Type_FitToMultiple
        '
        Me.OPT_Type_FitToMultiple.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Type_FitToMultiple.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Type_FitToMultiple.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Type_FitToMultiple.Location = New System.Drawing.Point(16, 36)
        Me.OPT_Type_FitToMultiple.Name = "OPT_Type_FitToMultiple"
        Me.OPT_Type_FitToMultiple.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Type_FitToMultiple.Size = New System.Drawing.Size(175, 20)
        Me.OPT_Type_FitToMultiple.TabIndex = 1
        Me.OPT_Type_FitToMultiple.TabStop = True
        Me.OPT_Type_FitToMultiple.Tag = "1"
        Me.OPT_Type_FitToMultiple.Text = "Fit to &Multiple Pages"
        Me.OPT_Type_FitToMultiple.UseVisualStyleBackColor = False
        '
        'CHK_Vertical
        '
        Me.CHK_Vertical.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_Vertical.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_Vertical.Enabled = False
        Me.CHK_Vertical.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_Vertical.Location = New System.Drawing.Point(28, 99)
        Me.CHK_Vertical.Name = "CHK_Vertical"
        Me.CHK_Vertical.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_Vertical.Size = New System.Drawing.Size(141, 20)
        Me.CHK_Vertical.TabIndex = 6
        Me.CHK_Vertical.Text = "C&enter Vertical"
        Me.CHK_Vertical.UseVisualStyleBackColor = False
        '
        'CHK_Horizontal
        '
        Me.CHK_Horizontal.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_Horizontal.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_Horizontal.Enabled = False
        Me.CHK_Horizontal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_Horizontal.Location = New System.Drawing.Point(28, 79)
        Me.CHK_Horizontal.Name = "CHK_Horizontal"
        Me.CHK_Horizontal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_Horizontal.Size = New System.Drawing.Size(141, 20)
        Me.CHK_Horizontal.TabIndex = 5
        Me.CHK_Horizontal.Text = "Center Hori&zontal"
        Me.CHK_Horizontal.UseVisualStyleBackColor = False
        '
        'OPT_Type_Normal
        '
        Me.OPT_Type_Normal.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Type_Normal.Checked = True
        Me.OPT_Type_Normal.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Type_Normal.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Type_Normal.Location = New System.Drawing.Point(16, 17)
        Me.OPT_Type_Normal.Name = "OPT_Type_Normal"
        Me.OPT_Type_Normal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Type_Normal.Size = New System.Drawing.Size(175, 20)
        Me.OPT_Type_Normal.TabIndex = 0
        Me.OPT_Type_Normal.TabStop = True
        Me.OPT_Type_Normal.Tag = "0"
        Me.OPT_Type_Normal.Text = "Print &Normal"
        Me.OPT_Type_Normal.UseVisualStyleBackColor = False
        '
        'OPT_Type_FitOnOne
        '
        Me.OPT_Type_FitOnOne.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_Type_FitOnOne.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_Type_FitOnOne.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_Type_FitOnOne.Location = New System.Drawing.Point(16, 56)
        Me.OPT_Type_FitOnOne.Name = "OPT_Type_FitOnOne"
        Me.OPT_Type_FitOnOne.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_Type_FitOnOne.Size = New System.Drawing.Size(175, 20)
        Me.OPT_Type_FitOnOne.TabIndex = 4
        Me.OPT_Type_FitOnOne.TabStop = True
        Me.OPT_Type_FitOnOne.Tag = "2"
        Me.OPT_Type_FitOnOne.Text = "&Fit on One Page"
        Me.OPT_Type_FitOnOne.UseVisualStyleBackColor = False
        '
        'LBL_Pages
        '
        Me.LBL_Pages.BackColor = System.Drawing.SystemColors.Control
        Me.LBL_Pages.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_Pages.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LBL_Pages.Location = New System.Drawing.Point(204, 40)
        Me.LBL_Pages.Name = "LBL_Pages"
        Me.LBL_Pages.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_Pages.Size = New System.Drawing.Size(34, 18)
        Me.LBL_Pages.TabIndex = 3
        Me.LBL_Pages.Text = "x 1"
        '
        'FRA_Print
        '
        Me.FRA_Print.BackColor = System.Drawing.SystemColors.Control
        Me.FRA_Print.Controls.Add(Me.CHK_PrintGrid)
        Me.FRA_Print.Controls.Add(Me.CHK_BackgroundPicture)
        Me.FRA_Print.Controls.Add(Me.CHK_Monochrome)
        Me.FRA_Print.Controls.Add(Me.OPT_PrintIcons_WorkspaceColor)
        Me.FRA_Print.Controls.Add(Me.OPT_PrintIcons_BlackAndWhite)
        Me.FRA_Print.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRA_Print.Location = New System.Drawing.Point(265, 82)
        Me.FRA_Print.Name = "FRA_Print"
        Me.FRA_Print.Padding = New System.Windows.Forms.Padding(0)
        Me.FRA_Print.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRA_Print.Size = New System.Drawing.Size(216, 141)
        Me.FRA_Print.TabIndex = 3
        Me.FRA_Print.TabStop = False
        Me.FRA_Print.Text = "Graphics"
        '
        'CHK_PrintGrid
        '
        Me.CHK_PrintGrid.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_PrintGrid.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_PrintGrid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_PrintGrid.Location = New System.Drawing.Point(16, 112)
        Me.CHK_PrintGrid.Name = "CHK_PrintGrid"
        Me.CHK_PrintGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_PrintGrid.Size = New System.Drawing.Size(146, 21)
        Me.CHK_PrintGrid.TabIndex = 4
        Me.CHK_PrintGrid.Text = "Print &Grid"
        Me.CHK_PrintGrid.UseVisualStyleBackColor = False
        '
        'CHK_BackgroundPicture
        '
        Me.CHK_BackgroundPicture.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_BackgroundPicture.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_BackgroundPicture.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_BackgroundPicture.Location = New System.Drawing.Point(16, 91)
        Me.CHK_BackgroundPicture.Name = "CHK_BackgroundPicture"
        Me.CHK_BackgroundPicture.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_BackgroundPicture.Size = New System.Drawing.Size(191, 21)
        Me.CHK_BackgroundPicture.TabIndex = 3
        Me.CHK_BackgroundPicture.Text = "Print Bac&kground Picture"
        Me.CHK_BackgroundPicture.UseVisualStyleBackColor = False
        '
        'CHK_Monochrome
        '
        Me.CHK_Monochrome.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_Monochrome.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_Monochrome.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_Monochrome.Location = New System.Drawing.Point(16, 20)
        Me.CHK_Monochrome.Name = "CHK_Monochrome"
        Me.CHK_Monochrome.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_Monochrome.Size = New System.Drawing.Size(179, 21)
        Me.CHK_Monochrome.TabIndex = 0
        Me.CHK_Monochrome.Text = "&All Graphics Black and White"
        Me.CHK_Monochrome.UseVisualStyleBackColor = False
        '
        'OPT_PrintIcons_WorkspaceColor
        '
        Me.OPT_PrintIcons_WorkspaceColor.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_PrintIcons_WorkspaceColor.Checked = True
        Me.OPT_PrintIcons_WorkspaceColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_PrintIcons_WorkspaceColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_PrintIcons_WorkspaceColor.Location = New System.Drawing.Point(24, 48)
        Me.OPT_PrintIcons_WorkspaceColor.Name = "OPT_PrintIcons_WorkspaceColor"
        Me.OPT_PrintIcons_WorkspaceColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_PrintIcons_WorkspaceColor.Size = New System.Drawing.Size(185, 19)
        Me.OPT_PrintIcons_WorkspaceColor.TabIndex = 1
        Me.OPT_PrintIcons_WorkspaceColor.TabStop = True
        Me.OPT_PrintIcons_WorkspaceColor.Tag = "0"
        Me.OPT_PrintIcons_WorkspaceColor.Text = "Icons Same Color as &Workspace"
        Me.OPT_PrintIcons_WorkspaceColor.UseVisualStyleBackColor = False
        '
        'OPT_PrintIcons_BlackAndWhite
        '
        Me.OPT_PrintIcons_BlackAndWhite.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_PrintIcons_BlackAndWhite.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_PrintIcons_BlackAndWhite.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_PrintIcons_BlackAndWhite.Location = New System.Drawing.Point(24, 68)
        Me.OPT_PrintIcons_BlackAndWhite.Name = "OPT_PrintIcons_BlackAndWhite"
        Me.OPT_PrintIcons_BlackAndWhite.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_PrintIcons_BlackAndWhite.Size = New System.Drawing.Size(161, 19)
        Me.OPT_PrintIcons_BlackAndWhite.TabIndex = 2
        Me.OPT_PrintIcons_BlackAndWhite.TabStop = True
        Me.OPT_PrintIcons_BlackAndWhite.Tag = "1"
        Me.OPT_PrintIcons_BlackAndWhite.Text = "Icons &Black and White "
        Me.OPT_PrintIcons_BlackAndWhite.UseVisualStyleBackColor = False
        '
        'BTN_Help
        '
        Me.BTN_Help.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Help.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Help.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Help.Image = My.Resources.Resources.aft16_Help
        Me.BTN_Help.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Help.Location = New System.Drawing.Point(117, 231)
        Me.BTN_Help.Name = "BTN_Help"
        Me.BTN_Help.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Help.Size = New System.Drawing.Size(74, 25)
        Me.BTN_Help.TabIndex = 5
        Me.BTN_Help.Text = "   &Help"
        Me.BTN_Help.UseVisualStyleBackColor = False
        '
        'BTN_Cancel
        '
        Me.BTN_Cancel.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Cancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BTN_Cancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Cancel.Image = My.Resources.Resources.aft16_db_cancel_2
        Me.BTN_Cancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BTN_Cancel.Location = New System.Drawing.Point(390, 231)
        Me.BTN_Cancel.Name = "BTN_Cancel"
        Me.BTN_Cancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Cancel.Size = New System.Drawing.Size(91, 25)
        Me.BTN_Cancel.TabIndex = 8
        Me.BTN_Cancel.Text = "   &Cancel"
        Me.BTN_Cancel.UseVisualStyleBackColor = False
        '
        'BTN_Print
        '
        Me.BTN_Print.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Print.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Print.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Print.Location = New System.Drawing.Point(294, 231)
        Me.BTN_Print.Name = "BTN_Print"
        Me.BTN_Print.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Print.Size = New System.Drawing.Size(91, 25)
        Me.BTN_Print.TabIndex = 7
        Me.BTN_Print.Text = "&Print"
        Me.BTN_Print.UseVisualStyleBackColor = False
        '
        'FRM_Special
        '
        Me.FRM_Special.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_Special.Controls.Add(Me.CHK_Hidden)
        Me.FRM_Special.Controls.Add(Me.CHK_Selected)
        Me.FRM_Special.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FRM_Special.Location = New System.Drawing.Point(10, 134)
        Me.FRM_Special.Name = "FRM_Special"
        Me.FRM_Special.Padding = New System.Windows.Forms.Padding(0)
        Me.FRM_Special.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.FRM_Special.Size = New System.Drawing.Size(243, 88)
        Me.FRM_Special.TabIndex = 1
        Me.FRM_Special.TabStop = False
        Me.FRM_Special.Text = "Special"
        '
        'CHK_Hidden
        '
        Me.CHK_Hidden.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_Hidden.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_Hidden.Enabled = False
        Me.CHK_Hidden.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_Hidden.Location = New System.Drawing.Point(16, 53)
        Me.CHK_Hidden.Name = "CHK_Hidden"
        Me.CHK_Hidden.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_Hidden.Size = New System.Drawing.Size(211, 17)
        Me.CHK_Hidden.TabIndex = 1
        Me.CHK_Hidden.Text = "Include Hi&dden Pipes and Junctions"
        Me.CHK_Hidden.UseVisualStyleBackColor = False
        '
        'CHK_Selected
        '
        Me.CHK_Selected.BackColor = System.Drawing.SystemColors.Control
        Me.CHK_Selected.Cursor = System.Windows.Forms.Cursors.Default
        Me.CHK_Selected.Enabled = False
        Me.CHK_Selected.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CHK_Selected.Location = New System.Drawing.Point(16, 23)
        Me.CHK_Selected.Name = "CHK_Selected"
        Me.CHK_Selected.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CHK_Selected.Size = New System.Drawing.Size(216, 24)
        Me.CHK_Selected.TabIndex = 0
        Me.CHK_Selected.Text = "Only Print &Selected Pipes and Junctions"
        Me.CHK_Selected.UseVisualStyleBackColor = False
        '
        'BTN_Preview
        '
        Me.BTN_Preview.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Preview.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Preview.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Preview.Location = New System.Drawing.Point(197, 231)
        Me.BTN_Preview.Name = "BTN_Preview"
        Me.BTN_Preview.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Preview.Size = New System.Drawing.Size(91, 25)
        Me.BTN_Preview.TabIndex = 6
        Me.BTN_Preview.Text = "Print Pre&view..."
        Me.BTN_Preview.UseVisualStyleBackColor = False
        '
        'PrintSpecialForm
        '
        Me.AcceptButton = Me.BTN_Preview
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.BTN_Cancel
        Me.ClientSize = New System.Drawing.Size(491, 264)
        Me.Controls.Add(Me.BTN_PrintFormat)
        Me.Controls.Add(Me.FRM_Orientation)
        Me.Controls.Add(Me.FRM_Options)
        Me.Controls.Add(Me.FRA_Print)
        Me.Controls.Add(Me.BTN_Help)
        Me.Controls.Add(Me.BTN_Cancel)
        Me.Controls.Add(Me.BTN_Print)
        Me.Controls.Add(Me.FRM_Special)
        Me.Controls.Add(Me.BTN_Preview)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(399, 198)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PrintSpecialForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Print Preview/Special"
        Me.FRM_Orientation.ResumeLayout(False)
        CType(Me.IMG_imgOrient_Landscape, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMG_imgOrient_Portrait, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FRM_Options.ResumeLayout(False)
        Me.FRA_Print.ResumeLayout(False)
        Me.FRM_Special.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
