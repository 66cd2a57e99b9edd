<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SizingCandidateSetsUC
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SizingCandidateSetsUC))
        Me.mEditSets = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mSaveSet = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSaveAllSets = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mExportToExcel = New System.Windows.Forms.ToolStripMenuItem()
        Me.PNL_CandidateSets = New System.Windows.Forms.Panel()
        Me.SPL_CandidateSets = New System.Windows.Forms.Splitter()
        Me.mCandSetList = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.mAddSelToCandSet = New System.Windows.Forms.ToolStripMenuItem()
        Me.PipesInGroupToolTip = New System.Windows.Forms.ToolTip()
        Me.TIM_ShowLock = New System.Windows.Forms.Timer(Me.components)
        Me.mEditSetApp = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.PNL_AssignSets = New CodeBase.AFTPanelXpand()
        Me.PNL_DRAssignControls = New System.Windows.Forms.Panel()
        Me.GRD_SetApplication = New CodeBase.RENVEVIAGrid()
        Me.FRM_ButtonHolder = New CodeBase.AFTPanel()
        Me.BTN_AssignSet = New DevExpress.XtraEditors.DropDownButton()
        Me.FRM_AssignSet_Buttons = New System.Windows.Forms.Panel()
        Me.LBL_CSInfo2 = New System.Windows.Forms.Label()
        Me.BTN_Select_All = New System.Windows.Forms.Button()
        Me.BTN_Select_Workspace = New System.Windows.Forms.Button()
        Me.BTN_Select_Invert = New System.Windows.Forms.Button()
        Me.BTN_Select_Special = New System.Windows.Forms.Button()
        Me.BTN_Select_None = New System.Windows.Forms.Button()
        Me.LBL_ShowSelectedCount = New System.Windows.Forms.Label()
        Me.OPT_SetApplication_All = New System.Windows.Forms.RadioButton()
        Me.OPT_SetApplication_CollapseAll = New System.Windows.Forms.RadioButton()
        Me.PNL_DefineSets = New CodeBase.AFTPanelXpand()
        Me.PNL_DRDefineControls = New System.Windows.Forms.Panel()
        Me.GRD_CandidateSets = New CodeBase.RENVEVIAGrid()
        Me.FRM_DefineSets_ButtonsBottom = New System.Windows.Forms.Panel()
        Me.OPT_CandidateSets_All = New System.Windows.Forms.RadioButton()
        Me.OPT_CandidateSets_CollapseAll = New System.Windows.Forms.RadioButton()
        Me.FRM_DefineSets_ButtonsTop = New CodeBase.AFTPanel()
        Me.LBL_CSInfo = New System.Windows.Forms.Label()
        Me.PIC_LockMouseIcon = New System.Windows.Forms.PictureBox()
        Me.BTN_LoadSets = New System.Windows.Forms.Button()
        Me.BTN_NewSet = New System.Windows.Forms.Button()
        Me.BTN_RenameSet = New System.Windows.Forms.Button()
        Me.BTN_SaveSets = New System.Windows.Forms.Button()
        Me.BTN_DeleteSet = New System.Windows.Forms.Button()
        Me.BTN_EditSet = New System.Windows.Forms.Button()
        Me.mEditSets.SuspendLayout
        Me.PNL_CandidateSets.SuspendLayout
        Me.mCandSetList.SuspendLayout
        Me.mEditSetApp.SuspendLayout
        Me.PNL_AssignSets.SuspendLayout
        Me.PNL_DRAssignControls.SuspendLayout
        CType(Me.GRD_SetApplication,System.ComponentModel.ISupportInitialize).BeginInit
        Me.FRM_ButtonHolder.SuspendLayout
        Me.FRM_AssignSet_Buttons.SuspendLayout
        Me.PNL_DefineSets.SuspendLayout
        Me.PNL_DRDefineControls.SuspendLayout
        CType(Me.GRD_CandidateSets,System.ComponentModel.ISupportInitialize).BeginInit
        Me.FRM_DefineSets_ButtonsBottom.SuspendLayout
        Me.FRM_DefineSets_ButtonsTop.SuspendLayout
        CType(Me.PIC_LockMouseIcon,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'mEditSets
        '
        Me.mEditSets.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mSaveSet, Me.mSaveAllSets, Me.ToolStripMenuItem2, Me.mExportToExcel})
        Me.mEditSets.Name = "mEditConstraint"
        Me.mEditSets.Size = New System.Drawing.Size(172, 76)
        '
        'mSaveSet
        '
        Me.mSaveSet.Name = "mSaveSet"
        Me.mSaveSet.Size = New System.Drawing.Size(171, 22)
        Me.mSaveSet.Text = "Save Selected..."
        '
        'mSaveAllSets
        '
        Me.mSaveAllSets.Name = "mSaveAllSets"
        Me.mSaveAllSets.Size = New System.Drawing.Size(171, 22)
        Me.mSaveAllSets.Text = "Save All..."
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(168, 6)
        '
        'mExportToExcel
        '
        Me.mExportToExcel.Name = "mExportToExcel"
        Me.mExportToExcel.Size = New System.Drawing.Size(171, 22)
        Me.mExportToExcel.Text = "Export All to CSV..."
        '
        'PNL_CandidateSets
        '
        Me.PNL_CandidateSets.Controls.Add(Me.PNL_AssignSets)
        Me.PNL_CandidateSets.Controls.Add(Me.SPL_CandidateSets)
        Me.PNL_CandidateSets.Controls.Add(Me.PNL_DefineSets)
        Me.PNL_CandidateSets.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PNL_CandidateSets.Location = New System.Drawing.Point(0, 0)
        Me.PNL_CandidateSets.MinimumSize = New System.Drawing.Size(443, 0)
        Me.PNL_CandidateSets.Name = "PNL_CandidateSets"
        Me.PNL_CandidateSets.Padding = New System.Windows.Forms.Padding(0, 10, 0, 0)
        Me.PNL_CandidateSets.Size = New System.Drawing.Size(1095, 699)
        Me.PNL_CandidateSets.TabIndex = 0
        '
        'SPL_CandidateSets
        '
        Me.SPL_CandidateSets.Dock = System.Windows.Forms.DockStyle.Top
        Me.SPL_CandidateSets.Location = New System.Drawing.Point(0, 259)
        Me.SPL_CandidateSets.Name = "SPL_CandidateSets"
        Me.SPL_CandidateSets.Size = New System.Drawing.Size(1095, 5)
        Me.SPL_CandidateSets.TabIndex = 1
        Me.SPL_CandidateSets.TabStop = false
        '
        'mCandSetList
        '
        Me.mCandSetList.BackColor = System.Drawing.SystemColors.Control
        Me.mCandSetList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
        Me.mCandSetList.Name = "ContextMenuStrip1"
        Me.mCandSetList.OwnerItem = Me.mAddSelToCandSet
        Me.mCandSetList.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.mCandSetList.Size = New System.Drawing.Size(137, 26)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(136, 22)
        Me.ToolStripMenuItem1.Text = "Placeholder"
        '
        'mAddSelToCandSet
        '
        Me.mAddSelToCandSet.DropDown = Me.mCandSetList
        Me.mAddSelToCandSet.Name = "mAddSelToCandSet"
        Me.mAddSelToCandSet.Size = New System.Drawing.Size(246, 22)
        Me.mAddSelToCandSet.Text = "Assign Selected to Candidate Set"
        '
        'TIM_ShowLock
        '
        Me.TIM_ShowLock.Interval = 50
        '
        'mEditSetApp
        '
        Me.mEditSetApp.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mAddSelToCandSet})
        Me.mEditSetApp.Name = "mEditSetApp"
        Me.mEditSetApp.Size = New System.Drawing.Size(247, 26)
        '
        'PNL_AssignSets
        '
        Me.PNL_AssignSets.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PNL_AssignSets.BackColor = System.Drawing.Color.Bisque
        Me.PNL_AssignSets.BorderBottom = true
        Me.PNL_AssignSets.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.PNL_AssignSets.BorderLeft = true
        Me.PNL_AssignSets.BorderRight = true
        Me.PNL_AssignSets.BorderTop = true
        Me.PNL_AssignSets.BorderUnderHeader = true
        Me.PNL_AssignSets.Caption = "Assign Candidate Sets to Pipes"
        Me.PNL_AssignSets.CollapsedImage = My.Resources.Resources.chevrondown
        Me.PNL_AssignSets.Controls.Add(Me.PNL_DRAssignControls)
        Me.PNL_AssignSets.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PNL_AssignSets.ExpandedHeight = 435
        Me.PNL_AssignSets.ExpandedImage = My.Resources.Resources.chevronup
        Me.PNL_AssignSets.ExpandToFillContainer = true
        Me.PNL_AssignSets.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.PNL_AssignSets.ForeColor = System.Drawing.Color.Black
        Me.PNL_AssignSets.HasHeader = true
        Me.PNL_AssignSets.HeaderHeight = 27
        Me.PNL_AssignSets.HeightMax = 0
        Me.PNL_AssignSets.HeightMin = 0
        Me.PNL_AssignSets.IsExpanded = true
        Me.PNL_AssignSets.Location = New System.Drawing.Point(0, 264)
        Me.PNL_AssignSets.Name = "PNL_AssignSets"
        Me.PNL_AssignSets.Padding = New System.Windows.Forms.Padding(1)
        Me.PNL_AssignSets.Size = New System.Drawing.Size(1095, 435)
        Me.PNL_AssignSets.TabIndex = 2
        Me.PNL_AssignSets.Text = "AFTPanelXPand"
        '
        'PNL_DRAssignControls
        '
        Me.PNL_DRAssignControls.Controls.Add(Me.GRD_SetApplication)
        Me.PNL_DRAssignControls.Controls.Add(Me.FRM_ButtonHolder)
        Me.PNL_DRAssignControls.Controls.Add(Me.FRM_AssignSet_Buttons)
        Me.PNL_DRAssignControls.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PNL_DRAssignControls.Location = New System.Drawing.Point(1, 26)
        Me.PNL_DRAssignControls.Name = "PNL_DRAssignControls"
        Me.PNL_DRAssignControls.Size = New System.Drawing.Size(1093, 408)
        Me.PNL_DRAssignControls.TabIndex = 1
        '
        'GRD_SetApplication
        '
        Me.GRD_SetApplication.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.GRD_SetApplication.Cols = 4
        Me.GRD_SetApplication.ColumnInfo = "4,0,0,0,0,100,Columns:"
        Me.GRD_SetApplication.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRD_SetApplication.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_SetApplication.FixedCols = 0
        Me.GRD_SetApplication.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.GRD_SetApplication.GridCollapsed = true
        Me.GRD_SetApplication.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_SetApplication.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.GRD_SetApplication.IgnoreDiacritics = true
        Me.GRD_SetApplication.Location = New System.Drawing.Point(0, 45)
        Me.GRD_SetApplication.MouseDownCol = 0
        Me.GRD_SetApplication.MouseDownRow = 0
        Me.GRD_SetApplication.Name = "GRD_SetApplication"
        Me.GRD_SetApplication.NodeClosedPicture = Nothing
        Me.GRD_SetApplication.NodeOpenPicture = Nothing
        Me.GRD_SetApplication.OutlineCol = -1
        Me.GRD_SetApplication.Rows = 25
        Me.GRD_SetApplication.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
        Me.GRD_SetApplication.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.GRD_SetApplication.Size = New System.Drawing.Size(1093, 336)
        Me.GRD_SetApplication.StyleInfo = resources.GetString("GRD_SetApplication.StyleInfo")
        Me.GRD_SetApplication.TabIndex = 1
        Me.GRD_SetApplication.TreeColor = System.Drawing.Color.DarkGray
        '
        'FRM_ButtonHolder
        '
        Me.FRM_ButtonHolder.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_ButtonHolder.BorderColorDark = System.Drawing.SystemColors.ControlDark
        Me.FRM_ButtonHolder.BorderColorLight = System.Drawing.SystemColors.Window
        Me.FRM_ButtonHolder.BorderColorShowDarkOnly = true
        Me.FRM_ButtonHolder.BorderShowLeft = false
        Me.FRM_ButtonHolder.BorderShowRight = false
        Me.FRM_ButtonHolder.BorderShowTop = false
        Me.FRM_ButtonHolder.Caption = ""
        Me.FRM_ButtonHolder.Controls.Add(Me.BTN_AssignSet)
        Me.FRM_ButtonHolder.Dock = System.Windows.Forms.DockStyle.Top
        Me.FRM_ButtonHolder.FrameStyle = CodeBase.AFTPanel.FrameStyleEnum.FixedSingle
        Me.FRM_ButtonHolder.GradientAngle = 90!
        Me.FRM_ButtonHolder.GradientButtonHoverDark = System.Drawing.SystemColors.Control
        Me.FRM_ButtonHolder.GradientButtonHoverLight = System.Drawing.SystemColors.Control
        Me.FRM_ButtonHolder.GradientButtonNormalDark = System.Drawing.SystemColors.Control
        Me.FRM_ButtonHolder.GradientButtonNormalLight = System.Drawing.SystemColors.Control
        Me.FRM_ButtonHolder.Location = New System.Drawing.Point(0, 0)
        Me.FRM_ButtonHolder.Name = "FRM_ButtonHolder"
        Me.FRM_ButtonHolder.Size = New System.Drawing.Size(1093, 45)
        Me.FRM_ButtonHolder.TabIndex = 2
        Me.FRM_ButtonHolder.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BTN_AssignSet
        '
        Me.BTN_AssignSet.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_AssignSet.Appearance.BackColor2 = System.Drawing.SystemColors.ButtonFace
        Me.BTN_AssignSet.Appearance.BorderColor = System.Drawing.Color.Gray
        Me.BTN_AssignSet.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.BTN_AssignSet.Appearance.Options.UseBackColor = true
        Me.BTN_AssignSet.Appearance.Options.UseBorderColor = true
        Me.BTN_AssignSet.Appearance.Options.UseTextOptions = true
        Me.BTN_AssignSet.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.BTN_AssignSet.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Bottom
        Me.BTN_AssignSet.AppearanceDisabled.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_AssignSet.AppearanceDisabled.BorderColor = System.Drawing.Color.Gray
        Me.BTN_AssignSet.AppearanceDisabled.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.BTN_AssignSet.AppearanceDisabled.Options.UseBackColor = true
        Me.BTN_AssignSet.AppearanceDisabled.Options.UseBorderColor = true
        Me.BTN_AssignSet.AppearanceDisabled.Options.UseForeColor = true
        Me.BTN_AssignSet.AppearanceDropDown.BorderColor = System.Drawing.Color.Gray
        Me.BTN_AssignSet.AppearanceDropDown.Options.UseBorderColor = true
        Me.BTN_AssignSet.AppearanceDropDownHovered.BackColor = System.Drawing.Color.Gainsboro
        Me.BTN_AssignSet.AppearanceDropDownHovered.BorderColor = System.Drawing.SystemColors.Highlight
        Me.BTN_AssignSet.AppearanceDropDownHovered.Options.UseBackColor = true
        Me.BTN_AssignSet.AppearanceDropDownHovered.Options.UseBorderColor = true
        Me.BTN_AssignSet.AppearanceHovered.BackColor = System.Drawing.Color.Gainsboro
        Me.BTN_AssignSet.AppearanceHovered.BorderColor = System.Drawing.SystemColors.Highlight
        Me.BTN_AssignSet.AppearanceHovered.Options.UseBackColor = true
        Me.BTN_AssignSet.AppearanceHovered.Options.UseBorderColor = true
        Me.BTN_AssignSet.AppearancePressed.BorderColor = System.Drawing.SystemColors.MenuHighlight
        Me.BTN_AssignSet.AppearancePressed.Options.UseBorderColor = true
        Me.BTN_AssignSet.ButtonStyle = DevExpress.XtraEditors.Controls.BorderStyles.Office2003
        Me.BTN_AssignSet.Location = New System.Drawing.Point(5, 5)
        Me.BTN_AssignSet.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Office2003
        Me.BTN_AssignSet.Name = "BTN_AssignSet"
        Me.BTN_AssignSet.Size = New System.Drawing.Size(76, 35)
        Me.BTN_AssignSet.TabIndex = 304
        Me.BTN_AssignSet.Text = "Assign To"
        '
        'FRM_AssignSet_Buttons
        '
        Me.FRM_AssignSet_Buttons.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_AssignSet_Buttons.Controls.Add(Me.LBL_CSInfo2)
        Me.FRM_AssignSet_Buttons.Controls.Add(Me.BTN_Select_All)
        Me.FRM_AssignSet_Buttons.Controls.Add(Me.BTN_Select_Workspace)
        Me.FRM_AssignSet_Buttons.Controls.Add(Me.BTN_Select_Invert)
        Me.FRM_AssignSet_Buttons.Controls.Add(Me.BTN_Select_Special)
        Me.FRM_AssignSet_Buttons.Controls.Add(Me.BTN_Select_None)
        Me.FRM_AssignSet_Buttons.Controls.Add(Me.LBL_ShowSelectedCount)
        Me.FRM_AssignSet_Buttons.Controls.Add(Me.OPT_SetApplication_All)
        Me.FRM_AssignSet_Buttons.Controls.Add(Me.OPT_SetApplication_CollapseAll)
        Me.FRM_AssignSet_Buttons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FRM_AssignSet_Buttons.Location = New System.Drawing.Point(0, 381)
        Me.FRM_AssignSet_Buttons.Margin = New System.Windows.Forms.Padding(2)
        Me.FRM_AssignSet_Buttons.Name = "FRM_AssignSet_Buttons"
        Me.FRM_AssignSet_Buttons.Size = New System.Drawing.Size(1093, 27)
        Me.FRM_AssignSet_Buttons.TabIndex = 0
        '
        'LBL_CSInfo2
        '
        Me.LBL_CSInfo2.AutoSize = true
        Me.LBL_CSInfo2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.LBL_CSInfo2.ForeColor = System.Drawing.Color.Blue
        Me.LBL_CSInfo2.Location = New System.Drawing.Point(477, 8)
        Me.LBL_CSInfo2.Name = "LBL_CSInfo2"
        Me.LBL_CSInfo2.Size = New System.Drawing.Size(445, 13)
        Me.LBL_CSInfo2.TabIndex = 305
        Me.LBL_CSInfo2.Text = "Note: The Candidate Set assignments on this panel are in reference to the current" & _ 
    " scenario"
        '
        'BTN_Select_All
        '
        Me.BTN_Select_All.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Select_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Select_All.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.BTN_Select_All.Location = New System.Drawing.Point(77, 4)
        Me.BTN_Select_All.Name = "BTN_Select_All"
        Me.BTN_Select_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Select_All.Size = New System.Drawing.Size(45, 21)
        Me.BTN_Select_All.TabIndex = 9
        Me.BTN_Select_All.Text = "All"
        Me.BTN_Select_All.UseVisualStyleBackColor = false
        '
        'BTN_Select_Workspace
        '
        Me.BTN_Select_Workspace.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Select_Workspace.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Select_Workspace.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.BTN_Select_Workspace.Location = New System.Drawing.Point(212, 4)
        Me.BTN_Select_Workspace.Name = "BTN_Select_Workspace"
        Me.BTN_Select_Workspace.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Select_Workspace.Size = New System.Drawing.Size(74, 21)
        Me.BTN_Select_Workspace.TabIndex = 12
        Me.BTN_Select_Workspace.Text = "Workspace"
        Me.BTN_Select_Workspace.UseVisualStyleBackColor = false
        '
        'BTN_Select_Invert
        '
        Me.BTN_Select_Invert.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Select_Invert.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Select_Invert.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.BTN_Select_Invert.Location = New System.Drawing.Point(167, 4)
        Me.BTN_Select_Invert.Name = "BTN_Select_Invert"
        Me.BTN_Select_Invert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Select_Invert.Size = New System.Drawing.Size(45, 21)
        Me.BTN_Select_Invert.TabIndex = 11
        Me.BTN_Select_Invert.Text = "Invert"
        Me.BTN_Select_Invert.UseVisualStyleBackColor = false
        '
        'BTN_Select_Special
        '
        Me.BTN_Select_Special.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Select_Special.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Select_Special.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.BTN_Select_Special.Location = New System.Drawing.Point(286, 4)
        Me.BTN_Select_Special.Name = "BTN_Select_Special"
        Me.BTN_Select_Special.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Select_Special.Size = New System.Drawing.Size(63, 21)
        Me.BTN_Select_Special.TabIndex = 13
        Me.BTN_Select_Special.Text = "Special..."
        Me.BTN_Select_Special.UseVisualStyleBackColor = false
        '
        'BTN_Select_None
        '
        Me.BTN_Select_None.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_Select_None.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_Select_None.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.BTN_Select_None.Location = New System.Drawing.Point(122, 4)
        Me.BTN_Select_None.Name = "BTN_Select_None"
        Me.BTN_Select_None.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_Select_None.Size = New System.Drawing.Size(45, 21)
        Me.BTN_Select_None.TabIndex = 10
        Me.BTN_Select_None.Text = "None"
        Me.BTN_Select_None.UseVisualStyleBackColor = false
        '
        'LBL_ShowSelectedCount
        '
        Me.LBL_ShowSelectedCount.BackColor = System.Drawing.Color.Transparent
        Me.LBL_ShowSelectedCount.Cursor = System.Windows.Forms.Cursors.Default
        Me.LBL_ShowSelectedCount.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.LBL_ShowSelectedCount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(192,Byte),Integer))
        Me.LBL_ShowSelectedCount.Location = New System.Drawing.Point(354, 8)
        Me.LBL_ShowSelectedCount.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LBL_ShowSelectedCount.Name = "LBL_ShowSelectedCount"
        Me.LBL_ShowSelectedCount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LBL_ShowSelectedCount.Size = New System.Drawing.Size(349, 15)
        Me.LBL_ShowSelectedCount.TabIndex = 14
        Me.LBL_ShowSelectedCount.Text = "Selected: 1 of 10"
        '
        'OPT_SetApplication_All
        '
        Me.OPT_SetApplication_All.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_SetApplication_All.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_SetApplication_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_SetApplication_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_SetApplication_All.Image = CType(resources.GetObject("OPT_SetApplication_All.Image"),System.Drawing.Image)
        Me.OPT_SetApplication_All.Location = New System.Drawing.Point(4, 3)
        Me.OPT_SetApplication_All.Margin = New System.Windows.Forms.Padding(2)
        Me.OPT_SetApplication_All.Name = "OPT_SetApplication_All"
        Me.OPT_SetApplication_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_SetApplication_All.Size = New System.Drawing.Size(22, 22)
        Me.OPT_SetApplication_All.TabIndex = 0
        Me.OPT_SetApplication_All.Tag = "0"
        Me.OPT_SetApplication_All.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OPT_SetApplication_All.UseVisualStyleBackColor = false
        '
        'OPT_SetApplication_CollapseAll
        '
        Me.OPT_SetApplication_CollapseAll.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_SetApplication_CollapseAll.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_SetApplication_CollapseAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_SetApplication_CollapseAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_SetApplication_CollapseAll.Image = CType(resources.GetObject("OPT_SetApplication_CollapseAll.Image"),System.Drawing.Image)
        Me.OPT_SetApplication_CollapseAll.Location = New System.Drawing.Point(26, 3)
        Me.OPT_SetApplication_CollapseAll.Margin = New System.Windows.Forms.Padding(2)
        Me.OPT_SetApplication_CollapseAll.Name = "OPT_SetApplication_CollapseAll"
        Me.OPT_SetApplication_CollapseAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_SetApplication_CollapseAll.Size = New System.Drawing.Size(22, 22)
        Me.OPT_SetApplication_CollapseAll.TabIndex = 1
        Me.OPT_SetApplication_CollapseAll.Tag = "1"
        Me.OPT_SetApplication_CollapseAll.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OPT_SetApplication_CollapseAll.UseVisualStyleBackColor = false
        '
        'PNL_DefineSets
        '
        Me.PNL_DefineSets.BackColor = System.Drawing.Color.Bisque
        Me.PNL_DefineSets.BorderBottom = true
        Me.PNL_DefineSets.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.PNL_DefineSets.BorderLeft = true
        Me.PNL_DefineSets.BorderRight = true
        Me.PNL_DefineSets.BorderTop = true
        Me.PNL_DefineSets.BorderUnderHeader = true
        Me.PNL_DefineSets.Caption = "Define Candidate Sets"
        Me.PNL_DefineSets.CollapsedImage = My.Resources.Resources.chevrondown
        Me.PNL_DefineSets.Controls.Add(Me.PNL_DRDefineControls)
        Me.PNL_DefineSets.Dock = System.Windows.Forms.DockStyle.Top
        Me.PNL_DefineSets.ExpandedHeight = 249
        Me.PNL_DefineSets.ExpandedImage = My.Resources.Resources.chevronup
        Me.PNL_DefineSets.ExpandToFillContainer = false
        Me.PNL_DefineSets.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.PNL_DefineSets.ForeColor = System.Drawing.Color.Black
        Me.PNL_DefineSets.HasHeader = true
        Me.PNL_DefineSets.HeaderHeight = 27
        Me.PNL_DefineSets.HeightMax = 0
        Me.PNL_DefineSets.HeightMin = 0
        Me.PNL_DefineSets.IsExpanded = true
        Me.PNL_DefineSets.Location = New System.Drawing.Point(0, 10)
        Me.PNL_DefineSets.Name = "PNL_DefineSets"
        Me.PNL_DefineSets.Padding = New System.Windows.Forms.Padding(1)
        Me.PNL_DefineSets.Size = New System.Drawing.Size(1095, 249)
        Me.PNL_DefineSets.TabIndex = 0
        Me.PNL_DefineSets.Text = "AFTPanelXPand"
        '
        'PNL_DRDefineControls
        '
        Me.PNL_DRDefineControls.Controls.Add(Me.GRD_CandidateSets)
        Me.PNL_DRDefineControls.Controls.Add(Me.FRM_DefineSets_ButtonsBottom)
        Me.PNL_DRDefineControls.Controls.Add(Me.FRM_DefineSets_ButtonsTop)
        Me.PNL_DRDefineControls.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PNL_DRDefineControls.Location = New System.Drawing.Point(1, 26)
        Me.PNL_DRDefineControls.Name = "PNL_DRDefineControls"
        Me.PNL_DRDefineControls.Size = New System.Drawing.Size(1093, 222)
        Me.PNL_DRDefineControls.TabIndex = 1
        '
        'GRD_CandidateSets
        '
        Me.GRD_CandidateSets.AllowBigSelection = false
        Me.GRD_CandidateSets.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.None
        Me.GRD_CandidateSets.Cols = 4
        Me.GRD_CandidateSets.ColumnInfo = "4,0,0,0,0,100,Columns:"
        Me.GRD_CandidateSets.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRD_CandidateSets.Editable = C1.Win.C1FlexGrid.Classic.EditableSettings.flexEDKbdMouse
        Me.GRD_CandidateSets.FixedCols = 0
        Me.GRD_CandidateSets.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.GRD_CandidateSets.GridCollapsed = true
        Me.GRD_CandidateSets.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.GRD_CandidateSets.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.GRD_CandidateSets.IgnoreDiacritics = true
        Me.GRD_CandidateSets.Location = New System.Drawing.Point(0, 45)
        Me.GRD_CandidateSets.MouseDownCol = 0
        Me.GRD_CandidateSets.MouseDownRow = 0
        Me.GRD_CandidateSets.Name = "GRD_CandidateSets"
        Me.GRD_CandidateSets.NodeClosedPicture = Nothing
        Me.GRD_CandidateSets.NodeOpenPicture = Nothing
        Me.GRD_CandidateSets.OutlineCol = -1
        Me.GRD_CandidateSets.Rows = 25
        Me.GRD_CandidateSets.ShowButtons = C1.Win.C1FlexGrid.ShowButtonsEnum.Always
        Me.GRD_CandidateSets.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.GRD_CandidateSets.Size = New System.Drawing.Size(1093, 150)
        Me.GRD_CandidateSets.StyleInfo = resources.GetString("GRD_CandidateSets.StyleInfo")
        Me.GRD_CandidateSets.TabIndex = 2
        Me.GRD_CandidateSets.TreeColor = System.Drawing.Color.DarkGray
        '
        'FRM_DefineSets_ButtonsBottom
        '
        Me.FRM_DefineSets_ButtonsBottom.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_DefineSets_ButtonsBottom.Controls.Add(Me.OPT_CandidateSets_All)
        Me.FRM_DefineSets_ButtonsBottom.Controls.Add(Me.OPT_CandidateSets_CollapseAll)
        Me.FRM_DefineSets_ButtonsBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FRM_DefineSets_ButtonsBottom.Location = New System.Drawing.Point(0, 195)
        Me.FRM_DefineSets_ButtonsBottom.Margin = New System.Windows.Forms.Padding(2)
        Me.FRM_DefineSets_ButtonsBottom.Name = "FRM_DefineSets_ButtonsBottom"
        Me.FRM_DefineSets_ButtonsBottom.Size = New System.Drawing.Size(1093, 27)
        Me.FRM_DefineSets_ButtonsBottom.TabIndex = 1
        '
        'OPT_CandidateSets_All
        '
        Me.OPT_CandidateSets_All.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_CandidateSets_All.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_CandidateSets_All.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_CandidateSets_All.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_CandidateSets_All.Image = CType(resources.GetObject("OPT_CandidateSets_All.Image"),System.Drawing.Image)
        Me.OPT_CandidateSets_All.Location = New System.Drawing.Point(0, 3)
        Me.OPT_CandidateSets_All.Margin = New System.Windows.Forms.Padding(2)
        Me.OPT_CandidateSets_All.Name = "OPT_CandidateSets_All"
        Me.OPT_CandidateSets_All.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_CandidateSets_All.Size = New System.Drawing.Size(22, 22)
        Me.OPT_CandidateSets_All.TabIndex = 0
        Me.OPT_CandidateSets_All.Tag = "0"
        Me.OPT_CandidateSets_All.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OPT_CandidateSets_All.UseVisualStyleBackColor = false
        '
        'OPT_CandidateSets_CollapseAll
        '
        Me.OPT_CandidateSets_CollapseAll.Appearance = System.Windows.Forms.Appearance.Button
        Me.OPT_CandidateSets_CollapseAll.BackColor = System.Drawing.SystemColors.Control
        Me.OPT_CandidateSets_CollapseAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.OPT_CandidateSets_CollapseAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OPT_CandidateSets_CollapseAll.Image = CType(resources.GetObject("OPT_CandidateSets_CollapseAll.Image"),System.Drawing.Image)
        Me.OPT_CandidateSets_CollapseAll.Location = New System.Drawing.Point(22, 3)
        Me.OPT_CandidateSets_CollapseAll.Margin = New System.Windows.Forms.Padding(2)
        Me.OPT_CandidateSets_CollapseAll.Name = "OPT_CandidateSets_CollapseAll"
        Me.OPT_CandidateSets_CollapseAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OPT_CandidateSets_CollapseAll.Size = New System.Drawing.Size(22, 22)
        Me.OPT_CandidateSets_CollapseAll.TabIndex = 1
        Me.OPT_CandidateSets_CollapseAll.Tag = "1"
        Me.OPT_CandidateSets_CollapseAll.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OPT_CandidateSets_CollapseAll.UseVisualStyleBackColor = false
        '
        'FRM_DefineSets_ButtonsTop
        '
        Me.FRM_DefineSets_ButtonsTop.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_DefineSets_ButtonsTop.BorderColorDark = System.Drawing.SystemColors.ButtonShadow
        Me.FRM_DefineSets_ButtonsTop.BorderColorLight = System.Drawing.SystemColors.Window
        Me.FRM_DefineSets_ButtonsTop.BorderColorShowDarkOnly = true
        Me.FRM_DefineSets_ButtonsTop.BorderShowLeft = false
        Me.FRM_DefineSets_ButtonsTop.BorderShowRight = false
        Me.FRM_DefineSets_ButtonsTop.BorderShowTop = false
        Me.FRM_DefineSets_ButtonsTop.Caption = ""
        Me.FRM_DefineSets_ButtonsTop.Controls.Add(Me.LBL_CSInfo)
        Me.FRM_DefineSets_ButtonsTop.Controls.Add(Me.PIC_LockMouseIcon)
        Me.FRM_DefineSets_ButtonsTop.Controls.Add(Me.BTN_LoadSets)
        Me.FRM_DefineSets_ButtonsTop.Controls.Add(Me.BTN_NewSet)
        Me.FRM_DefineSets_ButtonsTop.Controls.Add(Me.BTN_RenameSet)
        Me.FRM_DefineSets_ButtonsTop.Controls.Add(Me.BTN_SaveSets)
        Me.FRM_DefineSets_ButtonsTop.Controls.Add(Me.BTN_DeleteSet)
        Me.FRM_DefineSets_ButtonsTop.Controls.Add(Me.BTN_EditSet)
        Me.FRM_DefineSets_ButtonsTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.FRM_DefineSets_ButtonsTop.FrameStyle = CodeBase.AFTPanel.FrameStyleEnum.FixedSingle
        Me.FRM_DefineSets_ButtonsTop.GradientAngle = 90!
        Me.FRM_DefineSets_ButtonsTop.GradientButtonHoverDark = System.Drawing.SystemColors.Control
        Me.FRM_DefineSets_ButtonsTop.GradientButtonHoverLight = System.Drawing.SystemColors.Control
        Me.FRM_DefineSets_ButtonsTop.GradientButtonNormalDark = System.Drawing.SystemColors.Control
        Me.FRM_DefineSets_ButtonsTop.GradientButtonNormalLight = System.Drawing.SystemColors.Control
        Me.FRM_DefineSets_ButtonsTop.Location = New System.Drawing.Point(0, 0)
        Me.FRM_DefineSets_ButtonsTop.Name = "FRM_DefineSets_ButtonsTop"
        Me.FRM_DefineSets_ButtonsTop.Size = New System.Drawing.Size(1093, 45)
        Me.FRM_DefineSets_ButtonsTop.TabIndex = 0
        Me.FRM_DefineSets_ButtonsTop.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LBL_CSInfo
        '
        Me.LBL_CSInfo.AutoSize = true
        Me.LBL_CSInfo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.LBL_CSInfo.ForeColor = System.Drawing.Color.Blue
        Me.LBL_CSInfo.Location = New System.Drawing.Point(477, 16)
        Me.LBL_CSInfo.Name = "LBL_CSInfo"
        Me.LBL_CSInfo.Size = New System.Drawing.Size(377, 13)
        Me.LBL_CSInfo.TabIndex = 33
        Me.LBL_CSInfo.Text = "Note: The Candidate Set definitions on this panel are common to all scenarios"
        '
        'PIC_LockMouseIcon
        '
        Me.PIC_LockMouseIcon.BackColor = System.Drawing.Color.Transparent
        Me.PIC_LockMouseIcon.Location = New System.Drawing.Point(535, 10)
        Me.PIC_LockMouseIcon.Name = "PIC_LockMouseIcon"
        Me.PIC_LockMouseIcon.Size = New System.Drawing.Size(22, 24)
        Me.PIC_LockMouseIcon.TabIndex = 32
        Me.PIC_LockMouseIcon.TabStop = false
        Me.PIC_LockMouseIcon.Visible = false
        '
        'BTN_LoadSets
        '
        Me.BTN_LoadSets.AutoSize = true
        Me.BTN_LoadSets.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_LoadSets.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_LoadSets.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BTN_LoadSets.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.BTN_LoadSets.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_LoadSets.Image = CType(resources.GetObject("BTN_LoadSets.Image"),System.Drawing.Image)
        Me.BTN_LoadSets.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTN_LoadSets.Location = New System.Drawing.Point(377, 4)
        Me.BTN_LoadSets.Name = "BTN_LoadSets"
        Me.BTN_LoadSets.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_LoadSets.Size = New System.Drawing.Size(68, 36)
        Me.BTN_LoadSets.TabIndex = 5
        Me.BTN_LoadSets.Text = "Load..."
        Me.BTN_LoadSets.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTN_LoadSets.UseVisualStyleBackColor = false
        '
        'BTN_NewSet
        '
        Me.BTN_NewSet.AutoSize = true
        Me.BTN_NewSet.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_NewSet.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_NewSet.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BTN_NewSet.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.BTN_NewSet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_NewSet.Image = CType(resources.GetObject("BTN_NewSet.Image"),System.Drawing.Image)
        Me.BTN_NewSet.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTN_NewSet.Location = New System.Drawing.Point(5, 4)
        Me.BTN_NewSet.Name = "BTN_NewSet"
        Me.BTN_NewSet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_NewSet.Size = New System.Drawing.Size(68, 36)
        Me.BTN_NewSet.TabIndex = 0
        Me.BTN_NewSet.Text = "New..."
        Me.BTN_NewSet.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTN_NewSet.UseVisualStyleBackColor = false
        '
        'BTN_RenameSet
        '
        Me.BTN_RenameSet.AutoSize = true
        Me.BTN_RenameSet.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_RenameSet.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_RenameSet.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BTN_RenameSet.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.BTN_RenameSet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_RenameSet.Image = My.Resources.Resources.Replace
        Me.BTN_RenameSet.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTN_RenameSet.Location = New System.Drawing.Point(153, 4)
        Me.BTN_RenameSet.Name = "BTN_RenameSet"
        Me.BTN_RenameSet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_RenameSet.Size = New System.Drawing.Size(70, 36)
        Me.BTN_RenameSet.TabIndex = 2
        Me.BTN_RenameSet.Text = "Rename..."
        Me.BTN_RenameSet.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTN_RenameSet.UseVisualStyleBackColor = false
        '
        'BTN_SaveSets
        '
        Me.BTN_SaveSets.AutoSize = true
        Me.BTN_SaveSets.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_SaveSets.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_SaveSets.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BTN_SaveSets.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.BTN_SaveSets.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_SaveSets.Image = CType(resources.GetObject("BTN_SaveSets.Image"),System.Drawing.Image)
        Me.BTN_SaveSets.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTN_SaveSets.Location = New System.Drawing.Point(303, 4)
        Me.BTN_SaveSets.Name = "BTN_SaveSets"
        Me.BTN_SaveSets.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_SaveSets.Size = New System.Drawing.Size(68, 36)
        Me.BTN_SaveSets.TabIndex = 4
        Me.BTN_SaveSets.Text = "Save"
        Me.BTN_SaveSets.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTN_SaveSets.UseVisualStyleBackColor = false
        '
        'BTN_DeleteSet
        '
        Me.BTN_DeleteSet.AutoSize = true
        Me.BTN_DeleteSet.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_DeleteSet.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_DeleteSet.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BTN_DeleteSet.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.BTN_DeleteSet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_DeleteSet.Image = CType(resources.GetObject("BTN_DeleteSet.Image"),System.Drawing.Image)
        Me.BTN_DeleteSet.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTN_DeleteSet.Location = New System.Drawing.Point(229, 4)
        Me.BTN_DeleteSet.Name = "BTN_DeleteSet"
        Me.BTN_DeleteSet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_DeleteSet.Size = New System.Drawing.Size(68, 36)
        Me.BTN_DeleteSet.TabIndex = 3
        Me.BTN_DeleteSet.Text = "Delete"
        Me.BTN_DeleteSet.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTN_DeleteSet.UseVisualStyleBackColor = false
        '
        'BTN_EditSet
        '
        Me.BTN_EditSet.AutoSize = true
        Me.BTN_EditSet.BackColor = System.Drawing.SystemColors.Control
        Me.BTN_EditSet.Cursor = System.Windows.Forms.Cursors.Default
        Me.BTN_EditSet.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BTN_EditSet.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.BTN_EditSet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_EditSet.Image = CType(resources.GetObject("BTN_EditSet.Image"),System.Drawing.Image)
        Me.BTN_EditSet.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.BTN_EditSet.Location = New System.Drawing.Point(79, 4)
        Me.BTN_EditSet.Name = "BTN_EditSet"
        Me.BTN_EditSet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BTN_EditSet.Size = New System.Drawing.Size(68, 36)
        Me.BTN_EditSet.TabIndex = 1
        Me.BTN_EditSet.Text = "Edit..."
        Me.BTN_EditSet.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BTN_EditSet.UseVisualStyleBackColor = false
        '
        'SizingCandidateSetsUC
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.AutoScroll = true
        Me.Controls.Add(Me.PNL_CandidateSets)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Name = "SizingCandidateSetsUC"
        Me.Size = New System.Drawing.Size(1095, 699)
        Me.mEditSets.ResumeLayout(false)
        Me.PNL_CandidateSets.ResumeLayout(false)
        Me.mCandSetList.ResumeLayout(false)
        Me.mEditSetApp.ResumeLayout(false)
        Me.PNL_AssignSets.ResumeLayout(false)
        Me.PNL_DRAssignControls.ResumeLayout(false)
        CType(Me.GRD_SetApplication,System.ComponentModel.ISupportInitialize).EndInit
        Me.FRM_ButtonHolder.ResumeLayout(false)
        Me.FRM_AssignSet_Buttons.ResumeLayout(false)
        Me.FRM_AssignSet_Buttons.PerformLayout
        Me.PNL_DefineSets.ResumeLayout(false)
        Me.PNL_DRDefineControls.ResumeLayout(false)
        CType(Me.GRD_CandidateSets,System.ComponentModel.ISupportInitialize).EndInit
        Me.FRM_DefineSets_ButtonsBottom.ResumeLayout(false)
        Me.FRM_DefineSets_ButtonsTop.ResumeLayout(false)
        Me.FRM_DefineSets_ButtonsTop.PerformLayout
        CType(Me.PIC_LockMouseIcon,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents mEditSets As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mSaveSet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mSaveAllSets As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PNL_CandidateSets As System.Windows.Forms.Panel
    Friend WithEvents PNL_AssignSets As CodeBase.AFTPanelXpand
    Friend WithEvents PNL_DRAssignControls As System.Windows.Forms.Panel
    Public WithEvents GRD_SetApplication As CodeBase.RENVEVIAGrid
    Friend WithEvents SPL_CandidateSets As System.Windows.Forms.Splitter
    Friend WithEvents PNL_DefineSets As CodeBase.AFTPanelXpand
    Friend WithEvents PNL_DRDefineControls As System.Windows.Forms.Panel
    Friend WithEvents FRM_DefineSets_ButtonsTop As CodeBase.AFTPanel
    Public WithEvents BTN_NewSet As System.Windows.Forms.Button
    Public WithEvents BTN_RenameSet As System.Windows.Forms.Button
    Public WithEvents BTN_SaveSets As System.Windows.Forms.Button
    Public WithEvents BTN_DeleteSet As System.Windows.Forms.Button
    Public WithEvents BTN_EditSet As System.Windows.Forms.Button
    Public WithEvents BTN_LoadSets As System.Windows.Forms.Button
    Public WithEvents GRD_CandidateSets As CodeBase.RENVEVIAGrid
    Friend WithEvents FRM_AssignSet_Buttons As System.Windows.Forms.Panel
    Public WithEvents OPT_SetApplication_All As System.Windows.Forms.RadioButton
    Public WithEvents OPT_SetApplication_CollapseAll As System.Windows.Forms.RadioButton
    Friend WithEvents FRM_DefineSets_ButtonsBottom As System.Windows.Forms.Panel
    Public WithEvents OPT_CandidateSets_All As System.Windows.Forms.RadioButton
    Public WithEvents OPT_CandidateSets_CollapseAll As System.Windows.Forms.RadioButton
    Friend WithEvents mCandSetList As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PipesInGroupToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents mExportToExcel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PIC_LockMouseIcon As System.Windows.Forms.PictureBox
    Friend WithEvents TIM_ShowLock As System.Windows.Forms.Timer
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FRM_ButtonHolder As CodeBase.AFTPanel
    Friend WithEvents mEditSetApp As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mAddSelToCandSet As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents BTN_Select_All As System.Windows.Forms.Button
    Public WithEvents BTN_Select_Workspace As System.Windows.Forms.Button
    Public WithEvents BTN_Select_Invert As System.Windows.Forms.Button
    Public WithEvents BTN_Select_Special As System.Windows.Forms.Button
    Public WithEvents BTN_Select_None As System.Windows.Forms.Button
    Public WithEvents LBL_ShowSelectedCount As System.Windows.Forms.Label
    Friend WithEvents BTN_AssignSet As DevExpress.XtraEditors.DropDownButton
    Friend WithEvents LBL_CSInfo As System.Windows.Forms.Label
    Friend WithEvents LBL_CSInfo2 As System.Windows.Forms.Label

End Class
