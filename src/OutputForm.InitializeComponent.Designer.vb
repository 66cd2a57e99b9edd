' InitializeComponent of the Output window: the panel pnlTabs with the three expanding panels P1
' (general and summary tabs TAB_GeneralOutput), P2 (pipe tabs TAB_PipeOutput, with the transient
' grid slider pnlPipeTimeSlider under them) and P3 (junction tabs TAB_JunctionOutput) between the
' splitters s1 and s2, the directions label LBL_Directions behind them, the time step bar
' PIC_TimeStep, the output grids and lists that the output routines put on the tab pages they build,
' the grid context menu mQuickGraphUnits, the strip StandaloneBarDockControl1 that Form_Load fills
' with the output toolbar, and the status bar SBR.
Partial Class OutputForm

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pnlTabs = New CodeBase.AFTPanel()
        Me.P3 = New CodeBase.AFTPanelXpand()
        Me.TAB_JunctionOutput = New CodeBase.RENVEVIATabControl()
        Me.s2 = New System.Windows.Forms.Splitter()
        Me.P2 = New CodeBase.AFTPanelXpand()
        Me.TAB_PipeOutput = New CodeBase.RENVEVIATabControl()
        Me.pnlPipeTimeSlider = New System.Windows.Forms.Panel()
        Me.BTN_TransientGrid_ToBeginning = New System.Windows.Forms.Button()
        Me.BTN_TransientGrid_BackOne = New System.Windows.Forms.Button()
        Me.BTN_TransientGrid_ForwardOne = New System.Windows.Forms.Button()
        Me.BTN_TransientGrid_ToEnd = New System.Windows.Forms.Button()
        Me.SLD_TransientGrid = New System.Windows.Forms.TrackBar()
        Me.s1 = New System.Windows.Forms.Splitter()
        Me.P1 = New CodeBase.AFTPanelXpand()
        Me.TAB_GeneralOutput = New CodeBase.RENVEVIATabControl()
        Me.TAB_Warnings = New CodeBase.RENVEVIATabPage()
        Me.LST_GeneralWarnings = New System.Windows.Forms.ListBox()
        Me.LBL_Directions = New System.Windows.Forms.Label()
        Me.LST_GeneralOutput = New System.Windows.Forms.ListBox()
        Me.LST_SonicChoking = New System.Windows.Forms.ListBox()
        Me.LST_EventMessagesByJct = New System.Windows.Forms.ListBox()
        Me.LST_EventMessagesByTime = New System.Windows.Forms.ListBox()
        Me.LST_PFA = New System.Windows.Forms.ListBox()
        Me.GRD_CostReport = New CodeBase.RENVEVIAGrid()
        Me.GRD_GSCVariables = New CodeBase.RENVEVIAGrid()
        Me.GRD_GSCGoals = New CodeBase.RENVEVIAGrid()
        Me.GRD_PipeOutput = New CodeBase.RENVEVIAGrid()
        Me.GRD_PipeInternal = New CodeBase.RENVEVIAGrid()
        Me.GRD_TransientPipeOutput = New CodeBase.RENVEVIAGrid()
        Me.GRD_TransientPipeMaxMin = New CodeBase.RENVEVIAGrid()
        Me.GRD_PipeComposition = New CodeBase.RENVEVIAGrid()
        Me.GRD_PipeHeatTransfer = New CodeBase.RENVEVIAGrid()
        Me.GRD_PipeConstraints = New CodeBase.RENVEVIAGrid()
        Me.GRD_PipeOptOutput = New CodeBase.RENVEVIAGrid()
        Me.GRD_PipeDBSource = New CodeBase.RENVEVIAGrid()
        Me.GRD_PipeSlurry = New CodeBase.RENVEVIAGrid()
        Me.GRD_PipeSlurryTransient = New CodeBase.RENVEVIAGrid()
        Me.GRD_ForceSummary = New CodeBase.RENVEVIAGrid()
        Me.GRD_JunctionLoss = New CodeBase.RENVEVIAGrid()
        Me.GRD_JunctionTransient = New CodeBase.RENVEVIAGrid()
        Me.GRD_JctComposition = New CodeBase.RENVEVIAGrid()
        Me.GRD_JunctionDBSource = New CodeBase.RENVEVIAGrid()
        Me.PIC_TimeStep = New System.Windows.Forms.Panel()
        Me.LBL_TimeStep = New System.Windows.Forms.Label()
        Me.BTN_TimeStep_ToBeginning = New System.Windows.Forms.Button()
        Me.BTN_TimeStep_BackOne = New System.Windows.Forms.Button()
        Me.BTN_TimeStep_ForwardOne = New System.Windows.Forms.Button()
        Me.BTN_TimeStep_ToEnd = New System.Windows.Forms.Button()
        Me.SLD_TimeStep = New System.Windows.Forms.TrackBar()
        Me.mQuickGraphUnits = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mQuickGraph = New System.Windows.Forms.ToolStripMenuItem()
        Me.mChangeUnits = New System.Windows.Forms.ToolStripMenuItem()
        Me.MSortSep = New System.Windows.Forms.ToolStripSeparator()
        Me.mSort = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSortAsc = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSortDesc = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSortAscAbs = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSortDescAbs = New System.Windows.Forms.ToolStripMenuItem()
        Me.mDiagSep = New System.Windows.Forms.ToolStripSeparator()
        Me.mPipeHxResultsDiagram = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPumpResultsDiagram = New System.Windows.Forms.ToolStripMenuItem()
        Me.mValveResultsDiagram = New System.Windows.Forms.ToolStripMenuItem()
        Me.mExcelSep = New System.Windows.Forms.ToolStripSeparator()
        Me.mExcelLinkAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mExcelManage = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSepDA = New System.Windows.Forms.ToolStripSeparator()
        Me.mCreateDesignAlert = New System.Windows.Forms.ToolStripMenuItem()
        Me.mSepFind = New System.Windows.Forms.ToolStripSeparator()
        Me.mFindOnWorkspace = New System.Windows.Forms.ToolStripMenuItem()
        Me.mNoteSep = New System.Windows.Forms.ToolStripSeparator()
        Me.mNoteAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mNoteEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mNoteCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mNoteDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.mCopySep = New System.Windows.Forms.ToolStripSeparator()
        Me.mCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mPropertiesSep = New System.Windows.Forms.ToolStripSeparator()
        Me.mProperties = New System.Windows.Forms.ToolStripMenuItem()
        Me.StandaloneBarDockControl1 = New DevExpress.XtraBars.StandaloneBarDockControl()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.SBR = New DevExpress.XtraBars.Bar()
        Me.SBR_Text = New DevExpress.XtraBars.BarStaticItem()
        Me.BTN_AlertText = New DevExpress.XtraBars.BarButtonItem()
        Me.tb_Zoom100 = New DevExpress.XtraBars.BarButtonItem()
        Me.tb_ZoomGlobalTrack = New DevExpress.XtraBars.BarEditItem()
        Me.RepositoryItemZoomTrackBar1 = New DevExpress.XtraEditors.Repository.RepositoryItemZoomTrackBar()
        Me.AftLabelPoweredBy1 = New DevExpress.XtraBars.BarStaticItem()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemZoomTrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SLD_TimeStep, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SLD_TransientGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mQuickGraphUnits.SuspendLayout()
        Me.pnlTabs.SuspendLayout()
        Me.P1.SuspendLayout()
        Me.P2.SuspendLayout()
        Me.P3.SuspendLayout()
        Me.pnlPipeTimeSlider.SuspendLayout()
        Me.PIC_TimeStep.SuspendLayout()
        Me.SuspendLayout()
        '
        'BarManager1
        '
        Me.BarManager1.AllowCustomization = False
        Me.BarManager1.AllowQuickCustomization = False
        Me.BarManager1.AllowShowToolbarsPopup = False
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.SBR})
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.DockControls.Add(Me.StandaloneBarDockControl1)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.SBR_Text, Me.BTN_AlertText, Me.tb_Zoom100, Me.tb_ZoomGlobalTrack, Me.AftLabelPoweredBy1})
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemZoomTrackBar1})
        Me.BarManager1.StatusBar = Me.SBR
        '
        'SBR
        '
        Me.SBR.BarName = "Status Bar"
        Me.SBR.DockStyle = DevExpress.XtraBars.BarDockStyle.Bottom
        Me.SBR.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.SBR_Text), New DevExpress.XtraBars.LinkPersistInfo(Me.BTN_AlertText), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Zoom100, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_ZoomGlobalTrack), New DevExpress.XtraBars.LinkPersistInfo(Me.AftLabelPoweredBy1)})
        Me.SBR.OptionsBar.UseWholeRow = True
        Me.SBR.Text = "Status Bar"
        '
        'SBR_Text
        '
        Me.SBR_Text.AutoSize = DevExpress.XtraBars.BarStaticItemSize.Spring
        Me.SBR_Text.Caption = ""
        Me.SBR_Text.Name = "SBR_Text"
        '
        'BTN_AlertText
        '
        Me.BTN_AlertText.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Far
        Me.BTN_AlertText.Caption = "Alert!"
        Me.BTN_AlertText.ItemAppearance.Normal.BackColor = System.Drawing.Color.Red
        Me.BTN_AlertText.ItemAppearance.Normal.ForeColor = System.Drawing.Color.White
        Me.BTN_AlertText.Name = "BTN_AlertText"
        '
        'tb_Zoom100
        '
        Me.tb_Zoom100.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Far
        Me.tb_Zoom100.Caption = "100%"
        Me.tb_Zoom100.Name = "tb_Zoom100"
        '
        'tb_ZoomGlobalTrack
        '
        Me.tb_ZoomGlobalTrack.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Far
        Me.tb_ZoomGlobalTrack.Caption = "Zoom"
        Me.tb_ZoomGlobalTrack.Edit = Me.RepositoryItemZoomTrackBar1
        Me.tb_ZoomGlobalTrack.EditValue = 100
        Me.tb_ZoomGlobalTrack.Name = "tb_ZoomGlobalTrack"
        Me.tb_ZoomGlobalTrack.Size = New System.Drawing.Size(200, 16)
        '
        'RepositoryItemZoomTrackBar1
        '
        Me.RepositoryItemZoomTrackBar1.Minimum = 50
        Me.RepositoryItemZoomTrackBar1.Maximum = 200
        Me.RepositoryItemZoomTrackBar1.Name = "RepositoryItemZoomTrackBar1"
        '
        'AftLabelPoweredBy1
        '
        Me.AftLabelPoweredBy1.Alignment = DevExpress.XtraBars.BarItemLinkAlignment.Far
        Me.AftLabelPoweredBy1.Name = "AftLabelPoweredBy1"
        '
        'StandaloneBarDockControl1
        '
        Me.StandaloneBarDockControl1.CausesValidation = False
        Me.StandaloneBarDockControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.StandaloneBarDockControl1.Location = New System.Drawing.Point(0, 0)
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
        'mQuickGraphUnits
        '
        Me.mQuickGraphUnits.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mQuickGraph, Me.mChangeUnits, Me.MSortSep, Me.mSort, Me.mDiagSep, Me.mPipeHxResultsDiagram, Me.mPumpResultsDiagram, Me.mValveResultsDiagram, Me.mExcelSep, Me.mExcelLinkAdd, Me.mExcelManage, Me.mSepDA, Me.mCreateDesignAlert, Me.mSepFind, Me.mFindOnWorkspace, Me.mNoteSep, Me.mNoteAdd, Me.mNoteEdit, Me.mNoteCopy, Me.mNoteDelete, Me.mCopySep, Me.mCopy, Me.mPropertiesSep, Me.mProperties})
        Me.mQuickGraphUnits.Name = "mQuickGraphUnits"
        '
        'mQuickGraph
        '
        Me.mQuickGraph.Name = "mQuickGraph"
        Me.mQuickGraph.Text = "Quick Graph..."
        '
        'mChangeUnits
        '
        Me.mChangeUnits.Name = "mChangeUnits"
        Me.mChangeUnits.Text = "Change Units..."
        '
        'MSortSep
        '
        Me.MSortSep.Name = "MSortSep"
        '
        'mSort
        '
        Me.mSort.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mSortAsc, Me.mSortDesc, Me.mSortAscAbs, Me.mSortDescAbs})
        Me.mSort.Name = "mSort"
        Me.mSort.Text = "Sort"
        '
        'mSortAsc
        '
        Me.mSortAsc.Name = "mSortAsc"
        Me.mSortAsc.Text = "Ascending"
        '
        'mSortDesc
        '
        Me.mSortDesc.Name = "mSortDesc"
        Me.mSortDesc.Text = "Descending"
        '
        'mSortAscAbs
        '
        Me.mSortAscAbs.Name = "mSortAscAbs"
        Me.mSortAscAbs.Text = "Ascending (Absolute Value)"
        '
        'mSortDescAbs
        '
        Me.mSortDescAbs.Name = "mSortDescAbs"
        Me.mSortDescAbs.Text = "Descending (Absolute Value)"
        '
        'mDiagSep
        '
        Me.mDiagSep.Name = "mDiagSep"
        '
        'mPipeHxResultsDiagram
        '
        Me.mPipeHxResultsDiagram.Name = "mPipeHxResultsDiagram"
        Me.mPipeHxResultsDiagram.Text = "Pipe Heat Transfer Results Diagram..."
        '
        'mPumpResultsDiagram
        '
        Me.mPumpResultsDiagram.Name = "mPumpResultsDiagram"
        Me.mPumpResultsDiagram.Text = "Pump Results Diagram..."
        '
        'mValveResultsDiagram
        '
        Me.mValveResultsDiagram.Name = "mValveResultsDiagram"
        Me.mValveResultsDiagram.Text = "Valve Results Diagram..."
        '
        'mExcelSep
        '
        Me.mExcelSep.Name = "mExcelSep"
        '
        'mExcelLinkAdd
        '
        Me.mExcelLinkAdd.Name = "mExcelLinkAdd"
        Me.mExcelLinkAdd.Text = "Add to Excel Export Manager..."
        '
        'mExcelManage
        '
        Me.mExcelManage.Name = "mExcelManage"
        Me.mExcelManage.Text = "Excel Export Manager..."
        '
        'mSepDA
        '
        Me.mSepDA.Name = "mSepDA"
        '
        'mCreateDesignAlert
        '
        Me.mCreateDesignAlert.Name = "mCreateDesignAlert"
        Me.mCreateDesignAlert.Text = "Create Design Alert..."
        '
        'mSepFind
        '
        Me.mSepFind.Name = "mSepFind"
        '
        'mFindOnWorkspace
        '
        Me.mFindOnWorkspace.Name = "mFindOnWorkspace"
        Me.mFindOnWorkspace.Text = "Find on Workspace"
        '
        'mNoteSep
        '
        Me.mNoteSep.Name = "mNoteSep"
        '
        'mNoteAdd
        '
        Me.mNoteAdd.Name = "mNoteAdd"
        Me.mNoteAdd.Text = "Add Note"
        '
        'mNoteEdit
        '
        Me.mNoteEdit.Name = "mNoteEdit"
        Me.mNoteEdit.Text = "Edit Note"
        '
        'mNoteCopy
        '
        Me.mNoteCopy.Name = "mNoteCopy"
        Me.mNoteCopy.Text = "Copy Note"
        '
        'mNoteDelete
        '
        Me.mNoteDelete.Name = "mNoteDelete"
        Me.mNoteDelete.Text = "Delete Note"
        '
        'mCopySep
        '
        Me.mCopySep.Name = "mCopySep"
        '
        'mCopy
        '
        Me.mCopy.Name = "mCopy"
        Me.mCopy.Text = "Copy"
        '
        'mPropertiesSep
        '
        Me.mPropertiesSep.Name = "mPropertiesSep"
        '
        'mProperties
        '
        Me.mProperties.Name = "mProperties"
        Me.mProperties.Text = "Properties..."
        '
        'LST_GeneralOutput
        '
        Me.LST_GeneralOutput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LST_GeneralOutput.HorizontalScrollbar = True
        Me.LST_GeneralOutput.IntegralHeight = False
        Me.LST_GeneralOutput.Name = "LST_GeneralOutput"
        '
        'LST_GeneralWarnings
        '
        Me.LST_GeneralWarnings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LST_GeneralWarnings.HorizontalScrollbar = True
        Me.LST_GeneralWarnings.IntegralHeight = False
        Me.LST_GeneralWarnings.Name = "LST_GeneralWarnings"
        '
        'LST_SonicChoking
        '
        Me.LST_SonicChoking.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LST_SonicChoking.HorizontalScrollbar = True
        Me.LST_SonicChoking.IntegralHeight = False
        Me.LST_SonicChoking.Name = "LST_SonicChoking"
        '
        'LST_EventMessagesByJct
        '
        Me.LST_EventMessagesByJct.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LST_EventMessagesByJct.HorizontalScrollbar = True
        Me.LST_EventMessagesByJct.IntegralHeight = False
        Me.LST_EventMessagesByJct.Name = "LST_EventMessagesByJct"
        '
        'LST_EventMessagesByTime
        '
        Me.LST_EventMessagesByTime.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LST_EventMessagesByTime.HorizontalScrollbar = True
        Me.LST_EventMessagesByTime.IntegralHeight = False
        Me.LST_EventMessagesByTime.Name = "LST_EventMessagesByTime"
        '
        'LST_PFA
        '
        Me.LST_PFA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LST_PFA.HorizontalScrollbar = True
        Me.LST_PFA.IntegralHeight = False
        Me.LST_PFA.Name = "LST_PFA"
        '
        'GRD_CostReport
        '
        Me.GRD_CostReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRD_CostReport.Name = "GRD_CostReport"
        '
        'GRD_GSCVariables
        '
        Me.GRD_GSCVariables.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRD_GSCVariables.Name = "GRD_GSCVariables"
        '
        'GRD_GSCGoals
        '
        Me.GRD_GSCGoals.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRD_GSCGoals.Name = "GRD_GSCGoals"
        '
        'TAB_Warnings
        '
        Me.TAB_Warnings.Controls.Add(Me.LST_GeneralWarnings)
        Me.TAB_Warnings.Name = "Warnings"
        Me.TAB_Warnings.Text = "Warnings"
        '
        'TAB_GeneralOutput
        '
        Me.TAB_GeneralOutput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TAB_GeneralOutput.Name = "TAB_GeneralOutput"
        Me.TAB_GeneralOutput.TabPages.AddRange(New DevExpress.XtraTab.XtraTabPage() {Me.TAB_Warnings})
        '
        'GRD_PipeOutput
        '
        Me.GRD_PipeOutput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRD_PipeOutput.Name = "GRD_PipeOutput"
        '
        'GRD_PipeInternal
        '
        Me.GRD_PipeInternal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRD_PipeInternal.Name = "GRD_PipeInternal"
        '
        'GRD_TransientPipeOutput
        '
        Me.GRD_TransientPipeOutput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRD_TransientPipeOutput.Name = "GRD_TransientPipeOutput"
        '
        'GRD_TransientPipeMaxMin
        '
        Me.GRD_TransientPipeMaxMin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRD_TransientPipeMaxMin.Name = "GRD_TransientPipeMaxMin"
        '
        'GRD_PipeComposition
        '
        Me.GRD_PipeComposition.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRD_PipeComposition.Name = "GRD_PipeComposition"
        '
        'GRD_PipeHeatTransfer
        '
        Me.GRD_PipeHeatTransfer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRD_PipeHeatTransfer.Name = "GRD_PipeHeatTransfer"
        '
        'GRD_PipeConstraints
        '
        Me.GRD_PipeConstraints.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRD_PipeConstraints.Name = "GRD_PipeConstraints"
        '
        'GRD_PipeOptOutput
        '
        Me.GRD_PipeOptOutput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRD_PipeOptOutput.Name = "GRD_PipeOptOutput"
        '
        'GRD_PipeDBSource
        '
        Me.GRD_PipeDBSource.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRD_PipeDBSource.Name = "GRD_PipeDBSource"
        '
        'GRD_PipeSlurry
        '
        Me.GRD_PipeSlurry.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRD_PipeSlurry.Name = "GRD_PipeSlurry"
        '
        'GRD_PipeSlurryTransient
        '
        Me.GRD_PipeSlurryTransient.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRD_PipeSlurryTransient.Name = "GRD_PipeSlurryTransient"
        '
        'GRD_ForceSummary
        '
        Me.GRD_ForceSummary.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRD_ForceSummary.Name = "GRD_ForceSummary"
        '
        'TAB_PipeOutput
        '
        Me.TAB_PipeOutput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TAB_PipeOutput.Name = "TAB_PipeOutput"
        '
        'BTN_TransientGrid_ToBeginning
        '
        Me.BTN_TransientGrid_ToBeginning.Image = My.Resources.Resources.aft16_control_start_blue
        Me.BTN_TransientGrid_ToBeginning.Location = New System.Drawing.Point(4, 4)
        Me.BTN_TransientGrid_ToBeginning.Name = "BTN_TransientGrid_ToBeginning"
        Me.BTN_TransientGrid_ToBeginning.Size = New System.Drawing.Size(22, 22)
        '
        'BTN_TransientGrid_BackOne
        '
        Me.BTN_TransientGrid_BackOne.Image = My.Resources.Resources.aft16_control_back_blue
        Me.BTN_TransientGrid_BackOne.Location = New System.Drawing.Point(26, 4)
        Me.BTN_TransientGrid_BackOne.Name = "BTN_TransientGrid_BackOne"
        Me.BTN_TransientGrid_BackOne.Size = New System.Drawing.Size(22, 22)
        '
        'BTN_TransientGrid_ForwardOne
        '
        Me.BTN_TransientGrid_ForwardOne.Image = My.Resources.Resources.aft16_control_play_blue
        Me.BTN_TransientGrid_ForwardOne.Location = New System.Drawing.Point(48, 4)
        Me.BTN_TransientGrid_ForwardOne.Name = "BTN_TransientGrid_ForwardOne"
        Me.BTN_TransientGrid_ForwardOne.Size = New System.Drawing.Size(22, 22)
        '
        'BTN_TransientGrid_ToEnd
        '
        Me.BTN_TransientGrid_ToEnd.Image = My.Resources.Resources.aft16_control_end_blue
        Me.BTN_TransientGrid_ToEnd.Location = New System.Drawing.Point(70, 4)
        Me.BTN_TransientGrid_ToEnd.Name = "BTN_TransientGrid_ToEnd"
        Me.BTN_TransientGrid_ToEnd.Size = New System.Drawing.Size(22, 22)
        '
        'SLD_TransientGrid
        '
        Me.SLD_TransientGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SLD_TransientGrid.AutoSize = False
        Me.SLD_TransientGrid.Location = New System.Drawing.Point(96, 2)
        Me.SLD_TransientGrid.Name = "SLD_TransientGrid"
        Me.SLD_TransientGrid.Size = New System.Drawing.Size(800, 26)
        '
        'pnlPipeTimeSlider
        '
        Me.pnlPipeTimeSlider.Controls.Add(Me.BTN_TransientGrid_ToBeginning)
        Me.pnlPipeTimeSlider.Controls.Add(Me.BTN_TransientGrid_BackOne)
        Me.pnlPipeTimeSlider.Controls.Add(Me.BTN_TransientGrid_ForwardOne)
        Me.pnlPipeTimeSlider.Controls.Add(Me.BTN_TransientGrid_ToEnd)
        Me.pnlPipeTimeSlider.Controls.Add(Me.SLD_TransientGrid)
        Me.pnlPipeTimeSlider.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlPipeTimeSlider.Name = "pnlPipeTimeSlider"
        Me.pnlPipeTimeSlider.Size = New System.Drawing.Size(900, 30)
        '
        'GRD_JunctionLoss
        '
        Me.GRD_JunctionLoss.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRD_JunctionLoss.Name = "GRD_JunctionLoss"
        '
        'GRD_JunctionTransient
        '
        Me.GRD_JunctionTransient.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRD_JunctionTransient.Name = "GRD_JunctionTransient"
        '
        'GRD_JctComposition
        '
        Me.GRD_JctComposition.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRD_JctComposition.Name = "GRD_JctComposition"
        '
        'GRD_JunctionDBSource
        '
        Me.GRD_JunctionDBSource.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRD_JunctionDBSource.Name = "GRD_JunctionDBSource"
        '
        'TAB_JunctionOutput
        '
        Me.TAB_JunctionOutput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TAB_JunctionOutput.Name = "TAB_JunctionOutput"
        '
        'P1
        '
        Me.P1.Caption = "General"
        Me.P1.Controls.Add(Me.TAB_GeneralOutput)
        Me.P1.Dock = System.Windows.Forms.DockStyle.Top
        Me.P1.ExpandedHeight = 160
        Me.P1.HasHeader = True
        Me.P1.HeaderHeight = 25
        Me.P1.IsExpanded = True
        Me.P1.Name = "P1"
        Me.P1.Size = New System.Drawing.Size(900, 160)
        '
        's1
        '
        Me.s1.Dock = System.Windows.Forms.DockStyle.Top
        Me.s1.Name = "s1"
        Me.s1.Size = New System.Drawing.Size(900, 6)
        Me.s1.TabStop = False
        '
        'P2
        '
        Me.P2.Caption = "Pipes"
        Me.P2.Controls.Add(Me.TAB_PipeOutput)
        Me.P2.Controls.Add(Me.pnlPipeTimeSlider)
        Me.P2.Dock = System.Windows.Forms.DockStyle.Top
        Me.P2.ExpandedHeight = 200
        Me.P2.HasHeader = True
        Me.P2.HeaderHeight = 25
        Me.P2.IsExpanded = True
        Me.P2.Name = "P2"
        Me.P2.Size = New System.Drawing.Size(900, 200)
        '
        's2
        '
        Me.s2.Dock = System.Windows.Forms.DockStyle.Top
        Me.s2.Name = "s2"
        Me.s2.Size = New System.Drawing.Size(900, 6)
        Me.s2.TabStop = False
        '
        'P3
        '
        Me.P3.Caption = "Junctions"
        Me.P3.Controls.Add(Me.TAB_JunctionOutput)
        Me.P3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.P3.ExpandedHeight = 200
        Me.P3.HasHeader = True
        Me.P3.HeaderHeight = 25
        Me.P3.IsExpanded = True
        Me.P3.Name = "P3"
        Me.P3.Size = New System.Drawing.Size(900, 200)
        '
        'LBL_Directions
        '
        Me.LBL_Directions.AutoSize = False
        Me.LBL_Directions.Location = New System.Drawing.Point(8, 8)
        Me.LBL_Directions.Name = "LBL_Directions"
        Me.LBL_Directions.Size = New System.Drawing.Size(720, 80)
        '
        'pnlTabs
        '
        Me.pnlTabs.Controls.Add(Me.P3)
        Me.pnlTabs.Controls.Add(Me.s2)
        Me.pnlTabs.Controls.Add(Me.P2)
        Me.pnlTabs.Controls.Add(Me.s1)
        Me.pnlTabs.Controls.Add(Me.P1)
        Me.pnlTabs.Controls.Add(Me.LBL_Directions)
        Me.LBL_Directions.Visible = False
        Me.pnlTabs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTabs.Name = "pnlTabs"
        '
        'LBL_TimeStep
        '
        Me.LBL_TimeStep.Location = New System.Drawing.Point(4, 4)
        Me.LBL_TimeStep.Name = "LBL_TimeStep"
        Me.LBL_TimeStep.Size = New System.Drawing.Size(104, 22)
        Me.LBL_TimeStep.Text = "Time: "
        Me.LBL_TimeStep.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BTN_TimeStep_ToBeginning
        '
        Me.BTN_TimeStep_ToBeginning.Image = My.Resources.Resources.aft16_control_start_blue
        Me.BTN_TimeStep_ToBeginning.Location = New System.Drawing.Point(112, 4)
        Me.BTN_TimeStep_ToBeginning.Name = "BTN_TimeStep_ToBeginning"
        Me.BTN_TimeStep_ToBeginning.Size = New System.Drawing.Size(22, 22)
        '
        'BTN_TimeStep_BackOne
        '
        Me.BTN_TimeStep_BackOne.Image = My.Resources.Resources.aft16_control_back_blue
        Me.BTN_TimeStep_BackOne.Location = New System.Drawing.Point(134, 4)
        Me.BTN_TimeStep_BackOne.Name = "BTN_TimeStep_BackOne"
        Me.BTN_TimeStep_BackOne.Size = New System.Drawing.Size(22, 22)
        '
        'BTN_TimeStep_ForwardOne
        '
        Me.BTN_TimeStep_ForwardOne.Image = My.Resources.Resources.aft16_control_play_blue
        Me.BTN_TimeStep_ForwardOne.Location = New System.Drawing.Point(156, 4)
        Me.BTN_TimeStep_ForwardOne.Name = "BTN_TimeStep_ForwardOne"
        Me.BTN_TimeStep_ForwardOne.Size = New System.Drawing.Size(22, 22)
        '
        'BTN_TimeStep_ToEnd
        '
        Me.BTN_TimeStep_ToEnd.Image = My.Resources.Resources.aft16_control_end_blue
        Me.BTN_TimeStep_ToEnd.Location = New System.Drawing.Point(178, 4)
        Me.BTN_TimeStep_ToEnd.Name = "BTN_TimeStep_ToEnd"
        Me.BTN_TimeStep_ToEnd.Size = New System.Drawing.Size(22, 22)
        '
        'SLD_TimeStep
        '
        Me.SLD_TimeStep.AutoSize = False
        Me.SLD_TimeStep.Location = New System.Drawing.Point(204, 2)
        Me.SLD_TimeStep.Name = "SLD_TimeStep"
        Me.SLD_TimeStep.Size = New System.Drawing.Size(696, 26)
        '
        'PIC_TimeStep
        '
        Me.PIC_TimeStep.Controls.Add(Me.LBL_TimeStep)
        Me.PIC_TimeStep.Controls.Add(Me.BTN_TimeStep_ToBeginning)
        Me.PIC_TimeStep.Controls.Add(Me.BTN_TimeStep_BackOne)
        Me.PIC_TimeStep.Controls.Add(Me.BTN_TimeStep_ForwardOne)
        Me.PIC_TimeStep.Controls.Add(Me.BTN_TimeStep_ToEnd)
        Me.PIC_TimeStep.Controls.Add(Me.SLD_TimeStep)
        Me.PIC_TimeStep.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PIC_TimeStep.Name = "PIC_TimeStep"
        Me.PIC_TimeStep.Size = New System.Drawing.Size(900, 30)
        '
        'OutputForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 620)
        Me.Controls.Add(Me.pnlTabs)
        Me.Controls.Add(Me.PIC_TimeStep)
        Me.Controls.Add(Me.StandaloneBarDockControl1)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.KeyPreview = True
        Me.Name = "OutputForm"
        Me.Text = "Output"
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemZoomTrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SLD_TimeStep, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SLD_TransientGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mQuickGraphUnits.ResumeLayout(False)
        Me.pnlPipeTimeSlider.ResumeLayout(False)
        Me.PIC_TimeStep.ResumeLayout(False)
        Me.P1.ResumeLayout(False)
        Me.P2.ResumeLayout(False)
        Me.P3.ResumeLayout(False)
        Me.pnlTabs.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
