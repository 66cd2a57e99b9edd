Partial Class SizingConfigPanelForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SizingConfigPanelForm))
        Dim ButtonImageOptions1 As DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions = New DevExpress.XtraEditors.ButtonsPanelControl.ButtonImageOptions()
        Dim WindowsUIButtonImageOptions1 As DevExpress.XtraBars.Docking2010.WindowsUIButtonImageOptions = New DevExpress.XtraBars.Docking2010.WindowsUIButtonImageOptions()
        Dim WindowsUIButtonImageOptions2 As DevExpress.XtraBars.Docking2010.WindowsUIButtonImageOptions = New DevExpress.XtraBars.Docking2010.WindowsUIButtonImageOptions()
        Dim WindowsUIButtonImageOptions3 As DevExpress.XtraBars.Docking2010.WindowsUIButtonImageOptions = New DevExpress.XtraBars.Docking2010.WindowsUIButtonImageOptions()
        Dim WindowsUIButtonImageOptions4 As DevExpress.XtraBars.Docking2010.WindowsUIButtonImageOptions = New DevExpress.XtraBars.Docking2010.WindowsUIButtonImageOptions()
        Dim WindowsUIButtonImageOptions5 As DevExpress.XtraBars.Docking2010.WindowsUIButtonImageOptions = New DevExpress.XtraBars.Docking2010.WindowsUIButtonImageOptions()
        Dim WindowsUIButtonImageOptions6 As DevExpress.XtraBars.Docking2010.WindowsUIButtonImageOptions = New DevExpress.XtraBars.Docking2010.WindowsUIButtonImageOptions()
        Dim WindowsUIButtonImageOptions7 As DevExpress.XtraBars.Docking2010.WindowsUIButtonImageOptions = New DevExpress.XtraBars.Docking2010.WindowsUIButtonImageOptions()
        Dim WindowsUIButtonImageOptions8 As DevExpress.XtraBars.Docking2010.WindowsUIButtonImageOptions = New DevExpress.XtraBars.Docking2010.WindowsUIButtonImageOptions()
        Me.SplitContainerControl1 = New DevExpress.XtraEditors.SplitContainerControl()
        Me.PNL_Description = New DevExpress.XtraEditors.GroupControl()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.LBL_DescriptionTextHTML = New DevExpress.XtraEditors.LabelControl()
        Me.RTB_DesignReqItems = New System.Windows.Forms.RichTextBox()
        Me.RTB_ObjectiveItems = New System.Windows.Forms.RichTextBox()
        Me.RTB_CandidateSetstems = New System.Windows.Forms.RichTextBox()
        Me.RTB_CostDBsItems = New System.Windows.Forms.RichTextBox()
        Me.TileGroup3 = New DevExpress.XtraEditors.TileGroup()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.BTN_Contract = New System.Windows.Forms.Button()
        Me.BTN_Expand = New System.Windows.Forms.Button()
        Me.BTN_DockTop = New System.Windows.Forms.Button()
        Me.BTN_DockBottom = New System.Windows.Forms.Button()
        Me.PNL_UndefinedItems = New System.Windows.Forms.Panel()
        Me.BTN_Copy = New System.Windows.Forms.Button()
        Me.BTN_Save = New System.Windows.Forms.Button()
        Me.PIC_Close = New System.Windows.Forms.PictureBox()
        Me.FRM_DBModify_Buttons = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.NVB_Status = New DevExpress.XtraNavBar.NavBarControl()
        Me.GRP_Objective = New DevExpress.XtraNavBar.NavBarGroup()
        Me.NavBarGroupControlContainer1 = New DevExpress.XtraNavBar.NavBarGroupControlContainer()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.NavBarItem1 = New DevExpress.XtraNavBar.NavBarItem()
        Me.NavBarGroupControlContainer2 = New DevExpress.XtraNavBar.NavBarGroupControlContainer()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.NavBarGroupControlContainer3 = New DevExpress.XtraNavBar.NavBarGroupControlContainer()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.NavBarGroupControlContainer4 = New DevExpress.XtraNavBar.NavBarGroupControlContainer()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.NavBarGroupControlContainer5 = New DevExpress.XtraNavBar.NavBarGroupControlContainer()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.RTB_CostAssignments = New System.Windows.Forms.RichTextBox()
        Me.NavBarGroupControlContainer6 = New DevExpress.XtraNavBar.NavBarGroupControlContainer()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.RTB_Method = New System.Windows.Forms.RichTextBox()
        Me.NavBarGroupControlContainer7 = New DevExpress.XtraNavBar.NavBarGroupControlContainer()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.RTB_DDCs = New System.Windows.Forms.RichTextBox()
        Me.GRP_CostAssign = New DevExpress.XtraNavBar.NavBarGroup()
        Me.GRP_CandSets = New DevExpress.XtraNavBar.NavBarGroup()
        Me.GRP_DesReqs = New DevExpress.XtraNavBar.NavBarGroup()
        Me.GRP_CostDBs = New DevExpress.XtraNavBar.NavBarGroup()
        Me.GRP_Method = New DevExpress.XtraNavBar.NavBarGroup()
        Me.GRP_DDCs = New DevExpress.XtraNavBar.NavBarGroup()
        Me.PNL_SizingButtonControl = New CodeBase.AFTPanel()
        Me.SCL_SizingButtons = New DevExpress.XtraEditors.XtraScrollableControl()
        Me.PNL_SizingButtonPanel = New DevExpress.XtraBars.Docking2010.WindowsUIButtonPanel()
        Me.BTN_ButtonPanelLeft = New System.Windows.Forms.Button()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.BTN_SizingLevel = New System.Windows.Forms.Button()
        Me.BTN_ButtonPanelRight = New System.Windows.Forms.Button()
        Me.barAnimate = New DevExpress.XtraBars.Bar()
        Me.BarAndDockingController1 = New DevExpress.XtraBars.BarAndDockingController(Me.components)
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.BAR_SizingTools = New DevExpress.XtraBars.Bar()
        Me.BTN_Undo = New CodeBase.RENVEVIABarButtonItem()
        Me.MNU_Undo = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.BarButtonItem1 = New DevExpress.XtraBars.BarButtonItem()
        Me.BTN_Redo = New CodeBase.RENVEVIABarButtonItem()
        Me.MNU_Redo = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.BTN_Lock = New DevExpress.XtraBars.BarButtonItem()
        Me.BTN_LockAll = New DevExpress.XtraBars.BarButtonItem()
        Me.BTN_UnlockAll = New DevExpress.XtraBars.BarButtonItem()
        Me.BTN_ShowPanel = New DevExpress.XtraBars.BarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Splitter2 = New System.Windows.Forms.Splitter()
        Me.RepositoryItemZoomTrackBar1 = New DevExpress.XtraEditors.Repository.RepositoryItemZoomTrackBar()
        Me.RepositoryItemZoomTrackBar2 = New DevExpress.XtraEditors.Repository.RepositoryItemZoomTrackBar()
        Me.RepositoryItemMarqueeProgressBar1 = New DevExpress.XtraEditors.Repository.RepositoryItemMarqueeProgressBar()
        Me.RepositoryItemTextEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.RepositoryItemTextEdit5 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.RepositoryItemColorPickEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemColorPickEdit()
        Me.RepositoryItemColorPickEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemColorPickEdit()
        Me.RepositoryItemTextEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.RepositoryItemTextEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.RepositoryItemComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.RepositoryItemComboBox2 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.RepositoryItemTextEdit4 = New DevExpress.XtraEditors.Repository.RepositoryItemTextEdit()
        Me.RepositoryItemTrackBar1 = New DevExpress.XtraEditors.Repository.RepositoryItemTrackBar()
        Me.RepositoryItemZoomTrackBar3 = New DevExpress.XtraEditors.Repository.RepositoryItemZoomTrackBar()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl1.SuspendLayout()
        CType(Me.PNL_Description, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PNL_Description.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.PNL_UndefinedItems.SuspendLayout()
        CType(Me.PIC_Close, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FRM_DBModify_Buttons.SuspendLayout()
        Me.Panel7.SuspendLayout()
        CType(Me.NVB_Status, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NVB_Status.SuspendLayout()
        Me.NavBarGroupControlContainer1.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.NavBarGroupControlContainer2.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.NavBarGroupControlContainer3.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.NavBarGroupControlContainer4.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.NavBarGroupControlContainer5.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.NavBarGroupControlContainer6.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.NavBarGroupControlContainer7.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.PNL_SizingButtonControl.SuspendLayout()
        Me.SCL_SizingButtons.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.BarAndDockingController1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MNU_Undo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MNU_Redo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        CType(Me.RepositoryItemZoomTrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemZoomTrackBar2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMarqueeProgressBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemColorPickEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemColorPickEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTextEdit4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemTrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemZoomTrackBar3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SplitContainerControl1
        '
        Me.SplitContainerControl1.CollapsePanel = DevExpress.XtraEditors.SplitCollapsePanel.Panel2
        resources.ApplyResources(Me.SplitContainerControl1, "SplitContainerControl1")
        Me.SplitContainerControl1.Horizontal = False
        Me.SplitContainerControl1.Name = "SplitContainerControl1"
        Me.SplitContainerControl1.Panel1.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainerControl1.Panel1.Appearance.BackColor2 = CType(resources.GetObject("SplitContainerControl1.Panel1.Appearance.BackColor2"), System.Drawing.Color)
        Me.SplitContainerControl1.Panel1.Appearance.BorderColor = System.Drawing.Color.Transparent
        Me.SplitContainerControl1.Panel1.Appearance.Options.UseBackColor = True
        Me.SplitContainerControl1.Panel1.Appearance.Options.UseBorderColor = True
        Me.SplitContainerControl1.Panel1.AppearanceCaption.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainerControl1.Panel1.AppearanceCaption.BackColor2 = CType(resources.GetObject("SplitContainerControl1.Panel1.AppearanceCaption.BackColor2"), System.Drawing.Color)
        Me.SplitContainerControl1.Panel1.AppearanceCaption.BorderColor = System.Drawing.Color.Transparent
        Me.SplitContainerControl1.Panel1.AppearanceCaption.ForeColor = System.Drawing.Color.Black
        Me.SplitContainerControl1.Panel1.AppearanceCaption.Options.UseBackColor = True
        Me.SplitContainerControl1.Panel1.AppearanceCaption.Options.UseBorderColor = True
        Me.SplitContainerControl1.Panel1.AppearanceCaption.Options.UseForeColor = True
        resources.ApplyResources(Me.SplitContainerControl1.Panel1, "SplitContainerControl1.Panel1")
        Me.SplitContainerControl1.Panel1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.Simple
        Me.SplitContainerControl1.Panel1.ShowCaption = True
        Me.SplitContainerControl1.Panel2.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainerControl1.Panel2.Appearance.Options.UseBackColor = True
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.PNL_Description)
        Me.SplitContainerControl1.Panel2.MinSize = 30
        Me.SplitContainerControl1.ShowCaption = True
        Me.SplitContainerControl1.SplitterPosition = 421
        '
        'PNL_Description
        '
        Me.PNL_Description.Controls.Add(Me.Panel1)
        ButtonImageOptions1.Image = My.Resources.Resources.chevrondown
        Me.PNL_Description.CustomHeaderButtons.AddRange(New DevExpress.XtraEditors.ButtonPanel.IBaseButton() {New DevExpress.XtraEditors.ButtonsPanelControl.GroupBoxButton(resources.GetString("PNL_Description.CustomHeaderButtons"), CType(resources.GetObject("PNL_Description.CustomHeaderButtons1"), Boolean), ButtonImageOptions1, CType(resources.GetObject("PNL_Description.CustomHeaderButtons2"), DevExpress.XtraBars.Docking2010.ButtonStyle), resources.GetString("PNL_Description.CustomHeaderButtons3"), CType(resources.GetObject("PNL_Description.CustomHeaderButtons4"), Integer), CType(resources.GetObject("PNL_Description.CustomHeaderButtons5"), Boolean), CType(resources.GetObject("PNL_Description.CustomHeaderButtons6"), DevExpress.Utils.SuperToolTip), CType(resources.GetObject("PNL_Description.CustomHeaderButtons7"), Boolean), CType(resources.GetObject("PNL_Description.CustomHeaderButtons8"), Boolean), CType(resources.GetObject("PNL_Description.CustomHeaderButtons9"), Boolean), resources.GetObject("PNL_Description.CustomHeaderButtons10"), CType(resources.GetObject("PNL_Description.CustomHeaderButtons11"), Integer))})
        resources.ApplyResources(Me.PNL_Description, "PNL_Description")
        Me.PNL_Description.Name = "PNL_Description"
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.LBL_DescriptionTextHTML)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Tag = ""
        '
        'LBL_DescriptionTextHTML
        '
        Me.LBL_DescriptionTextHTML.AllowHtmlString = True
        Me.LBL_DescriptionTextHTML.Appearance.Font = CType(resources.GetObject("LBL_DescriptionTextHTML.Appearance.Font"), System.Drawing.Font)
        Me.LBL_DescriptionTextHTML.Appearance.Options.UseFont = True
        Me.LBL_DescriptionTextHTML.Appearance.Options.UseTextOptions = True
        Me.LBL_DescriptionTextHTML.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Top
        Me.LBL_DescriptionTextHTML.Appearance.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        resources.ApplyResources(Me.LBL_DescriptionTextHTML, "LBL_DescriptionTextHTML")
        Me.LBL_DescriptionTextHTML.LineOrientation = DevExpress.XtraEditors.LabelLineOrientation.Horizontal
        Me.LBL_DescriptionTextHTML.Name = "LBL_DescriptionTextHTML"
        '
        'RTB_DesignReqItems
        '
        Me.RTB_DesignReqItems.BackColor = System.Drawing.Color.White
        Me.RTB_DesignReqItems.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.RTB_DesignReqItems, "RTB_DesignReqItems")
        Me.RTB_DesignReqItems.Name = "RTB_DesignReqItems"
        Me.RTB_DesignReqItems.ReadOnly = True
        '
        'RTB_ObjectiveItems
        '
        Me.RTB_ObjectiveItems.BackColor = System.Drawing.Color.White
        Me.RTB_ObjectiveItems.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.RTB_ObjectiveItems, "RTB_ObjectiveItems")
        Me.RTB_ObjectiveItems.Name = "RTB_ObjectiveItems"
        Me.RTB_ObjectiveItems.ReadOnly = True
        '
        'RTB_CandidateSetstems
        '
        Me.RTB_CandidateSetstems.BackColor = System.Drawing.Color.White
        Me.RTB_CandidateSetstems.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.RTB_CandidateSetstems, "RTB_CandidateSetstems")
        Me.RTB_CandidateSetstems.Name = "RTB_CandidateSetstems"
        Me.RTB_CandidateSetstems.ReadOnly = True
        '
        'RTB_CostDBsItems
        '
        Me.RTB_CostDBsItems.BackColor = System.Drawing.Color.White
        Me.RTB_CostDBsItems.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.RTB_CostDBsItems, "RTB_CostDBsItems")
        Me.RTB_CostDBsItems.Name = "RTB_CostDBsItems"
        Me.RTB_CostDBsItems.ReadOnly = True
        '
        'TileGroup3
        '
        Me.TileGroup3.Name = "TileGroup3"
        '
        'BTN_Contract
        '
        resources.ApplyResources(Me.BTN_Contract, "BTN_Contract")
        Me.BTN_Contract.Name = "BTN_Contract"
        Me.ToolTip1.SetToolTip(Me.BTN_Contract, resources.GetString("BTN_Contract.ToolTip"))
        Me.BTN_Contract.UseVisualStyleBackColor = True
        '
        'BTN_Expand
        '
        resources.ApplyResources(Me.BTN_Expand, "BTN_Expand")
        Me.BTN_Expand.Name = "BTN_Expand"
        Me.ToolTip1.SetToolTip(Me.BTN_Expand, resources.GetString("BTN_Expand.ToolTip"))
        Me.BTN_Expand.UseVisualStyleBackColor = True
        '
        'BTN_DockTop
        '
        Me.BTN_DockTop.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.BTN_DockTop, "BTN_DockTop")
        Me.BTN_DockTop.ForeColor = System.Drawing.Color.White
        Me.BTN_DockTop.Name = "BTN_DockTop"
        Me.ToolTip1.SetToolTip(Me.BTN_DockTop, resources.GetString("BTN_DockTop.ToolTip"))
        Me.BTN_DockTop.UseVisualStyleBackColor = False
        '
        'BTN_DockBottom
        '
        Me.BTN_DockBottom.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.BTN_DockBottom, "BTN_DockBottom")
        Me.BTN_DockBottom.ForeColor = System.Drawing.Color.White
        Me.BTN_DockBottom.Name = "BTN_DockBottom"
        Me.ToolTip1.SetToolTip(Me.BTN_DockBottom, resources.GetString("BTN_DockBottom.ToolTip"))
        Me.BTN_DockBottom.UseVisualStyleBackColor = False
        '
        'PNL_UndefinedItems
        '
        Me.PNL_UndefinedItems.Controls.Add(Me.BTN_Copy)
        Me.PNL_UndefinedItems.Controls.Add(Me.BTN_Save)
        Me.PNL_UndefinedItems.Controls.Add(Me.PIC_Close)
        Me.PNL_UndefinedItems.Controls.Add(Me.FRM_DBModify_Buttons)
        Me.PNL_UndefinedItems.Controls.Add(Me.Label1)
        Me.PNL_UndefinedItems.Controls.Add(Me.Button1)
        Me.PNL_UndefinedItems.Controls.Add(Me.Panel7)
        resources.ApplyResources(Me.PNL_UndefinedItems, "PNL_UndefinedItems")
        Me.PNL_UndefinedItems.Name = "PNL_UndefinedItems"
        '
        'BTN_Copy
        '
        resources.ApplyResources(Me.BTN_Copy, "BTN_Copy")
        Me.BTN_Copy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Copy.Name = "BTN_Copy"
        Me.BTN_Copy.UseVisualStyleBackColor = False
        '
        'BTN_Save
        '
        resources.ApplyResources(Me.BTN_Save, "BTN_Save")
        Me.BTN_Save.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BTN_Save.Name = "BTN_Save"
        Me.BTN_Save.UseVisualStyleBackColor = False
        '
        'PIC_Close
        '
        resources.ApplyResources(Me.PIC_Close, "PIC_Close")
        Me.PIC_Close.Name = "PIC_Close"
        Me.PIC_Close.TabStop = False
        '
        'FRM_DBModify_Buttons
        '
        Me.FRM_DBModify_Buttons.BackColor = System.Drawing.SystemColors.Control
        Me.FRM_DBModify_Buttons.Controls.Add(Me.BTN_Contract)
        Me.FRM_DBModify_Buttons.Controls.Add(Me.BTN_Expand)
        resources.ApplyResources(Me.FRM_DBModify_Buttons, "FRM_DBModify_Buttons")
        Me.FRM_DBModify_Buttons.Name = "FRM_DBModify_Buttons"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Panel7
        '
        resources.ApplyResources(Me.Panel7, "Panel7")
        Me.Panel7.Controls.Add(Me.NVB_Status)
        Me.Panel7.Name = "Panel7"
        '
        'NVB_Status
        '
        Me.NVB_Status.ActiveGroup = Me.GRP_Objective
        Me.NVB_Status.Appearance.Background.Options.UseBackColor = True
        Me.NVB_Status.Appearance.GroupHeader.BorderColor = System.Drawing.Color.Black
        Me.NVB_Status.Appearance.GroupHeader.Options.UseBorderColor = True
        Me.NVB_Status.BackColor = System.Drawing.SystemColors.Control
        Me.NVB_Status.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.NVB_Status.Controls.Add(Me.NavBarGroupControlContainer1)
        Me.NVB_Status.Controls.Add(Me.NavBarGroupControlContainer2)
        Me.NVB_Status.Controls.Add(Me.NavBarGroupControlContainer3)
        Me.NVB_Status.Controls.Add(Me.NavBarGroupControlContainer4)
        Me.NVB_Status.Controls.Add(Me.NavBarGroupControlContainer5)
        Me.NVB_Status.Controls.Add(Me.NavBarGroupControlContainer6)
        Me.NVB_Status.Controls.Add(Me.NavBarGroupControlContainer7)
        resources.ApplyResources(Me.NVB_Status, "NVB_Status")
        Me.NVB_Status.Groups.AddRange(New DevExpress.XtraNavBar.NavBarGroup() {Me.GRP_Objective, Me.GRP_CostAssign, Me.GRP_CandSets, Me.GRP_DesReqs, Me.GRP_CostDBs, Me.GRP_Method, Me.GRP_DDCs})
        Me.NVB_Status.Items.AddRange(New DevExpress.XtraNavBar.NavBarItem() {Me.NavBarItem1})
        Me.NVB_Status.LookAndFeel.SkinName = "RENVEVIA"
        Me.NVB_Status.LookAndFeel.Style = DevExpress.LookAndFeel.LookAndFeelStyle.UltraFlat
        Me.NVB_Status.LookAndFeel.UseDefaultLookAndFeel = False
        Me.NVB_Status.Name = "NVB_Status"
        Me.NVB_Status.OptionsNavPane.ExpandedWidth = CType(resources.GetObject("resource.ExpandedWidth"), Integer)
        Me.NVB_Status.ShowIcons = DevExpress.Utils.DefaultBoolean.[True]
        '
        'GRP_Objective
        '
        Me.GRP_Objective.Appearance.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GRP_Objective.Appearance.BorderColor = System.Drawing.Color.Black
        Me.GRP_Objective.Appearance.Options.UseBackColor = True
        Me.GRP_Objective.Appearance.Options.UseBorderColor = True
        resources.ApplyResources(Me.GRP_Objective, "GRP_Objective")
        Me.GRP_Objective.ControlContainer = Me.NavBarGroupControlContainer1
        Me.GRP_Objective.Expanded = True
        Me.GRP_Objective.GroupClientHeight = 80
        Me.GRP_Objective.GroupStyle = DevExpress.XtraNavBar.NavBarGroupStyle.ControlContainer
        Me.GRP_Objective.ItemLinks.AddRange(New DevExpress.XtraNavBar.NavBarItemLink() {New DevExpress.XtraNavBar.NavBarItemLink(Me.NavBarItem1)})
        Me.GRP_Objective.Name = "GRP_Objective"
        '
        'NavBarGroupControlContainer1
        '
        Me.NavBarGroupControlContainer1.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.NavBarGroupControlContainer1.Appearance.Options.UseBackColor = True
        Me.NavBarGroupControlContainer1.Controls.Add(Me.Panel9)
        Me.NavBarGroupControlContainer1.Name = "NavBarGroupControlContainer1"
        resources.ApplyResources(Me.NavBarGroupControlContainer1, "NavBarGroupControlContainer1")
        '
        'Panel9
        '
        Me.Panel9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel9.Controls.Add(Me.RTB_ObjectiveItems)
        resources.ApplyResources(Me.Panel9, "Panel9")
        Me.Panel9.Name = "Panel9"
        '
        'NavBarItem1
        '
        Me.NavBarItem1.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.NavBarItem1.Appearance.BackColor2 = CType(resources.GetObject("NavBarItem1.Appearance.BackColor2"), System.Drawing.Color)
        Me.NavBarItem1.Appearance.BorderColor = System.Drawing.SystemColors.Control
        Me.NavBarItem1.Appearance.Options.UseBackColor = True
        Me.NavBarItem1.Appearance.Options.UseBorderColor = True
        resources.ApplyResources(Me.NavBarItem1, "NavBarItem1")
        Me.NavBarItem1.Name = "NavBarItem1"
        '
        'NavBarGroupControlContainer2
        '
        Me.NavBarGroupControlContainer2.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.NavBarGroupControlContainer2.Appearance.Options.UseBackColor = True
        Me.NavBarGroupControlContainer2.Controls.Add(Me.Panel10)
        Me.NavBarGroupControlContainer2.Name = "NavBarGroupControlContainer2"
        resources.ApplyResources(Me.NavBarGroupControlContainer2, "NavBarGroupControlContainer2")
        '
        'Panel10
        '
        Me.Panel10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel10.Controls.Add(Me.RTB_CandidateSetstems)
        resources.ApplyResources(Me.Panel10, "Panel10")
        Me.Panel10.Name = "Panel10"
        '
        'NavBarGroupControlContainer3
        '
        Me.NavBarGroupControlContainer3.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.NavBarGroupControlContainer3.Appearance.Options.UseBackColor = True
        Me.NavBarGroupControlContainer3.Controls.Add(Me.Panel11)
        Me.NavBarGroupControlContainer3.Name = "NavBarGroupControlContainer3"
        resources.ApplyResources(Me.NavBarGroupControlContainer3, "NavBarGroupControlContainer3")
        '
        'Panel11
        '
        Me.Panel11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel11.Controls.Add(Me.RTB_CostDBsItems)
        resources.ApplyResources(Me.Panel11, "Panel11")
        Me.Panel11.Name = "Panel11"
        '
        'NavBarGroupControlContainer4
        '
        Me.NavBarGroupControlContainer4.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.NavBarGroupControlContainer4.Appearance.Options.UseBackColor = True
        Me.NavBarGroupControlContainer4.Controls.Add(Me.Panel12)
        Me.NavBarGroupControlContainer4.Name = "NavBarGroupControlContainer4"
        resources.ApplyResources(Me.NavBarGroupControlContainer4, "NavBarGroupControlContainer4")
        '
        'Panel12
        '
        Me.Panel12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel12.Controls.Add(Me.RTB_DesignReqItems)
        resources.ApplyResources(Me.Panel12, "Panel12")
        Me.Panel12.Name = "Panel12"
        '
        'NavBarGroupControlContainer5
        '
        Me.NavBarGroupControlContainer5.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.NavBarGroupControlContainer5.Appearance.Options.UseBackColor = True
        Me.NavBarGroupControlContainer5.Controls.Add(Me.Panel2)
        Me.NavBarGroupControlContainer5.Name = "NavBarGroupControlContainer5"
        resources.ApplyResources(Me.NavBarGroupControlContainer5, "NavBarGroupControlContainer5")
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.RTB_CostAssignments)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'RTB_CostAssignments
        '
        Me.RTB_CostAssignments.BackColor = System.Drawing.Color.White
        Me.RTB_CostAssignments.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.RTB_CostAssignments, "RTB_CostAssignments")
        Me.RTB_CostAssignments.Name = "RTB_CostAssignments"
        Me.RTB_CostAssignments.ReadOnly = True
        '
        'NavBarGroupControlContainer6
        '
        Me.NavBarGroupControlContainer6.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.NavBarGroupControlContainer6.Appearance.Options.UseBackColor = True
        Me.NavBarGroupControlContainer6.Controls.Add(Me.Panel3)
        Me.NavBarGroupControlContainer6.Name = "NavBarGroupControlContainer6"
        resources.ApplyResources(Me.NavBarGroupControlContainer6, "NavBarGroupControlContainer6")
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.RTB_Method)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'RTB_Method
        '
        Me.RTB_Method.BackColor = System.Drawing.Color.White
        Me.RTB_Method.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.RTB_Method, "RTB_Method")
        Me.RTB_Method.Name = "RTB_Method"
        Me.RTB_Method.ReadOnly = True
        '
        'NavBarGroupControlContainer7
        '
        Me.NavBarGroupControlContainer7.Appearance.BackColor = System.Drawing.SystemColors.Control
        Me.NavBarGroupControlContainer7.Appearance.Options.UseBackColor = True
        Me.NavBarGroupControlContainer7.Controls.Add(Me.Panel4)
        Me.NavBarGroupControlContainer7.Name = "NavBarGroupControlContainer7"
        resources.ApplyResources(Me.NavBarGroupControlContainer7, "NavBarGroupControlContainer7")
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.RTB_DDCs)
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        '
        'RTB_DDCs
        '
        Me.RTB_DDCs.BackColor = System.Drawing.Color.White
        Me.RTB_DDCs.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.RTB_DDCs, "RTB_DDCs")
        Me.RTB_DDCs.Name = "RTB_DDCs"
        Me.RTB_DDCs.ReadOnly = True
        '
        'GRP_CostAssign
        '
        Me.GRP_CostAssign.Appearance.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GRP_CostAssign.Appearance.BorderColor = System.Drawing.Color.Black
        Me.GRP_CostAssign.Appearance.Options.UseBackColor = True
        Me.GRP_CostAssign.Appearance.Options.UseBorderColor = True
        resources.ApplyResources(Me.GRP_CostAssign, "GRP_CostAssign")
        Me.GRP_CostAssign.ControlContainer = Me.NavBarGroupControlContainer5
        Me.GRP_CostAssign.Expanded = True
        Me.GRP_CostAssign.GroupClientHeight = 80
        Me.GRP_CostAssign.GroupStyle = DevExpress.XtraNavBar.NavBarGroupStyle.ControlContainer
        Me.GRP_CostAssign.Name = "GRP_CostAssign"
        '
        'GRP_CandSets
        '
        Me.GRP_CandSets.Appearance.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GRP_CandSets.Appearance.Options.UseBackColor = True
        resources.ApplyResources(Me.GRP_CandSets, "GRP_CandSets")
        Me.GRP_CandSets.ControlContainer = Me.NavBarGroupControlContainer2
        Me.GRP_CandSets.Expanded = True
        Me.GRP_CandSets.GroupClientHeight = 80
        Me.GRP_CandSets.GroupStyle = DevExpress.XtraNavBar.NavBarGroupStyle.ControlContainer
        Me.GRP_CandSets.Name = "GRP_CandSets"
        '
        'GRP_DesReqs
        '
        Me.GRP_DesReqs.Appearance.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GRP_DesReqs.Appearance.BorderColor = System.Drawing.Color.Transparent
        Me.GRP_DesReqs.Appearance.Options.UseBackColor = True
        Me.GRP_DesReqs.Appearance.Options.UseBorderColor = True
        Me.GRP_DesReqs.Appearance.Options.UseImage = True
        Me.GRP_DesReqs.AppearanceBackground.BorderColor = System.Drawing.Color.Transparent
        Me.GRP_DesReqs.AppearanceBackground.Options.UseBorderColor = True
        Me.GRP_DesReqs.AppearanceHotTracked.BorderColor = System.Drawing.Color.Transparent
        Me.GRP_DesReqs.AppearanceHotTracked.Options.UseBorderColor = True
        Me.GRP_DesReqs.AppearancePressed.BorderColor = System.Drawing.Color.Transparent
        Me.GRP_DesReqs.AppearancePressed.Options.UseBorderColor = True
        resources.ApplyResources(Me.GRP_DesReqs, "GRP_DesReqs")
        Me.GRP_DesReqs.ControlContainer = Me.NavBarGroupControlContainer4
        Me.GRP_DesReqs.Expanded = True
        Me.GRP_DesReqs.GroupClientHeight = 93
        Me.GRP_DesReqs.GroupStyle = DevExpress.XtraNavBar.NavBarGroupStyle.ControlContainer
        Me.GRP_DesReqs.Name = "GRP_DesReqs"
        '
        'GRP_CostDBs
        '
        Me.GRP_CostDBs.Appearance.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GRP_CostDBs.Appearance.Options.UseBackColor = True
        resources.ApplyResources(Me.GRP_CostDBs, "GRP_CostDBs")
        Me.GRP_CostDBs.ControlContainer = Me.NavBarGroupControlContainer3
        Me.GRP_CostDBs.Expanded = True
        Me.GRP_CostDBs.GroupClientHeight = 80
        Me.GRP_CostDBs.GroupStyle = DevExpress.XtraNavBar.NavBarGroupStyle.ControlContainer
        Me.GRP_CostDBs.Name = "GRP_CostDBs"
        '
        'GRP_Method
        '
        Me.GRP_Method.Appearance.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GRP_Method.Appearance.BorderColor = System.Drawing.Color.Black
        Me.GRP_Method.Appearance.Options.UseBackColor = True
        Me.GRP_Method.Appearance.Options.UseBorderColor = True
        resources.ApplyResources(Me.GRP_Method, "GRP_Method")
        Me.GRP_Method.ControlContainer = Me.NavBarGroupControlContainer6
        Me.GRP_Method.Expanded = True
        Me.GRP_Method.GroupClientHeight = 80
        Me.GRP_Method.GroupStyle = DevExpress.XtraNavBar.NavBarGroupStyle.ControlContainer
        Me.GRP_Method.Name = "GRP_Method"
        '
        'GRP_DDCs
        '
        Me.GRP_DDCs.Appearance.BackColor = System.Drawing.SystemColors.ControlLight
        Me.GRP_DDCs.Appearance.BorderColor = System.Drawing.Color.Black
        Me.GRP_DDCs.Appearance.Options.UseBackColor = True
        Me.GRP_DDCs.Appearance.Options.UseBorderColor = True
        resources.ApplyResources(Me.GRP_DDCs, "GRP_DDCs")
        Me.GRP_DDCs.ControlContainer = Me.NavBarGroupControlContainer7
        Me.GRP_DDCs.Expanded = True
        Me.GRP_DDCs.GroupClientHeight = 80
        Me.GRP_DDCs.GroupStyle = DevExpress.XtraNavBar.NavBarGroupStyle.ControlContainer
        Me.GRP_DDCs.Name = "GRP_DDCs"
        '
        'PNL_SizingButtonControl
        '
        Me.PNL_SizingButtonControl.BorderColorDark = System.Drawing.Color.Empty
        Me.PNL_SizingButtonControl.BorderColorLight = System.Drawing.SystemColors.Window
        Me.PNL_SizingButtonControl.BorderShowBottom = False
        Me.PNL_SizingButtonControl.BorderShowLeft = False
        Me.PNL_SizingButtonControl.BorderShowRight = False
        Me.PNL_SizingButtonControl.Caption = ""
        Me.PNL_SizingButtonControl.Controls.Add(Me.SCL_SizingButtons)
        Me.PNL_SizingButtonControl.Controls.Add(Me.BTN_ButtonPanelLeft)
        Me.PNL_SizingButtonControl.Controls.Add(Me.Panel5)
        Me.PNL_SizingButtonControl.Controls.Add(Me.BTN_ButtonPanelRight)
        resources.ApplyResources(Me.PNL_SizingButtonControl, "PNL_SizingButtonControl")
        Me.PNL_SizingButtonControl.GradientAngle = 90.0!
        Me.PNL_SizingButtonControl.GradientButtonHoverDark = System.Drawing.Color.DarkSlateBlue
        Me.PNL_SizingButtonControl.GradientButtonHoverLight = System.Drawing.SystemColors.Control
        Me.PNL_SizingButtonControl.GradientButtonNormalDark = System.Drawing.Color.DarkSlateBlue
        Me.PNL_SizingButtonControl.GradientButtonNormalLight = System.Drawing.SystemColors.Control
        Me.PNL_SizingButtonControl.Name = "PNL_SizingButtonControl"
        Me.PNL_SizingButtonControl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SCL_SizingButtons
        '
        Me.SCL_SizingButtons.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.SCL_SizingButtons.Appearance.Options.UseBackColor = True
        resources.ApplyResources(Me.SCL_SizingButtons, "SCL_SizingButtons")
        Me.SCL_SizingButtons.Controls.Add(Me.PNL_SizingButtonPanel)
        Me.SCL_SizingButtons.Name = "SCL_SizingButtons"
        '
        'PNL_SizingButtonPanel
        '
        Me.PNL_SizingButtonPanel.AllowGlyphSkinning = False
        Me.PNL_SizingButtonPanel.AutoSizeInLayoutControl = False
        Me.PNL_SizingButtonPanel.BackColor = System.Drawing.Color.Transparent
        Me.PNL_SizingButtonPanel.ButtonInterval = 20
        resources.ApplyResources(WindowsUIButtonImageOptions1, "WindowsUIButtonImageOptions1")
        resources.ApplyResources(WindowsUIButtonImageOptions2, "WindowsUIButtonImageOptions2")
        resources.ApplyResources(WindowsUIButtonImageOptions3, "WindowsUIButtonImageOptions3")
        resources.ApplyResources(WindowsUIButtonImageOptions4, "WindowsUIButtonImageOptions4")
        resources.ApplyResources(WindowsUIButtonImageOptions6, "WindowsUIButtonImageOptions6")
        resources.ApplyResources(WindowsUIButtonImageOptions7, "WindowsUIButtonImageOptions7")
        Me.PNL_SizingButtonPanel.Buttons.AddRange(New DevExpress.XtraEditors.ButtonPanel.IBaseButton() {New DevExpress.XtraBars.Docking2010.WindowsUIButton(resources.GetString("PNL_SizingButtonPanel.Buttons"), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons1"), Boolean), WindowsUIButtonImageOptions1, CType(resources.GetObject("PNL_SizingButtonPanel.Buttons2"), DevExpress.XtraBars.Docking2010.ButtonStyle), resources.GetString("PNL_SizingButtonPanel.Buttons3"), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons4"), Integer), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons5"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons6"), DevExpress.Utils.SuperToolTip), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons7"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons8"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons9"), Boolean), resources.GetObject("PNL_SizingButtonPanel.Buttons10"), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons11"), Integer), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons12"), Boolean)), New DevExpress.XtraBars.Docking2010.WindowsUIButton(resources.GetString("PNL_SizingButtonPanel.Buttons13"), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons14"), Boolean), WindowsUIButtonImageOptions2, CType(resources.GetObject("PNL_SizingButtonPanel.Buttons15"), DevExpress.XtraBars.Docking2010.ButtonStyle), resources.GetString("PNL_SizingButtonPanel.Buttons16"), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons17"), Integer), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons18"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons19"), DevExpress.Utils.SuperToolTip), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons20"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons21"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons22"), Boolean), resources.GetObject("PNL_SizingButtonPanel.Buttons23"), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons24"), Integer), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons25"), Boolean)), New DevExpress.XtraBars.Docking2010.WindowsUIButton(resources.GetString("PNL_SizingButtonPanel.Buttons26"), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons27"), Boolean), WindowsUIButtonImageOptions3, CType(resources.GetObject("PNL_SizingButtonPanel.Buttons28"), DevExpress.XtraBars.Docking2010.ButtonStyle), resources.GetString("PNL_SizingButtonPanel.Buttons29"), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons30"), Integer), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons31"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons32"), DevExpress.Utils.SuperToolTip), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons33"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons34"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons35"), Boolean), resources.GetObject("PNL_SizingButtonPanel.Buttons36"), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons37"), Integer), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons38"), Boolean)), New DevExpress.XtraBars.Docking2010.WindowsUIButton(resources.GetString("PNL_SizingButtonPanel.Buttons39"), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons40"), Boolean), WindowsUIButtonImageOptions4, CType(resources.GetObject("PNL_SizingButtonPanel.Buttons41"), DevExpress.XtraBars.Docking2010.ButtonStyle), resources.GetString("PNL_SizingButtonPanel.Buttons42"), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons43"), Integer), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons44"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons45"), DevExpress.Utils.SuperToolTip), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons46"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons47"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons48"), Boolean), resources.GetObject("PNL_SizingButtonPanel.Buttons49"), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons50"), Integer), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons51"), Boolean)), New DevExpress.XtraBars.Docking2010.WindowsUIButton(resources.GetString("PNL_SizingButtonPanel.Buttons52"), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons53"), Boolean), WindowsUIButtonImageOptions5, CType(resources.GetObject("PNL_SizingButtonPanel.Buttons54"), DevExpress.XtraBars.Docking2010.ButtonStyle), resources.GetString("PNL_SizingButtonPanel.Buttons55"), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons56"), Integer), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons57"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons58"), DevExpress.Utils.SuperToolTip), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons59"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons60"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons61"), Boolean), resources.GetObject("PNL_SizingButtonPanel.Buttons62"), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons63"), Integer), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons64"), Boolean)), New DevExpress.XtraBars.Docking2010.WindowsUIButton(resources.GetString("PNL_SizingButtonPanel.Buttons65"), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons66"), Boolean), WindowsUIButtonImageOptions6, CType(resources.GetObject("PNL_SizingButtonPanel.Buttons67"), DevExpress.XtraBars.Docking2010.ButtonStyle), resources.GetString("PNL_SizingButtonPanel.Buttons68"), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons69"), Integer), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons70"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons71"), DevExpress.Utils.SuperToolTip), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons72"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons73"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons74"), Boolean), resources.GetObject("PNL_SizingButtonPanel.Buttons75"), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons76"), Integer), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons77"), Boolean)), New DevExpress.XtraBars.Docking2010.WindowsUIButton(resources.GetString("PNL_SizingButtonPanel.Buttons78"), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons79"), Boolean), WindowsUIButtonImageOptions7, CType(resources.GetObject("PNL_SizingButtonPanel.Buttons80"), DevExpress.XtraBars.Docking2010.ButtonStyle), resources.GetString("PNL_SizingButtonPanel.Buttons81"), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons82"), Integer), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons83"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons84"), DevExpress.Utils.SuperToolTip), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons85"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons86"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons87"), Boolean), resources.GetObject("PNL_SizingButtonPanel.Buttons88"), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons89"), Integer), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons90"), Boolean)), New DevExpress.XtraBars.Docking2010.WindowsUISeparator(), New DevExpress.XtraBars.Docking2010.WindowsUIButton(resources.GetString("PNL_SizingButtonPanel.Buttons91"), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons92"), Boolean), WindowsUIButtonImageOptions8, CType(resources.GetObject("PNL_SizingButtonPanel.Buttons93"), DevExpress.XtraBars.Docking2010.ButtonStyle), resources.GetString("PNL_SizingButtonPanel.Buttons94"), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons95"), Integer), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons96"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons97"), DevExpress.Utils.SuperToolTip), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons98"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons99"), Boolean), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons100"), Boolean), resources.GetObject("PNL_SizingButtonPanel.Buttons101"), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons102"), Integer), CType(resources.GetObject("PNL_SizingButtonPanel.Buttons103"), Boolean))})
        Me.PNL_SizingButtonPanel.ContentAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.PNL_SizingButtonPanel.ForeColor = System.Drawing.SystemColors.ControlLightLight
        resources.ApplyResources(Me.PNL_SizingButtonPanel, "PNL_SizingButtonPanel")
        Me.PNL_SizingButtonPanel.Name = "PNL_SizingButtonPanel"
        '
        'BTN_ButtonPanelLeft
        '
        Me.BTN_ButtonPanelLeft.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.BTN_ButtonPanelLeft, "BTN_ButtonPanelLeft")
        Me.BTN_ButtonPanelLeft.ForeColor = System.Drawing.Color.White
        Me.BTN_ButtonPanelLeft.Name = "BTN_ButtonPanelLeft"
        Me.BTN_ButtonPanelLeft.UseVisualStyleBackColor = False
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Transparent
        Me.Panel5.Controls.Add(Me.BTN_SizingLevel)
        Me.Panel5.Controls.Add(Me.BTN_DockTop)
        Me.Panel5.Controls.Add(Me.BTN_DockBottom)
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.Name = "Panel5"
        '
        'BTN_SizingLevel
        '
        Me.BTN_SizingLevel.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.BTN_SizingLevel, "BTN_SizingLevel")
        Me.BTN_SizingLevel.ForeColor = System.Drawing.Color.White
        Me.BTN_SizingLevel.Name = "BTN_SizingLevel"
        Me.BTN_SizingLevel.UseVisualStyleBackColor = False
        '
        'BTN_ButtonPanelRight
        '
        Me.BTN_ButtonPanelRight.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.BTN_ButtonPanelRight, "BTN_ButtonPanelRight")
        Me.BTN_ButtonPanelRight.ForeColor = System.Drawing.Color.White
        Me.BTN_ButtonPanelRight.Name = "BTN_ButtonPanelRight"
        Me.BTN_ButtonPanelRight.UseVisualStyleBackColor = False
        '
        'barAnimate
        '
        Me.barAnimate.BarItemHorzIndent = 4
        Me.barAnimate.BarName = "Graph Animation Control"
        Me.barAnimate.DockCol = 0
        Me.barAnimate.DockRow = 0
        Me.barAnimate.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.barAnimate.FloatLocation = New System.Drawing.Point(593, 142)
        Me.barAnimate.FloatSize = New System.Drawing.Size(304, 221)
        Me.barAnimate.OptionsBar.AllowQuickCustomization = False
        Me.barAnimate.OptionsBar.MultiLine = True
        Me.barAnimate.OptionsBar.RotateWhenVertical = False
        Me.barAnimate.OptionsBar.UseWholeRow = True
        resources.ApplyResources(Me.barAnimate, "barAnimate")
        Me.barAnimate.Visible = False
        '
        'BarAndDockingController1
        '
        Me.BarAndDockingController1.PropertiesBar.AllowLinkLighting = False
        '
        'BarManager1
        '
        Me.BarManager1.AllowCustomization = False
        Me.BarManager1.AllowMoveBarOnToolbar = False
        Me.BarManager1.AllowQuickCustomization = False
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.BAR_SizingTools})
        Me.BarManager1.Controller = Me.BarAndDockingController1
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me.Panel6
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BTN_Undo, Me.BTN_Lock, Me.BTN_LockAll, Me.BTN_UnlockAll, Me.BTN_ShowPanel, Me.BTN_Redo, Me.BarButtonItem1})
        Me.BarManager1.MainMenu = Me.BAR_SizingTools
        Me.BarManager1.MaxItemId = 45
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemZoomTrackBar1, Me.RepositoryItemZoomTrackBar2, Me.RepositoryItemMarqueeProgressBar1, Me.RepositoryItemTextEdit2, Me.RepositoryItemTextEdit5, Me.RepositoryItemColorPickEdit1, Me.RepositoryItemColorPickEdit2, Me.RepositoryItemTextEdit1, Me.RepositoryItemTextEdit3, Me.RepositoryItemComboBox1, Me.RepositoryItemComboBox2, Me.RepositoryItemTextEdit4, Me.RepositoryItemTrackBar1, Me.RepositoryItemZoomTrackBar3})
        '
        'BAR_SizingTools
        '
        Me.BAR_SizingTools.BarAppearance.Hovered.BackColor = System.Drawing.SystemColors.Control
        Me.BAR_SizingTools.BarAppearance.Hovered.BackColor2 = CType(resources.GetObject("BAR_SizingTools.BarAppearance.Hovered.BackColor2"), System.Drawing.Color)
        Me.BAR_SizingTools.BarAppearance.Hovered.BorderColor = System.Drawing.Color.Black
        Me.BAR_SizingTools.BarAppearance.Hovered.Options.UseBackColor = True
        Me.BAR_SizingTools.BarAppearance.Hovered.Options.UseBorderColor = True
        Me.BAR_SizingTools.BarAppearance.Normal.BorderColor = System.Drawing.Color.Black
        Me.BAR_SizingTools.BarAppearance.Normal.Options.UseBorderColor = True
        Me.BAR_SizingTools.BarAppearance.Pressed.BackColor = System.Drawing.Color.Gold
        Me.BAR_SizingTools.BarAppearance.Pressed.BackColor2 = CType(resources.GetObject("BAR_SizingTools.BarAppearance.Pressed.BackColor2"), System.Drawing.Color)
        Me.BAR_SizingTools.BarAppearance.Pressed.BorderColor = System.Drawing.Color.Black
        Me.BAR_SizingTools.BarAppearance.Pressed.Options.UseBackColor = True
        Me.BAR_SizingTools.BarAppearance.Pressed.Options.UseBorderColor = True
        Me.BAR_SizingTools.BarItemHorzIndent = 4
        Me.BAR_SizingTools.BarName = "Sizing Tools"
        Me.BAR_SizingTools.DockCol = 0
        Me.BAR_SizingTools.DockRow = 0
        Me.BAR_SizingTools.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.BAR_SizingTools.FloatLocation = New System.Drawing.Point(593, 142)
        Me.BAR_SizingTools.FloatSize = New System.Drawing.Size(304, 221)
        Me.BAR_SizingTools.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BTN_Undo), New DevExpress.XtraBars.LinkPersistInfo(Me.BTN_Redo), New DevExpress.XtraBars.LinkPersistInfo(Me.BTN_Lock), New DevExpress.XtraBars.LinkPersistInfo(Me.BTN_LockAll, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BTN_UnlockAll), New DevExpress.XtraBars.LinkPersistInfo(Me.BTN_ShowPanel, True)})
        Me.BAR_SizingTools.OptionsBar.AllowQuickCustomization = False
        Me.BAR_SizingTools.OptionsBar.DrawDragBorder = False
        Me.BAR_SizingTools.OptionsBar.MultiLine = True
        Me.BAR_SizingTools.OptionsBar.RotateWhenVertical = False
        Me.BAR_SizingTools.OptionsBar.UseWholeRow = True
        resources.ApplyResources(Me.BAR_SizingTools, "BAR_SizingTools")
        '
        'BTN_Undo
        '
        Me.BTN_Undo.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BTN_Undo, "BTN_Undo")
        Me.BTN_Undo.Delimiter = False
        Me.BTN_Undo.DropDownControl = Me.MNU_Undo
        Me.BTN_Undo.Id = 5
        Me.BTN_Undo.Image = My.Resources.Resources.aft16_Undo
        Me.BTN_Undo.ImageOptions.Image = My.Resources.Resources.aft16_Undo
        Me.BTN_Undo.ImageOptions.ImageIndex = CType(resources.GetObject("BTN_Undo.ImageOptions.ImageIndex"), Integer)
        Me.BTN_Undo.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys))
        Me.BTN_Undo.Name = "BTN_Undo"
        Me.BTN_Undo.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.BTN_Undo.Text = "Undo"
        Me.BTN_Undo.UserData = Nothing
        '
        'MNU_Undo
        '
        Me.MNU_Undo.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.BarButtonItem1)})
        Me.MNU_Undo.Manager = Me.BarManager1
        Me.MNU_Undo.Name = "MNU_Undo"
        '
        'BarButtonItem1
        '
        resources.ApplyResources(Me.BarButtonItem1, "BarButtonItem1")
        Me.BarButtonItem1.Id = 44
        Me.BarButtonItem1.Name = "BarButtonItem1"
        Me.BarButtonItem1.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'BTN_Redo
        '
        Me.BTN_Redo.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        resources.ApplyResources(Me.BTN_Redo, "BTN_Redo")
        Me.BTN_Redo.Delimiter = False
        Me.BTN_Redo.DropDownControl = Me.MNU_Redo
        Me.BTN_Redo.Id = 43
        Me.BTN_Redo.Image = My.Resources.Resources.aft16_Redo
        Me.BTN_Redo.ImageOptions.Image = My.Resources.Resources.aft16_Redo
        Me.BTN_Redo.ItemShortcut = New DevExpress.XtraBars.BarShortcut(CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y), System.Windows.Forms.Keys))
        Me.BTN_Redo.Name = "BTN_Redo"
        Me.BTN_Redo.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.BTN_Redo.Text = "Redo"
        Me.BTN_Redo.UserData = Nothing
        '
        'MNU_Redo
        '
        Me.MNU_Redo.Manager = Me.BarManager1
        Me.MNU_Redo.Name = "MNU_Redo"
        '
        'BTN_Lock
        '
        Me.BTN_Lock.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        resources.ApplyResources(Me.BTN_Lock, "BTN_Lock")
        Me.BTN_Lock.Id = 27
        Me.BTN_Lock.ImageOptions.ImageIndex = CType(resources.GetObject("BTN_Lock.ImageOptions.ImageIndex"), Integer)
        Me.BTN_Lock.Name = "BTN_Lock"
        Me.BTN_Lock.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BTN_LockAll
        '
        resources.ApplyResources(Me.BTN_LockAll, "BTN_LockAll")
        Me.BTN_LockAll.Id = 39
        Me.BTN_LockAll.Name = "BTN_LockAll"
        Me.BTN_LockAll.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BTN_UnlockAll
        '
        resources.ApplyResources(Me.BTN_UnlockAll, "BTN_UnlockAll")
        Me.BTN_UnlockAll.Id = 40
        Me.BTN_UnlockAll.Name = "BTN_UnlockAll"
        Me.BTN_UnlockAll.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'BTN_ShowPanel
        '
        resources.ApplyResources(Me.BTN_ShowPanel, "BTN_ShowPanel")
        Me.BTN_ShowPanel.Id = 42
        Me.BTN_ShowPanel.Name = "BTN_ShowPanel"
        Me.BTN_ShowPanel.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        resources.ApplyResources(Me.barDockControlTop, "barDockControlTop")
        Me.barDockControlTop.Manager = Me.BarManager1
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        resources.ApplyResources(Me.barDockControlBottom, "barDockControlBottom")
        Me.barDockControlBottom.Manager = Me.BarManager1
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        resources.ApplyResources(Me.barDockControlLeft, "barDockControlLeft")
        Me.barDockControlLeft.Manager = Me.BarManager1
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        resources.ApplyResources(Me.barDockControlRight, "barDockControlRight")
        Me.barDockControlRight.Manager = Me.BarManager1
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.Splitter2)
        Me.Panel6.Controls.Add(Me.SplitContainerControl1)
        Me.Panel6.Controls.Add(Me.PNL_UndefinedItems)
        Me.Panel6.Controls.Add(Me.barDockControlLeft)
        Me.Panel6.Controls.Add(Me.barDockControlRight)
        Me.Panel6.Controls.Add(Me.barDockControlBottom)
        Me.Panel6.Controls.Add(Me.barDockControlTop)
        resources.ApplyResources(Me.Panel6, "Panel6")
        Me.Panel6.Name = "Panel6"
        '
        'Splitter2
        '
        resources.ApplyResources(Me.Splitter2, "Splitter2")
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.TabStop = False
        '
        'RepositoryItemZoomTrackBar1
        '
        Me.RepositoryItemZoomTrackBar1.AllowFocused = False
        Me.RepositoryItemZoomTrackBar1.AllowMouseWheel = False
        Me.RepositoryItemZoomTrackBar1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.RepositoryItemZoomTrackBar1.Middle = 5
        Me.RepositoryItemZoomTrackBar1.Name = "RepositoryItemZoomTrackBar1"
        Me.RepositoryItemZoomTrackBar1.ScrollThumbStyle = DevExpress.XtraEditors.Repository.ScrollThumbStyle.ArrowDownRight
        '
        'RepositoryItemZoomTrackBar2
        '
        Me.RepositoryItemZoomTrackBar2.AllowFocused = False
        Me.RepositoryItemZoomTrackBar2.AllowMouseWheel = False
        Me.RepositoryItemZoomTrackBar2.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.RepositoryItemZoomTrackBar2.LargeChange = 2
        Me.RepositoryItemZoomTrackBar2.Maximum = 20
        Me.RepositoryItemZoomTrackBar2.Middle = 10
        Me.RepositoryItemZoomTrackBar2.Name = "RepositoryItemZoomTrackBar2"
        Me.RepositoryItemZoomTrackBar2.ScrollThumbStyle = DevExpress.XtraEditors.Repository.ScrollThumbStyle.ArrowDownRight
        '
        'RepositoryItemMarqueeProgressBar1
        '
        Me.RepositoryItemMarqueeProgressBar1.EndColor = System.Drawing.Color.Empty
        Me.RepositoryItemMarqueeProgressBar1.Name = "RepositoryItemMarqueeProgressBar1"
        Me.RepositoryItemMarqueeProgressBar1.Paused = True
        Me.RepositoryItemMarqueeProgressBar1.StartColor = System.Drawing.Color.Empty
        '
        'RepositoryItemTextEdit2
        '
        Me.RepositoryItemTextEdit2.Appearance.Options.UseTextOptions = True
        Me.RepositoryItemTextEdit2.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        resources.ApplyResources(Me.RepositoryItemTextEdit2, "RepositoryItemTextEdit2")
        Me.RepositoryItemTextEdit2.Name = "RepositoryItemTextEdit2"
        Me.RepositoryItemTextEdit2.ReadOnly = True
        '
        'RepositoryItemTextEdit5
        '
        Me.RepositoryItemTextEdit5.Appearance.Options.UseTextOptions = True
        Me.RepositoryItemTextEdit5.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        resources.ApplyResources(Me.RepositoryItemTextEdit5, "RepositoryItemTextEdit5")
        Me.RepositoryItemTextEdit5.Name = "RepositoryItemTextEdit5"
        Me.RepositoryItemTextEdit5.ReadOnly = True
        '
        'RepositoryItemColorPickEdit1
        '
        resources.ApplyResources(Me.RepositoryItemColorPickEdit1, "RepositoryItemColorPickEdit1")
        Me.RepositoryItemColorPickEdit1.AutomaticColor = System.Drawing.Color.Black
        Me.RepositoryItemColorPickEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("RepositoryItemColorPickEdit1.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.RepositoryItemColorPickEdit1.Name = "RepositoryItemColorPickEdit1"
        '
        'RepositoryItemColorPickEdit2
        '
        resources.ApplyResources(Me.RepositoryItemColorPickEdit2, "RepositoryItemColorPickEdit2")
        Me.RepositoryItemColorPickEdit2.AutomaticColor = System.Drawing.Color.Black
        Me.RepositoryItemColorPickEdit2.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("RepositoryItemColorPickEdit2.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.RepositoryItemColorPickEdit2.Name = "RepositoryItemColorPickEdit2"
        '
        'RepositoryItemTextEdit1
        '
        resources.ApplyResources(Me.RepositoryItemTextEdit1, "RepositoryItemTextEdit1")
        Me.RepositoryItemTextEdit1.Name = "RepositoryItemTextEdit1"
        '
        'RepositoryItemTextEdit3
        '
        resources.ApplyResources(Me.RepositoryItemTextEdit3, "RepositoryItemTextEdit3")
        Me.RepositoryItemTextEdit3.Name = "RepositoryItemTextEdit3"
        '
        'RepositoryItemComboBox1
        '
        resources.ApplyResources(Me.RepositoryItemComboBox1, "RepositoryItemComboBox1")
        Me.RepositoryItemComboBox1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("RepositoryItemComboBox1.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.RepositoryItemComboBox1.Name = "RepositoryItemComboBox1"
        '
        'RepositoryItemComboBox2
        '
        resources.ApplyResources(Me.RepositoryItemComboBox2, "RepositoryItemComboBox2")
        Me.RepositoryItemComboBox2.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(CType(resources.GetObject("RepositoryItemComboBox2.Buttons"), DevExpress.XtraEditors.Controls.ButtonPredefines))})
        Me.RepositoryItemComboBox2.Name = "RepositoryItemComboBox2"
        '
        'RepositoryItemTextEdit4
        '
        resources.ApplyResources(Me.RepositoryItemTextEdit4, "RepositoryItemTextEdit4")
        Me.RepositoryItemTextEdit4.Name = "RepositoryItemTextEdit4"
        '
        'RepositoryItemTrackBar1
        '
        Me.RepositoryItemTrackBar1.LabelAppearance.Options.UseTextOptions = True
        Me.RepositoryItemTrackBar1.LabelAppearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.RepositoryItemTrackBar1.Name = "RepositoryItemTrackBar1"
        '
        'RepositoryItemZoomTrackBar3
        '
        Me.RepositoryItemZoomTrackBar3.Middle = 5
        Me.RepositoryItemZoomTrackBar3.Name = "RepositoryItemZoomTrackBar3"
        Me.RepositoryItemZoomTrackBar3.ScrollThumbStyle = DevExpress.XtraEditors.Repository.ScrollThumbStyle.ArrowDownRight
        '
        'Timer1
        '
        Me.Timer1.Interval = 33
        '
        'SizingConfigPanelForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.PNL_SizingButtonControl)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SizingConfigPanelForm"
        Me.ShowIcon = False
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl1.ResumeLayout(False)
        CType(Me.PNL_Description, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PNL_Description.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.PNL_UndefinedItems.ResumeLayout(False)
        Me.PNL_UndefinedItems.PerformLayout()
        CType(Me.PIC_Close, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FRM_DBModify_Buttons.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        CType(Me.NVB_Status, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NVB_Status.ResumeLayout(False)
        Me.NavBarGroupControlContainer1.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.NavBarGroupControlContainer2.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        Me.NavBarGroupControlContainer3.ResumeLayout(False)
        Me.Panel11.ResumeLayout(False)
        Me.NavBarGroupControlContainer4.ResumeLayout(False)
        Me.Panel12.ResumeLayout(False)
        Me.NavBarGroupControlContainer5.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.NavBarGroupControlContainer6.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.NavBarGroupControlContainer7.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.PNL_SizingButtonControl.ResumeLayout(False)
        Me.SCL_SizingButtons.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        CType(Me.BarAndDockingController1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MNU_Undo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MNU_Redo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        CType(Me.RepositoryItemZoomTrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemZoomTrackBar2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMarqueeProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemColorPickEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemColorPickEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTextEdit4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemTrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemZoomTrackBar3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
