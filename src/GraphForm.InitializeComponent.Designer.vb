Partial Friend Class GraphForm
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.tsb_Graph_Results = New DevExpress.XtraBars.Bar()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.tb_GR_SelectGraphData = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_GR_Copy = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_GR_CopyData = New CodeBase.RENVEVIABarButtonItem()
        Me.cmCopyData = New CodeBase.RENVEVIABarSubItem()
        Me.tb_gr_CopyDataMenu = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_CopyDataandHeaders = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_ShowData = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Gr_Label = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_ShowPointMarkers = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_GR_Legend = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_LegendShowCheckMarks = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_CrossHair = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_ShowRangeFinder = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Gr_ShowJctOverlay = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_ManageJunctionLabels = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_Zoom100 = New CodeBase.RENVEVIABarButtonItem()
        Me.cmFormat = New CodeBase.RENVEVIABarSubItem()
        Me.tb_gr_FormatQuick = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Gr_FmtTitle = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Gr_FmtAxisX = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_FmtAxisY = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_FmtAxisY2 = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_FmtLegend = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_FmtPlotLines = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_Series = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_FormatDetail = New CodeBase.RENVEVIABarButtonItem()
        Me.cmGraph = New CodeBase.RENVEVIABarSubItem()
        Me.tb_gr_TimeShow = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_timeFontSize = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_TimeDecimalPlaces = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_timeUnits = New CodeBase.RENVEVIABarSubItem()
        Me.tb_gr_GenerationDetails = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_AddNewTab = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_ShowHeader = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_SaveAs = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_Save = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_SaveOverwrite = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_GraphGuide = New CodeBase.RENVEVIABarButtonItem()
        Me.cmGraphObject = New CodeBase.RENVEVIABarSubItem()
        Me.tb_gr_Text = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_Font = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_Scale = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_LegendAlign = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_LegendDirection = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_FontGet = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_BackColor = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_DeleteAnnot = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_ResetDefault = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_ResetLast = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_FindMaximum = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_FindMinimum = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_CreateAnnotationforPoint = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_CopyPoint = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_CopySeries = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_AddToPFATable = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_RemoveFromPFATable = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_RemoveJunctionLabel = New CodeBase.RENVEVIABarButtonItem()
        Me.cmGraphObjectsi = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.cmDatasi = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.cmJunctionsi = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.pnlMultiGraph = New System.Windows.Forms.Panel()
        Me.pnlTime = New System.Windows.Forms.Panel()
        Me.GRA_Data = New DevExpress.XtraCharts.ChartControl()
        Me.RangeControl1 = New DevExpress.XtraEditors.RangeControl()
        Me.lblAnimation = New System.Windows.Forms.Label()
        Me.lblFormat = New System.Windows.Forms.Label()
        Me.lblError = New System.Windows.Forms.Panel()
        Me.lstError = New System.Windows.Forms.TreeView()
        Me.lblErrorInternal = New System.Windows.Forms.Label()
        Me.btnError = New System.Windows.Forms.Button()
        Me.ilErrors = New System.Windows.Forms.ImageList(Me.components)
        Me.Splitter2 = New System.Windows.Forms.Splitter()
        Me.panelData = New System.Windows.Forms.Panel()
        Me.lstData = New System.Windows.Forms.TreeView()
        Me.FRM_Animation = New System.Windows.Forms.FlowLayoutPanel()
        Me.BTN_Play = New System.Windows.Forms.Button()
        Me.BTN_Pause = New System.Windows.Forms.Button()
        Me.btn_Stop = New System.Windows.Forms.Button()
        Me.BTN_PreviousStep = New System.Windows.Forms.Button()
        Me.BTN_NextStep = New System.Windows.Forms.Button()
        Me.BTN_Record = New System.Windows.Forms.Button()
        Me.pnl_TimeSpeed = New System.Windows.Forms.Panel()
        Me.sld_AnimateTime = New AFTTrackBar()
        Me.sld_AnimateSpeed = New AFTTrackBar()
        Me.BTN_DefaultSpeed = New System.Windows.Forms.Button()
        Me.LBL_Time = New System.Windows.Forms.Label()
        Me.LBL_TimeStep = New System.Windows.Forms.Label()
        Me.pnlTextScale = New System.Windows.Forms.Panel()
        Me.pnlText = New System.Windows.Forms.Panel()
        Me.txtGr = New System.Windows.Forms.TextBox()
        Me.pnlFontSizeTextScale = New System.Windows.Forms.Panel()
        Me.pnlFont = New System.Windows.Forms.Panel()
        Me.tbL = New AFTTrackBar()
        Me.lblFont = New System.Windows.Forms.Label()
        Me.pnlScale = New System.Windows.Forms.Panel()
        Me.txtMax = New System.Windows.Forms.TextBox()
        Me.txtMin = New System.Windows.Forms.TextBox()
        Me.txtMajor = New System.Windows.Forms.TextBox()
        Me.txtMinor = New System.Windows.Forms.TextBox()
        Me.chkAutoScale = New System.Windows.Forms.CheckBox()
        Me.chkLogarithmic = New System.Windows.Forms.CheckBox()
        Me.lblLogarithmic = New System.Windows.Forms.Label()
        Me.btnResetDefaultsText = New System.Windows.Forms.Button()
        Me.pnlLegendPop = New System.Windows.Forms.Panel()
        Me.pnlLegend = New System.Windows.Forms.Panel()
        Me.chkShowLegend = New System.Windows.Forms.CheckBox()
        Me.chkShowCheckBoxes = New System.Windows.Forms.CheckBox()
        Me.chkShowScenarioPath = New System.Windows.Forms.CheckBox()
        Me.chkHiLiteScenarioPath = New System.Windows.Forms.CheckBox()
        Me.btnLegendOrientation = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.caTL = New AFTContentAlign()
        Me.caTC = New AFTContentAlign()
        Me.caTR = New AFTContentAlign()
        Me.caML = New AFTContentAlign()
        Me.caMC = New AFTContentAlign()
        Me.caMR = New AFTContentAlign()
        Me.caBL = New AFTContentAlign()
        Me.caBC = New AFTContentAlign()
        Me.caBR = New AFTContentAlign()
        Me.pnlFontSizeLegend = New System.Windows.Forms.Panel()
        Me.btnResetDefaultsLegend = New System.Windows.Forms.Button()
        Me.pnlTimeOptions = New System.Windows.Forms.Panel()
        Me.chkShowTime = New System.Windows.Forms.CheckBox()
        Me.pnlFontTime = New System.Windows.Forms.Panel()
        Me.tblTime = New CodeBase.AFTTrackBar()
        Me.lblFontTime = New System.Windows.Forms.Label()
        Me.pnlTimeDecimals = New System.Windows.Forms.Panel()
        Me.tbTimeDecimals = New CodeBase.AFTTrackBar()
        Me.lblTimeDecimals = New System.Windows.Forms.Label()
        Me.btnResetDefaultTime = New System.Windows.Forms.Button()
        Me.tt_graph = New System.Windows.Forms.ToolTip(Me.components)
        Me.Tim_GraphGuide = New System.Windows.Forms.Timer(Me.components)
        Me.TimRefresh = New System.Windows.Forms.Timer(Me.components)
        Me.TIM_Focus = New System.Windows.Forms.Timer(Me.components)
        Me.TimerRightMouseDown = New System.Windows.Forms.Timer(Me.components)
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GRA_Data, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMultiGraph.SuspendLayout()
        Me.pnlTime.SuspendLayout()
        Me.lblError.SuspendLayout()
        Me.panelData.SuspendLayout()
        Me.FRM_Animation.SuspendLayout()
        Me.pnl_TimeSpeed.SuspendLayout()
        Me.pnlTextScale.SuspendLayout()
        Me.pnlLegendPop.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.pnlTimeOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.tsb_Graph_Results})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.tb_GR_SelectGraphData, Me.tb_GR_Copy, Me.tb_GR_CopyData, Me.cmCopyData, Me.tb_gr_CopyDataMenu, Me.tb_gr_CopyDataandHeaders, Me.tb_gr_ShowData, Me.tb_Gr_Label, Me.tb_gr_ShowPointMarkers, Me.tb_GR_Legend, Me.tb_gr_LegendShowCheckMarks, Me.tb_gr_CrossHair, Me.tb_gr_ShowRangeFinder, Me.tb_Gr_ShowJctOverlay, Me.tb_gr_ManageJunctionLabels, Me.tb_gr_Zoom100, Me.cmFormat, Me.tb_gr_FormatQuick, Me.tb_Gr_FmtTitle, Me.tb_Gr_FmtAxisX, Me.tb_gr_FmtAxisY, Me.tb_gr_FmtAxisY2, Me.tb_gr_FmtLegend, Me.tb_gr_FmtPlotLines, Me.tb_gr_Series, Me.tb_gr_FormatDetail, Me.cmGraph, Me.tb_gr_TimeShow, Me.tb_gr_timeFontSize, Me.tb_gr_TimeDecimalPlaces, Me.tb_gr_timeUnits, Me.tb_gr_GenerationDetails, Me.tb_gr_AddNewTab, Me.tb_gr_ShowHeader, Me.tb_gr_SaveAs, Me.tb_gr_Save, Me.tb_gr_SaveOverwrite, Me.tb_gr_GraphGuide, Me.cmGraphObject, Me.tb_gr_Text, Me.tb_gr_Font, Me.tb_gr_Scale, Me.tb_gr_LegendAlign, Me.tb_gr_LegendDirection, Me.tb_gr_FontGet, Me.tb_gr_BackColor, Me.tb_gr_DeleteAnnot, Me.tb_ResetDefault, Me.tb_ResetLast, Me.tb_gr_FindMaximum, Me.tb_gr_FindMinimum, Me.tb_gr_CreateAnnotationforPoint, Me.tb_gr_CopyPoint, Me.tb_gr_CopySeries, Me.tb_gr_AddToPFATable, Me.tb_gr_RemoveFromPFATable, Me.tb_gr_RemoveJunctionLabel})
        '
        'tsb_Graph_Results
        '
        Me.tsb_Graph_Results.BarName = "tsb_Graph_Results"
        Me.tsb_Graph_Results.Text = "Graph Results"
        Me.tsb_Graph_Results.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.tsb_Graph_Results.DockRow = 0
        Me.tsb_Graph_Results.DockCol = 0
        Me.tsb_Graph_Results.ItemLinks.AddRange(New DevExpress.XtraBars.BarItem() {Me.tb_GR_SelectGraphData, Me.tb_GR_Copy, Me.tb_GR_CopyData, Me.cmCopyData, Me.tb_gr_ShowData, Me.tb_Gr_Label, Me.tb_gr_ShowPointMarkers, Me.tb_GR_Legend, Me.tb_gr_LegendShowCheckMarks, Me.tb_gr_CrossHair, Me.tb_gr_ShowRangeFinder, Me.tb_Gr_ShowJctOverlay, Me.tb_gr_ManageJunctionLabels, Me.tb_gr_Zoom100, Me.cmFormat, Me.cmGraph, Me.cmGraphObject, Me.tb_gr_SaveAs, Me.tb_gr_Save, Me.tb_gr_SaveOverwrite, Me.tb_gr_GraphGuide})
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Location = New System.Drawing.Point(0, 0)
        Me.barDockControlTop.Manager = Me.BarManager1
        Me.barDockControlTop.Size = New System.Drawing.Size(700, 26)
        '
        'toolbar items
        '
        Me.tb_GR_SelectGraphData.Name = "tb_GR_SelectGraphData"
        Me.tb_GR_SelectGraphData.Text = "Select Graph Data"
        Me.tb_GR_Copy.Name = "tb_GR_Copy"
        Me.tb_GR_Copy.Text = "Copy Graph"
        Me.tb_GR_CopyData.Name = "tb_GR_CopyData"
        Me.tb_GR_CopyData.Text = "Copy Data"
        Me.cmCopyData.Name = "cmCopyData"
        Me.cmCopyData.Text = "Copy Data"
        Me.cmCopyData.ItemLinks.AddRange(New DevExpress.XtraBars.BarItem() {Me.tb_gr_CopyDataMenu, Me.tb_gr_CopyDataandHeaders})
        Me.tb_gr_CopyDataMenu.Name = "tb_gr_CopyDataMenu"
        Me.tb_gr_CopyDataMenu.Text = "Copy Data"
        Me.tb_gr_CopyDataandHeaders.Name = "tb_gr_CopyDataandHeaders"
        Me.tb_gr_CopyDataandHeaders.Text = "Copy Data and Headers"
        Me.tb_gr_ShowData.Name = "tb_gr_ShowData"
        Me.tb_gr_ShowData.Text = "Show Data"
        Me.tb_gr_ShowData.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.tb_Gr_Label.Name = "tb_Gr_Label"
        Me.tb_Gr_Label.Text = "Add Annotation"
        Me.tb_gr_ShowPointMarkers.Name = "tb_gr_ShowPointMarkers"
        Me.tb_gr_ShowPointMarkers.Text = "Show Point Markers"
        Me.tb_gr_ShowPointMarkers.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.tb_GR_Legend.Name = "tb_GR_Legend"
        Me.tb_GR_Legend.Text = "Show Legend"
        Me.tb_GR_Legend.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.tb_gr_LegendShowCheckMarks.Name = "tb_gr_LegendShowCheckMarks"
        Me.tb_gr_LegendShowCheckMarks.Text = "Show Legend Check Boxes"
        Me.tb_gr_LegendShowCheckMarks.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.tb_gr_CrossHair.Name = "tb_gr_CrossHair"
        Me.tb_gr_CrossHair.Text = "Crosshair"
        Me.tb_gr_CrossHair.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.tb_gr_ShowRangeFinder.Name = "tb_gr_ShowRangeFinder"
        Me.tb_gr_ShowRangeFinder.Text = "Range Finder"
        Me.tb_gr_ShowRangeFinder.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.tb_Gr_ShowJctOverlay.Name = "tb_Gr_ShowJctOverlay"
        Me.tb_Gr_ShowJctOverlay.Text = "Show Junction Labels"
        Me.tb_Gr_ShowJctOverlay.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.tb_gr_ManageJunctionLabels.Name = "tb_gr_ManageJunctionLabels"
        Me.tb_gr_ManageJunctionLabels.Text = "Manage Junction Labels..."
        Me.tb_gr_Zoom100.Name = "tb_gr_Zoom100"
        Me.tb_gr_Zoom100.Text = "Zoom 100%"
        Me.cmFormat.Name = "cmFormat"
        Me.cmFormat.Text = "Format"
        Me.cmFormat.ItemLinks.AddRange(New DevExpress.XtraBars.BarItem() {Me.tb_gr_FormatQuick, Me.tb_Gr_FmtTitle, Me.tb_Gr_FmtAxisX, Me.tb_gr_FmtAxisY, Me.tb_gr_FmtAxisY2, Me.tb_gr_FmtLegend, Me.tb_gr_FmtPlotLines, Me.tb_gr_Series, Me.tb_gr_FormatDetail})
        Me.tb_gr_FormatQuick.Name = "tb_gr_FormatQuick"
        Me.tb_gr_FormatQuick.Text = "Quick Format..."
        Me.tb_Gr_FmtTitle.Name = "tb_Gr_FmtTitle"
        Me.tb_Gr_FmtTitle.Text = "Title"
        Me.tb_Gr_FmtAxisX.Name = "tb_Gr_FmtAxisX"
        Me.tb_Gr_FmtAxisX.Text = "X-Axis"
        Me.tb_gr_FmtAxisY.Name = "tb_gr_FmtAxisY"
        Me.tb_gr_FmtAxisY.Text = "Y-Axis"
        Me.tb_gr_FmtAxisY2.Name = "tb_gr_FmtAxisY2"
        Me.tb_gr_FmtAxisY2.Text = "Y-Axis (Secondary)"
        Me.tb_gr_FmtLegend.Name = "tb_gr_FmtLegend"
        Me.tb_gr_FmtLegend.Text = "Legend"
        Me.tb_gr_FmtPlotLines.Name = "tb_gr_FmtPlotLines"
        Me.tb_gr_FmtPlotLines.Text = "Plot Lines"
        Me.tb_gr_Series.Name = "tb_gr_Series"
        Me.tb_gr_Series.Text = "Series..."
        Me.tb_gr_FormatDetail.Name = "tb_gr_FormatDetail"
        Me.tb_gr_FormatDetail.Text = "Detailed Format..."
        Me.cmGraph.Name = "cmGraph"
        Me.cmGraph.Text = "Graph"
        Me.cmGraph.ItemLinks.AddRange(New DevExpress.XtraBars.BarItem() {Me.tb_gr_TimeShow, Me.tb_gr_timeFontSize, Me.tb_gr_TimeDecimalPlaces, Me.tb_gr_timeUnits, Me.tb_gr_GenerationDetails, Me.tb_gr_AddNewTab, Me.tb_gr_ShowHeader})
        Me.tb_gr_TimeShow.Name = "tb_gr_TimeShow"
        Me.tb_gr_TimeShow.Text = "Show Time"
        Me.tb_gr_TimeShow.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        Me.tb_gr_timeFontSize.Name = "tb_gr_timeFontSize"
        Me.tb_gr_timeFontSize.Text = "Time Font Size..."
        Me.tb_gr_TimeDecimalPlaces.Name = "tb_gr_TimeDecimalPlaces"
        Me.tb_gr_TimeDecimalPlaces.Text = "Time Decimal Places..."
        Me.tb_gr_timeUnits.Name = "tb_gr_timeUnits"
        Me.tb_gr_timeUnits.Text = "Time Units"
        Me.tb_gr_GenerationDetails.Name = "tb_gr_GenerationDetails"
        Me.tb_gr_GenerationDetails.Text = "Generation Details..."
        Me.tb_gr_AddNewTab.Name = "tb_gr_AddNewTab"
        Me.tb_gr_AddNewTab.Text = "Add New Graph Tab"
        Me.tb_gr_ShowHeader.Name = "tb_gr_ShowHeader"
        Me.tb_gr_ShowHeader.Text = "Show Header"
        Me.tb_gr_SaveAs.Name = "tb_gr_SaveAs"
        Me.tb_gr_SaveAs.Text = "Save Graph As..."
        Me.tb_gr_Save.Name = "tb_gr_Save"
        Me.tb_gr_Save.Text = "Save Graph"
        Me.tb_gr_SaveOverwrite.Name = "tb_gr_SaveOverwrite"
        Me.tb_gr_SaveOverwrite.Text = "Overwrite Graph"
        Me.tb_gr_GraphGuide.Name = "tb_gr_GraphGuide"
        Me.tb_gr_GraphGuide.Text = "Graph Guide"
        '
        'graph object items (cmGraphObject, shown by cmGraphObjectsi at the cursor)
        '
        Me.cmGraphObject.Name = "cmGraphObject"
        Me.cmGraphObject.Text = "Graph"
        Me.cmGraphObject.ItemLinks.AddRange(New DevExpress.XtraBars.BarItem() {Me.tb_gr_Text, Me.tb_gr_Font, Me.tb_gr_Scale, Me.tb_gr_LegendAlign, Me.tb_gr_LegendDirection, Me.tb_gr_FontGet, Me.tb_gr_BackColor, Me.tb_gr_DeleteAnnot, Me.tb_ResetDefault, Me.tb_ResetLast})
        Me.tb_gr_Text.Name = "tb_gr_Text"
        Me.tb_gr_Text.Text = "Text..."
        Me.tb_gr_Font.Name = "tb_gr_Font"
        Me.tb_gr_Font.Text = "Font Size..."
        Me.tb_gr_Scale.Name = "tb_gr_Scale"
        Me.tb_gr_Scale.Text = "Scale..."
        Me.tb_gr_LegendAlign.Name = "tb_gr_LegendAlign"
        Me.tb_gr_LegendAlign.Text = "Legend Options..."
        Me.tb_gr_LegendDirection.Name = "tb_gr_LegendDirection"
        Me.tb_gr_LegendDirection.Text = "Legend Direction"
        Me.tb_gr_FontGet.Name = "tb_gr_FontGet"
        Me.tb_gr_FontGet.Text = "Font..."
        Me.tb_gr_BackColor.Name = "tb_gr_BackColor"
        Me.tb_gr_BackColor.Text = "Background Color..."
        Me.tb_gr_DeleteAnnot.Name = "tb_gr_DeleteAnnot"
        Me.tb_gr_DeleteAnnot.Text = "Delete Annotation"
        Me.tb_ResetDefault.Name = "tb_ResetDefault"
        Me.tb_ResetDefault.Text = "Reset to Default"
        Me.tb_ResetLast.Name = "tb_ResetLast"
        Me.tb_ResetLast.Text = "Reset to Last Saved"
        Me.cmGraphObjectsi.Name = "cmGraphObjectsi"
        Me.cmGraphObjectsi.Manager = Me.BarManager1
        Me.cmGraphObjectsi.ItemLinks.AddRange(New DevExpress.XtraBars.BarItem() {Me.tb_gr_Text, Me.tb_gr_Font, Me.tb_gr_Scale, Me.tb_gr_LegendAlign, Me.tb_gr_LegendDirection, Me.tb_gr_FontGet, Me.tb_gr_BackColor, Me.tb_gr_DeleteAnnot, Me.tb_ResetDefault, Me.tb_ResetLast})
        '
        'data list items (cmDatasi)
        '
        Me.tb_gr_FindMaximum.Name = "tb_gr_FindMaximum"
        Me.tb_gr_FindMaximum.Text = "Find Maximum"
        Me.tb_gr_FindMinimum.Name = "tb_gr_FindMinimum"
        Me.tb_gr_FindMinimum.Text = "Find Minimum"
        Me.tb_gr_CreateAnnotationforPoint.Name = "tb_gr_CreateAnnotationforPoint"
        Me.tb_gr_CreateAnnotationforPoint.Text = "Create Annotation for Point"
        Me.tb_gr_CopyPoint.Name = "tb_gr_CopyPoint"
        Me.tb_gr_CopyPoint.Text = "Copy Point"
        Me.tb_gr_CopySeries.Name = "tb_gr_CopySeries"
        Me.tb_gr_CopySeries.Text = "Copy Series"
        Me.tb_gr_AddToPFATable.Name = "tb_gr_AddToPFATable"
        Me.tb_gr_AddToPFATable.Text = "Add to Table"
        Me.tb_gr_RemoveFromPFATable.Name = "tb_gr_RemoveFromPFATable"
        Me.tb_gr_RemoveFromPFATable.Text = "Remove from Table"
        Me.cmDatasi.Name = "cmDatasi"
        Me.cmDatasi.Manager = Me.BarManager1
        Me.cmDatasi.ItemLinks.AddRange(New DevExpress.XtraBars.BarItem() {Me.tb_gr_FindMaximum, Me.tb_gr_FindMinimum, Me.tb_gr_CreateAnnotationforPoint, Me.tb_gr_CopyPoint, Me.tb_gr_CopySeries, Me.tb_gr_AddToPFATable, Me.tb_gr_RemoveFromPFATable})
        '
        'junction label items (cmJunctionsi)
        '
        Me.tb_gr_RemoveJunctionLabel.Name = "tb_gr_RemoveJunctionLabel"
        Me.tb_gr_RemoveJunctionLabel.Text = "Remove Junction Label"
        Me.cmJunctionsi.Name = "cmJunctionsi"
        Me.cmJunctionsi.Manager = Me.BarManager1
        Me.cmJunctionsi.ItemLinks.AddRange(New DevExpress.XtraBars.BarItem() {Me.tb_gr_RemoveJunctionLabel, Me.tb_gr_ManageJunctionLabels})
        '
        'pnlMultiGraph
        '
        Me.pnlMultiGraph.Controls.Add(Me.pnlTime)
        Me.pnlMultiGraph.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMultiGraph.Name = "pnlMultiGraph"
        Me.pnlMultiGraph.TabIndex = 0
        '
        'pnlTime
        '
        Me.pnlTime.Controls.Add(Me.lblError)
        Me.pnlTime.Controls.Add(Me.lblFormat)
        Me.pnlTime.Controls.Add(Me.lblAnimation)
        Me.pnlTime.Controls.Add(Me.GRA_Data)
        Me.pnlTime.Controls.Add(Me.RangeControl1)
        Me.pnlTime.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTime.Name = "pnlTime"
        Me.pnlTime.TabIndex = 0
        '
        'GRA_Data
        '
        Me.GRA_Data.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GRA_Data.Name = "GRA_Data"
        Me.GRA_Data.TabIndex = 0
        '
        'RangeControl1
        '
        Me.RangeControl1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.RangeControl1.Name = "RangeControl1"
        Me.RangeControl1.Size = New System.Drawing.Size(700, 60)
        Me.RangeControl1.TabIndex = 1
        Me.RangeControl1.Visible = False
        '
        'lblAnimation
        '
        Me.lblAnimation.AutoSize = True
        Me.lblAnimation.BackColor = System.Drawing.Color.White
        Me.lblAnimation.Location = New System.Drawing.Point(20, 20)
        Me.lblAnimation.Name = "lblAnimation"
        Me.lblAnimation.Text = "Time"
        Me.lblAnimation.Visible = False
        '
        'lblFormat
        '
        Me.lblFormat.AutoSize = True
        Me.lblFormat.BackColor = System.Drawing.Color.White
        Me.lblFormat.Name = "lblFormat"
        Me.lblFormat.Text = "Format"
        Me.lblFormat.Visible = False
        '
        'lblError
        '
        Me.lblError.BackColor = System.Drawing.Color.White
        Me.lblError.Controls.Add(Me.lstError)
        Me.lblError.Controls.Add(Me.lblErrorInternal)
        Me.lblError.Controls.Add(Me.btnError)
        Me.lblError.Location = New System.Drawing.Point(40, 60)
        Me.lblError.Name = "lblError"
        Me.lblError.Size = New System.Drawing.Size(420, 160)
        Me.lblError.Visible = False
        '
        'btnError
        '
        Me.btnError.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnError.Name = "btnError"
        Me.btnError.Size = New System.Drawing.Size(420, 24)
        Me.btnError.Text = "OK"
        Me.btnError.Visible = False
        '
        'lstError
        '
        Me.lstError.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lstError.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstError.ImageList = Me.ilErrors
        Me.lstError.Name = "lstError"
        Me.lstError.Visible = False
        '
        'lblErrorInternal
        '
        Me.lblErrorInternal.AutoSize = True
        Me.lblErrorInternal.Location = New System.Drawing.Point(10, 10)
        Me.lblErrorInternal.Name = "lblErrorInternal"
        '
        'ilErrors
        '
        Me.ilErrors.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ilErrors.ImageSize = New System.Drawing.Size(16, 16)
        '
        'Splitter2
        '
        Me.Splitter2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Visible = False
        '
        'panelData
        '
        Me.panelData.Controls.Add(Me.lstData)
        Me.panelData.Dock = System.Windows.Forms.DockStyle.Right
        Me.panelData.Name = "panelData"
        Me.panelData.Size = New System.Drawing.Size(200, 400)
        Me.panelData.Visible = False
        '
        'lstData
        '
        Me.lstData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstData.HideSelection = False
        Me.lstData.Name = "lstData"
        Me.lstData.Visible = False
        '
        'FRM_Animation
        '
        Me.FRM_Animation.AutoSize = True
        Me.FRM_Animation.Controls.Add(Me.BTN_Play)
        Me.FRM_Animation.Controls.Add(Me.BTN_Pause)
        Me.FRM_Animation.Controls.Add(Me.btn_Stop)
        Me.FRM_Animation.Controls.Add(Me.BTN_PreviousStep)
        Me.FRM_Animation.Controls.Add(Me.BTN_NextStep)
        Me.FRM_Animation.Controls.Add(Me.BTN_Record)
        Me.FRM_Animation.Controls.Add(Me.pnl_TimeSpeed)
        Me.FRM_Animation.Controls.Add(Me.LBL_Time)
        Me.FRM_Animation.Controls.Add(Me.LBL_TimeStep)
        Me.FRM_Animation.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.FRM_Animation.Name = "FRM_Animation"
        Me.FRM_Animation.Visible = False
        '
        'animation buttons
        '
        Me.BTN_Play.Name = "BTN_Play"
        Me.BTN_Play.Size = New System.Drawing.Size(60, 24)
        Me.BTN_Play.Text = "Play"
        Me.BTN_Pause.Name = "BTN_Pause"
        Me.BTN_Pause.Size = New System.Drawing.Size(60, 24)
        Me.BTN_Pause.Text = "Pause"
        Me.btn_Stop.Name = "btn_Stop"
        Me.btn_Stop.Size = New System.Drawing.Size(60, 24)
        Me.btn_Stop.Text = "Stop"
        Me.BTN_PreviousStep.Name = "BTN_PreviousStep"
        Me.BTN_PreviousStep.Size = New System.Drawing.Size(30, 24)
        Me.BTN_PreviousStep.Text = "<"
        Me.BTN_NextStep.Name = "BTN_NextStep"
        Me.BTN_NextStep.Size = New System.Drawing.Size(30, 24)
        Me.BTN_NextStep.Text = ">"
        Me.BTN_Record.Name = "BTN_Record"
        Me.BTN_Record.Size = New System.Drawing.Size(60, 24)
        Me.BTN_Record.Text = "Record"
        '
        'pnl_TimeSpeed
        '
        Me.pnl_TimeSpeed.Controls.Add(Me.sld_AnimateTime)
        Me.pnl_TimeSpeed.Controls.Add(Me.sld_AnimateSpeed)
        Me.pnl_TimeSpeed.Controls.Add(Me.BTN_DefaultSpeed)
        Me.pnl_TimeSpeed.Name = "pnl_TimeSpeed"
        Me.pnl_TimeSpeed.Size = New System.Drawing.Size(330, 26)
        Me.sld_AnimateTime.Location = New System.Drawing.Point(0, 2)
        Me.sld_AnimateTime.Name = "sld_AnimateTime"
        Me.sld_AnimateTime.Size = New System.Drawing.Size(180, 22)
        Me.sld_AnimateSpeed.Location = New System.Drawing.Point(184, 2)
        Me.sld_AnimateSpeed.Name = "sld_AnimateSpeed"
        Me.sld_AnimateSpeed.Size = New System.Drawing.Size(90, 22)
        Me.BTN_DefaultSpeed.Location = New System.Drawing.Point(278, 1)
        Me.BTN_DefaultSpeed.Name = "BTN_DefaultSpeed"
        Me.BTN_DefaultSpeed.Size = New System.Drawing.Size(50, 24)
        Me.BTN_DefaultSpeed.Text = "Speed"
        Me.LBL_Time.AutoSize = True
        Me.LBL_Time.Name = "LBL_Time"
        Me.LBL_Time.Padding = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.LBL_TimeStep.AutoSize = True
        Me.LBL_TimeStep.Name = "LBL_TimeStep"
        Me.LBL_TimeStep.Padding = New System.Windows.Forms.Padding(0, 6, 0, 0)
        '
        'pnlTextScale (text, font size and scale of a title or axis; shown by LoadControlForm)
        '
        Me.pnlTextScale.BackColor = System.Drawing.Color.White
        Me.pnlTextScale.Controls.Add(Me.btnResetDefaultsText)
        Me.pnlTextScale.Controls.Add(Me.pnlScale)
        Me.pnlTextScale.Controls.Add(Me.pnlFontSizeTextScale)
        Me.pnlTextScale.Controls.Add(Me.pnlText)
        Me.pnlTextScale.Name = "pnlTextScale"
        Me.pnlTextScale.Size = New System.Drawing.Size(300, 140)
        Me.pnlTextScale.Visible = False
        Me.pnlText.Controls.Add(Me.txtGr)
        Me.pnlText.Location = New System.Drawing.Point(0, 0)
        Me.pnlText.Name = "pnlText"
        Me.pnlText.Size = New System.Drawing.Size(300, 28)
        Me.txtGr.Location = New System.Drawing.Point(6, 4)
        Me.txtGr.Name = "txtGr"
        Me.txtGr.Size = New System.Drawing.Size(288, 20)
        Me.pnlFontSizeTextScale.Controls.Add(Me.pnlFont)
        Me.pnlFontSizeTextScale.Location = New System.Drawing.Point(0, 28)
        Me.pnlFontSizeTextScale.Name = "pnlFontSizeTextScale"
        Me.pnlFontSizeTextScale.Size = New System.Drawing.Size(300, 30)
        Me.pnlFont.Controls.Add(Me.tbL)
        Me.pnlFont.Controls.Add(Me.lblFont)
        Me.pnlFont.Location = New System.Drawing.Point(0, 0)
        Me.pnlFont.Name = "pnlFont"
        Me.pnlFont.Size = New System.Drawing.Size(300, 30)
        Me.tbL.Location = New System.Drawing.Point(6, 4)
        Me.tbL.Maximum = 72
        Me.tbL.Minimum = 6
        Me.tbL.Name = "tbL"
        Me.tbL.Size = New System.Drawing.Size(240, 22)
        Me.tbL.Value = 10
        Me.lblFont.AutoSize = True
        Me.lblFont.Location = New System.Drawing.Point(252, 8)
        Me.lblFont.Name = "lblFont"
        Me.pnlScale.Controls.Add(Me.txtMax)
        Me.pnlScale.Controls.Add(Me.txtMin)
        Me.pnlScale.Controls.Add(Me.txtMajor)
        Me.pnlScale.Controls.Add(Me.txtMinor)
        Me.pnlScale.Controls.Add(Me.chkAutoScale)
        Me.pnlScale.Controls.Add(Me.chkLogarithmic)
        Me.pnlScale.Controls.Add(Me.lblLogarithmic)
        Me.pnlScale.Location = New System.Drawing.Point(0, 58)
        Me.pnlScale.Name = "pnlScale"
        Me.pnlScale.Size = New System.Drawing.Size(300, 52)
        Me.txtMax.Location = New System.Drawing.Point(6, 4)
        Me.txtMax.Name = "txtMax"
        Me.txtMax.Size = New System.Drawing.Size(66, 20)
        Me.tt_graph.SetToolTip(Me.txtMax, "Maximum")
        Me.txtMin.Location = New System.Drawing.Point(78, 4)
        Me.txtMin.Name = "txtMin"
        Me.txtMin.Size = New System.Drawing.Size(66, 20)
        Me.tt_graph.SetToolTip(Me.txtMin, "Minimum")
        Me.txtMajor.Location = New System.Drawing.Point(150, 4)
        Me.txtMajor.Name = "txtMajor"
        Me.txtMajor.Size = New System.Drawing.Size(66, 20)
        Me.tt_graph.SetToolTip(Me.txtMajor, "Major Divisions")
        Me.txtMinor.Location = New System.Drawing.Point(222, 4)
        Me.txtMinor.Name = "txtMinor"
        Me.txtMinor.Size = New System.Drawing.Size(66, 20)
        Me.tt_graph.SetToolTip(Me.txtMinor, "Minor Divisions")
        Me.chkAutoScale.AutoSize = True
        Me.chkAutoScale.Location = New System.Drawing.Point(6, 28)
        Me.chkAutoScale.Name = "chkAutoScale"
        Me.chkAutoScale.Text = "Auto Scale"
        Me.chkLogarithmic.AutoSize = True
        Me.chkLogarithmic.Location = New System.Drawing.Point(120, 30)
        Me.chkLogarithmic.Name = "chkLogarithmic"
        Me.lblLogarithmic.AutoSize = True
        Me.lblLogarithmic.Location = New System.Drawing.Point(138, 30)
        Me.lblLogarithmic.Name = "lblLogarithmic"
        Me.lblLogarithmic.Text = "Logarithmic"
        Me.btnResetDefaultsText.Location = New System.Drawing.Point(6, 111)
        Me.btnResetDefaultsText.Name = "btnResetDefaultsText"
        Me.btnResetDefaultsText.Size = New System.Drawing.Size(110, 24)
        Me.btnResetDefaultsText.Text = "Reset to Default"
        '
        'pnlLegendPop (legend options; shown by LoadControlForm)
        '
        Me.pnlLegendPop.BackColor = System.Drawing.Color.White
        Me.pnlLegendPop.Controls.Add(Me.pnlLegend)
        Me.pnlLegendPop.Name = "pnlLegendPop"
        Me.pnlLegendPop.Size = New System.Drawing.Size(300, 310)
        Me.pnlLegendPop.Visible = False
        Me.pnlLegend.Controls.Add(Me.pnlFontSizeLegend)
        Me.pnlLegend.Controls.Add(Me.btnResetDefaultsLegend)
        Me.pnlLegend.Controls.Add(Me.chkHiLiteScenarioPath)
        Me.pnlLegend.Controls.Add(Me.chkShowScenarioPath)
        Me.pnlLegend.Controls.Add(Me.TableLayoutPanel1)
        Me.pnlLegend.Controls.Add(Me.btnLegendOrientation)
        Me.pnlLegend.Controls.Add(Me.chkShowCheckBoxes)
        Me.pnlLegend.Controls.Add(Me.chkShowLegend)
        Me.pnlLegend.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLegend.Name = "pnlLegend"
        Me.pnlLegend.Size = New System.Drawing.Size(300, 310)
        Me.chkShowLegend.AutoSize = True
        Me.chkShowLegend.Location = New System.Drawing.Point(6, 6)
        Me.chkShowLegend.Name = "chkShowLegend"
        Me.chkShowLegend.Text = "Show Legend"
        Me.chkShowCheckBoxes.AutoSize = True
        Me.chkShowCheckBoxes.Location = New System.Drawing.Point(6, 28)
        Me.chkShowCheckBoxes.Name = "chkShowCheckBoxes"
        Me.chkShowCheckBoxes.Text = "Show Check Boxes"
        Me.btnLegendOrientation.Location = New System.Drawing.Point(160, 6)
        Me.btnLegendOrientation.Name = "btnLegendOrientation"
        Me.btnLegendOrientation.Size = New System.Drawing.Size(130, 24)
        Me.btnLegendOrientation.Text = "Change Orientation"
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.TableLayoutPanel1.Controls.Add(Me.caTL, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.caTC, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.caTR, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.caML, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.caMC, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.caMR, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.caBL, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.caBC, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.caBR, 2, 2)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(6, 52)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(150, 120)
        Me.caTL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.caTL.Name = "caTL"
        Me.caTC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.caTC.Name = "caTC"
        Me.caTR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.caTR.Name = "caTR"
        Me.caML.Dock = System.Windows.Forms.DockStyle.Fill
        Me.caML.Name = "caML"
        Me.caMC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.caMC.Name = "caMC"
        Me.caMR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.caMR.Name = "caMR"
        Me.caBL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.caBL.Name = "caBL"
        Me.caBC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.caBC.Name = "caBC"
        Me.caBR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.caBR.Name = "caBR"
        Me.chkShowScenarioPath.AutoSize = True
        Me.chkShowScenarioPath.Location = New System.Drawing.Point(6, 178)
        Me.chkShowScenarioPath.Name = "chkShowScenarioPath"
        Me.chkShowScenarioPath.Text = "Show Scenario Path"
        Me.chkHiLiteScenarioPath.AutoSize = True
        Me.chkHiLiteScenarioPath.Location = New System.Drawing.Point(6, 200)
        Me.chkHiLiteScenarioPath.Name = "chkHiLiteScenarioPath"
        Me.chkHiLiteScenarioPath.Text = "Highlight Scenario Path"
        Me.pnlFontSizeLegend.Location = New System.Drawing.Point(0, 224)
        Me.pnlFontSizeLegend.Name = "pnlFontSizeLegend"
        Me.pnlFontSizeLegend.Size = New System.Drawing.Size(300, 30)
        Me.btnResetDefaultsLegend.Location = New System.Drawing.Point(6, 280)
        Me.btnResetDefaultsLegend.Name = "btnResetDefaultsLegend"
        Me.btnResetDefaultsLegend.Size = New System.Drawing.Size(110, 24)
        Me.btnResetDefaultsLegend.Text = "Reset to Default"
        '
        'pnlTimeOptions (time label options; shown by LoadControlForm)
        '
        Me.pnlTimeOptions.BackColor = System.Drawing.Color.White
        Me.pnlTimeOptions.Controls.Add(Me.btnResetDefaultTime)
        Me.pnlTimeOptions.Controls.Add(Me.pnlTimeDecimals)
        Me.pnlTimeOptions.Controls.Add(Me.pnlFontTime)
        Me.pnlTimeOptions.Controls.Add(Me.chkShowTime)
        Me.pnlTimeOptions.Name = "pnlTimeOptions"
        Me.pnlTimeOptions.Size = New System.Drawing.Size(300, 120)
        Me.pnlTimeOptions.Visible = False
        Me.chkShowTime.AutoSize = True
        Me.chkShowTime.Location = New System.Drawing.Point(6, 6)
        Me.chkShowTime.Name = "chkShowTime"
        Me.chkShowTime.Text = "Show Time"
        Me.pnlFontTime.Controls.Add(Me.tblTime)
        Me.pnlFontTime.Controls.Add(Me.lblFontTime)
        Me.pnlFontTime.Location = New System.Drawing.Point(0, 28)
        Me.pnlFontTime.Name = "pnlFontTime"
        Me.pnlFontTime.Size = New System.Drawing.Size(300, 30)
        Me.tblTime.Location = New System.Drawing.Point(6, 4)
        Me.tblTime.Maximum = 72
        Me.tblTime.Minimum = 6
        Me.tblTime.Name = "tblTime"
        Me.tblTime.Size = New System.Drawing.Size(240, 22)
        Me.tblTime.Value = 10
        Me.lblFontTime.AutoSize = True
        Me.lblFontTime.Location = New System.Drawing.Point(252, 8)
        Me.lblFontTime.Name = "lblFontTime"
        Me.pnlTimeDecimals.Controls.Add(Me.tbTimeDecimals)
        Me.pnlTimeDecimals.Controls.Add(Me.lblTimeDecimals)
        Me.pnlTimeDecimals.Location = New System.Drawing.Point(0, 58)
        Me.pnlTimeDecimals.Name = "pnlTimeDecimals"
        Me.pnlTimeDecimals.Size = New System.Drawing.Size(300, 30)
        Me.tbTimeDecimals.Location = New System.Drawing.Point(6, 4)
        Me.tbTimeDecimals.Maximum = 8
        Me.tbTimeDecimals.Minimum = 0
        Me.tbTimeDecimals.Name = "tbTimeDecimals"
        Me.tbTimeDecimals.Size = New System.Drawing.Size(240, 22)
        Me.lblTimeDecimals.AutoSize = True
        Me.lblTimeDecimals.Location = New System.Drawing.Point(252, 8)
        Me.lblTimeDecimals.Name = "lblTimeDecimals"
        Me.btnResetDefaultTime.Location = New System.Drawing.Point(6, 92)
        Me.btnResetDefaultTime.Name = "btnResetDefaultTime"
        Me.btnResetDefaultTime.Size = New System.Drawing.Size(110, 24)
        Me.btnResetDefaultTime.Text = "Reset to Default"
        '
        'timers
        '
        Me.Tim_GraphGuide.Interval = 500
        Me.TimRefresh.Interval = 100
        Me.TIM_Focus.Interval = 200
        Me.TimerRightMouseDown.Interval = 500
        '
        'GraphForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlMultiGraph)
        Me.Controls.Add(Me.Splitter2)
        Me.Controls.Add(Me.panelData)
        Me.Controls.Add(Me.FRM_Animation)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Controls.Add(Me.pnlTextScale)
        Me.Controls.Add(Me.pnlLegendPop)
        Me.Controls.Add(Me.pnlTimeOptions)
        Me.Name = "GraphForm"
        Me.Size = New System.Drawing.Size(700, 500)
        CType(Me.BarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GRA_Data, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMultiGraph.ResumeLayout(False)
        Me.pnlTime.ResumeLayout(False)
        Me.pnlTime.PerformLayout()
        Me.lblError.ResumeLayout(False)
        Me.lblError.PerformLayout()
        Me.panelData.ResumeLayout(False)
        Me.FRM_Animation.ResumeLayout(False)
        Me.FRM_Animation.PerformLayout()
        Me.pnl_TimeSpeed.ResumeLayout(False)
        Me.pnlTextScale.ResumeLayout(False)
        Me.pnlLegendPop.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.pnlTimeOptions.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
