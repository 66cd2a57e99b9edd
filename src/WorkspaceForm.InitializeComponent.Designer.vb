' InitializeComponent of the workspace window: the diagram DiagramWS in pnlDiagram (with the renumber
' overlay DiagramRenumber), the toolbox ToolStrip1 on the left edge with its context
' menu cmToolbar, the tools dock panel DockPanel1 that Form_Load hides, the custom zoom panel (tbZoom, txtZoom), the undefined-objects panel on the right, the
' strip StandaloneBarDockControl1 that Form_Load fills with the workspace toolbar, and the status bar SBR.
Partial Class WorkspaceForm

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.SBR = New DevExpress.XtraBars.Bar()
        Me.SBR_Text = New DevExpress.XtraBars.BarStaticItem()
        Me.SB_PipeInfo = New DevExpress.XtraBars.BarStaticItem()
        Me.SB_JunctionInfo = New DevExpress.XtraBars.BarStaticItem()
        Me.LBL_ColoredPipes = New DevExpress.XtraBars.BarStaticItem()
        Me.BTN_AlertText = New DevExpress.XtraBars.BarButtonItem()
        Me.tb_ZoomFit = New DevExpress.XtraBars.BarButtonItem()
        Me.tb_Zoom100 = New DevExpress.XtraBars.BarButtonItem()
        Me.tb_ZoomGlobalTrack = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemZoomTrackBar1 = New DevExpress.XtraEditors.Repository.RepositoryItemZoomTrackBar()
        Me.AftLabelPoweredBy1 = New DevExpress.XtraBars.BarStaticItem()
        Me.StandaloneBarDockControl1 = New DevExpress.XtraBars.StandaloneBarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.DockManager1 = New DevExpress.XtraBars.Docking.DockManager(Me.components)
        Me.DockPanel1 = New DevExpress.XtraBars.Docking.DockPanel()
        Me.DockPanel2 = New DevExpress.XtraBars.Docking.DockPanel()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolboxPipe = New System.Windows.Forms.ToolStripButton()
        Me.ToolboxAnnotation = New System.Windows.Forms.ToolStripButton()
        Me.IMGToolbox01 = New System.Windows.Forms.ToolStripButton()
        Me.IMGToolbox02 = New System.Windows.Forms.ToolStripButton()
        Me.IMGToolbox03 = New System.Windows.Forms.ToolStripButton()
        Me.IMGToolbox04 = New System.Windows.Forms.ToolStripButton()
        Me.IMGToolbox05 = New System.Windows.Forms.ToolStripButton()
        Me.IMGToolbox06 = New System.Windows.Forms.ToolStripButton()
        Me.IMGToolbox07 = New System.Windows.Forms.ToolStripButton()
        Me.IMGToolbox08 = New System.Windows.Forms.ToolStripButton()
        Me.IMGToolbox09 = New System.Windows.Forms.ToolStripButton()
        Me.IMGToolbox10 = New System.Windows.Forms.ToolStripButton()
        Me.IMGToolbox11 = New System.Windows.Forms.ToolStripButton()
        Me.IMGToolbox12 = New System.Windows.Forms.ToolStripButton()
        Me.IMGToolbox13 = New System.Windows.Forms.ToolStripButton()
        Me.IMGToolbox14 = New System.Windows.Forms.ToolStripButton()
        Me.IMGToolbox15 = New System.Windows.Forms.ToolStripButton()
        Me.IMGToolbox16 = New System.Windows.Forms.ToolStripButton()
        Me.IMGToolbox17 = New System.Windows.Forms.ToolStripButton()
        Me.IMGToolbox18 = New System.Windows.Forms.ToolStripButton()
        Me.IMGToolbox19 = New System.Windows.Forms.ToolStripButton()
        Me.IMGToolbox20 = New System.Windows.Forms.ToolStripButton()
        Me.IMGToolbox21 = New System.Windows.Forms.ToolStripButton()
        Me.IMGToolbox22 = New System.Windows.Forms.ToolStripButton()
        Me.IMGToolbox23 = New System.Windows.Forms.ToolStripButton()
        Me.IMGToolbox24 = New System.Windows.Forms.ToolStripButton()
        Me.IMGToolbox25 = New System.Windows.Forms.ToolStripButton()
        Me.IMGToolbox26 = New System.Windows.Forms.ToolStripButton()
        Me.IMGToolbox27 = New System.Windows.Forms.ToolStripButton()
        Me.IMGToolbox28 = New System.Windows.Forms.ToolStripButton()
        Me.IMGToolbox29 = New System.Windows.Forms.ToolStripButton()
        Me.TooltipLabel = New System.Windows.Forms.ToolStripLabel()
        Me.cmToolbar = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SetAsDefaultToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.UserDefaultsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FathomDefaultsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbsepColor = New System.Windows.Forms.ToolStripSeparator()
        Me.SetAllJunctionColorsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlternateIconsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlDiagram = New AFTPanel()
        Me.DiagramWS = New AFTDiagram()
        Me.DiagramRenumber = New Northwoods.Go.GoOverview()
        Me.PanelZoomCustom = New System.Windows.Forms.Panel()
        Me.tbZoom = New System.Windows.Forms.TrackBar()
        Me.txtZoom = New System.Windows.Forms.TextBox()
        Me.lblSize = New System.Windows.Forms.Label()
        Me.IMG_ComboUp = New System.Windows.Forms.PictureBox()
        Me.pnlUndefined = New System.Windows.Forms.Panel()
        Me.UndefinedObjectsForm1 = New CodeBase.UndefinedObjectsForm()
        Me.Splitter_Undefined = New System.Windows.Forms.Splitter()
        Me.TimerRightMouseDown = New System.Windows.Forms.Timer(Me.components)
        Me.TooltipTools = New AFTTooltipHTML2()
        Me.BarManager1.BeginInit()
        CType(Me.tbZoom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.IMG_ComboUp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DockManager1.BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.cmToolbar.SuspendLayout()
        Me.pnlDiagram.SuspendLayout()
        Me.PanelZoomCustom.SuspendLayout()
        Me.pnlUndefined.SuspendLayout()
        Me.SuspendLayout()
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.SBR})
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.DockControls.Add(Me.StandaloneBarDockControl1)
        Me.BarManager1.DockManager = Me.DockManager1
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.SBR_Text, Me.SB_PipeInfo, Me.SB_JunctionInfo, Me.LBL_ColoredPipes, Me.BTN_AlertText, Me.tb_ZoomFit, Me.tb_Zoom100, Me.tb_ZoomGlobalTrack, Me.AftLabelPoweredBy1})
        Me.BarManager1.MaxItemId = 9
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemZoomTrackBar1})
        Me.BarManager1.StatusBar = Me.SBR
        '
        'SBR
        '
        Me.SBR.BarName = "Status Bar"
        Me.SBR.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.SBR.OptionsBar.UseWholeRow = True
        Me.SBR.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.SBR_Text), New DevExpress.XtraBars.LinkPersistInfo(Me.SB_PipeInfo, True), New DevExpress.XtraBars.LinkPersistInfo(Me.SB_JunctionInfo, True), New DevExpress.XtraBars.LinkPersistInfo(Me.LBL_ColoredPipes, True), New DevExpress.XtraBars.LinkPersistInfo(Me.BTN_AlertText), New DevExpress.XtraBars.LinkPersistInfo(Me.AftLabelPoweredBy1), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_ZoomFit, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Zoom100), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_ZoomGlobalTrack)})
        Me.SBR.Text = "Status Bar"
        '
        'SBR_Text
        '
        Me.SBR_Text.Caption = ""
        Me.SBR_Text.Id = 0
        Me.SBR_Text.Name = "SBR_Text"
        Me.SBR_Text.AutoSize = DevExpress.XtraBars.BarStaticItemSize.Spring
        '
        'SB_PipeInfo
        '
        Me.SB_PipeInfo.Caption = ""
        Me.SB_PipeInfo.Id = 1
        Me.SB_PipeInfo.Name = "SB_PipeInfo"
        '
        'SB_JunctionInfo
        '
        Me.SB_JunctionInfo.Caption = ""
        Me.SB_JunctionInfo.Id = 2
        Me.SB_JunctionInfo.Name = "SB_JunctionInfo"
        '
        'LBL_ColoredPipes
        '
        Me.LBL_ColoredPipes.Caption = "Colored Pipes"
        Me.LBL_ColoredPipes.Id = 3
        Me.LBL_ColoredPipes.Name = "LBL_ColoredPipes"
        Me.LBL_ColoredPipes.Visibility = DevExpress.XtraBars.BarItemVisibility.Never
        '
        'BTN_AlertText
        '
        Me.BTN_AlertText.Caption = "Alerts"
        Me.BTN_AlertText.Id = 4
        Me.BTN_AlertText.Name = "BTN_AlertText"
        '
        'tb_ZoomFit
        '
        Me.tb_ZoomFit.Caption = "Fit"
        Me.tb_ZoomFit.Id = 5
        Me.tb_ZoomFit.Name = "tb_ZoomFit"
        '
        'tb_Zoom100
        '
        Me.tb_Zoom100.Caption = "100%"
        Me.tb_Zoom100.Id = 6
        Me.tb_Zoom100.Name = "tb_Zoom100"
        '
        'tb_ZoomGlobalTrack
        '
        Me.tb_ZoomGlobalTrack.Caption = "Zoom"
        Me.tb_ZoomGlobalTrack.Id = 7
        Me.tb_ZoomGlobalTrack.Name = "tb_ZoomGlobalTrack"
        Me.tb_ZoomGlobalTrack.Edit = Me.RepositoryItemZoomTrackBar1
        Me.tb_ZoomGlobalTrack.EditValue = 100
        Me.tb_ZoomGlobalTrack.EditWidth = 150
        '
        'AftLabelPoweredBy1
        '
        Me.AftLabelPoweredBy1.Caption = "Powered by PSIM"
        Me.AftLabelPoweredBy1.Id = 8
        Me.AftLabelPoweredBy1.Name = "AftLabelPoweredBy1"
        '
        'RepositoryItemZoomTrackBar1
        '
        Me.RepositoryItemZoomTrackBar1.Maximum = 200
        Me.RepositoryItemZoomTrackBar1.Middle = 100
        Me.RepositoryItemZoomTrackBar1.Minimum = 1
        Me.RepositoryItemZoomTrackBar1.Name = "RepositoryItemZoomTrackBar1"
        Me.RepositoryItemZoomTrackBar1.SmallChange = 10
        '
        'StandaloneBarDockControl1
        '
        Me.StandaloneBarDockControl1.CausesValidation = False
        Me.StandaloneBarDockControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.StandaloneBarDockControl1.Manager = Me.BarManager1
        Me.StandaloneBarDockControl1.Name = "StandaloneBarDockControl1"
        Me.StandaloneBarDockControl1.Size = New System.Drawing.Size(900, 30)
        '
        'barDockControlBottom
        '
        Me.barDockControlBottom.CausesValidation = False
        Me.barDockControlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barDockControlBottom.Manager = Me.BarManager1
        '
        'barDockControlLeft
        '
        Me.barDockControlLeft.CausesValidation = False
        Me.barDockControlLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.barDockControlLeft.Manager = Me.BarManager1
        '
        'barDockControlRight
        '
        Me.barDockControlRight.CausesValidation = False
        Me.barDockControlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.barDockControlRight.Manager = Me.BarManager1
        '
        'DockManager1
        '
        Me.DockManager1.Form = Me
        Me.DockManager1.RootPanels.AddRange(New DevExpress.XtraBars.Docking.DockPanel() {Me.DockPanel1, Me.DockPanel2})
        '
        'DockPanel1
        '
        Me.DockPanel1.Dock = DevExpress.XtraBars.Docking.DockingStyle.Left
        Me.DockPanel1.Name = "DockPanel1"
        Me.DockPanel1.Options.AllowDockAsTabbedDocument = False
        Me.DockPanel1.Options.AllowDockBottom = False
        Me.DockPanel1.Options.AllowDockFill = False
        Me.DockPanel1.Options.AllowDockTop = False
        Me.DockPanel1.Options.ShowCloseButton = False
        Me.DockPanel1.OriginalSize = New System.Drawing.Size(116, 400)
        Me.DockPanel1.Size = New System.Drawing.Size(116, 400)
        Me.DockPanel1.Text = "Tools"
        '
        'DockPanel2
        '
        Me.DockPanel2.Dock = DevExpress.XtraBars.Docking.DockingStyle.Right
        Me.DockPanel2.Name = "DockPanel2"
        Me.DockPanel2.Text = "DockPanel2"
        Me.DockPanel2.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Hidden
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AllowDrop = True
        Me.ToolStrip1.ContextMenuStrip = Me.cmToolbar
        Me.ToolStrip1.AutoSize = False
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Left
        Me.ToolStrip1.Size = New System.Drawing.Size(112, 500)
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolboxPipe, Me.ToolboxAnnotation, Me.IMGToolbox01, Me.IMGToolbox02, Me.IMGToolbox03, Me.IMGToolbox04, Me.IMGToolbox05, Me.IMGToolbox06, Me.IMGToolbox07, Me.IMGToolbox08, Me.IMGToolbox09, Me.IMGToolbox10, Me.IMGToolbox11, Me.IMGToolbox12, Me.IMGToolbox13, Me.IMGToolbox14, Me.IMGToolbox15, Me.IMGToolbox16, Me.IMGToolbox17, Me.IMGToolbox18, Me.IMGToolbox19, Me.IMGToolbox20, Me.IMGToolbox21, Me.IMGToolbox22, Me.IMGToolbox23, Me.IMGToolbox24, Me.IMGToolbox25, Me.IMGToolbox26, Me.IMGToolbox27, Me.IMGToolbox28, Me.IMGToolbox29, Me.TooltipLabel})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Text = "Toolbox"
        '
        'ToolboxPipe
        '
        Me.ToolboxPipe.AutoSize = False
        Me.ToolboxPipe.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolboxPipe.Image = Global.CodeBase.My.Resources.Resources.toolboxDrawpipe
        Me.ToolboxPipe.Name = "ToolboxPipe"
        Me.ToolboxPipe.Size = New System.Drawing.Size(36, 36)
        Me.ToolboxPipe.Text = "Pipe Drawing Tool"
        Me.ToolboxPipe.ToolTipText = "Pipe Drawing Tool"
        '
        'ToolboxAnnotation
        '
        Me.ToolboxAnnotation.AutoSize = False
        Me.ToolboxAnnotation.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolboxAnnotation.Name = "ToolboxAnnotation"
        Me.ToolboxAnnotation.Size = New System.Drawing.Size(36, 36)
        Me.ToolboxAnnotation.Text = "Annotation Tool"
        Me.ToolboxAnnotation.ToolTipText = "Annotation Tool"
        '
        'IMGToolbox01
        '
        Me.IMGToolbox01.AutoSize = False
        Me.IMGToolbox01.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox01.Name = "IMGToolbox01"
        Me.IMGToolbox01.Size = New System.Drawing.Size(36, 36)
        Me.IMGToolbox01.AutoToolTip = False
        '
        'IMGToolbox02
        '
        Me.IMGToolbox02.AutoSize = False
        Me.IMGToolbox02.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox02.Name = "IMGToolbox02"
        Me.IMGToolbox02.Size = New System.Drawing.Size(36, 36)
        Me.IMGToolbox02.AutoToolTip = False
        '
        'IMGToolbox03
        '
        Me.IMGToolbox03.AutoSize = False
        Me.IMGToolbox03.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox03.Name = "IMGToolbox03"
        Me.IMGToolbox03.Size = New System.Drawing.Size(36, 36)
        Me.IMGToolbox03.AutoToolTip = False
        '
        'IMGToolbox04
        '
        Me.IMGToolbox04.AutoSize = False
        Me.IMGToolbox04.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox04.Name = "IMGToolbox04"
        Me.IMGToolbox04.Size = New System.Drawing.Size(36, 36)
        Me.IMGToolbox04.AutoToolTip = False
        '
        'IMGToolbox05
        '
        Me.IMGToolbox05.AutoSize = False
        Me.IMGToolbox05.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox05.Name = "IMGToolbox05"
        Me.IMGToolbox05.Size = New System.Drawing.Size(36, 36)
        Me.IMGToolbox05.AutoToolTip = False
        '
        'IMGToolbox06
        '
        Me.IMGToolbox06.AutoSize = False
        Me.IMGToolbox06.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox06.Name = "IMGToolbox06"
        Me.IMGToolbox06.Size = New System.Drawing.Size(36, 36)
        Me.IMGToolbox06.AutoToolTip = False
        '
        'IMGToolbox07
        '
        Me.IMGToolbox07.AutoSize = False
        Me.IMGToolbox07.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox07.Name = "IMGToolbox07"
        Me.IMGToolbox07.Size = New System.Drawing.Size(36, 36)
        Me.IMGToolbox07.AutoToolTip = False
        '
        'IMGToolbox08
        '
        Me.IMGToolbox08.AutoSize = False
        Me.IMGToolbox08.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox08.Name = "IMGToolbox08"
        Me.IMGToolbox08.Size = New System.Drawing.Size(36, 36)
        Me.IMGToolbox08.AutoToolTip = False
        '
        'IMGToolbox09
        '
        Me.IMGToolbox09.AutoSize = False
        Me.IMGToolbox09.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox09.Name = "IMGToolbox09"
        Me.IMGToolbox09.Size = New System.Drawing.Size(36, 36)
        Me.IMGToolbox09.AutoToolTip = False
        '
        'IMGToolbox10
        '
        Me.IMGToolbox10.AutoSize = False
        Me.IMGToolbox10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox10.Name = "IMGToolbox10"
        Me.IMGToolbox10.Size = New System.Drawing.Size(36, 36)
        Me.IMGToolbox10.AutoToolTip = False
        '
        'IMGToolbox11
        '
        Me.IMGToolbox11.AutoSize = False
        Me.IMGToolbox11.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox11.Name = "IMGToolbox11"
        Me.IMGToolbox11.Size = New System.Drawing.Size(36, 36)
        Me.IMGToolbox11.AutoToolTip = False
        '
        'IMGToolbox12
        '
        Me.IMGToolbox12.AutoSize = False
        Me.IMGToolbox12.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox12.Name = "IMGToolbox12"
        Me.IMGToolbox12.Size = New System.Drawing.Size(36, 36)
        Me.IMGToolbox12.AutoToolTip = False
        '
        'IMGToolbox13
        '
        Me.IMGToolbox13.AutoSize = False
        Me.IMGToolbox13.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox13.Name = "IMGToolbox13"
        Me.IMGToolbox13.Size = New System.Drawing.Size(36, 36)
        Me.IMGToolbox13.AutoToolTip = False
        '
        'IMGToolbox14
        '
        Me.IMGToolbox14.AutoSize = False
        Me.IMGToolbox14.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox14.Name = "IMGToolbox14"
        Me.IMGToolbox14.Size = New System.Drawing.Size(36, 36)
        Me.IMGToolbox14.AutoToolTip = False
        '
        'IMGToolbox15
        '
        Me.IMGToolbox15.AutoSize = False
        Me.IMGToolbox15.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox15.Name = "IMGToolbox15"
        Me.IMGToolbox15.Size = New System.Drawing.Size(36, 36)
        Me.IMGToolbox15.AutoToolTip = False
        '
        'IMGToolbox16
        '
        Me.IMGToolbox16.AutoSize = False
        Me.IMGToolbox16.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox16.Name = "IMGToolbox16"
        Me.IMGToolbox16.Size = New System.Drawing.Size(36, 36)
        Me.IMGToolbox16.AutoToolTip = False
        '
        'IMGToolbox17
        '
        Me.IMGToolbox17.AutoSize = False
        Me.IMGToolbox17.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox17.Name = "IMGToolbox17"
        Me.IMGToolbox17.Size = New System.Drawing.Size(36, 36)
        Me.IMGToolbox17.AutoToolTip = False
        '
        'IMGToolbox18
        '
        Me.IMGToolbox18.AutoSize = False
        Me.IMGToolbox18.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox18.Name = "IMGToolbox18"
        Me.IMGToolbox18.Size = New System.Drawing.Size(36, 36)
        Me.IMGToolbox18.AutoToolTip = False
        '
        'IMGToolbox19
        '
        Me.IMGToolbox19.AutoSize = False
        Me.IMGToolbox19.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox19.Name = "IMGToolbox19"
        Me.IMGToolbox19.Size = New System.Drawing.Size(36, 36)
        Me.IMGToolbox19.AutoToolTip = False
        '
        'IMGToolbox20
        '
        Me.IMGToolbox20.AutoSize = False
        Me.IMGToolbox20.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox20.Name = "IMGToolbox20"
        Me.IMGToolbox20.Size = New System.Drawing.Size(36, 36)
        Me.IMGToolbox20.AutoToolTip = False
        '
        'IMGToolbox21
        '
        Me.IMGToolbox21.AutoSize = False
        Me.IMGToolbox21.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox21.Name = "IMGToolbox21"
        Me.IMGToolbox21.Size = New System.Drawing.Size(36, 36)
        Me.IMGToolbox21.AutoToolTip = False
        '
        'IMGToolbox22
        '
        Me.IMGToolbox22.AutoSize = False
        Me.IMGToolbox22.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox22.Name = "IMGToolbox22"
        Me.IMGToolbox22.Size = New System.Drawing.Size(36, 36)
        Me.IMGToolbox22.AutoToolTip = False
        '
        'IMGToolbox23
        '
        Me.IMGToolbox23.AutoSize = False
        Me.IMGToolbox23.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox23.Name = "IMGToolbox23"
        Me.IMGToolbox23.Size = New System.Drawing.Size(36, 36)
        Me.IMGToolbox23.AutoToolTip = False
        '
        'IMGToolbox24
        '
        Me.IMGToolbox24.AutoSize = False
        Me.IMGToolbox24.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox24.Name = "IMGToolbox24"
        Me.IMGToolbox24.Size = New System.Drawing.Size(36, 36)
        Me.IMGToolbox24.AutoToolTip = False
        '
        'IMGToolbox25
        '
        Me.IMGToolbox25.AutoSize = False
        Me.IMGToolbox25.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox25.Name = "IMGToolbox25"
        Me.IMGToolbox25.Size = New System.Drawing.Size(36, 36)
        Me.IMGToolbox25.AutoToolTip = False
        '
        'IMGToolbox26
        '
        Me.IMGToolbox26.AutoSize = False
        Me.IMGToolbox26.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox26.Name = "IMGToolbox26"
        Me.IMGToolbox26.Size = New System.Drawing.Size(36, 36)
        Me.IMGToolbox26.AutoToolTip = False
        '
        'IMGToolbox27
        '
        Me.IMGToolbox27.AutoSize = False
        Me.IMGToolbox27.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox27.Name = "IMGToolbox27"
        Me.IMGToolbox27.Size = New System.Drawing.Size(36, 36)
        Me.IMGToolbox27.AutoToolTip = False
        '
        'IMGToolbox28
        '
        Me.IMGToolbox28.AutoSize = False
        Me.IMGToolbox28.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox28.Name = "IMGToolbox28"
        Me.IMGToolbox28.Size = New System.Drawing.Size(36, 36)
        Me.IMGToolbox28.AutoToolTip = False
        '
        'IMGToolbox29
        '
        Me.IMGToolbox29.AutoSize = False
        Me.IMGToolbox29.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.IMGToolbox29.Name = "IMGToolbox29"
        Me.IMGToolbox29.Size = New System.Drawing.Size(36, 36)
        Me.IMGToolbox29.AutoToolTip = False
        '
        'TooltipLabel
        '
        Me.TooltipLabel.Name = "TooltipLabel"
        Me.TooltipLabel.Size = New System.Drawing.Size(0, 0)
        '
        'cmToolbar
        '
        Me.cmToolbar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SetAsDefaultToolStripMenuItem, Me.ToolStripMenuItem1, Me.UserDefaultsToolStripMenuItem, Me.FathomDefaultsToolStripMenuItem, Me.tbsepColor, Me.SetAllJunctionColorsToolStripMenuItem, Me.AlternateIconsToolStripMenuItem})
        Me.cmToolbar.Name = "cmToolbar"
        '
        'SetAsDefaultToolStripMenuItem
        '
        Me.SetAsDefaultToolStripMenuItem.Name = "SetAsDefaultToolStripMenuItem"
        Me.SetAsDefaultToolStripMenuItem.Text = "Set As Default"
        '
        'UserDefaultsToolStripMenuItem
        '
        Me.UserDefaultsToolStripMenuItem.Name = "UserDefaultsToolStripMenuItem"
        Me.UserDefaultsToolStripMenuItem.Text = "Load User Defaults"
        '
        'FathomDefaultsToolStripMenuItem
        '
        Me.FathomDefaultsToolStripMenuItem.Name = "FathomDefaultsToolStripMenuItem"
        Me.FathomDefaultsToolStripMenuItem.Text = "Load Program Defaults"
        '
        'SetAllJunctionColorsToolStripMenuItem
        '
        Me.SetAllJunctionColorsToolStripMenuItem.Name = "SetAllJunctionColorsToolStripMenuItem"
        Me.SetAllJunctionColorsToolStripMenuItem.Text = "Set All Junction Colors..."
        '
        'AlternateIconsToolStripMenuItem
        '
        Me.AlternateIconsToolStripMenuItem.Name = "AlternateIconsToolStripMenuItem"
        Me.AlternateIconsToolStripMenuItem.Text = "Alternate Icons"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        '
        'tbsepColor
        '
        Me.tbsepColor.Name = "tbsepColor"
        '
        'pnlDiagram
        '
        Me.pnlDiagram.Controls.Add(Me.DiagramWS)
        Me.pnlDiagram.Controls.Add(Me.DiagramRenumber)
        Me.pnlDiagram.Controls.Add(Me.PanelZoomCustom)
        Me.pnlDiagram.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDiagram.Name = "pnlDiagram"
        '
        'DiagramWS
        '
        Me.DiagramWS.AllowDrop = True
        Me.DiagramWS.BackColor = System.Drawing.Color.White
        Me.DiagramWS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DiagramWS.Name = "DiagramWS"
        '
        'DiagramRenumber
        '
        Me.DiagramRenumber.BackColor = System.Drawing.Color.White
        Me.DiagramRenumber.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DiagramRenumber.Name = "DiagramRenumber"
        Me.DiagramRenumber.Observed = Me.DiagramWS
        Me.DiagramRenumber.Visible = False
        '
        'PanelZoomCustom
        '
        Me.PanelZoomCustom.Controls.Add(Me.lblSize)
        Me.PanelZoomCustom.Controls.Add(Me.txtZoom)
        Me.PanelZoomCustom.Controls.Add(Me.tbZoom)
        Me.PanelZoomCustom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelZoomCustom.Name = "PanelZoomCustom"
        Me.PanelZoomCustom.Size = New System.Drawing.Size(240, 30)
        '
        'tbZoom
        '
        Me.tbZoom.AutoSize = False
        Me.tbZoom.LargeChange = 10
        Me.tbZoom.Location = New System.Drawing.Point(0, 3)
        Me.tbZoom.Maximum = 200
        Me.tbZoom.Minimum = 1
        Me.tbZoom.Name = "tbZoom"
        Me.tbZoom.Size = New System.Drawing.Size(150, 24)
        Me.tbZoom.TickStyle = System.Windows.Forms.TickStyle.None
        Me.tbZoom.Value = 100
        '
        'txtZoom
        '
        Me.txtZoom.Location = New System.Drawing.Point(154, 5)
        Me.txtZoom.Name = "txtZoom"
        Me.txtZoom.Size = New System.Drawing.Size(52, 20)
        Me.txtZoom.Text = "100"
        '
        'lblSize
        '
        Me.lblSize.AutoSize = True
        Me.lblSize.Location = New System.Drawing.Point(210, 8)
        Me.lblSize.Name = "lblSize"
        Me.lblSize.Text = "%"
        '
        'IMG_ComboUp
        '
        Me.IMG_ComboUp.Name = "IMG_ComboUp"
        Me.IMG_ComboUp.Size = New System.Drawing.Size(17, 21)
        Me.IMG_ComboUp.Visible = False
        '
        'pnlUndefined
        '
        Me.pnlUndefined.Controls.Add(Me.UndefinedObjectsForm1)
        Me.pnlUndefined.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlUndefined.Name = "pnlUndefined"
        Me.pnlUndefined.Size = New System.Drawing.Size(300, 450)
        Me.pnlUndefined.Visible = False
        '
        'UndefinedObjectsForm1
        '
        Me.UndefinedObjectsForm1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UndefinedObjectsForm1.Name = "UndefinedObjectsForm1"
        '
        'Splitter_Undefined
        '
        Me.Splitter_Undefined.Dock = System.Windows.Forms.DockStyle.Right
        Me.Splitter_Undefined.Name = "Splitter_Undefined"
        Me.Splitter_Undefined.Size = New System.Drawing.Size(5, 450)
        Me.Splitter_Undefined.Visible = False
        '
        'TimerRightMouseDown
        '
        Me.TimerRightMouseDown.Interval = 500
        '
        'WorkspaceForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 560)
        Me.Controls.Add(Me.pnlDiagram)
        Me.Controls.Add(Me.Splitter_Undefined)
        Me.Controls.Add(Me.pnlUndefined)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.IMG_ComboUp)
        Me.Controls.Add(Me.StandaloneBarDockControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.KeyPreview = True
        Me.Name = "WorkspaceForm"
        Me.Text = "Workspace"
        Me.BarManager1.EndInit()
        CType(Me.tbZoom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.IMG_ComboUp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DockManager1.EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.cmToolbar.ResumeLayout(False)
        Me.pnlDiagram.ResumeLayout(False)
        Me.PanelZoomCustom.ResumeLayout(False)
        Me.PanelZoomCustom.PerformLayout()
        Me.pnlUndefined.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
