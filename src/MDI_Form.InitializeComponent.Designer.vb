' InitializeComponent of the main window: the bar manager with the main menu and the toolbars of the
' primary windows (the code moves tsb_Workspace, tsb_Input, tsb_Output, tsb_Visual_Report and tsb_GraphList
' into those windows), the pop-up menus, the search box, the file dialogs, timers and help providers, and
' the dock layer that holds the primary windows. Menu items click through Command_Click (joined in
' MDIMenusTools_Load); captions are the English texts that UpdateMenuTextAndLanguage translates.
Partial Class MDI_Form

    Friend WithEvents tb_tools_PelsaTix As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents PNL_MainToolBars1 As System.Windows.Forms.Panel

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.BarManager1 = New DevExpress.XtraBars.BarManager(Me.components)
        Me.ts_Main = New DevExpress.XtraBars.Bar()
        Me.tsb_Common = New DevExpress.XtraBars.Bar()
        Me.tsb_Workspace = New DevExpress.XtraBars.Bar()
        Me.tsb_Input = New DevExpress.XtraBars.Bar()
        Me.tsb_Output = New DevExpress.XtraBars.Bar()
        Me.tsb_Visual_Report = New DevExpress.XtraBars.Bar()
        Me.tsb_Graph_Results = New DevExpress.XtraBars.Bar()
        Me.tsb_GraphList = New DevExpress.XtraBars.Bar()
        Me.tsb_Optimization = New DevExpress.XtraBars.Bar()
        Me.ts_Popupsi = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.ts_GraphListsi = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.ts_Undo = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.ts_Redo = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.ts_WorkspaceMagnifier = New DevExpress.XtraBars.PopupMenu(Me.components)
        Me.tb_Developer = New CodeBase.RENVEVIABarSubItem()
        Me.tb_Optimization = New CodeBase.RENVEVIABarSubItem()
        Me.tb_File = New CodeBase.RENVEVIABarSubItem()
        Me.tb_Analysis = New CodeBase.RENVEVIABarSubItem()
        Me.tb_Edit = New CodeBase.RENVEVIABarSubItem()
        Me.tb_View = New CodeBase.RENVEVIABarSubItem()
        Me.tb_gr_MovetoGroup = New CodeBase.RENVEVIABarSubItem()
        Me.ts_GraphList = New CodeBase.RENVEVIABarSubItem()
        Me.tb_Analysis_AnalysisType = New CodeBase.RENVEVIABarSubItem()
        Me.tb_Analysis_GoalSeekControl = New CodeBase.RENVEVIABarSubItem()
        Me.tb_Analysis_Slurry = New CodeBase.RENVEVIABarSubItem()
        Me.tb_Arrange_PrimaryWindows = New CodeBase.RENVEVIABarSubItem()
        Me.tb_Arrange_Align = New CodeBase.RENVEVIABarSubItem()
        Me.TB_ARRANGE_SEGMENTPIPE_ADDREMOVE = New CodeBase.RENVEVIABarSubItem()
        Me.TB_ARRANGE_ALIGN_BOTH = New CodeBase.RENVEVIABarSubItem()
        Me.TB_ARRANGE_ALIGN_JUNCTIONS = New CodeBase.RENVEVIABarSubItem()
        Me.TB_ARRANGE_ALIGN_PIPES = New CodeBase.RENVEVIABarSubItem()
        Me.tb_Help_UserGuides_Standard = New CodeBase.RENVEVIABarSubItem()
        Me.tb_Help_UserGuides_Modules = New CodeBase.RENVEVIABarSubItem()
        Me.tb_Help_UserGuides_SlurryModules = New CodeBase.RENVEVIABarSubItem()
        Me.tb_View_ShowData = New CodeBase.RENVEVIABarSubItem()
        Me.ts_sm_Analysis_AutoSize = New CodeBase.RENVEVIABarSubItem()
        Me.ts_sm_Analysis_NFPAConfig = New CodeBase.RENVEVIABarSubItem()
        Me.ts_sm_Analysis_PFA = New CodeBase.RENVEVIABarSubItem()
        Me.tb_GE_GlobalPipeEdit = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_EDIT_GLOBALJUNCTIONEDIT_CURRENT = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_EDIT_GLOBALJCTAREA_CHANGE = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_EDIT_GLOBALJCTFLOW_KNOWN = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_EDIT_GLOBALJCTPRESSURE_KNOWN = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_EDIT_GLOBALJCTELBOW = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_EDIT_GLOBALJCTBRANCH = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_EDIT_GLOBALJCTCHECK_VALVE = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_EDIT_GLOBALJCTCONTROL_VALVE = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_EDIT_GLOBALJCTDEAD_END = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_EDIT_GLOBALJCTGAS_ACCUMULATOR = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_EDIT_GLOBALJCTGENCOMP = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_EDIT_GLOBALJCTHEAT_EXCH = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_EDIT_GLOBALJCTJET_PUMP = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_EDIT_GLOBALJCTLIQUID_ACCUMULATOR = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_EDIT_GLOBALJCTORIFICE = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_EDIT_GLOBALJCTPUMP = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_EDIT_GLOBALJCTRELIEF_VALVE = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_EDIT_GLOBALJCTRESERVOIR = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_EDIT_GLOBALJCTSCREEN_LOSS = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_EDIT_GLOBALJCTSEPARATOR = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_EDIT_GLOBALJCTSPRAY = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_EDIT_GLOBALJCTSURGE_TANK = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_EDIT_GLOBALJCTTEE_AND_WYE = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_EDIT_GLOBALJCTTHREEWAY_VALVE = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_EDIT_GLOBALJCTVACUUM_VALVE = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_EDIT_GLOBALJCTVALVE = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_EDIT_GLOBALJCTVENTURI = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_EDIT_GLOBALJCTVOLUME_BALANCE = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_EDIT_GLOBALJCTWEIR = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_EDIT_GLOBALJCTCOMMON = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Edit_SFP_PipesOnly = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Edit_SFP_JunctionsOnly = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Edit_SFP_AllObjectsExcluding = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Edit_SFP_AllObjectsIncluding = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_ARRANGE_SEGMENTPIPE_REMOVE_ALL = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_AlignLeft = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_AlignCenter = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_AlignRight = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_AlignTop = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_AlignMiddle = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_AlignBottom = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_P_Duplicate = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Edit_Copy = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Edit_SelectSpecial = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Edit_Delete = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Edit_Cut = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Edit_SelectAll = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_ARRANGE_ALIGN_BOTH_left = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_ARRANGE_ALIGN_BOTH_Center = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_ARRANGE_ALIGN_BOTH_right = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_ARRANGE_ALIGN_BOTH_Top = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_ARRANGE_ALIGN_BOTH_Middle = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_ARRANGE_ALIGN_BOTH_Bottom = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Left = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Center = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Right = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Top = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Middle = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Bottom = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_ARRANGE_ALIGN_PIPES_Left = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_ARRANGE_ALIGN_PIPES_Center = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_ARRANGE_ALIGN_PIPES_Right = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_ARRANGE_ALIGN_PIPES_Top = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_ARRANGE_ALIGN_PIPES_Middle = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_ARRANGE_ALIGN_PIPES_Bottom = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_View_ZoomNormal = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_View_Zoom75 = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_View_Zoom50 = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_View_Zoom25 = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_View_ZoomFit = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Edit_clear = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Edit_TransferResultsToInitial = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Edit_CopyGraphics = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Edit_CopyData = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Edit_Duplicate = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Edit_Paste = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Edit_specialconditions = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Edit_DuplicateSpecial = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Edit_CreateAnnotation = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Edit_SelectLastSelection = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Edit_SelectLinkedPipes = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Edit_GroupSelect = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Edit_GroupCreate = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Edit_GroupManager = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Edit_RenumberWizard = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Edit_RenumberAutomatic = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Edit_RenumberIncrement = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Edit_GlobalPipeEdit = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Window_Output = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Window_GraphResults = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Window_ModelData = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_ChangeWorkspaceP = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Window_VisualReport = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Window_Workspace = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_ChangeModelDataP = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_ChangeOutputP = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_ChangeGraphResultsP = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_ChangeVisualReportP = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_File_save = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_File_print = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_File_open = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_File_Export_PDF = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_File_PrintPreViewSpecial = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_File_new = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_File_printsetup = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Options_language_UserSpecified = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Options_ToolbarCustomize = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Options_language_Chinese = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Tools_Options = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Arrange_RotateSelectionRight = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Arrange_RotateSelectionLeft = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Arrange_SnaptoGrid = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Arrange_ShowGrid = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Arrange_Orthogonal = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Arrange_OrthogonalizeSelected = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Arrange_FlipVertex = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Arrange_ScaleFlipWorkspace = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Arrange_SetLocationsToParent = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Arrange_ResetLabels = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Arrange_lock = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Arrange_ReverseDirection = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Analysis_Steady = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Analysis_Transient = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Analysis_GSC_Ignore = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Analysis_GSC_USE = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Analysis_Slurry_Settling = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Analysis_Slurry_Disable = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Analysis_SolutionControl = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Analysis_SystemProperties = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Analysis_CostSettings = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_View_GSCManager = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Analysis_TransientControl = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Analysis_OptimizationControl = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Analysis_RunModel = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_View_Last = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_View_ShowObjectStatus = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_View_ListUndefined = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_View_ExtendedModelCheck = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_View_Checklist = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Options_Highlight = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_VIEW_BOOKMARK_SET = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_VIEW_BOOKMARK_DELETE = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_VIEW_BOOKMARK_DELETEALL = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_VIEW_BOOKMARK_NEXT = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_VIEW_BOOKMARK_PREVIOUS = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_View_Find = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_DEVELOPER_PRINTINDEXES = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_DEVELOPER_PRINT_LABEL_INDEX = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_DEVELOPER_PRINTLEGS = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_DEVELOPER_PRINTLEGTYPES = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_DEVELOPER_EXEMODE = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_DEVELOPER_SOLVERERRORTRAPPING = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_DEVELOPER_OPT_DOTPRINT = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_DEVELOPER_OPT_OPENDOTFILE = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_DEVELOPER_OPT_DEBUGLINKBASIS = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_DEVELOPER_OPT_DEBUGALL = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_DEVELOPER_HIDEDEVELOPERMENU = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_DEVELOPER_LOAD_DEFAULT_TOOLBAR = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_DEVELOPER_ENABLE_ALL_TB = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_DEVELOPER_CHANGETEETOBRANCH = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_DEVELOPER_CHANGEALLTEESTOBRANCHES = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_Edit_JoinSelectedPipes = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_DEVELOPER_CLEAR_ARCHIVE = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_developer_Skyfall = New CodeBase.RENVEVIABarButtonItem()
        Me.BreakToCodeToolStripMenuItem = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_ARRANGE_SEGMENTPIPE_ADD = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_ARRANGE_SEGMENTPIPE_MANAGER = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_ARRANGE_PRIMARY_SAVEWINDOWPOSITIONSONEXIT = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_View_ZoomOut = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_View_WorkspaceSize = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_View_DisplayPipesAndJunctions = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_View_ZoomCustom = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_VIEW_SHOWDATA_ALL = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_VIEW_SHOWDATA_PIPESANDJUNCTIONS = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_VIEW_SHOWDATA_PIPES = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_VIEW_SHOWDATA_JUNCTIONS = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_VIEW_SHOWDATA_GENERAL = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_View_FlowTotal = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_FolderLoad = New CodeBase.RENVEVIABarSubItem()
        Me.tb_gr_FolderLoadMenu = New CodeBase.RENVEVIABarSubItem()
        Me.tb_File_ImportModel = New CodeBase.RENVEVIABarSubItem()
        Me.tb_File_ExportModel = New CodeBase.RENVEVIABarSubItem()
        Me.tb_Arrange_WorkspaceDrawMode = New CodeBase.RENVEVIABarSubItem()
        Me.tb_View_ColorDRs = New CodeBase.RENVEVIABarSubItem()
        Me.tb_Workspace_Paste = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_GR_SelectGraphData = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_FormatQuick = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_Create = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_save = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_Load = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Gr_Rename = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_delete = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_modelData = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_ModelDataPrint = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_ModelDataCopy = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_ExpandAllInput = New CodeBase.RENVEVIABarButtonItem()
        Me.tbWrkspaceHints = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Workspace_Undo = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Workspace_Cut = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Workspace_Copy = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Workspace_Duplicate = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Workspace_Delete = New CodeBase.RENVEVIABarButtonItem()
        Me.tsbPoint = New CodeBase.RENVEVIABarButtonItem()
        Me.tsbPan = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Workspace_Find = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Workspace_Reverse = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Workspace_RotateIconsLeft = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Workspace_RotateIconsRight = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Workspace_lock = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Workspace_SelectIcon = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Workspace_LastView = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_ARRANGE_SEGMENTPIPE_ADD_ONE = New CodeBase.RENVEVIABarButtonItem()
        Me.SegmentTop = New CodeBase.RENVEVIABarButtonItem()
        Me.SegmentBottom = New CodeBase.RENVEVIABarButtonItem()
        Me.Segment2 = New CodeBase.RENVEVIABarButtonItem()
        Me.Segment4 = New CodeBase.RENVEVIABarButtonItem()
        Me.Segment3 = New CodeBase.RENVEVIABarButtonItem()
        Me.Segment5 = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_ARRANGE_SEGMENTPIPE_REMOVE_ONE = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_OPENSPEC = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Workspace_spec_cond = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Workspace_ListUndefinedObjects = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Workspace_status = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Common_Open = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Common_Save = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Common_Print = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_WindowReset = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_WindowVert2 = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_WindowHorz2 = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_windowTile4 = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Common_ScenarioManager = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Common_LastScenario = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Common_SystemProperties = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Common_Checklist = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Common_Run = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_VR_Control = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_VR_LEGEND = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_VR_Create_Annotation = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_VR_FONTS = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_VR_FONT_INC = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_VR_FONT_DEC = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_VR_Copy = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_OptimizationControlO = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_LinkSelectedPipesO = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_SelectLinkedPipesO = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_OptimizationSummaryO = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_OptimizationAssistantO = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Output_OutputControl = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Output_PrintFormatOutput = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Output_SortOutput = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Output_TransferResultsToInitial = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Output_SuggestPump = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Output_Copy = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Output_GenerateOptimizedScenario = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_ExpandAllOutput = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_GR_FormatDetail = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_GR_HotSpot = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_ShowData = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_GR_Legend = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_GR_Copy = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_GR_CopyData = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Gr_Label = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Gr_ShowJctOverlay = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_P_CustomIcon = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Edit_CustomIcon = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_tabH = New CodeBase.RENVEVIABarButtonItem()
        Me.tbTabV = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_tabReset = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_SHOWHEADER_OP = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_ZOOMHEADER_WS = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_ZOOM100 = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Workspace_ZoomIn = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Workspace_ZoomOut = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_GR_GraphFormatting = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_WindowHorz3 = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_tools_Integration_Query = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Help_UserGuides_Quick_Start_English = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Help_UserGuides_Quick_Start_SI = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Help_QuickStartVideoEnglish = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Help_QuickStartVideoSI = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Help_VideoTutorial = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Help_TechnicalSeminars = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Help_FlowExpertPackage = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Help_Bug = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_help_webSubscriptions = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Analysis_Cost_DontCalc = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Analysis_Cost_PumpEnergy = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Analysis_Cost_Calculate = New CodeBase.RENVEVIABarButtonItem()
        Me.ts_View_Select = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_View_ShowMap = New CodeBase.RENVEVIABarButtonItem()
        Me.ts_View_Pan = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_IconRotations = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_IconRotationsOld = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_ZOOMHEADER_VR = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_VR_ZoomIn = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_ZOOM100alt = New CodeBase.RENVEVIABarButtonItem()
        Me.AlternateIconsToolStripMenuItem = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_NewGroup = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_AddNewGroup = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_LoadInNewTab = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Common_OutputControl = New CodeBase.RENVEVIABarButtonItem()
        Me.Remove2 = New CodeBase.RENVEVIABarButtonItem()
        Me.Remove3 = New CodeBase.RENVEVIABarButtonItem()
        Me.Remove4 = New CodeBase.RENVEVIABarButtonItem()
        Me.Remove5 = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_ARRANGE_SEGMENTPIPE_REMOVE = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_WindowVert3 = New CodeBase.RENVEVIABarButtonItem()
        Me.ToggleDockScenarioTab = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Help_UserGuides_Standard_English = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Help_UserGuides_Modules_English = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Help_UserGuides_Modules_SI = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Help_UserGuides_SlurryModules_English = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Help_UserGuides_SlurryModules_SI = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Analysis_ExtendedOpt = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Analysis_AutoSize_SinglePipeline = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Analysis_AutoSize_Network = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Analysis_AutoSize_NotUsed = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Tools_DesignAlerts = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_File_GISImport = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_LoadSetsSame = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_LoadAllInSameGraph = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_GroupSaveLayout = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_GroupLoadLayout = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Analysis_NFPAConfig_Quick = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Analysis_NFPAConfig_Exhaustive = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Tools_NFPAOptions = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_GraphSetCopy = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_GraphMoveUp = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_GraphMoveDown = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_PrintAll = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Analysis_NFPAConfig_Disabled = New CodeBase.RENVEVIABarButtonItem()
        Me.TB_EDIT_GLOBALJCTTURBINE = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Gr_LoadSetsInNewTabs = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_GraphDeleteItems = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_FolderCloseItems = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Arrange_Isometric = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Analysis_PFA_Ignore = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Analysis_PFA_Use = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_tools_ExcelExportManager = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_ExcelForm = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Analysis_PulsationSetup = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Help_UserForum = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Optimization_OpenSizePanel = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_gr_MultiScenario = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_File_Import_EPANet = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_File_Import_PCF = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_file_import_CNF = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_File_ExportOutputToExcel = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_File_ExportEPANet = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_File_ExportExcelNow = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Arrange_2D = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_tools_MultiConditionEvents = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Window_Sizing = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Tools_SizingLockCurrent = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Sizing_LockAllSizing = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Tools_UnlockSizing = New CodeBase.RENVEVIABarButtonItem()
        Me.ts_sm_Arrange_Segments = New CodeBase.RENVEVIABarSubItem()
        Me.ts_P_Arrange_Segments = New CodeBase.RENVEVIABarSubItem()
        Me.TB_GLOBAL_EDIT = New CodeBase.RENVEVIABarSubItem()
        Me.TB_ALIGN = New CodeBase.RENVEVIABarSubItem()
        Me.tb_SHOWOP = New CodeBase.RENVEVIABarSubItem()
        Me.TB_ZOOMWS = New CodeBase.RENVEVIABarSubItem()
        Me.ts_Primary = New CodeBase.RENVEVIABarSubItem()
        Me.tb_Options_OutputLanguage = New CodeBase.RENVEVIABarSubItem()
        Me.ts_Tools = New CodeBase.RENVEVIABarSubItem()
        Me.tb_Help_UserGuides = New CodeBase.RENVEVIABarSubItem()
        Me.tb_Help_ShowWalkThru = New CodeBase.RENVEVIABarSubItem()
        Me.tb_File_SmartPlant = New CodeBase.RENVEVIABarSubItem()
        Me.tb_Help_UserGuides_Quick_Start = New CodeBase.RENVEVIABarSubItem()
        Me.ts_Developer = New CodeBase.RENVEVIABarSubItem()
        Me.tb_Options = New CodeBase.RENVEVIABarSubItem()
        Me.tb_Window = New CodeBase.RENVEVIABarSubItem()
        Me.tb_Arrange = New CodeBase.RENVEVIABarSubItem()
        Me.tb_Help = New CodeBase.RENVEVIABarSubItem()
        Me.tb_Database = New CodeBase.RENVEVIABarSubItem()
        Me.tb_Options_CustomizeGraph = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Help_About = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Options_ToolbarandTooltips = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Options_language_Italian = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Options_Modules = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Options_language_German = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Options_language_Portuguese = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Options_language_English = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Options_language_Spanish = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Options_language_French = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_File_Excel_Import = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_File_saveas = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_File_Previous2 = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_File_Previous1 = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_File_ExportPicture = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_File_LoadBackgroundPicture = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_File_Previous3 = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_File_Previous4 = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_File_importGraphData = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_File_exit = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_File_ExportInput = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_File_savegraphas = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_File_saveoutputas = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_File_SaveInput = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_File_savegraphdataas = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_File_exportoutput = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_File_merge = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_File_startBatchRun = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_View_CostSummary = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_View_AnnotationManager = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_View_CostAppManager = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Optimization_PipeParameters = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Optimization_PumpParameters = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Optimization_ControlValveParameters = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Optimization_GeneralJunctionParameters = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Optimization_Linking = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Optimization_ColorLinks = New CodeBase.RENVEVIABarSubItem()
        Me.tb_Sizing_Summary = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Database_AddComponent = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Database_ComponentBrowse = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Database_FluidEdit = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Database_MaterialEdit = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Database_InsulationEdit = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Database_Fittings_Losses = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Database_SolidsEdit = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Database_CreatedCostDB = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Database_EnergyCost = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Database_KbaseBuild = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Database_KbaseEdit = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Database_KbaseRead = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Database_KbaseValidate = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Database_KbaseDelete = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Database_SuggestPump = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Database_DatabaseManager = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Database_ReviewContent = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Database_Reinitialize = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_View_ScenarioManager = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_View_LastScenario = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_View_GenerateDisconnectScenario = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_View_OutputControl = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_View_PrintFormatOutput = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_View_ModelDataControl = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_View_PrintFormatInput = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_View_SelectGraphData = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_View_VisualReportControl = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Help_Contents = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Help_OptAssistant = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Help_Keyboard = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Help_HowtoOrder = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Help_ChangeDemoOption = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Help_Examples_English = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Help_Examples_SI = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Help_WebHome = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Help_WebSupport = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Help_WebLatest_Release = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Arrange_SortTables = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Arrange_RotateIconRight = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Arrange_RotateIconLeft = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Help_RENVEVIABlog = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Tools_UndoSizing = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Tools_ShowSizingStatus = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Tools_ShowSizingSummary = New CodeBase.RENVEVIABarButtonItem()
        Me.ts_UserGuides_ANSQuickStart_English = New CodeBase.RENVEVIABarButtonItem()
        Me.ts_UserGuides_ANSQuickStart_Metric = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Help_ANSInfo = New CodeBase.RENVEVIABarButtonItem()
        Me.Search = New DevExpress.XtraBars.BarEditItem()
        Me.tb_Workspace_Redo = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Workspace_Magnifier = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Workspace_Magnifier_ZoomSize50 = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Workspace_Magnifier_ZoomSize100 = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Workspace_Magnifier_ZoomSize200 = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Workspace_Magnifier_EyeSizeSmall = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Workspace_Magnifier_EyeSizeMedium = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Workspace_Magnifier_EyeSizeLarge = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_developer_theme_DEAD = New DevExpress.XtraBars.SkinBarSubItem()
        Me.BTN_SplitPipeIntermediateElev = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_NoteTest = New DevExpress.XtraBars.BarButtonItem()
        Me.tb_P_AutoRotateIcon = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_P_NoSnap = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Dev_GenerateLangXMLs = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_options_language_SpanishIberian = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_CompareScen_Parent = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_CompareScen_Ancestors = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_CompareScen_Custom = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Tools_MeVsParent = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Tools_MyAncestors = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Tools_OpenScenarioCompare = New CodeBase.RENVEVIABarButtonItem()
        Me.MNU_Developer_DiagnosticWindow = New DevExpress.XtraBars.BarButtonItem()
        Me.tb_Tools_ModelDiagnostics = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Help_Online = New CodeBase.RENVEVIABarButtonItem()
        Me.ts_sm_Edit_SelectShortestPath_AtoB = New CodeBase.RENVEVIABarButtonItem()
        Me.ts_sm_Edit_SelectShortestPath_BtoA = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_P_CreateForceSet = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_Analysis_AnalysisSetup = New CodeBase.RENVEVIABarButtonItem()
        Me.tsbPointVR = New CodeBase.RENVEVIABarButtonItem()
        Me.tsbPanVR = New CodeBase.RENVEVIABarButtonItem()
        Me.tsbMagnifierVR = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_propView_SC = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_propViewer_CP = New CodeBase.RENVEVIABarButtonItem()
        Me.tb_tools_PelsaTix = New CodeBase.RENVEVIABarButtonItem()
        Me.RepositoryItemSearchControl1 = New DevExpress.XtraEditors.Repository.RepositoryItemSearchControl()
        Me.ToolTipController1 = New DevExpress.Utils.ToolTipController(Me.components)
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.CMDialogColor = New System.Windows.Forms.ColorDialog()
        Me.CMDialogFont = New System.Windows.Forms.FontDialog()
        Me.CMDialogSave = New System.Windows.Forms.SaveFileDialog()
        Me.CMDialogOpen = New System.Windows.Forms.OpenFileDialog()
        Me.TIM_AutoSave = New System.Windows.Forms.Timer(Me.components)
        Me.Application_Help = New System.Windows.Forms.HelpProvider()
        Me.Examples_Help_US = New System.Windows.Forms.HelpProvider()
        Me.Examples_Help_SI = New System.Windows.Forms.HelpProvider()
        Me.PNL_MainToolBars1 = New System.Windows.Forms.Panel()
        Me.DockLayer = New MDIFormDockLayer()
        Me.BarManager1.BeginInit()
        Me.SuspendLayout()
        '
        'BarManager1
        '
        Me.BarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.ts_Main, Me.tsb_Common, Me.tsb_Workspace, Me.tsb_Input, Me.tsb_Output, Me.tsb_Visual_Report, Me.tsb_Graph_Results, Me.tsb_GraphList, Me.tsb_Optimization})
        Me.BarManager1.DockControls.Add(Me.barDockControlTop)
        Me.BarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.BarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.BarManager1.DockControls.Add(Me.barDockControlRight)
        Me.BarManager1.Form = Me
        Me.BarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {
            Me.tb_Developer, Me.tb_Optimization, Me.tb_File, Me.tb_Analysis, Me.tb_Edit, Me.tb_View,
            Me.tb_gr_MovetoGroup, Me.ts_GraphList, Me.tb_Analysis_AnalysisType, Me.tb_Analysis_GoalSeekControl, Me.tb_Analysis_Slurry, Me.tb_Arrange_PrimaryWindows,
            Me.tb_Arrange_Align, Me.TB_ARRANGE_SEGMENTPIPE_ADDREMOVE, Me.TB_ARRANGE_ALIGN_BOTH, Me.TB_ARRANGE_ALIGN_JUNCTIONS, Me.TB_ARRANGE_ALIGN_PIPES, Me.tb_Help_UserGuides_Standard,
            Me.tb_Help_UserGuides_Modules, Me.tb_Help_UserGuides_SlurryModules, Me.tb_View_ShowData, Me.ts_sm_Analysis_AutoSize, Me.ts_sm_Analysis_NFPAConfig, Me.ts_sm_Analysis_PFA,
            Me.tb_GE_GlobalPipeEdit, Me.TB_EDIT_GLOBALJUNCTIONEDIT_CURRENT, Me.TB_EDIT_GLOBALJCTAREA_CHANGE, Me.TB_EDIT_GLOBALJCTFLOW_KNOWN, Me.TB_EDIT_GLOBALJCTPRESSURE_KNOWN, Me.TB_EDIT_GLOBALJCTELBOW,
            Me.TB_EDIT_GLOBALJCTBRANCH, Me.TB_EDIT_GLOBALJCTCHECK_VALVE, Me.TB_EDIT_GLOBALJCTCONTROL_VALVE, Me.TB_EDIT_GLOBALJCTDEAD_END, Me.TB_EDIT_GLOBALJCTGAS_ACCUMULATOR, Me.TB_EDIT_GLOBALJCTGENCOMP,
            Me.TB_EDIT_GLOBALJCTHEAT_EXCH, Me.TB_EDIT_GLOBALJCTJET_PUMP, Me.TB_EDIT_GLOBALJCTLIQUID_ACCUMULATOR, Me.TB_EDIT_GLOBALJCTORIFICE, Me.TB_EDIT_GLOBALJCTPUMP, Me.TB_EDIT_GLOBALJCTRELIEF_VALVE,
            Me.TB_EDIT_GLOBALJCTRESERVOIR, Me.TB_EDIT_GLOBALJCTSCREEN_LOSS, Me.TB_EDIT_GLOBALJCTSEPARATOR, Me.TB_EDIT_GLOBALJCTSPRAY, Me.TB_EDIT_GLOBALJCTSURGE_TANK, Me.TB_EDIT_GLOBALJCTTEE_AND_WYE,
            Me.TB_EDIT_GLOBALJCTTHREEWAY_VALVE, Me.TB_EDIT_GLOBALJCTVACUUM_VALVE, Me.TB_EDIT_GLOBALJCTVALVE, Me.TB_EDIT_GLOBALJCTVENTURI, Me.TB_EDIT_GLOBALJCTVOLUME_BALANCE, Me.TB_EDIT_GLOBALJCTWEIR,
            Me.TB_EDIT_GLOBALJCTCOMMON, Me.tb_Edit_SFP_PipesOnly, Me.tb_Edit_SFP_JunctionsOnly, Me.tb_Edit_SFP_AllObjectsExcluding, Me.tb_Edit_SFP_AllObjectsIncluding, Me.TB_ARRANGE_SEGMENTPIPE_REMOVE_ALL,
            Me.tb_AlignLeft, Me.tb_AlignCenter, Me.tb_AlignRight, Me.tb_AlignTop, Me.tb_AlignMiddle, Me.tb_AlignBottom,
            Me.tb_P_Duplicate, Me.tb_Edit_Copy, Me.tb_Edit_SelectSpecial, Me.tb_Edit_Delete, Me.tb_Edit_Cut, Me.tb_Edit_SelectAll,
            Me.TB_ARRANGE_ALIGN_BOTH_left, Me.TB_ARRANGE_ALIGN_BOTH_Center, Me.TB_ARRANGE_ALIGN_BOTH_right, Me.TB_ARRANGE_ALIGN_BOTH_Top, Me.TB_ARRANGE_ALIGN_BOTH_Middle, Me.TB_ARRANGE_ALIGN_BOTH_Bottom,
            Me.TB_ARRANGE_ALIGN_JUNCTIONS_Left, Me.TB_ARRANGE_ALIGN_JUNCTIONS_Center, Me.TB_ARRANGE_ALIGN_JUNCTIONS_Right, Me.TB_ARRANGE_ALIGN_JUNCTIONS_Top, Me.TB_ARRANGE_ALIGN_JUNCTIONS_Middle, Me.TB_ARRANGE_ALIGN_JUNCTIONS_Bottom,
            Me.TB_ARRANGE_ALIGN_PIPES_Left, Me.TB_ARRANGE_ALIGN_PIPES_Center, Me.TB_ARRANGE_ALIGN_PIPES_Right, Me.TB_ARRANGE_ALIGN_PIPES_Top, Me.TB_ARRANGE_ALIGN_PIPES_Middle, Me.TB_ARRANGE_ALIGN_PIPES_Bottom,
            Me.tb_View_ZoomNormal, Me.tb_View_Zoom75, Me.tb_View_Zoom50, Me.tb_View_Zoom25, Me.tb_View_ZoomFit, Me.tb_Edit_clear,
            Me.tb_Edit_TransferResultsToInitial, Me.tb_Edit_CopyGraphics, Me.tb_Edit_CopyData, Me.tb_Edit_Duplicate, Me.tb_Edit_Paste, Me.tb_Edit_specialconditions,
            Me.tb_Edit_DuplicateSpecial, Me.tb_Edit_CreateAnnotation, Me.tb_Edit_SelectLastSelection, Me.tb_Edit_SelectLinkedPipes, Me.tb_Edit_GroupSelect, Me.tb_Edit_GroupCreate,
            Me.tb_Edit_GroupManager, Me.tb_Edit_RenumberWizard, Me.tb_Edit_RenumberAutomatic, Me.tb_Edit_RenumberIncrement, Me.tb_Edit_GlobalPipeEdit, Me.tb_Window_Output,
            Me.tb_Window_GraphResults, Me.tb_Window_ModelData, Me.tb_ChangeWorkspaceP, Me.tb_Window_VisualReport, Me.tb_Window_Workspace, Me.tb_ChangeModelDataP,
            Me.tb_ChangeOutputP, Me.tb_ChangeGraphResultsP, Me.tb_ChangeVisualReportP, Me.tb_File_save, Me.tb_File_print, Me.tb_File_open,
            Me.tb_File_Export_PDF, Me.tb_File_PrintPreViewSpecial, Me.tb_File_new, Me.tb_File_printsetup, Me.tb_Options_language_UserSpecified, Me.tb_Options_ToolbarCustomize,
            Me.tb_Options_language_Chinese, Me.tb_Tools_Options, Me.tb_Arrange_RotateSelectionRight, Me.tb_Arrange_RotateSelectionLeft, Me.tb_Arrange_SnaptoGrid, Me.tb_Arrange_ShowGrid,
            Me.tb_Arrange_Orthogonal, Me.tb_Arrange_OrthogonalizeSelected, Me.tb_Arrange_FlipVertex, Me.tb_Arrange_ScaleFlipWorkspace, Me.tb_Arrange_SetLocationsToParent, Me.tb_Arrange_ResetLabels,
            Me.tb_Arrange_lock, Me.tb_Arrange_ReverseDirection, Me.tb_Analysis_Steady, Me.tb_Analysis_Transient, Me.tb_Analysis_GSC_Ignore, Me.tb_Analysis_GSC_USE,
            Me.tb_Analysis_Slurry_Settling, Me.tb_Analysis_Slurry_Disable, Me.tb_Analysis_SolutionControl, Me.tb_Analysis_SystemProperties, Me.tb_Analysis_CostSettings, Me.tb_View_GSCManager,
            Me.tb_Analysis_TransientControl, Me.tb_Analysis_OptimizationControl, Me.tb_Analysis_RunModel, Me.tb_View_Last, Me.tb_View_ShowObjectStatus, Me.tb_View_ListUndefined,
            Me.tb_View_ExtendedModelCheck, Me.tb_View_Checklist, Me.tb_Options_Highlight, Me.TB_VIEW_BOOKMARK_SET, Me.TB_VIEW_BOOKMARK_DELETE, Me.TB_VIEW_BOOKMARK_DELETEALL,
            Me.TB_VIEW_BOOKMARK_NEXT, Me.TB_VIEW_BOOKMARK_PREVIOUS, Me.tb_View_Find, Me.TB_DEVELOPER_PRINTINDEXES, Me.TB_DEVELOPER_PRINT_LABEL_INDEX, Me.TB_DEVELOPER_PRINTLEGS,
            Me.TB_DEVELOPER_PRINTLEGTYPES, Me.TB_DEVELOPER_EXEMODE, Me.TB_DEVELOPER_SOLVERERRORTRAPPING, Me.TB_DEVELOPER_OPT_DOTPRINT, Me.TB_DEVELOPER_OPT_OPENDOTFILE, Me.TB_DEVELOPER_OPT_DEBUGLINKBASIS,
            Me.TB_DEVELOPER_OPT_DEBUGALL, Me.TB_DEVELOPER_HIDEDEVELOPERMENU, Me.TB_DEVELOPER_LOAD_DEFAULT_TOOLBAR, Me.TB_DEVELOPER_ENABLE_ALL_TB, Me.TB_DEVELOPER_CHANGETEETOBRANCH, Me.TB_DEVELOPER_CHANGEALLTEESTOBRANCHES,
            Me.TB_Edit_JoinSelectedPipes, Me.TB_DEVELOPER_CLEAR_ARCHIVE, Me.tb_developer_Skyfall, Me.BreakToCodeToolStripMenuItem, Me.TB_ARRANGE_SEGMENTPIPE_ADD, Me.TB_ARRANGE_SEGMENTPIPE_MANAGER,
            Me.TB_ARRANGE_PRIMARY_SAVEWINDOWPOSITIONSONEXIT, Me.tb_View_ZoomOut, Me.tb_View_WorkspaceSize, Me.tb_View_DisplayPipesAndJunctions, Me.tb_View_ZoomCustom, Me.TB_VIEW_SHOWDATA_ALL,
            Me.TB_VIEW_SHOWDATA_PIPESANDJUNCTIONS, Me.TB_VIEW_SHOWDATA_PIPES, Me.TB_VIEW_SHOWDATA_JUNCTIONS, Me.TB_VIEW_SHOWDATA_GENERAL, Me.tb_View_FlowTotal, Me.tb_gr_FolderLoad,
            Me.tb_gr_FolderLoadMenu, Me.tb_File_ImportModel, Me.tb_File_ExportModel, Me.tb_Arrange_WorkspaceDrawMode, Me.tb_View_ColorDRs, Me.tb_Workspace_Paste,
            Me.tb_GR_SelectGraphData, Me.tb_gr_FormatQuick, Me.tb_gr_Create, Me.tb_gr_save, Me.tb_gr_Load, Me.tb_Gr_Rename,
            Me.tb_gr_delete, Me.tb_modelData, Me.tb_ModelDataPrint, Me.tb_ModelDataCopy, Me.tb_ExpandAllInput, Me.tbWrkspaceHints,
            Me.tb_Workspace_Undo, Me.tb_Workspace_Cut, Me.tb_Workspace_Copy, Me.tb_Workspace_Duplicate, Me.tb_Workspace_Delete, Me.tsbPoint,
            Me.tsbPan, Me.tb_Workspace_Find, Me.tb_Workspace_Reverse, Me.tb_Workspace_RotateIconsLeft, Me.tb_Workspace_RotateIconsRight, Me.tb_Workspace_lock,
            Me.tb_Workspace_SelectIcon, Me.tb_Workspace_LastView, Me.TB_ARRANGE_SEGMENTPIPE_ADD_ONE, Me.SegmentTop, Me.SegmentBottom, Me.Segment2,
            Me.Segment4, Me.Segment3, Me.Segment5, Me.TB_ARRANGE_SEGMENTPIPE_REMOVE_ONE, Me.TB_OPENSPEC, Me.tb_Workspace_spec_cond,
            Me.tb_Workspace_ListUndefinedObjects, Me.tb_Workspace_status, Me.tb_Common_Open, Me.tb_Common_Save, Me.tb_Common_Print, Me.TB_WindowReset,
            Me.TB_WindowVert2, Me.tb_WindowHorz2, Me.tb_windowTile4, Me.tb_Common_ScenarioManager, Me.tb_Common_LastScenario, Me.tb_Common_SystemProperties,
            Me.tb_Common_Checklist, Me.tb_Common_Run, Me.tb_VR_Control, Me.TB_VR_LEGEND, Me.tb_VR_Create_Annotation, Me.TB_VR_FONTS,
            Me.TB_VR_FONT_INC, Me.TB_VR_FONT_DEC, Me.tb_VR_Copy, Me.tb_OptimizationControlO, Me.tb_LinkSelectedPipesO, Me.tb_SelectLinkedPipesO,
            Me.tb_OptimizationSummaryO, Me.tb_OptimizationAssistantO, Me.tb_Output_OutputControl, Me.tb_Output_PrintFormatOutput, Me.tb_Output_SortOutput, Me.tb_Output_TransferResultsToInitial,
            Me.tb_Output_SuggestPump, Me.tb_Output_Copy, Me.tb_Output_GenerateOptimizedScenario, Me.tb_ExpandAllOutput, Me.tb_GR_FormatDetail, Me.tb_GR_HotSpot,
            Me.tb_gr_ShowData, Me.tb_GR_Legend, Me.tb_GR_Copy, Me.tb_GR_CopyData, Me.tb_Gr_Label, Me.tb_Gr_ShowJctOverlay,
            Me.tb_P_CustomIcon, Me.tb_Edit_CustomIcon, Me.tb_tabH, Me.tbTabV, Me.tb_tabReset, Me.TB_SHOWHEADER_OP,
            Me.TB_ZOOMHEADER_WS, Me.TB_ZOOM100, Me.tb_Workspace_ZoomIn, Me.tb_Workspace_ZoomOut, Me.tb_GR_GraphFormatting, Me.tb_WindowHorz3,
            Me.tb_tools_Integration_Query, Me.tb_Help_UserGuides_Quick_Start_English, Me.tb_Help_UserGuides_Quick_Start_SI, Me.tb_Help_QuickStartVideoEnglish, Me.tb_Help_QuickStartVideoSI, Me.tb_Help_VideoTutorial,
            Me.tb_Help_TechnicalSeminars, Me.tb_Help_FlowExpertPackage, Me.tb_Help_Bug, Me.tb_help_webSubscriptions, Me.tb_Analysis_Cost_DontCalc, Me.tb_Analysis_Cost_PumpEnergy,
            Me.tb_Analysis_Cost_Calculate, Me.ts_View_Select, Me.tb_View_ShowMap, Me.ts_View_Pan, Me.tb_IconRotations, Me.tb_IconRotationsOld,
            Me.TB_ZOOMHEADER_VR, Me.tb_VR_ZoomIn, Me.TB_ZOOM100alt, Me.AlternateIconsToolStripMenuItem, Me.tb_gr_NewGroup, Me.tb_gr_AddNewGroup,
            Me.tb_gr_LoadInNewTab, Me.tb_Common_OutputControl, Me.Remove2, Me.Remove3, Me.Remove4, Me.Remove5,
            Me.TB_ARRANGE_SEGMENTPIPE_REMOVE, Me.TB_WindowVert3, Me.ToggleDockScenarioTab, Me.tb_Help_UserGuides_Standard_English, Me.tb_Help_UserGuides_Modules_English, Me.tb_Help_UserGuides_Modules_SI,
            Me.tb_Help_UserGuides_SlurryModules_English, Me.tb_Help_UserGuides_SlurryModules_SI, Me.tb_Analysis_ExtendedOpt, Me.tb_Analysis_AutoSize_SinglePipeline, Me.tb_Analysis_AutoSize_Network, Me.tb_Analysis_AutoSize_NotUsed,
            Me.tb_Tools_DesignAlerts, Me.tb_File_GISImport, Me.tb_gr_LoadSetsSame, Me.tb_gr_LoadAllInSameGraph, Me.tb_gr_GroupSaveLayout, Me.tb_gr_GroupLoadLayout,
            Me.tb_Analysis_NFPAConfig_Quick, Me.tb_Analysis_NFPAConfig_Exhaustive, Me.tb_Tools_NFPAOptions, Me.tb_gr_GraphSetCopy, Me.tb_gr_GraphMoveUp, Me.tb_gr_GraphMoveDown,
            Me.tb_gr_PrintAll, Me.tb_Analysis_NFPAConfig_Disabled, Me.TB_EDIT_GLOBALJCTTURBINE, Me.tb_Gr_LoadSetsInNewTabs, Me.tb_gr_GraphDeleteItems, Me.tb_gr_FolderCloseItems,
            Me.tb_Arrange_Isometric, Me.tb_Analysis_PFA_Ignore, Me.tb_Analysis_PFA_Use, Me.tb_tools_ExcelExportManager, Me.tb_ExcelForm, Me.tb_Analysis_PulsationSetup,
            Me.tb_Help_UserForum, Me.tb_Optimization_OpenSizePanel, Me.tb_gr_MultiScenario, Me.tb_File_Import_EPANet, Me.tb_File_Import_PCF, Me.tb_file_import_CNF,
            Me.tb_File_ExportOutputToExcel, Me.tb_File_ExportEPANet, Me.tb_File_ExportExcelNow, Me.tb_Arrange_2D, Me.tb_tools_MultiConditionEvents, Me.tb_Window_Sizing,
            Me.tb_Tools_SizingLockCurrent, Me.tb_Sizing_LockAllSizing, Me.tb_Tools_UnlockSizing, Me.ts_sm_Arrange_Segments, Me.ts_P_Arrange_Segments, Me.TB_GLOBAL_EDIT,
            Me.TB_ALIGN, Me.tb_SHOWOP, Me.TB_ZOOMWS, Me.ts_Primary, Me.tb_Options_OutputLanguage, Me.ts_Tools,
            Me.tb_Help_UserGuides, Me.tb_Help_ShowWalkThru, Me.tb_File_SmartPlant, Me.tb_Help_UserGuides_Quick_Start, Me.ts_Developer, Me.tb_Options,
            Me.tb_Window, Me.tb_Arrange, Me.tb_Help, Me.tb_Database, Me.tb_Options_CustomizeGraph, Me.tb_Help_About,
            Me.tb_Options_ToolbarandTooltips, Me.tb_Options_language_Italian, Me.tb_Options_Modules, Me.tb_Options_language_German, Me.tb_Options_language_Portuguese, Me.tb_Options_language_English,
            Me.tb_Options_language_Spanish, Me.tb_Options_language_French, Me.tb_File_Excel_Import, Me.tb_File_saveas, Me.tb_File_Previous2, Me.tb_File_Previous1,
            Me.tb_File_ExportPicture, Me.tb_File_LoadBackgroundPicture, Me.tb_File_Previous3, Me.tb_File_Previous4, Me.tb_File_importGraphData, Me.tb_File_exit,
            Me.tb_File_ExportInput, Me.tb_File_savegraphas, Me.tb_File_saveoutputas, Me.tb_File_SaveInput, Me.tb_File_savegraphdataas, Me.tb_File_exportoutput,
            Me.tb_File_merge, Me.tb_File_startBatchRun, Me.tb_View_CostSummary, Me.tb_View_AnnotationManager, Me.tb_View_CostAppManager, Me.tb_Optimization_PipeParameters,
            Me.tb_Optimization_PumpParameters, Me.tb_Optimization_ControlValveParameters, Me.tb_Optimization_GeneralJunctionParameters, Me.tb_Optimization_Linking, Me.tb_Optimization_ColorLinks, Me.tb_Sizing_Summary,
            Me.tb_Database_AddComponent, Me.tb_Database_ComponentBrowse, Me.tb_Database_FluidEdit, Me.tb_Database_MaterialEdit, Me.tb_Database_InsulationEdit, Me.tb_Database_Fittings_Losses,
            Me.tb_Database_SolidsEdit, Me.tb_Database_CreatedCostDB, Me.tb_Database_EnergyCost, Me.tb_Database_KbaseBuild, Me.tb_Database_KbaseEdit, Me.tb_Database_KbaseRead,
            Me.tb_Database_KbaseValidate, Me.tb_Database_KbaseDelete, Me.tb_Database_SuggestPump, Me.tb_Database_DatabaseManager, Me.tb_Database_ReviewContent, Me.tb_Database_Reinitialize,
            Me.tb_View_ScenarioManager, Me.tb_View_LastScenario, Me.tb_View_GenerateDisconnectScenario, Me.tb_View_OutputControl, Me.tb_View_PrintFormatOutput, Me.tb_View_ModelDataControl,
            Me.tb_View_PrintFormatInput, Me.tb_View_SelectGraphData, Me.tb_View_VisualReportControl, Me.tb_Help_Contents, Me.tb_Help_OptAssistant, Me.tb_Help_Keyboard,
            Me.tb_Help_HowtoOrder, Me.tb_Help_ChangeDemoOption, Me.tb_Help_Examples_English, Me.tb_Help_Examples_SI, Me.tb_Help_WebHome, Me.tb_Help_WebSupport,
            Me.tb_Help_WebLatest_Release, Me.tb_Arrange_SortTables, Me.tb_Arrange_RotateIconRight, Me.tb_Arrange_RotateIconLeft, Me.tb_Help_RENVEVIABlog, Me.tb_Tools_UndoSizing,
            Me.tb_Tools_ShowSizingStatus, Me.tb_Tools_ShowSizingSummary, Me.ts_UserGuides_ANSQuickStart_English, Me.ts_UserGuides_ANSQuickStart_Metric, Me.tb_Help_ANSInfo, Me.Search,
            Me.tb_Workspace_Redo, Me.tb_Workspace_Magnifier, Me.tb_Workspace_Magnifier_ZoomSize50, Me.tb_Workspace_Magnifier_ZoomSize100, Me.tb_Workspace_Magnifier_ZoomSize200, Me.tb_Workspace_Magnifier_EyeSizeSmall,
            Me.tb_Workspace_Magnifier_EyeSizeMedium, Me.tb_Workspace_Magnifier_EyeSizeLarge, Me.tb_developer_theme_DEAD, Me.BTN_SplitPipeIntermediateElev, Me.tb_NoteTest, Me.tb_P_AutoRotateIcon,
            Me.tb_P_NoSnap, Me.tb_Dev_GenerateLangXMLs, Me.tb_options_language_SpanishIberian, Me.tb_CompareScen_Parent, Me.tb_CompareScen_Ancestors, Me.tb_CompareScen_Custom,
            Me.tb_Tools_MeVsParent, Me.tb_Tools_MyAncestors, Me.tb_Tools_OpenScenarioCompare, Me.MNU_Developer_DiagnosticWindow, Me.tb_Tools_ModelDiagnostics, Me.tb_Help_Online,
            Me.ts_sm_Edit_SelectShortestPath_AtoB, Me.ts_sm_Edit_SelectShortestPath_BtoA, Me.tb_P_CreateForceSet, Me.tb_Analysis_AnalysisSetup, Me.tsbPointVR, Me.tsbPanVR,
            Me.tsbMagnifierVR, Me.tb_propView_SC, Me.tb_propViewer_CP, Me.tb_tools_PelsaTix})
        Me.BarManager1.MainMenu = Me.ts_Main
        Me.BarManager1.MaxItemId = 520
        Me.BarManager1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemSearchControl1})
        Me.BarManager1.ToolTipController = Me.ToolTipController1
        '
        'ts_Main
        '
        Me.ts_Main.BarName = "Main Menu"
        Me.ts_Main.Text = "Main Menu"
        Me.ts_Main.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.ts_Main.DockRow = 0
        Me.ts_Main.OptionsBar.UseWholeRow = True
        Me.ts_Main.OptionsBar.MultiLine = True
        Me.ts_Main.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tb_File), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Edit), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_View), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Arrange), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Analysis), New DevExpress.XtraBars.LinkPersistInfo(Me.ts_Tools), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Database), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Optimization), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Options), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Window), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Help), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Developer)})
        '
        'tsb_Common
        '
        Me.tsb_Common.BarName = "Common"
        Me.tsb_Common.Text = "Common"
        Me.tsb_Common.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.tsb_Common.DockRow = 1
        Me.tsb_Common.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Common_Open), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Common_Save), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Common_Print), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Common_ScenarioManager), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Common_LastScenario), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Common_SystemProperties), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Common_Checklist), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Common_Run), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Common_OutputControl), New DevExpress.XtraBars.LinkPersistInfo(Me.ts_Primary), New DevExpress.XtraBars.LinkPersistInfo(Me.Search)})
        '
        'tsb_Workspace
        '
        Me.tsb_Workspace.BarName = "Workspace"
        Me.tsb_Workspace.Text = "Workspace"
        Me.tsb_Workspace.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.tsb_Workspace.DockRow = 2
        Me.tsb_Workspace.Visible = False
        Me.tsb_Workspace.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Workspace_Paste), New DevExpress.XtraBars.LinkPersistInfo(Me.tbWrkspaceHints), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Workspace_Undo), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Workspace_Cut), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Workspace_Copy), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Workspace_Duplicate), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Workspace_Delete), New DevExpress.XtraBars.LinkPersistInfo(Me.tsbPoint), New DevExpress.XtraBars.LinkPersistInfo(Me.tsbPan), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Workspace_Find), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Workspace_Reverse), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Workspace_RotateIconsLeft), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Workspace_RotateIconsRight), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Workspace_lock), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Workspace_SelectIcon), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Workspace_LastView), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_OPENSPEC), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Workspace_spec_cond), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Workspace_ListUndefinedObjects), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Workspace_status), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_LinkSelectedPipesO), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_SelectLinkedPipesO), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_ZOOMHEADER_WS), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_ZOOM100), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Workspace_ZoomIn), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Workspace_ZoomOut), New DevExpress.XtraBars.LinkPersistInfo(Me.AlternateIconsToolStripMenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.ToggleDockScenarioTab), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_GLOBAL_EDIT), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_ALIGN), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_ZOOMWS), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Workspace_Redo), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Workspace_Magnifier)})
        '
        'tsb_Input
        '
        Me.tsb_Input.BarName = "Model Data"
        Me.tsb_Input.Text = "Model Data"
        Me.tsb_Input.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.tsb_Input.DockRow = 2
        Me.tsb_Input.Visible = False
        Me.tsb_Input.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tb_modelData), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_ModelDataPrint), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_ModelDataCopy), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_ExpandAllInput)})
        '
        'tsb_Output
        '
        Me.tsb_Output.BarName = "Output"
        Me.tsb_Output.Text = "Output"
        Me.tsb_Output.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.tsb_Output.DockRow = 2
        Me.tsb_Output.Visible = False
        Me.tsb_Output.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Output_OutputControl), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Output_PrintFormatOutput), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Output_SortOutput), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Output_TransferResultsToInitial), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Output_SuggestPump), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Output_Copy), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Output_GenerateOptimizedScenario), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_ExpandAllOutput), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_SHOWHEADER_OP), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_SHOWOP)})
        '
        'tsb_Visual_Report
        '
        Me.tsb_Visual_Report.BarName = "Visual Report"
        Me.tsb_Visual_Report.Text = "Visual Report"
        Me.tsb_Visual_Report.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.tsb_Visual_Report.DockRow = 2
        Me.tsb_Visual_Report.Visible = False
        Me.tsb_Visual_Report.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tb_VR_Control), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_VR_LEGEND), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_VR_Create_Annotation), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_VR_FONTS), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_VR_FONT_INC), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_VR_FONT_DEC), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_VR_Copy), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_ZOOMHEADER_VR), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_VR_ZoomIn), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_ZOOM100alt), New DevExpress.XtraBars.LinkPersistInfo(Me.tsbPointVR), New DevExpress.XtraBars.LinkPersistInfo(Me.tsbPanVR), New DevExpress.XtraBars.LinkPersistInfo(Me.tsbMagnifierVR)})
        '
        'tsb_Graph_Results
        '
        Me.tsb_Graph_Results.BarName = "Graph Results"
        Me.tsb_Graph_Results.Text = "Graph Results"
        Me.tsb_Graph_Results.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.tsb_Graph_Results.DockRow = 2
        Me.tsb_Graph_Results.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tb_GR_SelectGraphData), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_gr_FormatQuick), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_GR_FormatDetail), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_GR_HotSpot), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_gr_ShowData), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_GR_Legend), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_GR_Copy), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_GR_CopyData), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Gr_Label), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Gr_ShowJctOverlay), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_GR_GraphFormatting)})
        '
        'tsb_GraphList
        '
        Me.tsb_GraphList.BarName = "Graph List"
        Me.tsb_GraphList.Text = "Graph List"
        Me.tsb_GraphList.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.tsb_GraphList.DockRow = 2
        Me.tsb_GraphList.Visible = False
        Me.tsb_GraphList.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.ts_GraphList)})
        '
        'tsb_Optimization
        '
        Me.tsb_Optimization.BarName = "Sizing"
        Me.tsb_Optimization.Text = "Sizing"
        Me.tsb_Optimization.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.tsb_Optimization.DockRow = 2
        Me.tsb_Optimization.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tb_OptimizationControlO), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_OptimizationSummaryO), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_OptimizationAssistantO)})
        '
        'ts_Popupsi
        '
        Me.ts_Popupsi.Manager = Me.BarManager1
        Me.ts_Popupsi.Name = "ts_Popupsi"
        Me.ts_Popupsi.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tb_P_Duplicate), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_P_CustomIcon), New DevExpress.XtraBars.LinkPersistInfo(Me.ts_P_Arrange_Segments), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_P_AutoRotateIcon), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_P_NoSnap), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_CompareScen_Parent), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_CompareScen_Ancestors), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_CompareScen_Custom), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_P_CreateForceSet)})
        '
        'ts_GraphListsi
        '
        Me.ts_GraphListsi.Manager = Me.BarManager1
        Me.ts_GraphListsi.Name = "ts_GraphListsi"
        Me.ts_GraphListsi.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tb_gr_MovetoGroup), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_gr_FolderLoad), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_gr_FolderLoadMenu), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_gr_Create), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_gr_save), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_gr_Load), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Gr_Rename), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_gr_delete), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_gr_NewGroup), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_gr_AddNewGroup), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_gr_LoadInNewTab), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_gr_LoadSetsSame), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_gr_LoadAllInSameGraph), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_gr_GroupSaveLayout), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_gr_GroupLoadLayout), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_gr_GraphSetCopy), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_gr_GraphMoveUp), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_gr_GraphMoveDown), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_gr_PrintAll), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Gr_LoadSetsInNewTabs), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_gr_GraphDeleteItems), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_gr_FolderCloseItems), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_gr_MultiScenario)})
        '
        'ts_Undo
        '
        Me.ts_Undo.Manager = Me.BarManager1
        Me.ts_Undo.Name = "ts_Undo"
        '
        'ts_Redo
        '
        Me.ts_Redo.Manager = Me.BarManager1
        Me.ts_Redo.Name = "ts_Redo"
        '
        'ts_WorkspaceMagnifier
        '
        Me.ts_WorkspaceMagnifier.Manager = Me.BarManager1
        Me.ts_WorkspaceMagnifier.Name = "ts_WorkspaceMagnifier"
        Me.ts_WorkspaceMagnifier.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Workspace_Magnifier_ZoomSize50), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Workspace_Magnifier_ZoomSize100), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Workspace_Magnifier_ZoomSize200), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Workspace_Magnifier_EyeSizeSmall), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Workspace_Magnifier_EyeSizeMedium), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Workspace_Magnifier_EyeSizeLarge)})
        '
        'tb_Developer
        '
        Me.tb_Developer.Caption = "Develo&per"
        Me.tb_Developer.Id = 0
        Me.tb_Developer.Name = "tb_Developer"
        Me.tb_Developer.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.TB_DEVELOPER_PRINTINDEXES), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_DEVELOPER_PRINT_LABEL_INDEX), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_DEVELOPER_PRINTLEGS), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_DEVELOPER_PRINTLEGTYPES), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_DEVELOPER_EXEMODE), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_DEVELOPER_SOLVERERRORTRAPPING), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_DEVELOPER_OPT_DOTPRINT), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_DEVELOPER_OPT_OPENDOTFILE), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_DEVELOPER_OPT_DEBUGLINKBASIS), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_DEVELOPER_OPT_DEBUGALL), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_DEVELOPER_HIDEDEVELOPERMENU), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_DEVELOPER_LOAD_DEFAULT_TOOLBAR), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_DEVELOPER_ENABLE_ALL_TB), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_DEVELOPER_CHANGETEETOBRANCH), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_DEVELOPER_CHANGEALLTEESTOBRANCHES), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_DEVELOPER_CLEAR_ARCHIVE), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_developer_Skyfall), New DevExpress.XtraBars.LinkPersistInfo(Me.BreakToCodeToolStripMenuItem), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_developer_theme_DEAD), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_NoteTest), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Dev_GenerateLangXMLs), New DevExpress.XtraBars.LinkPersistInfo(Me.MNU_Developer_DiagnosticWindow)})
        '
        'tb_Optimization
        '
        Me.tb_Optimization.Caption = "S&izing"
        Me.tb_Optimization.Id = 1
        Me.tb_Optimization.Name = "tb_Optimization"
        Me.tb_Optimization.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Optimization_OpenSizePanel), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Sizing_LockAllSizing), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Optimization_PipeParameters), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Optimization_PumpParameters), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Optimization_ControlValveParameters), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Optimization_GeneralJunctionParameters), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Optimization_Linking), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Optimization_ColorLinks), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Sizing_Summary)})
        '
        'tb_File
        '
        Me.tb_File.Caption = "&File"
        Me.tb_File.Id = 2
        Me.tb_File.Name = "tb_File"
        Me.tb_File.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tb_File_save), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_File_print), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_File_open), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_File_Export_PDF), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_File_PrintPreViewSpecial), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_File_new), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_File_printsetup), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_File_ImportModel), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_File_ExportModel), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_ExcelForm), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_File_ExportOutputToExcel), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_File_ExportExcelNow), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_File_SmartPlant), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_File_Excel_Import), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_File_saveas), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_File_Previous2), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_File_Previous1), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_File_ExportPicture), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_File_LoadBackgroundPicture), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_File_Previous3), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_File_Previous4), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_File_importGraphData), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_File_exit), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_File_ExportInput), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_File_savegraphas), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_File_saveoutputas), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_File_SaveInput), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_File_savegraphdataas), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_File_exportoutput), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_File_merge), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_File_startBatchRun)})
        '
        'tb_Analysis
        '
        Me.tb_Analysis.Caption = "A&nalysis"
        Me.tb_Analysis.Id = 3
        Me.tb_Analysis.Name = "tb_Analysis"
        Me.tb_Analysis.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Analysis_AnalysisType), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Analysis_GoalSeekControl), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Analysis_Slurry), New DevExpress.XtraBars.LinkPersistInfo(Me.ts_sm_Analysis_AutoSize), New DevExpress.XtraBars.LinkPersistInfo(Me.ts_sm_Analysis_NFPAConfig), New DevExpress.XtraBars.LinkPersistInfo(Me.ts_sm_Analysis_PFA), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Analysis_SolutionControl), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Analysis_SystemProperties), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Analysis_CostSettings), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Analysis_TransientControl), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Analysis_OptimizationControl), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Analysis_RunModel), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Analysis_Cost_DontCalc), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Analysis_Cost_PumpEnergy), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Analysis_Cost_Calculate), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Analysis_ExtendedOpt), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Analysis_PulsationSetup), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Analysis_AnalysisSetup)})
        '
        'tb_Edit
        '
        Me.tb_Edit.Caption = "&Edit"
        Me.tb_Edit.Id = 4
        Me.tb_Edit.Name = "tb_Edit"
        Me.tb_Edit.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tb_GE_GlobalPipeEdit), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Edit_SFP_PipesOnly), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Edit_SFP_JunctionsOnly), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Edit_SFP_AllObjectsExcluding), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Edit_SFP_AllObjectsIncluding), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Edit_Copy), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Edit_SelectSpecial), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Edit_Delete), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Edit_Cut), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Edit_SelectAll), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Edit_clear), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Edit_TransferResultsToInitial), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Edit_CopyGraphics), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Edit_CopyData), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Edit_Duplicate), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Edit_Paste), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Edit_specialconditions), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Edit_DuplicateSpecial), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Edit_CreateAnnotation), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Edit_SelectLastSelection), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Edit_SelectLinkedPipes), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Edit_GroupSelect), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Edit_GroupCreate), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Edit_GroupManager), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Edit_RenumberWizard), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Edit_RenumberAutomatic), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Edit_RenumberIncrement), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Edit_GlobalPipeEdit), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_Edit_JoinSelectedPipes), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Edit_CustomIcon), New DevExpress.XtraBars.LinkPersistInfo(Me.ts_sm_Edit_SelectShortestPath_AtoB), New DevExpress.XtraBars.LinkPersistInfo(Me.ts_sm_Edit_SelectShortestPath_BtoA)})
        '
        'tb_View
        '
        Me.tb_View.Caption = "&View"
        Me.tb_View.Id = 5
        Me.tb_View.Name = "tb_View"
        Me.tb_View.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tb_View_ShowData), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_View_ZoomNormal), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_View_Zoom75), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_View_Zoom50), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_View_Zoom25), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_View_ZoomFit), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_View_GSCManager), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_View_Last), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_View_ShowObjectStatus), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_View_ListUndefined), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_View_ExtendedModelCheck), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_View_Checklist), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_VIEW_BOOKMARK_SET), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_VIEW_BOOKMARK_DELETE), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_VIEW_BOOKMARK_DELETEALL), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_VIEW_BOOKMARK_NEXT), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_VIEW_BOOKMARK_PREVIOUS), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_View_Find), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_View_ZoomOut), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_View_WorkspaceSize), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_View_DisplayPipesAndJunctions), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_View_ZoomCustom), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_View_FlowTotal), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_View_ColorDRs), New DevExpress.XtraBars.LinkPersistInfo(Me.ts_View_Select), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_View_ShowMap), New DevExpress.XtraBars.LinkPersistInfo(Me.ts_View_Pan), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_View_CostSummary), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_View_AnnotationManager), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_View_CostAppManager), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_View_ScenarioManager), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_View_LastScenario), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_View_GenerateDisconnectScenario), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_View_OutputControl), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_View_PrintFormatOutput), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_View_ModelDataControl), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_View_PrintFormatInput), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_View_SelectGraphData), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_View_VisualReportControl)})
        '
        'tb_gr_MovetoGroup
        '
        Me.tb_gr_MovetoGroup.Caption = "Move To Folder"
        Me.tb_gr_MovetoGroup.Id = 6
        Me.tb_gr_MovetoGroup.Name = "tb_gr_MovetoGroup"
        '
        'ts_GraphList
        '
        Me.ts_GraphList.Caption = "Graph List"
        Me.ts_GraphList.Id = 7
        Me.ts_GraphList.Name = "ts_GraphList"
        Me.ts_GraphList.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tb_gr_MovetoGroup), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_gr_FolderLoad), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_gr_FolderLoadMenu), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_gr_Create), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_gr_save), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_gr_Load), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Gr_Rename), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_gr_delete), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_gr_NewGroup), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_gr_AddNewGroup), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_gr_LoadInNewTab), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_gr_LoadSetsSame), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_gr_LoadAllInSameGraph), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_gr_GroupSaveLayout), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_gr_GroupLoadLayout), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_gr_GraphSetCopy), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_gr_GraphMoveUp), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_gr_GraphMoveDown), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_gr_PrintAll), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Gr_LoadSetsInNewTabs), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_gr_GraphDeleteItems), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_gr_FolderCloseItems), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_gr_MultiScenario)})
        '
        'tb_Analysis_AnalysisType
        '
        Me.tb_Analysis_AnalysisType.Caption = "Analysis &Type"
        Me.tb_Analysis_AnalysisType.Id = 8
        Me.tb_Analysis_AnalysisType.Name = "tb_Analysis_AnalysisType"
        Me.tb_Analysis_AnalysisType.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Analysis_Steady), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Analysis_Transient)})
        '
        'tb_Analysis_GoalSeekControl
        '
        Me.tb_Analysis_GoalSeekControl.Caption = "&Goal Seek && Control"
        Me.tb_Analysis_GoalSeekControl.Id = 9
        Me.tb_Analysis_GoalSeekControl.Name = "tb_Analysis_GoalSeekControl"
        Me.tb_Analysis_GoalSeekControl.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Analysis_GSC_Ignore), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Analysis_GSC_USE)})
        '
        'tb_Analysis_Slurry
        '
        Me.tb_Analysis_Slurry.Caption = "Slurry Modeling"
        Me.tb_Analysis_Slurry.Id = 10
        Me.tb_Analysis_Slurry.Name = "tb_Analysis_Slurry"
        Me.tb_Analysis_Slurry.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Analysis_Slurry_Settling), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Analysis_Slurry_Disable)})
        '
        'tb_Arrange_PrimaryWindows
        '
        Me.tb_Arrange_PrimaryWindows.Caption = "&Primary Windows"
        Me.tb_Arrange_PrimaryWindows.Id = 11
        Me.tb_Arrange_PrimaryWindows.Name = "tb_Arrange_PrimaryWindows"
        Me.tb_Arrange_PrimaryWindows.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.TB_ARRANGE_PRIMARY_SAVEWINDOWPOSITIONSONEXIT), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_WindowReset), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_WindowVert2), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_WindowHorz2), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_windowTile4), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_tabH), New DevExpress.XtraBars.LinkPersistInfo(Me.tbTabV), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_tabReset), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_WindowHorz3), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_WindowVert3)})
        '
        'tb_Arrange_Align
        '
        Me.tb_Arrange_Align.Caption = "A&lign"
        Me.tb_Arrange_Align.Id = 12
        Me.tb_Arrange_Align.Name = "tb_Arrange_Align"
        Me.tb_Arrange_Align.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.TB_ARRANGE_ALIGN_BOTH), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_ARRANGE_ALIGN_JUNCTIONS), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_ARRANGE_ALIGN_PIPES)})
        '
        'TB_ARRANGE_SEGMENTPIPE_ADDREMOVE
        '
        Me.TB_ARRANGE_SEGMENTPIPE_ADDREMOVE.Caption = "Pipe &Segments"
        Me.TB_ARRANGE_SEGMENTPIPE_ADDREMOVE.Id = 13
        Me.TB_ARRANGE_SEGMENTPIPE_ADDREMOVE.Name = "TB_ARRANGE_SEGMENTPIPE_ADDREMOVE"
        Me.TB_ARRANGE_SEGMENTPIPE_ADDREMOVE.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.TB_ARRANGE_SEGMENTPIPE_REMOVE_ALL), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_ARRANGE_SEGMENTPIPE_MANAGER), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_ARRANGE_SEGMENTPIPE_ADD_ONE), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_ARRANGE_SEGMENTPIPE_REMOVE_ONE)})
        '
        'TB_ARRANGE_ALIGN_BOTH
        '
        Me.TB_ARRANGE_ALIGN_BOTH.Caption = "Pipes and Junctions"
        Me.TB_ARRANGE_ALIGN_BOTH.Id = 14
        Me.TB_ARRANGE_ALIGN_BOTH.Name = "TB_ARRANGE_ALIGN_BOTH"
        Me.TB_ARRANGE_ALIGN_BOTH.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.TB_ARRANGE_ALIGN_BOTH_left), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_ARRANGE_ALIGN_BOTH_Center), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_ARRANGE_ALIGN_BOTH_right), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_ARRANGE_ALIGN_BOTH_Top), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_ARRANGE_ALIGN_BOTH_Middle), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_ARRANGE_ALIGN_BOTH_Bottom)})
        '
        'TB_ARRANGE_ALIGN_JUNCTIONS
        '
        Me.TB_ARRANGE_ALIGN_JUNCTIONS.Caption = "Junctions"
        Me.TB_ARRANGE_ALIGN_JUNCTIONS.Id = 15
        Me.TB_ARRANGE_ALIGN_JUNCTIONS.Name = "TB_ARRANGE_ALIGN_JUNCTIONS"
        Me.TB_ARRANGE_ALIGN_JUNCTIONS.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.TB_ARRANGE_ALIGN_JUNCTIONS_Left), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_ARRANGE_ALIGN_JUNCTIONS_Center), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_ARRANGE_ALIGN_JUNCTIONS_Right), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_ARRANGE_ALIGN_JUNCTIONS_Top), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_ARRANGE_ALIGN_JUNCTIONS_Middle), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_ARRANGE_ALIGN_JUNCTIONS_Bottom)})
        '
        'TB_ARRANGE_ALIGN_PIPES
        '
        Me.TB_ARRANGE_ALIGN_PIPES.Caption = "Pipes"
        Me.TB_ARRANGE_ALIGN_PIPES.Id = 16
        Me.TB_ARRANGE_ALIGN_PIPES.Name = "TB_ARRANGE_ALIGN_PIPES"
        Me.TB_ARRANGE_ALIGN_PIPES.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.TB_ARRANGE_ALIGN_PIPES_Left), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_ARRANGE_ALIGN_PIPES_Center), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_ARRANGE_ALIGN_PIPES_Right), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_ARRANGE_ALIGN_PIPES_Top), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_ARRANGE_ALIGN_PIPES_Middle), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_ARRANGE_ALIGN_PIPES_Bottom)})
        '
        'tb_Help_UserGuides_Standard
        '
        Me.tb_Help_UserGuides_Standard.Caption = "Standard"
        Me.tb_Help_UserGuides_Standard.Id = 17
        Me.tb_Help_UserGuides_Standard.Name = "tb_Help_UserGuides_Standard"
        Me.tb_Help_UserGuides_Standard.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Help_UserGuides_Standard_English)})
        '
        'tb_Help_UserGuides_Modules
        '
        Me.tb_Help_UserGuides_Modules.Caption = "Modules"
        Me.tb_Help_UserGuides_Modules.Id = 18
        Me.tb_Help_UserGuides_Modules.Name = "tb_Help_UserGuides_Modules"
        Me.tb_Help_UserGuides_Modules.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Help_UserGuides_Modules_English), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Help_UserGuides_Modules_SI)})
        '
        'tb_Help_UserGuides_SlurryModules
        '
        Me.tb_Help_UserGuides_SlurryModules.Caption = "Slurry Modules"
        Me.tb_Help_UserGuides_SlurryModules.Id = 19
        Me.tb_Help_UserGuides_SlurryModules.Name = "tb_Help_UserGuides_SlurryModules"
        Me.tb_Help_UserGuides_SlurryModules.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Help_UserGuides_SlurryModules_English), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Help_UserGuides_SlurryModules_SI)})
        '
        'tb_View_ShowData
        '
        Me.tb_View_ShowData.Caption = "Show &Data"
        Me.tb_View_ShowData.Id = 20
        Me.tb_View_ShowData.Name = "tb_View_ShowData"
        Me.tb_View_ShowData.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.TB_VIEW_SHOWDATA_ALL), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_VIEW_SHOWDATA_PIPESANDJUNCTIONS), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_VIEW_SHOWDATA_PIPES), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_VIEW_SHOWDATA_JUNCTIONS), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_VIEW_SHOWDATA_GENERAL)})
        '
        'ts_sm_Analysis_AutoSize
        '
        Me.ts_sm_Analysis_AutoSize.Caption = "Automated Sizing"
        Me.ts_sm_Analysis_AutoSize.Id = 21
        Me.ts_sm_Analysis_AutoSize.Name = "ts_sm_Analysis_AutoSize"
        Me.ts_sm_Analysis_AutoSize.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Analysis_AutoSize_SinglePipeline), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Analysis_AutoSize_Network), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Analysis_AutoSize_NotUsed)})
        '
        'ts_sm_Analysis_NFPAConfig
        '
        Me.ts_sm_Analysis_NFPAConfig.Caption = "NFPA Configuration"
        Me.ts_sm_Analysis_NFPAConfig.Id = 22
        Me.ts_sm_Analysis_NFPAConfig.Name = "ts_sm_Analysis_NFPAConfig"
        Me.ts_sm_Analysis_NFPAConfig.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Analysis_NFPAConfig_Quick), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Analysis_NFPAConfig_Exhaustive), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Analysis_NFPAConfig_Disabled)})
        '
        'ts_sm_Analysis_PFA
        '
        Me.ts_sm_Analysis_PFA.Caption = "Pulsation Frequency Analysis"
        Me.ts_sm_Analysis_PFA.Id = 23
        Me.ts_sm_Analysis_PFA.Name = "ts_sm_Analysis_PFA"
        Me.ts_sm_Analysis_PFA.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Analysis_PFA_Ignore), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Analysis_PFA_Use)})
        '
        'tb_GE_GlobalPipeEdit
        '
        Me.tb_GE_GlobalPipeEdit.Caption = "GE Global Pipe Edit"
        Me.tb_GE_GlobalPipeEdit.Id = 24
        Me.tb_GE_GlobalPipeEdit.Name = "tb_GE_GlobalPipeEdit"
        '
        'TB_EDIT_GLOBALJUNCTIONEDIT_CURRENT
        '
        Me.TB_EDIT_GLOBALJUNCTIONEDIT_CURRENT.Caption = "Currently Selected..."
        Me.TB_EDIT_GLOBALJUNCTIONEDIT_CURRENT.Id = 25
        Me.TB_EDIT_GLOBALJUNCTIONEDIT_CURRENT.Name = "TB_EDIT_GLOBALJUNCTIONEDIT_CURRENT"
        '
        'TB_EDIT_GLOBALJCTAREA_CHANGE
        '
        Me.TB_EDIT_GLOBALJCTAREA_CHANGE.Caption = "Area Change"
        Me.TB_EDIT_GLOBALJCTAREA_CHANGE.Id = 26
        Me.TB_EDIT_GLOBALJCTAREA_CHANGE.Name = "TB_EDIT_GLOBALJCTAREA_CHANGE"
        '
        'TB_EDIT_GLOBALJCTFLOW_KNOWN
        '
        Me.TB_EDIT_GLOBALJCTFLOW_KNOWN.Caption = "Flow Known"
        Me.TB_EDIT_GLOBALJCTFLOW_KNOWN.Id = 27
        Me.TB_EDIT_GLOBALJCTFLOW_KNOWN.Name = "TB_EDIT_GLOBALJCTFLOW_KNOWN"
        '
        'TB_EDIT_GLOBALJCTPRESSURE_KNOWN
        '
        Me.TB_EDIT_GLOBALJCTPRESSURE_KNOWN.Caption = "Pressure Known"
        Me.TB_EDIT_GLOBALJCTPRESSURE_KNOWN.Id = 28
        Me.TB_EDIT_GLOBALJCTPRESSURE_KNOWN.Name = "TB_EDIT_GLOBALJCTPRESSURE_KNOWN"
        '
        'TB_EDIT_GLOBALJCTELBOW
        '
        Me.TB_EDIT_GLOBALJCTELBOW.Caption = "Elbow"
        Me.TB_EDIT_GLOBALJCTELBOW.Id = 29
        Me.TB_EDIT_GLOBALJCTELBOW.Name = "TB_EDIT_GLOBALJCTELBOW"
        '
        'TB_EDIT_GLOBALJCTBRANCH
        '
        Me.TB_EDIT_GLOBALJCTBRANCH.Caption = "Branch"
        Me.TB_EDIT_GLOBALJCTBRANCH.Id = 30
        Me.TB_EDIT_GLOBALJCTBRANCH.Name = "TB_EDIT_GLOBALJCTBRANCH"
        '
        'TB_EDIT_GLOBALJCTCHECK_VALVE
        '
        Me.TB_EDIT_GLOBALJCTCHECK_VALVE.Caption = "Check Valve"
        Me.TB_EDIT_GLOBALJCTCHECK_VALVE.Id = 31
        Me.TB_EDIT_GLOBALJCTCHECK_VALVE.Name = "TB_EDIT_GLOBALJCTCHECK_VALVE"
        '
        'TB_EDIT_GLOBALJCTCONTROL_VALVE
        '
        Me.TB_EDIT_GLOBALJCTCONTROL_VALVE.Caption = "Control Valve"
        Me.TB_EDIT_GLOBALJCTCONTROL_VALVE.Id = 32
        Me.TB_EDIT_GLOBALJCTCONTROL_VALVE.Name = "TB_EDIT_GLOBALJCTCONTROL_VALVE"
        '
        'TB_EDIT_GLOBALJCTDEAD_END
        '
        Me.TB_EDIT_GLOBALJCTDEAD_END.Caption = "Dead End"
        Me.TB_EDIT_GLOBALJCTDEAD_END.Id = 33
        Me.TB_EDIT_GLOBALJCTDEAD_END.Name = "TB_EDIT_GLOBALJCTDEAD_END"
        '
        'TB_EDIT_GLOBALJCTGAS_ACCUMULATOR
        '
        Me.TB_EDIT_GLOBALJCTGAS_ACCUMULATOR.Caption = "Gas Accumulator"
        Me.TB_EDIT_GLOBALJCTGAS_ACCUMULATOR.Id = 34
        Me.TB_EDIT_GLOBALJCTGAS_ACCUMULATOR.Name = "TB_EDIT_GLOBALJCTGAS_ACCUMULATOR"
        '
        'TB_EDIT_GLOBALJCTGENCOMP
        '
        Me.TB_EDIT_GLOBALJCTGENCOMP.Caption = "Gencomp"
        Me.TB_EDIT_GLOBALJCTGENCOMP.Id = 35
        Me.TB_EDIT_GLOBALJCTGENCOMP.Name = "TB_EDIT_GLOBALJCTGENCOMP"
        '
        'TB_EDIT_GLOBALJCTHEAT_EXCH
        '
        Me.TB_EDIT_GLOBALJCTHEAT_EXCH.Caption = "Heat Exch"
        Me.TB_EDIT_GLOBALJCTHEAT_EXCH.Id = 36
        Me.TB_EDIT_GLOBALJCTHEAT_EXCH.Name = "TB_EDIT_GLOBALJCTHEAT_EXCH"
        '
        'TB_EDIT_GLOBALJCTJET_PUMP
        '
        Me.TB_EDIT_GLOBALJCTJET_PUMP.Caption = "Jet Pump"
        Me.TB_EDIT_GLOBALJCTJET_PUMP.Id = 37
        Me.TB_EDIT_GLOBALJCTJET_PUMP.Name = "TB_EDIT_GLOBALJCTJET_PUMP"
        '
        'TB_EDIT_GLOBALJCTLIQUID_ACCUMULATOR
        '
        Me.TB_EDIT_GLOBALJCTLIQUID_ACCUMULATOR.Caption = "Liquid Accumulator"
        Me.TB_EDIT_GLOBALJCTLIQUID_ACCUMULATOR.Id = 38
        Me.TB_EDIT_GLOBALJCTLIQUID_ACCUMULATOR.Name = "TB_EDIT_GLOBALJCTLIQUID_ACCUMULATOR"
        '
        'TB_EDIT_GLOBALJCTORIFICE
        '
        Me.TB_EDIT_GLOBALJCTORIFICE.Caption = "Orifice"
        Me.TB_EDIT_GLOBALJCTORIFICE.Id = 39
        Me.TB_EDIT_GLOBALJCTORIFICE.Name = "TB_EDIT_GLOBALJCTORIFICE"
        '
        'TB_EDIT_GLOBALJCTPUMP
        '
        Me.TB_EDIT_GLOBALJCTPUMP.Caption = "Compressors/Fans..."
        Me.TB_EDIT_GLOBALJCTPUMP.Id = 40
        Me.TB_EDIT_GLOBALJCTPUMP.Name = "TB_EDIT_GLOBALJCTPUMP"
        '
        'TB_EDIT_GLOBALJCTRELIEF_VALVE
        '
        Me.TB_EDIT_GLOBALJCTRELIEF_VALVE.Caption = "Relief Valve"
        Me.TB_EDIT_GLOBALJCTRELIEF_VALVE.Id = 41
        Me.TB_EDIT_GLOBALJCTRELIEF_VALVE.Name = "TB_EDIT_GLOBALJCTRELIEF_VALVE"
        '
        'TB_EDIT_GLOBALJCTRESERVOIR
        '
        Me.TB_EDIT_GLOBALJCTRESERVOIR.Caption = "Tanks..."
        Me.TB_EDIT_GLOBALJCTRESERVOIR.Id = 42
        Me.TB_EDIT_GLOBALJCTRESERVOIR.Name = "TB_EDIT_GLOBALJCTRESERVOIR"
        '
        'TB_EDIT_GLOBALJCTSCREEN_LOSS
        '
        Me.TB_EDIT_GLOBALJCTSCREEN_LOSS.Caption = "Screen Loss"
        Me.TB_EDIT_GLOBALJCTSCREEN_LOSS.Id = 43
        Me.TB_EDIT_GLOBALJCTSCREEN_LOSS.Name = "TB_EDIT_GLOBALJCTSCREEN_LOSS"
        '
        'TB_EDIT_GLOBALJCTSEPARATOR
        '
        Me.TB_EDIT_GLOBALJCTSEPARATOR.Caption = "Separator"
        Me.TB_EDIT_GLOBALJCTSEPARATOR.Id = 44
        Me.TB_EDIT_GLOBALJCTSEPARATOR.Name = "TB_EDIT_GLOBALJCTSEPARATOR"
        '
        'TB_EDIT_GLOBALJCTSPRAY
        '
        Me.TB_EDIT_GLOBALJCTSPRAY.Caption = "Spray"
        Me.TB_EDIT_GLOBALJCTSPRAY.Id = 45
        Me.TB_EDIT_GLOBALJCTSPRAY.Name = "TB_EDIT_GLOBALJCTSPRAY"
        '
        'TB_EDIT_GLOBALJCTSURGE_TANK
        '
        Me.TB_EDIT_GLOBALJCTSURGE_TANK.Caption = "Surge Tank"
        Me.TB_EDIT_GLOBALJCTSURGE_TANK.Id = 46
        Me.TB_EDIT_GLOBALJCTSURGE_TANK.Name = "TB_EDIT_GLOBALJCTSURGE_TANK"
        '
        'TB_EDIT_GLOBALJCTTEE_AND_WYE
        '
        Me.TB_EDIT_GLOBALJCTTEE_AND_WYE.Caption = "Tee And Wye"
        Me.TB_EDIT_GLOBALJCTTEE_AND_WYE.Id = 47
        Me.TB_EDIT_GLOBALJCTTEE_AND_WYE.Name = "TB_EDIT_GLOBALJCTTEE_AND_WYE"
        '
        'TB_EDIT_GLOBALJCTTHREEWAY_VALVE
        '
        Me.TB_EDIT_GLOBALJCTTHREEWAY_VALVE.Caption = "Threeway Valve"
        Me.TB_EDIT_GLOBALJCTTHREEWAY_VALVE.Id = 48
        Me.TB_EDIT_GLOBALJCTTHREEWAY_VALVE.Name = "TB_EDIT_GLOBALJCTTHREEWAY_VALVE"
        '
        'TB_EDIT_GLOBALJCTVACUUM_VALVE
        '
        Me.TB_EDIT_GLOBALJCTVACUUM_VALVE.Caption = "Vacuum Valve"
        Me.TB_EDIT_GLOBALJCTVACUUM_VALVE.Id = 49
        Me.TB_EDIT_GLOBALJCTVACUUM_VALVE.Name = "TB_EDIT_GLOBALJCTVACUUM_VALVE"
        '
        'TB_EDIT_GLOBALJCTVALVE
        '
        Me.TB_EDIT_GLOBALJCTVALVE.Caption = "Valve"
        Me.TB_EDIT_GLOBALJCTVALVE.Id = 50
        Me.TB_EDIT_GLOBALJCTVALVE.Name = "TB_EDIT_GLOBALJCTVALVE"
        '
        'TB_EDIT_GLOBALJCTVENTURI
        '
        Me.TB_EDIT_GLOBALJCTVENTURI.Caption = "Venturi"
        Me.TB_EDIT_GLOBALJCTVENTURI.Id = 51
        Me.TB_EDIT_GLOBALJCTVENTURI.Name = "TB_EDIT_GLOBALJCTVENTURI"
        '
        'TB_EDIT_GLOBALJCTVOLUME_BALANCE
        '
        Me.TB_EDIT_GLOBALJCTVOLUME_BALANCE.Caption = "Volume Balance"
        Me.TB_EDIT_GLOBALJCTVOLUME_BALANCE.Id = 52
        Me.TB_EDIT_GLOBALJCTVOLUME_BALANCE.Name = "TB_EDIT_GLOBALJCTVOLUME_BALANCE"
        '
        'TB_EDIT_GLOBALJCTWEIR
        '
        Me.TB_EDIT_GLOBALJCTWEIR.Caption = "Weir"
        Me.TB_EDIT_GLOBALJCTWEIR.Id = 53
        Me.TB_EDIT_GLOBALJCTWEIR.Name = "TB_EDIT_GLOBALJCTWEIR"
        '
        'TB_EDIT_GLOBALJCTCOMMON
        '
        Me.TB_EDIT_GLOBALJCTCOMMON.Caption = "Common Data..."
        Me.TB_EDIT_GLOBALJCTCOMMON.Id = 54
        Me.TB_EDIT_GLOBALJCTCOMMON.Name = "TB_EDIT_GLOBALJCTCOMMON"
        '
        'tb_Edit_SFP_PipesOnly
        '
        Me.tb_Edit_SFP_PipesOnly.Caption = "Sfp Pipes Only"
        Me.tb_Edit_SFP_PipesOnly.Id = 55
        Me.tb_Edit_SFP_PipesOnly.Name = "tb_Edit_SFP_PipesOnly"
        '
        'tb_Edit_SFP_JunctionsOnly
        '
        Me.tb_Edit_SFP_JunctionsOnly.Caption = "Sfp Junctions Only"
        Me.tb_Edit_SFP_JunctionsOnly.Id = 56
        Me.tb_Edit_SFP_JunctionsOnly.Name = "tb_Edit_SFP_JunctionsOnly"
        '
        'tb_Edit_SFP_AllObjectsExcluding
        '
        Me.tb_Edit_SFP_AllObjectsExcluding.Caption = "Sfp All Objects Excluding"
        Me.tb_Edit_SFP_AllObjectsExcluding.Id = 57
        Me.tb_Edit_SFP_AllObjectsExcluding.Name = "tb_Edit_SFP_AllObjectsExcluding"
        '
        'tb_Edit_SFP_AllObjectsIncluding
        '
        Me.tb_Edit_SFP_AllObjectsIncluding.Caption = "Sfp All Objects Including"
        Me.tb_Edit_SFP_AllObjectsIncluding.Id = 58
        Me.tb_Edit_SFP_AllObjectsIncluding.Name = "tb_Edit_SFP_AllObjectsIncluding"
        '
        'TB_ARRANGE_SEGMENTPIPE_REMOVE_ALL
        '
        Me.TB_ARRANGE_SEGMENTPIPE_REMOVE_ALL.Caption = "&Remove All Segments"
        Me.TB_ARRANGE_SEGMENTPIPE_REMOVE_ALL.Id = 59
        Me.TB_ARRANGE_SEGMENTPIPE_REMOVE_ALL.Name = "TB_ARRANGE_SEGMENTPIPE_REMOVE_ALL"
        Me.TB_ARRANGE_SEGMENTPIPE_REMOVE_ALL.UserData = 0
        '
        'tb_AlignLeft
        '
        Me.tb_AlignLeft.Caption = "Align Left"
        Me.tb_AlignLeft.Id = 60
        Me.tb_AlignLeft.Name = "tb_AlignLeft"
        '
        'tb_AlignCenter
        '
        Me.tb_AlignCenter.Caption = "Align Center"
        Me.tb_AlignCenter.Id = 61
        Me.tb_AlignCenter.Name = "tb_AlignCenter"
        '
        'tb_AlignRight
        '
        Me.tb_AlignRight.Caption = "Align Right"
        Me.tb_AlignRight.Id = 62
        Me.tb_AlignRight.Name = "tb_AlignRight"
        '
        'tb_AlignTop
        '
        Me.tb_AlignTop.Caption = "Align Top"
        Me.tb_AlignTop.Id = 63
        Me.tb_AlignTop.Name = "tb_AlignTop"
        '
        'tb_AlignMiddle
        '
        Me.tb_AlignMiddle.Caption = "Align Middle"
        Me.tb_AlignMiddle.Id = 64
        Me.tb_AlignMiddle.Name = "tb_AlignMiddle"
        '
        'tb_AlignBottom
        '
        Me.tb_AlignBottom.Caption = "Align Bottom"
        Me.tb_AlignBottom.Id = 65
        Me.tb_AlignBottom.Name = "tb_AlignBottom"
        '
        'tb_P_Duplicate
        '
        Me.tb_P_Duplicate.Caption = "Duplicate"
        Me.tb_P_Duplicate.Id = 66
        Me.tb_P_Duplicate.Name = "tb_P_Duplicate"
        '
        'tb_Edit_Copy
        '
        Me.tb_Edit_Copy.Caption = "&Copy"
        Me.tb_Edit_Copy.Id = 67
        Me.tb_Edit_Copy.Name = "tb_Edit_Copy"
        '
        'tb_Edit_SelectSpecial
        '
        Me.tb_Edit_SelectSpecial.Caption = "Select Special"
        Me.tb_Edit_SelectSpecial.Id = 68
        Me.tb_Edit_SelectSpecial.Name = "tb_Edit_SelectSpecial"
        '
        'tb_Edit_Delete
        '
        Me.tb_Edit_Delete.Caption = "&Delete"
        Me.tb_Edit_Delete.Id = 69
        Me.tb_Edit_Delete.Name = "tb_Edit_Delete"
        '
        'tb_Edit_Cut
        '
        Me.tb_Edit_Cut.Caption = "Cu&t"
        Me.tb_Edit_Cut.Id = 70
        Me.tb_Edit_Cut.Name = "tb_Edit_Cut"
        '
        'tb_Edit_SelectAll
        '
        Me.tb_Edit_SelectAll.Caption = "Select &All"
        Me.tb_Edit_SelectAll.Id = 71
        Me.tb_Edit_SelectAll.Name = "tb_Edit_SelectAll"
        '
        'TB_ARRANGE_ALIGN_BOTH_left
        '
        Me.TB_ARRANGE_ALIGN_BOTH_left.Caption = "Left"
        Me.TB_ARRANGE_ALIGN_BOTH_left.Id = 72
        Me.TB_ARRANGE_ALIGN_BOTH_left.Name = "TB_ARRANGE_ALIGN_BOTH_left"
        '
        'TB_ARRANGE_ALIGN_BOTH_Center
        '
        Me.TB_ARRANGE_ALIGN_BOTH_Center.Caption = "Center"
        Me.TB_ARRANGE_ALIGN_BOTH_Center.Id = 73
        Me.TB_ARRANGE_ALIGN_BOTH_Center.Name = "TB_ARRANGE_ALIGN_BOTH_Center"
        '
        'TB_ARRANGE_ALIGN_BOTH_right
        '
        Me.TB_ARRANGE_ALIGN_BOTH_right.Caption = "Right"
        Me.TB_ARRANGE_ALIGN_BOTH_right.Id = 74
        Me.TB_ARRANGE_ALIGN_BOTH_right.Name = "TB_ARRANGE_ALIGN_BOTH_right"
        '
        'TB_ARRANGE_ALIGN_BOTH_Top
        '
        Me.TB_ARRANGE_ALIGN_BOTH_Top.Caption = "Top"
        Me.TB_ARRANGE_ALIGN_BOTH_Top.Id = 75
        Me.TB_ARRANGE_ALIGN_BOTH_Top.Name = "TB_ARRANGE_ALIGN_BOTH_Top"
        '
        'TB_ARRANGE_ALIGN_BOTH_Middle
        '
        Me.TB_ARRANGE_ALIGN_BOTH_Middle.Caption = "Middle"
        Me.TB_ARRANGE_ALIGN_BOTH_Middle.Id = 76
        Me.TB_ARRANGE_ALIGN_BOTH_Middle.Name = "TB_ARRANGE_ALIGN_BOTH_Middle"
        '
        'TB_ARRANGE_ALIGN_BOTH_Bottom
        '
        Me.TB_ARRANGE_ALIGN_BOTH_Bottom.Caption = "Bottom"
        Me.TB_ARRANGE_ALIGN_BOTH_Bottom.Id = 77
        Me.TB_ARRANGE_ALIGN_BOTH_Bottom.Name = "TB_ARRANGE_ALIGN_BOTH_Bottom"
        '
        'TB_ARRANGE_ALIGN_JUNCTIONS_Left
        '
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Left.Caption = "Left"
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Left.Id = 78
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Left.Name = "TB_ARRANGE_ALIGN_JUNCTIONS_Left"
        '
        'TB_ARRANGE_ALIGN_JUNCTIONS_Center
        '
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Center.Caption = "Center"
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Center.Id = 79
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Center.Name = "TB_ARRANGE_ALIGN_JUNCTIONS_Center"
        '
        'TB_ARRANGE_ALIGN_JUNCTIONS_Right
        '
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Right.Caption = "Right"
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Right.Id = 80
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Right.Name = "TB_ARRANGE_ALIGN_JUNCTIONS_Right"
        '
        'TB_ARRANGE_ALIGN_JUNCTIONS_Top
        '
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Top.Caption = "Top"
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Top.Id = 81
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Top.Name = "TB_ARRANGE_ALIGN_JUNCTIONS_Top"
        '
        'TB_ARRANGE_ALIGN_JUNCTIONS_Middle
        '
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Middle.Caption = "Middle"
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Middle.Id = 82
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Middle.Name = "TB_ARRANGE_ALIGN_JUNCTIONS_Middle"
        '
        'TB_ARRANGE_ALIGN_JUNCTIONS_Bottom
        '
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Bottom.Caption = "Bottom"
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Bottom.Id = 83
        Me.TB_ARRANGE_ALIGN_JUNCTIONS_Bottom.Name = "TB_ARRANGE_ALIGN_JUNCTIONS_Bottom"
        '
        'TB_ARRANGE_ALIGN_PIPES_Left
        '
        Me.TB_ARRANGE_ALIGN_PIPES_Left.Caption = "Left"
        Me.TB_ARRANGE_ALIGN_PIPES_Left.Id = 84
        Me.TB_ARRANGE_ALIGN_PIPES_Left.Name = "TB_ARRANGE_ALIGN_PIPES_Left"
        '
        'TB_ARRANGE_ALIGN_PIPES_Center
        '
        Me.TB_ARRANGE_ALIGN_PIPES_Center.Caption = "Center"
        Me.TB_ARRANGE_ALIGN_PIPES_Center.Id = 85
        Me.TB_ARRANGE_ALIGN_PIPES_Center.Name = "TB_ARRANGE_ALIGN_PIPES_Center"
        '
        'TB_ARRANGE_ALIGN_PIPES_Right
        '
        Me.TB_ARRANGE_ALIGN_PIPES_Right.Caption = "Right"
        Me.TB_ARRANGE_ALIGN_PIPES_Right.Id = 86
        Me.TB_ARRANGE_ALIGN_PIPES_Right.Name = "TB_ARRANGE_ALIGN_PIPES_Right"
        '
        'TB_ARRANGE_ALIGN_PIPES_Top
        '
        Me.TB_ARRANGE_ALIGN_PIPES_Top.Caption = "Top"
        Me.TB_ARRANGE_ALIGN_PIPES_Top.Id = 87
        Me.TB_ARRANGE_ALIGN_PIPES_Top.Name = "TB_ARRANGE_ALIGN_PIPES_Top"
        '
        'TB_ARRANGE_ALIGN_PIPES_Middle
        '
        Me.TB_ARRANGE_ALIGN_PIPES_Middle.Caption = "Middle"
        Me.TB_ARRANGE_ALIGN_PIPES_Middle.Id = 88
        Me.TB_ARRANGE_ALIGN_PIPES_Middle.Name = "TB_ARRANGE_ALIGN_PIPES_Middle"
        '
        'TB_ARRANGE_ALIGN_PIPES_Bottom
        '
        Me.TB_ARRANGE_ALIGN_PIPES_Bottom.Caption = "Bottom"
        Me.TB_ARRANGE_ALIGN_PIPES_Bottom.Id = 89
        Me.TB_ARRANGE_ALIGN_PIPES_Bottom.Name = "TB_ARRANGE_ALIGN_PIPES_Bottom"
        '
        'tb_View_ZoomNormal
        '
        Me.tb_View_ZoomNormal.Caption = "Normal Size"
        Me.tb_View_ZoomNormal.Id = 90
        Me.tb_View_ZoomNormal.Name = "tb_View_ZoomNormal"
        '
        'tb_View_Zoom75
        '
        Me.tb_View_Zoom75.Caption = "75%"
        Me.tb_View_Zoom75.Id = 91
        Me.tb_View_Zoom75.Name = "tb_View_Zoom75"
        '
        'tb_View_Zoom50
        '
        Me.tb_View_Zoom50.Caption = "50%"
        Me.tb_View_Zoom50.Id = 92
        Me.tb_View_Zoom50.Name = "tb_View_Zoom50"
        '
        'tb_View_Zoom25
        '
        Me.tb_View_Zoom25.Caption = "25%"
        Me.tb_View_Zoom25.Id = 93
        Me.tb_View_Zoom25.Name = "tb_View_Zoom25"
        '
        'tb_View_ZoomFit
        '
        Me.tb_View_ZoomFit.Caption = "Zoom Fit..."
        Me.tb_View_ZoomFit.Id = 94
        Me.tb_View_ZoomFit.Name = "tb_View_ZoomFit"
        '
        'tb_Edit_clear
        '
        Me.tb_Edit_clear.Caption = "Clear"
        Me.tb_Edit_clear.Id = 95
        Me.tb_Edit_clear.Name = "tb_Edit_clear"
        '
        'tb_Edit_TransferResultsToInitial
        '
        Me.tb_Edit_TransferResultsToInitial.Caption = "Transfer Results To Initial"
        Me.tb_Edit_TransferResultsToInitial.Id = 96
        Me.tb_Edit_TransferResultsToInitial.Name = "tb_Edit_TransferResultsToInitial"
        '
        'tb_Edit_CopyGraphics
        '
        Me.tb_Edit_CopyGraphics.Caption = "Copy Graphics"
        Me.tb_Edit_CopyGraphics.Id = 97
        Me.tb_Edit_CopyGraphics.Name = "tb_Edit_CopyGraphics"
        '
        'tb_Edit_CopyData
        '
        Me.tb_Edit_CopyData.Caption = "Copy Data"
        Me.tb_Edit_CopyData.Id = 98
        Me.tb_Edit_CopyData.Name = "tb_Edit_CopyData"
        '
        'tb_Edit_Duplicate
        '
        Me.tb_Edit_Duplicate.Caption = "D&uplicate"
        Me.tb_Edit_Duplicate.Id = 99
        Me.tb_Edit_Duplicate.Name = "tb_Edit_Duplicate"
        '
        'tb_Edit_Paste
        '
        Me.tb_Edit_Paste.Caption = "&Paste"
        Me.tb_Edit_Paste.Id = 100
        Me.tb_Edit_Paste.Name = "tb_Edit_Paste"
        '
        'tb_Edit_specialconditions
        '
        Me.tb_Edit_specialconditions.Caption = "Special Conditions..."
        Me.tb_Edit_specialconditions.Id = 101
        Me.tb_Edit_specialconditions.Name = "tb_Edit_specialconditions"
        '
        'tb_Edit_DuplicateSpecial
        '
        Me.tb_Edit_DuplicateSpecial.Caption = "Duplicate Special..."
        Me.tb_Edit_DuplicateSpecial.Id = 102
        Me.tb_Edit_DuplicateSpecial.Name = "tb_Edit_DuplicateSpecial"
        '
        'tb_Edit_CreateAnnotation
        '
        Me.tb_Edit_CreateAnnotation.Caption = "Create Annotation"
        Me.tb_Edit_CreateAnnotation.Id = 103
        Me.tb_Edit_CreateAnnotation.Name = "tb_Edit_CreateAnnotation"
        '
        'tb_Edit_SelectLastSelection
        '
        Me.tb_Edit_SelectLastSelection.Caption = "Select Last Selection"
        Me.tb_Edit_SelectLastSelection.Id = 104
        Me.tb_Edit_SelectLastSelection.Name = "tb_Edit_SelectLastSelection"
        '
        'tb_Edit_SelectLinkedPipes
        '
        Me.tb_Edit_SelectLinkedPipes.Caption = "Select Linked Pipes"
        Me.tb_Edit_SelectLinkedPipes.Id = 105
        Me.tb_Edit_SelectLinkedPipes.Name = "tb_Edit_SelectLinkedPipes"
        '
        'tb_Edit_GroupSelect
        '
        Me.tb_Edit_GroupSelect.Caption = "Group Select"
        Me.tb_Edit_GroupSelect.Id = 106
        Me.tb_Edit_GroupSelect.Name = "tb_Edit_GroupSelect"
        '
        'tb_Edit_GroupCreate
        '
        Me.tb_Edit_GroupCreate.Caption = "Group Create"
        Me.tb_Edit_GroupCreate.Id = 107
        Me.tb_Edit_GroupCreate.Name = "tb_Edit_GroupCreate"
        '
        'tb_Edit_GroupManager
        '
        Me.tb_Edit_GroupManager.Caption = "Group Manager"
        Me.tb_Edit_GroupManager.Id = 108
        Me.tb_Edit_GroupManager.Name = "tb_Edit_GroupManager"
        '
        'tb_Edit_RenumberWizard
        '
        Me.tb_Edit_RenumberWizard.Caption = "Renumber Wizard"
        Me.tb_Edit_RenumberWizard.Id = 109
        Me.tb_Edit_RenumberWizard.Name = "tb_Edit_RenumberWizard"
        '
        'tb_Edit_RenumberAutomatic
        '
        Me.tb_Edit_RenumberAutomatic.Caption = "Renumber Automatic"
        Me.tb_Edit_RenumberAutomatic.Id = 110
        Me.tb_Edit_RenumberAutomatic.Name = "tb_Edit_RenumberAutomatic"
        '
        'tb_Edit_RenumberIncrement
        '
        Me.tb_Edit_RenumberIncrement.Caption = "Renumber Increment"
        Me.tb_Edit_RenumberIncrement.Id = 111
        Me.tb_Edit_RenumberIncrement.Name = "tb_Edit_RenumberIncrement"
        '
        'tb_Edit_GlobalPipeEdit
        '
        Me.tb_Edit_GlobalPipeEdit.Caption = "Global &Pipe Edit..."
        Me.tb_Edit_GlobalPipeEdit.Id = 112
        Me.tb_Edit_GlobalPipeEdit.Name = "tb_Edit_GlobalPipeEdit"
        '
        'tb_Window_Output
        '
        Me.tb_Window_Output.Caption = "&Output"
        Me.tb_Window_Output.Id = 113
        Me.tb_Window_Output.Name = "tb_Window_Output"
        Me.tb_Window_Output.ImageOptions.Image = My.Resources.Resources.ti_tb_Window_Output
        '
        'tb_Window_GraphResults
        '
        Me.tb_Window_GraphResults.Caption = "&Graph Results"
        Me.tb_Window_GraphResults.Id = 114
        Me.tb_Window_GraphResults.Name = "tb_Window_GraphResults"
        Me.tb_Window_GraphResults.ImageOptions.Image = My.Resources.Resources.ti_tb_Window_GraphResults
        '
        'tb_Window_ModelData
        '
        Me.tb_Window_ModelData.Caption = "&Model Data"
        Me.tb_Window_ModelData.Id = 115
        Me.tb_Window_ModelData.Name = "tb_Window_ModelData"
        Me.tb_Window_ModelData.ImageOptions.Image = My.Resources.Resources.ti_tb_Window_ModelData
        '
        'tb_ChangeWorkspaceP
        '
        Me.tb_ChangeWorkspaceP.Caption = "Workspace"
        Me.tb_ChangeWorkspaceP.Id = 116
        Me.tb_ChangeWorkspaceP.Name = "tb_ChangeWorkspaceP"
        '
        'tb_Window_VisualReport
        '
        Me.tb_Window_VisualReport.Caption = "&Visual Report"
        Me.tb_Window_VisualReport.Id = 117
        Me.tb_Window_VisualReport.Name = "tb_Window_VisualReport"
        Me.tb_Window_VisualReport.ImageOptions.Image = My.Resources.Resources.ti_tb_Window_VisualReport
        '
        'tb_Window_Workspace
        '
        Me.tb_Window_Workspace.Caption = "&Workspace"
        Me.tb_Window_Workspace.Id = 118
        Me.tb_Window_Workspace.Name = "tb_Window_Workspace"
        Me.tb_Window_Workspace.ImageOptions.Image = My.Resources.Resources.ti_tb_Window_Workspace
        '
        'tb_ChangeModelDataP
        '
        Me.tb_ChangeModelDataP.Caption = "Model Data"
        Me.tb_ChangeModelDataP.Id = 119
        Me.tb_ChangeModelDataP.Name = "tb_ChangeModelDataP"
        '
        'tb_ChangeOutputP
        '
        Me.tb_ChangeOutputP.Caption = "Output"
        Me.tb_ChangeOutputP.Id = 120
        Me.tb_ChangeOutputP.Name = "tb_ChangeOutputP"
        '
        'tb_ChangeGraphResultsP
        '
        Me.tb_ChangeGraphResultsP.Caption = "Graph Results"
        Me.tb_ChangeGraphResultsP.Id = 121
        Me.tb_ChangeGraphResultsP.Name = "tb_ChangeGraphResultsP"
        '
        'tb_ChangeVisualReportP
        '
        Me.tb_ChangeVisualReportP.Caption = "Visual Report"
        Me.tb_ChangeVisualReportP.Id = 122
        Me.tb_ChangeVisualReportP.Name = "tb_ChangeVisualReportP"
        '
        'tb_File_save
        '
        Me.tb_File_save.Caption = "&Save"
        Me.tb_File_save.Id = 123
        Me.tb_File_save.Name = "tb_File_save"
        '
        'tb_File_print
        '
        Me.tb_File_print.Caption = "&Print..."
        Me.tb_File_print.Id = 124
        Me.tb_File_print.Name = "tb_File_print"
        '
        'tb_File_open
        '
        Me.tb_File_open.Caption = "&Open..."
        Me.tb_File_open.Id = 125
        Me.tb_File_open.Name = "tb_File_open"
        '
        'tb_File_Export_PDF
        '
        Me.tb_File_Export_PDF.Caption = "Export to PDF..."
        Me.tb_File_Export_PDF.Id = 126
        Me.tb_File_Export_PDF.Name = "tb_File_Export_PDF"
        '
        'tb_File_PrintPreViewSpecial
        '
        Me.tb_File_PrintPreViewSpecial.Caption = "Print Pre&view..."
        Me.tb_File_PrintPreViewSpecial.Id = 127
        Me.tb_File_PrintPreViewSpecial.Name = "tb_File_PrintPreViewSpecial"
        '
        'tb_File_new
        '
        Me.tb_File_new.Caption = "&New"
        Me.tb_File_new.Id = 128
        Me.tb_File_new.Name = "tb_File_new"
        '
        'tb_File_printsetup
        '
        Me.tb_File_printsetup.Caption = "Print Set&up..."
        Me.tb_File_printsetup.Id = 129
        Me.tb_File_printsetup.Name = "tb_File_printsetup"
        '
        'tb_Options_language_UserSpecified
        '
        Me.tb_Options_language_UserSpecified.Caption = "User Specified..."
        Me.tb_Options_language_UserSpecified.Id = 130
        Me.tb_Options_language_UserSpecified.Name = "tb_Options_language_UserSpecified"
        '
        'tb_Options_ToolbarCustomize
        '
        Me.tb_Options_ToolbarCustomize.Caption = "Customize Toolbar..."
        Me.tb_Options_ToolbarCustomize.Id = 131
        Me.tb_Options_ToolbarCustomize.Name = "tb_Options_ToolbarCustomize"
        '
        'tb_Options_language_Chinese
        '
        Me.tb_Options_language_Chinese.Caption = "Chinese"
        Me.tb_Options_language_Chinese.Id = 132
        Me.tb_Options_language_Chinese.Name = "tb_Options_language_Chinese"
        '
        'tb_Tools_Options
        '
        Me.tb_Tools_Options.Caption = "&Options..."
        Me.tb_Tools_Options.Id = 133
        Me.tb_Tools_Options.Name = "tb_Tools_Options"
        '
        'tb_Arrange_RotateSelectionRight
        '
        Me.tb_Arrange_RotateSelectionRight.Caption = "Rotate Selection Right"
        Me.tb_Arrange_RotateSelectionRight.Id = 134
        Me.tb_Arrange_RotateSelectionRight.Name = "tb_Arrange_RotateSelectionRight"
        '
        'tb_Arrange_RotateSelectionLeft
        '
        Me.tb_Arrange_RotateSelectionLeft.Caption = "Rotate Selection Left"
        Me.tb_Arrange_RotateSelectionLeft.Id = 135
        Me.tb_Arrange_RotateSelectionLeft.Name = "tb_Arrange_RotateSelectionLeft"
        '
        'tb_Arrange_SnaptoGrid
        '
        Me.tb_Arrange_SnaptoGrid.Caption = "Snap to Grid"
        Me.tb_Arrange_SnaptoGrid.Id = 136
        Me.tb_Arrange_SnaptoGrid.Name = "tb_Arrange_SnaptoGrid"
        '
        'tb_Arrange_ShowGrid
        '
        Me.tb_Arrange_ShowGrid.Caption = "Show Grid"
        Me.tb_Arrange_ShowGrid.Id = 137
        Me.tb_Arrange_ShowGrid.Name = "tb_Arrange_ShowGrid"
        '
        'tb_Arrange_Orthogonal
        '
        Me.tb_Arrange_Orthogonal.Caption = "2D &Orthogonal"
        Me.tb_Arrange_Orthogonal.Id = 138
        Me.tb_Arrange_Orthogonal.Name = "tb_Arrange_Orthogonal"
        '
        'tb_Arrange_OrthogonalizeSelected
        '
        Me.tb_Arrange_OrthogonalizeSelected.Caption = "Orthogonalize Selected"
        Me.tb_Arrange_OrthogonalizeSelected.Id = 139
        Me.tb_Arrange_OrthogonalizeSelected.Name = "tb_Arrange_OrthogonalizeSelected"
        '
        'tb_Arrange_FlipVertex
        '
        Me.tb_Arrange_FlipVertex.Caption = "Flip Vertex"
        Me.tb_Arrange_FlipVertex.Id = 140
        Me.tb_Arrange_FlipVertex.Name = "tb_Arrange_FlipVertex"
        '
        'tb_Arrange_ScaleFlipWorkspace
        '
        Me.tb_Arrange_ScaleFlipWorkspace.Caption = "Scale Flip Workspace"
        Me.tb_Arrange_ScaleFlipWorkspace.Id = 141
        Me.tb_Arrange_ScaleFlipWorkspace.Name = "tb_Arrange_ScaleFlipWorkspace"
        '
        'tb_Arrange_SetLocationsToParent
        '
        Me.tb_Arrange_SetLocationsToParent.Caption = "Set Locations To Parent"
        Me.tb_Arrange_SetLocationsToParent.Id = 142
        Me.tb_Arrange_SetLocationsToParent.Name = "tb_Arrange_SetLocationsToParent"
        '
        'tb_Arrange_ResetLabels
        '
        Me.tb_Arrange_ResetLabels.Caption = "Reset Labels"
        Me.tb_Arrange_ResetLabels.Id = 143
        Me.tb_Arrange_ResetLabels.Name = "tb_Arrange_ResetLabels"
        '
        'tb_Arrange_lock
        '
        Me.tb_Arrange_lock.Caption = "Lock"
        Me.tb_Arrange_lock.Id = 144
        Me.tb_Arrange_lock.Name = "tb_Arrange_lock"
        '
        'tb_Arrange_ReverseDirection
        '
        Me.tb_Arrange_ReverseDirection.Caption = "Reverse Direction"
        Me.tb_Arrange_ReverseDirection.Id = 145
        Me.tb_Arrange_ReverseDirection.Name = "tb_Arrange_ReverseDirection"
        '
        'tb_Analysis_Steady
        '
        Me.tb_Analysis_Steady.Caption = "&Steady"
        Me.tb_Analysis_Steady.Id = 146
        Me.tb_Analysis_Steady.Name = "tb_Analysis_Steady"
        '
        'tb_Analysis_Transient
        '
        Me.tb_Analysis_Transient.Caption = "&Transient"
        Me.tb_Analysis_Transient.Id = 147
        Me.tb_Analysis_Transient.Name = "tb_Analysis_Transient"
        '
        'tb_Analysis_GSC_Ignore
        '
        Me.tb_Analysis_GSC_Ignore.Caption = "&Ignore"
        Me.tb_Analysis_GSC_Ignore.Id = 148
        Me.tb_Analysis_GSC_Ignore.Name = "tb_Analysis_GSC_Ignore"
        '
        'tb_Analysis_GSC_USE
        '
        Me.tb_Analysis_GSC_USE.Caption = "&Use"
        Me.tb_Analysis_GSC_USE.Id = 149
        Me.tb_Analysis_GSC_USE.Name = "tb_Analysis_GSC_USE"
        '
        'tb_Analysis_Slurry_Settling
        '
        Me.tb_Analysis_Slurry_Settling.Caption = "Slurry Settling"
        Me.tb_Analysis_Slurry_Settling.Id = 150
        Me.tb_Analysis_Slurry_Settling.Name = "tb_Analysis_Slurry_Settling"
        '
        'tb_Analysis_Slurry_Disable
        '
        Me.tb_Analysis_Slurry_Disable.Caption = "Slurry Disable"
        Me.tb_Analysis_Slurry_Disable.Id = 151
        Me.tb_Analysis_Slurry_Disable.Name = "tb_Analysis_Slurry_Disable"
        '
        'tb_Analysis_SolutionControl
        '
        Me.tb_Analysis_SolutionControl.Caption = "Solution Control"
        Me.tb_Analysis_SolutionControl.Id = 152
        Me.tb_Analysis_SolutionControl.Name = "tb_Analysis_SolutionControl"
        '
        'tb_Analysis_SystemProperties
        '
        Me.tb_Analysis_SystemProperties.Caption = "System Properties"
        Me.tb_Analysis_SystemProperties.Id = 153
        Me.tb_Analysis_SystemProperties.Name = "tb_Analysis_SystemProperties"
        '
        'tb_Analysis_CostSettings
        '
        Me.tb_Analysis_CostSettings.Caption = "Cost Settings"
        Me.tb_Analysis_CostSettings.Id = 154
        Me.tb_Analysis_CostSettings.Name = "tb_Analysis_CostSettings"
        '
        'tb_View_GSCManager
        '
        Me.tb_View_GSCManager.Caption = "GSCManager..."
        Me.tb_View_GSCManager.Id = 155
        Me.tb_View_GSCManager.Name = "tb_View_GSCManager"
        '
        'tb_Analysis_TransientControl
        '
        Me.tb_Analysis_TransientControl.Caption = "Transient Control"
        Me.tb_Analysis_TransientControl.Id = 156
        Me.tb_Analysis_TransientControl.Name = "tb_Analysis_TransientControl"
        '
        'tb_Analysis_OptimizationControl
        '
        Me.tb_Analysis_OptimizationControl.Caption = "Optimization Control"
        Me.tb_Analysis_OptimizationControl.Id = 157
        Me.tb_Analysis_OptimizationControl.Name = "tb_Analysis_OptimizationControl"
        '
        'tb_Analysis_RunModel
        '
        Me.tb_Analysis_RunModel.Caption = "&Run Model"
        Me.tb_Analysis_RunModel.Id = 158
        Me.tb_Analysis_RunModel.Name = "tb_Analysis_RunModel"
        '
        'tb_View_Last
        '
        Me.tb_View_Last.Caption = "Last..."
        Me.tb_View_Last.Id = 159
        Me.tb_View_Last.Name = "tb_View_Last"
        '
        'tb_View_ShowObjectStatus
        '
        Me.tb_View_ShowObjectStatus.Caption = "Show Object Status..."
        Me.tb_View_ShowObjectStatus.Id = 160
        Me.tb_View_ShowObjectStatus.Name = "tb_View_ShowObjectStatus"
        '
        'tb_View_ListUndefined
        '
        Me.tb_View_ListUndefined.Caption = "List Undefined..."
        Me.tb_View_ListUndefined.Id = 161
        Me.tb_View_ListUndefined.Name = "tb_View_ListUndefined"
        '
        'tb_View_ExtendedModelCheck
        '
        Me.tb_View_ExtendedModelCheck.Caption = "Extended Model Check..."
        Me.tb_View_ExtendedModelCheck.Id = 162
        Me.tb_View_ExtendedModelCheck.Name = "tb_View_ExtendedModelCheck"
        '
        'tb_View_Checklist
        '
        Me.tb_View_Checklist.Caption = "Checklist..."
        Me.tb_View_Checklist.Id = 163
        Me.tb_View_Checklist.Name = "tb_View_Checklist"
        '
        'tb_Options_Highlight
        '
        Me.tb_Options_Highlight.Caption = "Highlight"
        Me.tb_Options_Highlight.Id = 164
        Me.tb_Options_Highlight.Name = "tb_Options_Highlight"
        '
        'TB_VIEW_BOOKMARK_SET
        '
        Me.TB_VIEW_BOOKMARK_SET.Caption = "Set..."
        Me.TB_VIEW_BOOKMARK_SET.Id = 165
        Me.TB_VIEW_BOOKMARK_SET.Name = "TB_VIEW_BOOKMARK_SET"
        '
        'TB_VIEW_BOOKMARK_DELETE
        '
        Me.TB_VIEW_BOOKMARK_DELETE.Caption = "Delete..."
        Me.TB_VIEW_BOOKMARK_DELETE.Id = 166
        Me.TB_VIEW_BOOKMARK_DELETE.Name = "TB_VIEW_BOOKMARK_DELETE"
        '
        'TB_VIEW_BOOKMARK_DELETEALL
        '
        Me.TB_VIEW_BOOKMARK_DELETEALL.Caption = "Deleteall..."
        Me.TB_VIEW_BOOKMARK_DELETEALL.Id = 167
        Me.TB_VIEW_BOOKMARK_DELETEALL.Name = "TB_VIEW_BOOKMARK_DELETEALL"
        '
        'TB_VIEW_BOOKMARK_NEXT
        '
        Me.TB_VIEW_BOOKMARK_NEXT.Caption = "Next..."
        Me.TB_VIEW_BOOKMARK_NEXT.Id = 168
        Me.TB_VIEW_BOOKMARK_NEXT.Name = "TB_VIEW_BOOKMARK_NEXT"
        '
        'TB_VIEW_BOOKMARK_PREVIOUS
        '
        Me.TB_VIEW_BOOKMARK_PREVIOUS.Caption = "Previous..."
        Me.TB_VIEW_BOOKMARK_PREVIOUS.Id = 169
        Me.TB_VIEW_BOOKMARK_PREVIOUS.Name = "TB_VIEW_BOOKMARK_PREVIOUS"
        '
        'tb_View_Find
        '
        Me.tb_View_Find.Caption = "Find..."
        Me.tb_View_Find.Id = 170
        Me.tb_View_Find.Name = "tb_View_Find"
        '
        'TB_DEVELOPER_PRINTINDEXES
        '
        Me.TB_DEVELOPER_PRINTINDEXES.Caption = "Print Indexes"
        Me.TB_DEVELOPER_PRINTINDEXES.Id = 171
        Me.TB_DEVELOPER_PRINTINDEXES.Name = "TB_DEVELOPER_PRINTINDEXES"
        '
        'TB_DEVELOPER_PRINT_LABEL_INDEX
        '
        Me.TB_DEVELOPER_PRINT_LABEL_INDEX.Caption = "Print Label Index"
        Me.TB_DEVELOPER_PRINT_LABEL_INDEX.Id = 172
        Me.TB_DEVELOPER_PRINT_LABEL_INDEX.Name = "TB_DEVELOPER_PRINT_LABEL_INDEX"
        '
        'TB_DEVELOPER_PRINTLEGS
        '
        Me.TB_DEVELOPER_PRINTLEGS.Caption = "Print Legs"
        Me.TB_DEVELOPER_PRINTLEGS.Id = 173
        Me.TB_DEVELOPER_PRINTLEGS.Name = "TB_DEVELOPER_PRINTLEGS"
        '
        'TB_DEVELOPER_PRINTLEGTYPES
        '
        Me.TB_DEVELOPER_PRINTLEGTYPES.Caption = "Print Leg Types"
        Me.TB_DEVELOPER_PRINTLEGTYPES.Id = 174
        Me.TB_DEVELOPER_PRINTLEGTYPES.Name = "TB_DEVELOPER_PRINTLEGTYPES"
        '
        'TB_DEVELOPER_EXEMODE
        '
        Me.TB_DEVELOPER_EXEMODE.Caption = "EXE Mode"
        Me.TB_DEVELOPER_EXEMODE.Id = 175
        Me.TB_DEVELOPER_EXEMODE.Name = "TB_DEVELOPER_EXEMODE"
        '
        'TB_DEVELOPER_SOLVERERRORTRAPPING
        '
        Me.TB_DEVELOPER_SOLVERERRORTRAPPING.Caption = "Solver Error Trapping"
        Me.TB_DEVELOPER_SOLVERERRORTRAPPING.Id = 176
        Me.TB_DEVELOPER_SOLVERERRORTRAPPING.Name = "TB_DEVELOPER_SOLVERERRORTRAPPING"
        '
        'TB_DEVELOPER_OPT_DOTPRINT
        '
        Me.TB_DEVELOPER_OPT_DOTPRINT.Caption = "Opt Dot Print"
        Me.TB_DEVELOPER_OPT_DOTPRINT.Id = 177
        Me.TB_DEVELOPER_OPT_DOTPRINT.Name = "TB_DEVELOPER_OPT_DOTPRINT"
        '
        'TB_DEVELOPER_OPT_OPENDOTFILE
        '
        Me.TB_DEVELOPER_OPT_OPENDOTFILE.Caption = "Opt Open Dot File"
        Me.TB_DEVELOPER_OPT_OPENDOTFILE.Id = 178
        Me.TB_DEVELOPER_OPT_OPENDOTFILE.Name = "TB_DEVELOPER_OPT_OPENDOTFILE"
        '
        'TB_DEVELOPER_OPT_DEBUGLINKBASIS
        '
        Me.TB_DEVELOPER_OPT_DEBUGLINKBASIS.Caption = "Opt Debug Link Basis"
        Me.TB_DEVELOPER_OPT_DEBUGLINKBASIS.Id = 179
        Me.TB_DEVELOPER_OPT_DEBUGLINKBASIS.Name = "TB_DEVELOPER_OPT_DEBUGLINKBASIS"
        '
        'TB_DEVELOPER_OPT_DEBUGALL
        '
        Me.TB_DEVELOPER_OPT_DEBUGALL.Caption = "Opt Debug All"
        Me.TB_DEVELOPER_OPT_DEBUGALL.Id = 180
        Me.TB_DEVELOPER_OPT_DEBUGALL.Name = "TB_DEVELOPER_OPT_DEBUGALL"
        '
        'TB_DEVELOPER_HIDEDEVELOPERMENU
        '
        Me.TB_DEVELOPER_HIDEDEVELOPERMENU.Caption = "Hide Developer Menu"
        Me.TB_DEVELOPER_HIDEDEVELOPERMENU.Id = 181
        Me.TB_DEVELOPER_HIDEDEVELOPERMENU.Name = "TB_DEVELOPER_HIDEDEVELOPERMENU"
        '
        'TB_DEVELOPER_LOAD_DEFAULT_TOOLBAR
        '
        Me.TB_DEVELOPER_LOAD_DEFAULT_TOOLBAR.Caption = "Load Default Toolbar"
        Me.TB_DEVELOPER_LOAD_DEFAULT_TOOLBAR.Id = 182
        Me.TB_DEVELOPER_LOAD_DEFAULT_TOOLBAR.Name = "TB_DEVELOPER_LOAD_DEFAULT_TOOLBAR"
        '
        'TB_DEVELOPER_ENABLE_ALL_TB
        '
        Me.TB_DEVELOPER_ENABLE_ALL_TB.Caption = "Enable All Toolbar Items"
        Me.TB_DEVELOPER_ENABLE_ALL_TB.Id = 183
        Me.TB_DEVELOPER_ENABLE_ALL_TB.Name = "TB_DEVELOPER_ENABLE_ALL_TB"
        '
        'TB_DEVELOPER_CHANGETEETOBRANCH
        '
        Me.TB_DEVELOPER_CHANGETEETOBRANCH.Caption = "Change Tee to Branch"
        Me.TB_DEVELOPER_CHANGETEETOBRANCH.Id = 184
        Me.TB_DEVELOPER_CHANGETEETOBRANCH.Name = "TB_DEVELOPER_CHANGETEETOBRANCH"
        '
        'TB_DEVELOPER_CHANGEALLTEESTOBRANCHES
        '
        Me.TB_DEVELOPER_CHANGEALLTEESTOBRANCHES.Caption = "Change All Tees to Branches"
        Me.TB_DEVELOPER_CHANGEALLTEESTOBRANCHES.Id = 185
        Me.TB_DEVELOPER_CHANGEALLTEESTOBRANCHES.Name = "TB_DEVELOPER_CHANGEALLTEESTOBRANCHES"
        '
        'TB_Edit_JoinSelectedPipes
        '
        Me.TB_Edit_JoinSelectedPipes.Caption = "Join Selected Pipes"
        Me.TB_Edit_JoinSelectedPipes.Id = 186
        Me.TB_Edit_JoinSelectedPipes.Name = "TB_Edit_JoinSelectedPipes"
        '
        'TB_DEVELOPER_CLEAR_ARCHIVE
        '
        Me.TB_DEVELOPER_CLEAR_ARCHIVE.Caption = "Clear Archive"
        Me.TB_DEVELOPER_CLEAR_ARCHIVE.Id = 187
        Me.TB_DEVELOPER_CLEAR_ARCHIVE.Name = "TB_DEVELOPER_CLEAR_ARCHIVE"
        '
        'tb_developer_Skyfall
        '
        Me.tb_developer_Skyfall.Caption = "Skyfall"
        Me.tb_developer_Skyfall.Id = 188
        Me.tb_developer_Skyfall.Name = "tb_developer_Skyfall"
        '
        'BreakToCodeToolStripMenuItem
        '
        Me.BreakToCodeToolStripMenuItem.Caption = "Break to Code"
        Me.BreakToCodeToolStripMenuItem.Id = 189
        Me.BreakToCodeToolStripMenuItem.Name = "BreakToCodeToolStripMenuItem"
        '
        'TB_ARRANGE_SEGMENTPIPE_ADD
        '
        Me.TB_ARRANGE_SEGMENTPIPE_ADD.Caption = "&Add"
        Me.TB_ARRANGE_SEGMENTPIPE_ADD.Id = 190
        Me.TB_ARRANGE_SEGMENTPIPE_ADD.Name = "TB_ARRANGE_SEGMENTPIPE_ADD"
        '
        'TB_ARRANGE_SEGMENTPIPE_MANAGER
        '
        Me.TB_ARRANGE_SEGMENTPIPE_MANAGER.Caption = "Segment Manager..."
        Me.TB_ARRANGE_SEGMENTPIPE_MANAGER.Id = 191
        Me.TB_ARRANGE_SEGMENTPIPE_MANAGER.Name = "TB_ARRANGE_SEGMENTPIPE_MANAGER"
        '
        'TB_ARRANGE_PRIMARY_SAVEWINDOWPOSITIONSONEXIT
        '
        Me.TB_ARRANGE_PRIMARY_SAVEWINDOWPOSITIONSONEXIT.Caption = "Save Window Positions on Exit"
        Me.TB_ARRANGE_PRIMARY_SAVEWINDOWPOSITIONSONEXIT.Id = 192
        Me.TB_ARRANGE_PRIMARY_SAVEWINDOWPOSITIONSONEXIT.Name = "TB_ARRANGE_PRIMARY_SAVEWINDOWPOSITIONSONEXIT"
        '
        'tb_View_ZoomOut
        '
        Me.tb_View_ZoomOut.Caption = "Zoom Out..."
        Me.tb_View_ZoomOut.Id = 193
        Me.tb_View_ZoomOut.Name = "tb_View_ZoomOut"
        '
        'tb_View_WorkspaceSize
        '
        Me.tb_View_WorkspaceSize.Caption = "Workspace Size..."
        Me.tb_View_WorkspaceSize.Id = 194
        Me.tb_View_WorkspaceSize.Name = "tb_View_WorkspaceSize"
        '
        'tb_View_DisplayPipesAndJunctions
        '
        Me.tb_View_DisplayPipesAndJunctions.Caption = "Display Pipes And Junctions..."
        Me.tb_View_DisplayPipesAndJunctions.Id = 195
        Me.tb_View_DisplayPipesAndJunctions.Name = "tb_View_DisplayPipesAndJunctions"
        '
        'tb_View_ZoomCustom
        '
        Me.tb_View_ZoomCustom.Caption = "Zoom Custom..."
        Me.tb_View_ZoomCustom.Id = 196
        Me.tb_View_ZoomCustom.Name = "tb_View_ZoomCustom"
        '
        'TB_VIEW_SHOWDATA_ALL
        '
        Me.TB_VIEW_SHOWDATA_ALL.Caption = "All..."
        Me.TB_VIEW_SHOWDATA_ALL.Id = 197
        Me.TB_VIEW_SHOWDATA_ALL.Name = "TB_VIEW_SHOWDATA_ALL"
        '
        'TB_VIEW_SHOWDATA_PIPESANDJUNCTIONS
        '
        Me.TB_VIEW_SHOWDATA_PIPESANDJUNCTIONS.Caption = "Pipes and Junctions"
        Me.TB_VIEW_SHOWDATA_PIPESANDJUNCTIONS.Id = 198
        Me.TB_VIEW_SHOWDATA_PIPESANDJUNCTIONS.Name = "TB_VIEW_SHOWDATA_PIPESANDJUNCTIONS"
        '
        'TB_VIEW_SHOWDATA_PIPES
        '
        Me.TB_VIEW_SHOWDATA_PIPES.Caption = "Pipes..."
        Me.TB_VIEW_SHOWDATA_PIPES.Id = 199
        Me.TB_VIEW_SHOWDATA_PIPES.Name = "TB_VIEW_SHOWDATA_PIPES"
        '
        'TB_VIEW_SHOWDATA_JUNCTIONS
        '
        Me.TB_VIEW_SHOWDATA_JUNCTIONS.Caption = "Junctions..."
        Me.TB_VIEW_SHOWDATA_JUNCTIONS.Id = 200
        Me.TB_VIEW_SHOWDATA_JUNCTIONS.Name = "TB_VIEW_SHOWDATA_JUNCTIONS"
        '
        'TB_VIEW_SHOWDATA_GENERAL
        '
        Me.TB_VIEW_SHOWDATA_GENERAL.Caption = "General..."
        Me.TB_VIEW_SHOWDATA_GENERAL.Id = 201
        Me.TB_VIEW_SHOWDATA_GENERAL.Name = "TB_VIEW_SHOWDATA_GENERAL"
        '
        'tb_View_FlowTotal
        '
        Me.tb_View_FlowTotal.Caption = "Flow Total..."
        Me.tb_View_FlowTotal.Id = 202
        Me.tb_View_FlowTotal.Name = "tb_View_FlowTotal"
        '
        'tb_gr_FolderLoad
        '
        Me.tb_gr_FolderLoad.Caption = "Folder Load"
        Me.tb_gr_FolderLoad.Id = 203
        Me.tb_gr_FolderLoad.Name = "tb_gr_FolderLoad"
        '
        'tb_gr_FolderLoadMenu
        '
        Me.tb_gr_FolderLoadMenu.Caption = "Folder Load Menu"
        Me.tb_gr_FolderLoadMenu.Id = 204
        Me.tb_gr_FolderLoadMenu.Name = "tb_gr_FolderLoadMenu"
        '
        'tb_File_ImportModel
        '
        Me.tb_File_ImportModel.Caption = "Import Piping Layout From"
        Me.tb_File_ImportModel.Id = 205
        Me.tb_File_ImportModel.Name = "tb_File_ImportModel"
        Me.tb_File_ImportModel.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tb_File_GISImport), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_File_Import_EPANet), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_File_Import_PCF), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_file_import_CNF)})
        '
        'tb_File_ExportModel
        '
        Me.tb_File_ExportModel.Caption = "Export Piping Layout To"
        Me.tb_File_ExportModel.Id = 206
        Me.tb_File_ExportModel.Name = "tb_File_ExportModel"
        Me.tb_File_ExportModel.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tb_File_ExportEPANet)})
        '
        'tb_Arrange_WorkspaceDrawMode
        '
        Me.tb_Arrange_WorkspaceDrawMode.Caption = "Pipe Drawing Mode"
        Me.tb_Arrange_WorkspaceDrawMode.Id = 207
        Me.tb_Arrange_WorkspaceDrawMode.Name = "tb_Arrange_WorkspaceDrawMode"
        Me.tb_Arrange_WorkspaceDrawMode.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Arrange_Orthogonal), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Arrange_Isometric), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Arrange_2D)})
        '
        'tb_View_ColorDRs
        '
        Me.tb_View_ColorDRs.Caption = "Colo&r Design Requirements"
        Me.tb_View_ColorDRs.Id = 208
        Me.tb_View_ColorDRs.Name = "tb_View_ColorDRs"
        '
        'tb_Workspace_Paste
        '
        Me.tb_Workspace_Paste.Caption = "Paste"
        Me.tb_Workspace_Paste.Id = 209
        Me.tb_Workspace_Paste.Name = "tb_Workspace_Paste"
        '
        'tb_GR_SelectGraphData
        '
        Me.tb_GR_SelectGraphData.Caption = "Select &Graph Parameters..."
        Me.tb_GR_SelectGraphData.Id = 210
        Me.tb_GR_SelectGraphData.Name = "tb_GR_SelectGraphData"
        '
        'tb_gr_FormatQuick
        '
        Me.tb_gr_FormatQuick.Caption = "&Quick Graph Formatting..."
        Me.tb_gr_FormatQuick.Id = 211
        Me.tb_gr_FormatQuick.Name = "tb_gr_FormatQuick"
        '
        'tb_gr_Create
        '
        Me.tb_gr_Create.Caption = "Create"
        Me.tb_gr_Create.Id = 212
        Me.tb_gr_Create.Name = "tb_gr_Create"
        '
        'tb_gr_save
        '
        Me.tb_gr_save.Caption = "Update Current Graph in List"
        Me.tb_gr_save.Id = 213
        Me.tb_gr_save.Name = "tb_gr_save"
        '
        'tb_gr_Load
        '
        Me.tb_gr_Load.Caption = "Load"
        Me.tb_gr_Load.Id = 214
        Me.tb_gr_Load.Name = "tb_gr_Load"
        '
        'tb_Gr_Rename
        '
        Me.tb_Gr_Rename.Caption = "Rename Graph..."
        Me.tb_Gr_Rename.Id = 215
        Me.tb_Gr_Rename.Name = "tb_Gr_Rename"
        '
        'tb_gr_delete
        '
        Me.tb_gr_delete.Caption = "Delete Graph"
        Me.tb_gr_delete.Id = 216
        Me.tb_gr_delete.Name = "tb_gr_delete"
        '
        'tb_modelData
        '
        Me.tb_modelData.Caption = "Model Data Control"
        Me.tb_modelData.Id = 217
        Me.tb_modelData.Name = "tb_modelData"
        '
        'tb_ModelDataPrint
        '
        Me.tb_ModelDataPrint.Caption = "Model Data Print Content"
        Me.tb_ModelDataPrint.Id = 218
        Me.tb_ModelDataPrint.Name = "tb_ModelDataPrint"
        '
        'tb_ModelDataCopy
        '
        Me.tb_ModelDataCopy.Caption = "Copy"
        Me.tb_ModelDataCopy.Id = 219
        Me.tb_ModelDataCopy.Name = "tb_ModelDataCopy"
        '
        'tb_ExpandAllInput
        '
        Me.tb_ExpandAllInput.Caption = "Expand All Input"
        Me.tb_ExpandAllInput.Id = 220
        Me.tb_ExpandAllInput.Name = "tb_ExpandAllInput"
        '
        'tbWrkspaceHints
        '
        Me.tbWrkspaceHints.Caption = "Workspace Hints"
        Me.tbWrkspaceHints.Id = 221
        Me.tbWrkspaceHints.Name = "tbWrkspaceHints"
        '
        'tb_Workspace_Undo
        '
        Me.tb_Workspace_Undo.Caption = "Undo"
        Me.tb_Workspace_Undo.Id = 222
        Me.tb_Workspace_Undo.Name = "tb_Workspace_Undo"
        Me.tb_Workspace_Undo.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        Me.tb_Workspace_Undo.DropDownControl = Me.ts_Undo
        '
        'tb_Workspace_Cut
        '
        Me.tb_Workspace_Cut.Caption = "Cut"
        Me.tb_Workspace_Cut.Id = 223
        Me.tb_Workspace_Cut.Name = "tb_Workspace_Cut"
        '
        'tb_Workspace_Copy
        '
        Me.tb_Workspace_Copy.Caption = "Copy"
        Me.tb_Workspace_Copy.Id = 224
        Me.tb_Workspace_Copy.Name = "tb_Workspace_Copy"
        '
        'tb_Workspace_Duplicate
        '
        Me.tb_Workspace_Duplicate.Caption = "Duplicate"
        Me.tb_Workspace_Duplicate.Id = 225
        Me.tb_Workspace_Duplicate.Name = "tb_Workspace_Duplicate"
        '
        'tb_Workspace_Delete
        '
        Me.tb_Workspace_Delete.Caption = "Delete"
        Me.tb_Workspace_Delete.Id = 226
        Me.tb_Workspace_Delete.Name = "tb_Workspace_Delete"
        '
        'tsbPoint
        '
        Me.tsbPoint.Caption = "Selection Tool"
        Me.tsbPoint.Id = 227
        Me.tsbPoint.Name = "tsbPoint"
        '
        'tsbPan
        '
        Me.tsbPan.Caption = "Workspace Pan"
        Me.tsbPan.Id = 228
        Me.tsbPan.Name = "tsbPan"
        '
        'tb_Workspace_Find
        '
        Me.tb_Workspace_Find.Caption = "Find"
        Me.tb_Workspace_Find.Id = 229
        Me.tb_Workspace_Find.Name = "tb_Workspace_Find"
        '
        'tb_Workspace_Reverse
        '
        Me.tb_Workspace_Reverse.Caption = "Reverse"
        Me.tb_Workspace_Reverse.Id = 230
        Me.tb_Workspace_Reverse.Name = "tb_Workspace_Reverse"
        '
        'tb_Workspace_RotateIconsLeft
        '
        Me.tb_Workspace_RotateIconsLeft.Caption = "Rotate Icons Left"
        Me.tb_Workspace_RotateIconsLeft.Id = 231
        Me.tb_Workspace_RotateIconsLeft.Name = "tb_Workspace_RotateIconsLeft"
        '
        'tb_Workspace_RotateIconsRight
        '
        Me.tb_Workspace_RotateIconsRight.Caption = "Rotate Icons Right"
        Me.tb_Workspace_RotateIconsRight.Id = 232
        Me.tb_Workspace_RotateIconsRight.Name = "tb_Workspace_RotateIconsRight"
        '
        'tb_Workspace_lock
        '
        Me.tb_Workspace_lock.Caption = "Lock"
        Me.tb_Workspace_lock.Id = 233
        Me.tb_Workspace_lock.Name = "tb_Workspace_lock"
        '
        'tb_Workspace_SelectIcon
        '
        Me.tb_Workspace_SelectIcon.Caption = "Select Icon"
        Me.tb_Workspace_SelectIcon.Id = 234
        Me.tb_Workspace_SelectIcon.Name = "tb_Workspace_SelectIcon"
        '
        'tb_Workspace_LastView
        '
        Me.tb_Workspace_LastView.Caption = "Last View"
        Me.tb_Workspace_LastView.Id = 235
        Me.tb_Workspace_LastView.Name = "tb_Workspace_LastView"
        '
        'TB_ARRANGE_SEGMENTPIPE_ADD_ONE
        '
        Me.TB_ARRANGE_SEGMENTPIPE_ADD_ONE.Caption = "&Add Segment"
        Me.TB_ARRANGE_SEGMENTPIPE_ADD_ONE.Id = 236
        Me.TB_ARRANGE_SEGMENTPIPE_ADD_ONE.Name = "TB_ARRANGE_SEGMENTPIPE_ADD_ONE"
        Me.TB_ARRANGE_SEGMENTPIPE_ADD_ONE.UserData = 1
        '
        'SegmentTop
        '
        Me.SegmentTop.Caption = "Segment Top"
        Me.SegmentTop.Id = 237
        Me.SegmentTop.Name = "SegmentTop"
        '
        'SegmentBottom
        '
        Me.SegmentBottom.Caption = "Segment Bottom"
        Me.SegmentBottom.Id = 238
        Me.SegmentBottom.Name = "SegmentBottom"
        '
        'Segment2
        '
        Me.Segment2.Caption = "Segment 2"
        Me.Segment2.Id = 239
        Me.Segment2.Name = "Segment2"
        Me.Segment2.UserData = 2
        '
        'Segment4
        '
        Me.Segment4.Caption = "Segment 4"
        Me.Segment4.Id = 240
        Me.Segment4.Name = "Segment4"
        Me.Segment4.UserData = 4
        '
        'Segment3
        '
        Me.Segment3.Caption = "Segment 3"
        Me.Segment3.Id = 241
        Me.Segment3.Name = "Segment3"
        Me.Segment3.UserData = 3
        '
        'Segment5
        '
        Me.Segment5.Caption = "Segment 5"
        Me.Segment5.Id = 242
        Me.Segment5.Name = "Segment5"
        Me.Segment5.UserData = 5
        '
        'TB_ARRANGE_SEGMENTPIPE_REMOVE_ONE
        '
        Me.TB_ARRANGE_SEGMENTPIPE_REMOVE_ONE.Caption = "Remove Segment"
        Me.TB_ARRANGE_SEGMENTPIPE_REMOVE_ONE.Id = 243
        Me.TB_ARRANGE_SEGMENTPIPE_REMOVE_ONE.Name = "TB_ARRANGE_SEGMENTPIPE_REMOVE_ONE"
        Me.TB_ARRANGE_SEGMENTPIPE_REMOVE_ONE.UserData = -1
        '
        'TB_OPENSPEC
        '
        Me.TB_OPENSPEC.Caption = "Open Specifications"
        Me.TB_OPENSPEC.Id = 244
        Me.TB_OPENSPEC.Name = "TB_OPENSPEC"
        '
        'tb_Workspace_spec_cond
        '
        Me.tb_Workspace_spec_cond.Caption = "Special Conditions"
        Me.tb_Workspace_spec_cond.Id = 245
        Me.tb_Workspace_spec_cond.Name = "tb_Workspace_spec_cond"
        '
        'tb_Workspace_ListUndefinedObjects
        '
        Me.tb_Workspace_ListUndefinedObjects.Caption = "List Undefined Objects"
        Me.tb_Workspace_ListUndefinedObjects.Id = 246
        Me.tb_Workspace_ListUndefinedObjects.Name = "tb_Workspace_ListUndefinedObjects"
        '
        'tb_Workspace_status
        '
        Me.tb_Workspace_status.Caption = "Status"
        Me.tb_Workspace_status.Id = 247
        Me.tb_Workspace_status.Name = "tb_Workspace_status"
        '
        'tb_Common_Open
        '
        Me.tb_Common_Open.Caption = "Open"
        Me.tb_Common_Open.Id = 248
        Me.tb_Common_Open.Name = "tb_Common_Open"
        '
        'tb_Common_Save
        '
        Me.tb_Common_Save.Caption = "Save"
        Me.tb_Common_Save.Id = 249
        Me.tb_Common_Save.Name = "tb_Common_Save"
        '
        'tb_Common_Print
        '
        Me.tb_Common_Print.Caption = "Print"
        Me.tb_Common_Print.Id = 250
        Me.tb_Common_Print.Name = "tb_Common_Print"
        '
        'TB_WindowReset
        '
        Me.TB_WindowReset.Caption = "Reset Panes"
        Me.TB_WindowReset.Id = 251
        Me.TB_WindowReset.Name = "TB_WindowReset"
        '
        'TB_WindowVert2
        '
        Me.TB_WindowVert2.Caption = "Two Vertical Panes"
        Me.TB_WindowVert2.Id = 252
        Me.TB_WindowVert2.Name = "TB_WindowVert2"
        '
        'tb_WindowHorz2
        '
        Me.tb_WindowHorz2.Caption = "Two &Horizontal Panes"
        Me.tb_WindowHorz2.Id = 253
        Me.tb_WindowHorz2.Name = "tb_WindowHorz2"
        '
        'tb_windowTile4
        '
        Me.tb_windowTile4.Caption = "Four Panes"
        Me.tb_windowTile4.Id = 254
        Me.tb_windowTile4.Name = "tb_windowTile4"
        '
        'tb_Common_ScenarioManager
        '
        Me.tb_Common_ScenarioManager.Caption = "Scenario Manager"
        Me.tb_Common_ScenarioManager.Id = 255
        Me.tb_Common_ScenarioManager.Name = "tb_Common_ScenarioManager"
        '
        'tb_Common_LastScenario
        '
        Me.tb_Common_LastScenario.Caption = "Last Scenario"
        Me.tb_Common_LastScenario.Id = 256
        Me.tb_Common_LastScenario.Name = "tb_Common_LastScenario"
        '
        'tb_Common_SystemProperties
        '
        Me.tb_Common_SystemProperties.Caption = "System Properties"
        Me.tb_Common_SystemProperties.Id = 257
        Me.tb_Common_SystemProperties.Name = "tb_Common_SystemProperties"
        '
        'tb_Common_Checklist
        '
        Me.tb_Common_Checklist.Caption = "Checklist"
        Me.tb_Common_Checklist.Id = 258
        Me.tb_Common_Checklist.Name = "tb_Common_Checklist"
        '
        'tb_Common_Run
        '
        Me.tb_Common_Run.Caption = "Run Model"
        Me.tb_Common_Run.Id = 259
        Me.tb_Common_Run.Name = "tb_Common_Run"
        '
        'tb_VR_Control
        '
        Me.tb_VR_Control.Caption = "Visual Report Control"
        Me.tb_VR_Control.Id = 260
        Me.tb_VR_Control.Name = "tb_VR_Control"
        '
        'TB_VR_LEGEND
        '
        Me.TB_VR_LEGEND.Caption = "Legend"
        Me.TB_VR_LEGEND.Id = 261
        Me.TB_VR_LEGEND.Name = "TB_VR_LEGEND"
        '
        'tb_VR_Create_Annotation
        '
        Me.tb_VR_Create_Annotation.Caption = "Create Annotation"
        Me.tb_VR_Create_Annotation.Id = 262
        Me.tb_VR_Create_Annotation.Name = "tb_VR_Create_Annotation"
        '
        'TB_VR_FONTS
        '
        Me.TB_VR_FONTS.Caption = "Fonts..."
        Me.TB_VR_FONTS.Id = 263
        Me.TB_VR_FONTS.Name = "TB_VR_FONTS"
        '
        'TB_VR_FONT_INC
        '
        Me.TB_VR_FONT_INC.Caption = "Increase Font Size"
        Me.TB_VR_FONT_INC.Id = 264
        Me.TB_VR_FONT_INC.Name = "TB_VR_FONT_INC"
        '
        'TB_VR_FONT_DEC
        '
        Me.TB_VR_FONT_DEC.Caption = "Decrease Font Size"
        Me.TB_VR_FONT_DEC.Id = 265
        Me.TB_VR_FONT_DEC.Name = "TB_VR_FONT_DEC"
        '
        'tb_VR_Copy
        '
        Me.tb_VR_Copy.Caption = "Copy"
        Me.tb_VR_Copy.Id = 266
        Me.tb_VR_Copy.Name = "tb_VR_Copy"
        '
        'tb_OptimizationControlO
        '
        Me.tb_OptimizationControlO.Caption = "Optimization Control O"
        Me.tb_OptimizationControlO.Id = 267
        Me.tb_OptimizationControlO.Name = "tb_OptimizationControlO"
        '
        'tb_LinkSelectedPipesO
        '
        Me.tb_LinkSelectedPipesO.Caption = "Link Selected Pipes"
        Me.tb_LinkSelectedPipesO.Id = 268
        Me.tb_LinkSelectedPipesO.Name = "tb_LinkSelectedPipesO"
        '
        'tb_SelectLinkedPipesO
        '
        Me.tb_SelectLinkedPipesO.Caption = "Select Linked Pipes"
        Me.tb_SelectLinkedPipesO.Id = 269
        Me.tb_SelectLinkedPipesO.Name = "tb_SelectLinkedPipesO"
        '
        'tb_OptimizationSummaryO
        '
        Me.tb_OptimizationSummaryO.Caption = "Optimization Summary O"
        Me.tb_OptimizationSummaryO.Id = 270
        Me.tb_OptimizationSummaryO.Name = "tb_OptimizationSummaryO"
        '
        'tb_OptimizationAssistantO
        '
        Me.tb_OptimizationAssistantO.Caption = "Optimization Assistant O"
        Me.tb_OptimizationAssistantO.Id = 271
        Me.tb_OptimizationAssistantO.Name = "tb_OptimizationAssistantO"
        '
        'tb_Output_OutputControl
        '
        Me.tb_Output_OutputControl.Caption = "Output Control"
        Me.tb_Output_OutputControl.Id = 272
        Me.tb_Output_OutputControl.Name = "tb_Output_OutputControl"
        '
        'tb_Output_PrintFormatOutput
        '
        Me.tb_Output_PrintFormatOutput.Caption = "Output Print Content"
        Me.tb_Output_PrintFormatOutput.Id = 273
        Me.tb_Output_PrintFormatOutput.Name = "tb_Output_PrintFormatOutput"
        '
        'tb_Output_SortOutput
        '
        Me.tb_Output_SortOutput.Caption = "Sort Table By"
        Me.tb_Output_SortOutput.Id = 274
        Me.tb_Output_SortOutput.Name = "tb_Output_SortOutput"
        '
        'tb_Output_TransferResultsToInitial
        '
        Me.tb_Output_TransferResultsToInitial.Caption = "Transfer Results To Initial"
        Me.tb_Output_TransferResultsToInitial.Id = 275
        Me.tb_Output_TransferResultsToInitial.Name = "tb_Output_TransferResultsToInitial"
        '
        'tb_Output_SuggestPump
        '
        Me.tb_Output_SuggestPump.Caption = "Suggest Compressor/Fan"
        Me.tb_Output_SuggestPump.Id = 276
        Me.tb_Output_SuggestPump.Name = "tb_Output_SuggestPump"
        '
        'tb_Output_Copy
        '
        Me.tb_Output_Copy.Caption = "Copy"
        Me.tb_Output_Copy.Id = 277
        Me.tb_Output_Copy.Name = "tb_Output_Copy"
        '
        'tb_Output_GenerateOptimizedScenario
        '
        Me.tb_Output_GenerateOptimizedScenario.Caption = "Generate Disconnected Scenario"
        Me.tb_Output_GenerateOptimizedScenario.Id = 278
        Me.tb_Output_GenerateOptimizedScenario.Name = "tb_Output_GenerateOptimizedScenario"
        '
        'tb_ExpandAllOutput
        '
        Me.tb_ExpandAllOutput.Caption = "Expand All Output"
        Me.tb_ExpandAllOutput.Id = 279
        Me.tb_ExpandAllOutput.Name = "tb_ExpandAllOutput"
        '
        'tb_GR_FormatDetail
        '
        Me.tb_GR_FormatDetail.Caption = "Format Detail"
        Me.tb_GR_FormatDetail.Id = 280
        Me.tb_GR_FormatDetail.Name = "tb_GR_FormatDetail"
        Me.tb_GR_FormatDetail.ImageOptions.Image = My.Resources.Resources.GuideFormatting16x16
        '
        'tb_GR_HotSpot
        '
        Me.tb_GR_HotSpot.Caption = "Hot Spot"
        Me.tb_GR_HotSpot.Id = 281
        Me.tb_GR_HotSpot.Name = "tb_GR_HotSpot"
        '
        'tb_gr_ShowData
        '
        Me.tb_gr_ShowData.Caption = "Show Data"
        Me.tb_gr_ShowData.Id = 282
        Me.tb_gr_ShowData.Name = "tb_gr_ShowData"
        '
        'tb_GR_Legend
        '
        Me.tb_GR_Legend.Caption = "Legend"
        Me.tb_GR_Legend.Id = 283
        Me.tb_GR_Legend.Name = "tb_GR_Legend"
        '
        'tb_GR_Copy
        '
        Me.tb_GR_Copy.Caption = "Copy"
        Me.tb_GR_Copy.Id = 284
        Me.tb_GR_Copy.Name = "tb_GR_Copy"
        '
        'tb_GR_CopyData
        '
        Me.tb_GR_CopyData.Caption = "Copy Data"
        Me.tb_GR_CopyData.Id = 285
        Me.tb_GR_CopyData.Name = "tb_GR_CopyData"
        '
        'tb_Gr_Label
        '
        Me.tb_Gr_Label.Caption = "Label"
        Me.tb_Gr_Label.Id = 286
        Me.tb_Gr_Label.Name = "tb_Gr_Label"
        '
        'tb_Gr_ShowJctOverlay
        '
        Me.tb_Gr_ShowJctOverlay.Caption = "Show Junction Overlay"
        Me.tb_Gr_ShowJctOverlay.Id = 287
        Me.tb_Gr_ShowJctOverlay.Name = "tb_Gr_ShowJctOverlay"
        '
        'tb_P_CustomIcon
        '
        Me.tb_P_CustomIcon.Caption = "Customize Icon..."
        Me.tb_P_CustomIcon.Id = 288
        Me.tb_P_CustomIcon.Name = "tb_P_CustomIcon"
        '
        'tb_Edit_CustomIcon
        '
        Me.tb_Edit_CustomIcon.Caption = "Customize Icon..."
        Me.tb_Edit_CustomIcon.Id = 289
        Me.tb_Edit_CustomIcon.Name = "tb_Edit_CustomIcon"
        '
        'tb_tabH
        '
        Me.tb_tabH.Caption = "Tabs Horizontal"
        Me.tb_tabH.Id = 290
        Me.tb_tabH.Name = "tb_tabH"
        '
        'tbTabV
        '
        Me.tbTabV.Caption = "Tabs Vertical"
        Me.tbTabV.Id = 291
        Me.tbTabV.Name = "tbTabV"
        '
        'tb_tabReset
        '
        Me.tb_tabReset.Caption = "Reset Tabs"
        Me.tb_tabReset.Id = 292
        Me.tb_tabReset.Name = "tb_tabReset"
        '
        'TB_SHOWHEADER_OP
        '
        Me.TB_SHOWHEADER_OP.Caption = "Show"
        Me.TB_SHOWHEADER_OP.Id = 293
        Me.TB_SHOWHEADER_OP.Name = "TB_SHOWHEADER_OP"
        '
        'TB_ZOOMHEADER_WS
        '
        Me.TB_ZOOMHEADER_WS.Caption = "Zoom"
        Me.TB_ZOOMHEADER_WS.Id = 294
        Me.TB_ZOOMHEADER_WS.Name = "TB_ZOOMHEADER_WS"
        '
        'TB_ZOOM100
        '
        Me.TB_ZOOM100.Caption = "100%"
        Me.TB_ZOOM100.Id = 295
        Me.TB_ZOOM100.Name = "TB_ZOOM100"
        '
        'tb_Workspace_ZoomIn
        '
        Me.tb_Workspace_ZoomIn.Caption = "Zoom In"
        Me.tb_Workspace_ZoomIn.Id = 296
        Me.tb_Workspace_ZoomIn.Name = "tb_Workspace_ZoomIn"
        '
        'tb_Workspace_ZoomOut
        '
        Me.tb_Workspace_ZoomOut.Caption = "Zoom Out"
        Me.tb_Workspace_ZoomOut.Id = 297
        Me.tb_Workspace_ZoomOut.Name = "tb_Workspace_ZoomOut"
        '
        'tb_GR_GraphFormatting
        '
        Me.tb_GR_GraphFormatting.Caption = "Graph Formatting"
        Me.tb_GR_GraphFormatting.Id = 298
        Me.tb_GR_GraphFormatting.Name = "tb_GR_GraphFormatting"
        '
        'tb_WindowHorz3
        '
        Me.tb_WindowHorz3.Caption = "Three Horizontal Panes"
        Me.tb_WindowHorz3.Id = 299
        Me.tb_WindowHorz3.Name = "tb_WindowHorz3"
        '
        'tb_tools_Integration_Query
        '
        Me.tb_tools_Integration_Query.Caption = "Integration Query..."
        Me.tb_tools_Integration_Query.Id = 300
        Me.tb_tools_Integration_Query.Name = "tb_tools_Integration_Query"
        '
        'tb_Help_UserGuides_Quick_Start_English
        '
        Me.tb_Help_UserGuides_Quick_Start_English.Caption = "&English Units..."
        Me.tb_Help_UserGuides_Quick_Start_English.Id = 301
        Me.tb_Help_UserGuides_Quick_Start_English.Name = "tb_Help_UserGuides_Quick_Start_English"
        '
        'tb_Help_UserGuides_Quick_Start_SI
        '
        Me.tb_Help_UserGuides_Quick_Start_SI.Caption = "&Metric Units..."
        Me.tb_Help_UserGuides_Quick_Start_SI.Id = 302
        Me.tb_Help_UserGuides_Quick_Start_SI.Name = "tb_Help_UserGuides_Quick_Start_SI"
        '
        'tb_Help_QuickStartVideoEnglish
        '
        Me.tb_Help_QuickStartVideoEnglish.Caption = "&English Units..."
        Me.tb_Help_QuickStartVideoEnglish.Id = 303
        Me.tb_Help_QuickStartVideoEnglish.Name = "tb_Help_QuickStartVideoEnglish"
        '
        'tb_Help_QuickStartVideoSI
        '
        Me.tb_Help_QuickStartVideoSI.Caption = "&Metric Units..."
        Me.tb_Help_QuickStartVideoSI.Id = 304
        Me.tb_Help_QuickStartVideoSI.Name = "tb_Help_QuickStartVideoSI"
        '
        'tb_Help_VideoTutorial
        '
        Me.tb_Help_VideoTutorial.Caption = "Video Tutorial"
        Me.tb_Help_VideoTutorial.Id = 305
        Me.tb_Help_VideoTutorial.Name = "tb_Help_VideoTutorial"
        '
        'tb_Help_TechnicalSeminars
        '
        Me.tb_Help_TechnicalSeminars.Caption = "Technical Seminars"
        Me.tb_Help_TechnicalSeminars.Id = 306
        Me.tb_Help_TechnicalSeminars.Name = "tb_Help_TechnicalSeminars"
        '
        'tb_Help_FlowExpertPackage
        '
        Me.tb_Help_FlowExpertPackage.Caption = "Flow Expert Package"
        Me.tb_Help_FlowExpertPackage.Id = 307
        Me.tb_Help_FlowExpertPackage.Name = "tb_Help_FlowExpertPackage"
        '
        'tb_Help_Bug
        '
        Me.tb_Help_Bug.Caption = "Bug"
        Me.tb_Help_Bug.Id = 308
        Me.tb_Help_Bug.Name = "tb_Help_Bug"
        '
        'tb_help_webSubscriptions
        '
        Me.tb_help_webSubscriptions.Caption = "&Notifications..."
        Me.tb_help_webSubscriptions.Id = 309
        Me.tb_help_webSubscriptions.Name = "tb_help_webSubscriptions"
        '
        'tb_Analysis_Cost_DontCalc
        '
        Me.tb_Analysis_Cost_DontCalc.Caption = "Do Not Calculate Cost"
        Me.tb_Analysis_Cost_DontCalc.Id = 310
        Me.tb_Analysis_Cost_DontCalc.Name = "tb_Analysis_Cost_DontCalc"
        '
        'tb_Analysis_Cost_PumpEnergy
        '
        Me.tb_Analysis_Cost_PumpEnergy.Caption = "Compressor/Fan Energy Only"
        Me.tb_Analysis_Cost_PumpEnergy.Id = 311
        Me.tb_Analysis_Cost_PumpEnergy.Name = "tb_Analysis_Cost_PumpEnergy"
        '
        'tb_Analysis_Cost_Calculate
        '
        Me.tb_Analysis_Cost_Calculate.Caption = "Calculate Cost"
        Me.tb_Analysis_Cost_Calculate.Id = 312
        Me.tb_Analysis_Cost_Calculate.Name = "tb_Analysis_Cost_Calculate"
        '
        'ts_View_Select
        '
        Me.ts_View_Select.Caption = "Select"
        Me.ts_View_Select.Id = 313
        Me.ts_View_Select.Name = "ts_View_Select"
        '
        'tb_View_ShowMap
        '
        Me.tb_View_ShowMap.Caption = "Show Map..."
        Me.tb_View_ShowMap.Id = 314
        Me.tb_View_ShowMap.Name = "tb_View_ShowMap"
        '
        'ts_View_Pan
        '
        Me.ts_View_Pan.Caption = "Pan"
        Me.ts_View_Pan.Id = 315
        Me.ts_View_Pan.Name = "ts_View_Pan"
        '
        'tb_IconRotations
        '
        Me.tb_IconRotations.Caption = "Icon Rotations"
        Me.tb_IconRotations.Id = 316
        Me.tb_IconRotations.Name = "tb_IconRotations"
        '
        'tb_IconRotationsOld
        '
        Me.tb_IconRotationsOld.Caption = "Icon Rotations Old"
        Me.tb_IconRotationsOld.Id = 317
        Me.tb_IconRotationsOld.Name = "tb_IconRotationsOld"
        '
        'TB_ZOOMHEADER_VR
        '
        Me.TB_ZOOMHEADER_VR.Caption = "Zoom"
        Me.TB_ZOOMHEADER_VR.Id = 318
        Me.TB_ZOOMHEADER_VR.Name = "TB_ZOOMHEADER_VR"
        '
        'tb_VR_ZoomIn
        '
        Me.tb_VR_ZoomIn.Caption = "Zoom In"
        Me.tb_VR_ZoomIn.Id = 319
        Me.tb_VR_ZoomIn.Name = "tb_VR_ZoomIn"
        '
        'TB_ZOOM100alt
        '
        Me.TB_ZOOM100alt.Caption = "100%"
        Me.TB_ZOOM100alt.Id = 320
        Me.TB_ZOOM100alt.Name = "TB_ZOOM100alt"
        '
        'AlternateIconsToolStripMenuItem
        '
        Me.AlternateIconsToolStripMenuItem.Caption = "Alternate Icons"
        Me.AlternateIconsToolStripMenuItem.Id = 321
        Me.AlternateIconsToolStripMenuItem.Name = "AlternateIconsToolStripMenuItem"
        '
        'tb_gr_NewGroup
        '
        Me.tb_gr_NewGroup.Caption = "New Group"
        Me.tb_gr_NewGroup.Id = 322
        Me.tb_gr_NewGroup.Name = "tb_gr_NewGroup"
        '
        'tb_gr_AddNewGroup
        '
        Me.tb_gr_AddNewGroup.Caption = "Add New Group"
        Me.tb_gr_AddNewGroup.Id = 323
        Me.tb_gr_AddNewGroup.Name = "tb_gr_AddNewGroup"
        '
        'tb_gr_LoadInNewTab
        '
        Me.tb_gr_LoadInNewTab.Caption = "Load In New Tab"
        Me.tb_gr_LoadInNewTab.Id = 324
        Me.tb_gr_LoadInNewTab.Name = "tb_gr_LoadInNewTab"
        '
        'tb_Common_OutputControl
        '
        Me.tb_Common_OutputControl.Caption = "Output Control"
        Me.tb_Common_OutputControl.Id = 325
        Me.tb_Common_OutputControl.Name = "tb_Common_OutputControl"
        '
        'Remove2
        '
        Me.Remove2.Caption = "Remove 2"
        Me.Remove2.Id = 326
        Me.Remove2.Name = "Remove2"
        Me.Remove2.UserData = -2
        '
        'Remove3
        '
        Me.Remove3.Caption = "Remove 3"
        Me.Remove3.Id = 327
        Me.Remove3.Name = "Remove3"
        Me.Remove3.UserData = -3
        '
        'Remove4
        '
        Me.Remove4.Caption = "Remove 4"
        Me.Remove4.Id = 328
        Me.Remove4.Name = "Remove4"
        Me.Remove4.UserData = -4
        '
        'Remove5
        '
        Me.Remove5.Caption = "Remove 5"
        Me.Remove5.Id = 329
        Me.Remove5.Name = "Remove5"
        Me.Remove5.UserData = -5
        '
        'TB_ARRANGE_SEGMENTPIPE_REMOVE
        '
        Me.TB_ARRANGE_SEGMENTPIPE_REMOVE.Caption = "Remove &One"
        Me.TB_ARRANGE_SEGMENTPIPE_REMOVE.Id = 330
        Me.TB_ARRANGE_SEGMENTPIPE_REMOVE.Name = "TB_ARRANGE_SEGMENTPIPE_REMOVE"
        '
        'TB_WindowVert3
        '
        Me.TB_WindowVert3.Caption = "Three Vertical Panes"
        Me.TB_WindowVert3.Id = 331
        Me.TB_WindowVert3.Name = "TB_WindowVert3"
        '
        'ToggleDockScenarioTab
        '
        Me.ToggleDockScenarioTab.Caption = "Dock Scenario Tab"
        Me.ToggleDockScenarioTab.Id = 332
        Me.ToggleDockScenarioTab.Name = "ToggleDockScenarioTab"
        '
        'tb_Help_UserGuides_Standard_English
        '
        Me.tb_Help_UserGuides_Standard_English.Caption = "&English Units..."
        Me.tb_Help_UserGuides_Standard_English.Id = 333
        Me.tb_Help_UserGuides_Standard_English.Name = "tb_Help_UserGuides_Standard_English"
        '
        'tb_Help_UserGuides_Modules_English
        '
        Me.tb_Help_UserGuides_Modules_English.Caption = "&English Units..."
        Me.tb_Help_UserGuides_Modules_English.Id = 334
        Me.tb_Help_UserGuides_Modules_English.Name = "tb_Help_UserGuides_Modules_English"
        '
        'tb_Help_UserGuides_Modules_SI
        '
        Me.tb_Help_UserGuides_Modules_SI.Caption = "&Metric Units..."
        Me.tb_Help_UserGuides_Modules_SI.Id = 335
        Me.tb_Help_UserGuides_Modules_SI.Name = "tb_Help_UserGuides_Modules_SI"
        '
        'tb_Help_UserGuides_SlurryModules_English
        '
        Me.tb_Help_UserGuides_SlurryModules_English.Caption = "&English Units..."
        Me.tb_Help_UserGuides_SlurryModules_English.Id = 336
        Me.tb_Help_UserGuides_SlurryModules_English.Name = "tb_Help_UserGuides_SlurryModules_English"
        '
        'tb_Help_UserGuides_SlurryModules_SI
        '
        Me.tb_Help_UserGuides_SlurryModules_SI.Caption = "&Metric Units..."
        Me.tb_Help_UserGuides_SlurryModules_SI.Id = 337
        Me.tb_Help_UserGuides_SlurryModules_SI.Name = "tb_Help_UserGuides_SlurryModules_SI"
        '
        'tb_Analysis_ExtendedOpt
        '
        Me.tb_Analysis_ExtendedOpt.Caption = "Extended Options..."
        Me.tb_Analysis_ExtendedOpt.Id = 338
        Me.tb_Analysis_ExtendedOpt.Name = "tb_Analysis_ExtendedOpt"
        '
        'tb_Analysis_AutoSize_SinglePipeline
        '
        Me.tb_Analysis_AutoSize_SinglePipeline.Caption = "Single Pipeline"
        Me.tb_Analysis_AutoSize_SinglePipeline.Id = 339
        Me.tb_Analysis_AutoSize_SinglePipeline.Name = "tb_Analysis_AutoSize_SinglePipeline"
        '
        'tb_Analysis_AutoSize_Network
        '
        Me.tb_Analysis_AutoSize_Network.Caption = "Network"
        Me.tb_Analysis_AutoSize_Network.Id = 340
        Me.tb_Analysis_AutoSize_Network.Name = "tb_Analysis_AutoSize_Network"
        '
        'tb_Analysis_AutoSize_NotUsed
        '
        Me.tb_Analysis_AutoSize_NotUsed.Caption = "Not Used"
        Me.tb_Analysis_AutoSize_NotUsed.Id = 341
        Me.tb_Analysis_AutoSize_NotUsed.Name = "tb_Analysis_AutoSize_NotUsed"
        '
        'tb_Tools_DesignAlerts
        '
        Me.tb_Tools_DesignAlerts.Caption = "Design Alerts..."
        Me.tb_Tools_DesignAlerts.Id = 342
        Me.tb_Tools_DesignAlerts.Name = "tb_Tools_DesignAlerts"
        '
        'tb_File_GISImport
        '
        Me.tb_File_GISImport.Caption = "GIS Shapefile (.shp)..."
        Me.tb_File_GISImport.Id = 343
        Me.tb_File_GISImport.Name = "tb_File_GISImport"
        '
        'tb_gr_LoadSetsSame
        '
        Me.tb_gr_LoadSetsSame.Caption = "Load Sets Same"
        Me.tb_gr_LoadSetsSame.Id = 344
        Me.tb_gr_LoadSetsSame.Name = "tb_gr_LoadSetsSame"
        '
        'tb_gr_LoadAllInSameGraph
        '
        Me.tb_gr_LoadAllInSameGraph.Caption = "Load All In Same Graph"
        Me.tb_gr_LoadAllInSameGraph.Id = 345
        Me.tb_gr_LoadAllInSameGraph.Name = "tb_gr_LoadAllInSameGraph"
        '
        'tb_gr_GroupSaveLayout
        '
        Me.tb_gr_GroupSaveLayout.Caption = "Group Save Layout"
        Me.tb_gr_GroupSaveLayout.Id = 346
        Me.tb_gr_GroupSaveLayout.Name = "tb_gr_GroupSaveLayout"
        '
        'tb_gr_GroupLoadLayout
        '
        Me.tb_gr_GroupLoadLayout.Caption = "Group Load Layout"
        Me.tb_gr_GroupLoadLayout.Id = 347
        Me.tb_gr_GroupLoadLayout.Name = "tb_gr_GroupLoadLayout"
        '
        'tb_Analysis_NFPAConfig_Quick
        '
        Me.tb_Analysis_NFPAConfig_Quick.Caption = "Quick"
        Me.tb_Analysis_NFPAConfig_Quick.Id = 348
        Me.tb_Analysis_NFPAConfig_Quick.Name = "tb_Analysis_NFPAConfig_Quick"
        '
        'tb_Analysis_NFPAConfig_Exhaustive
        '
        Me.tb_Analysis_NFPAConfig_Exhaustive.Caption = "&Use"
        Me.tb_Analysis_NFPAConfig_Exhaustive.Id = 349
        Me.tb_Analysis_NFPAConfig_Exhaustive.Name = "tb_Analysis_NFPAConfig_Exhaustive"
        '
        'tb_Tools_NFPAOptions
        '
        Me.tb_Tools_NFPAOptions.Caption = "Select NFPA Group..."
        Me.tb_Tools_NFPAOptions.Id = 350
        Me.tb_Tools_NFPAOptions.Name = "tb_Tools_NFPAOptions"
        '
        'tb_gr_GraphSetCopy
        '
        Me.tb_gr_GraphSetCopy.Caption = "Duplicate Graph..."
        Me.tb_gr_GraphSetCopy.Id = 351
        Me.tb_gr_GraphSetCopy.Name = "tb_gr_GraphSetCopy"
        '
        'tb_gr_GraphMoveUp
        '
        Me.tb_gr_GraphMoveUp.Caption = "Move Graph Up"
        Me.tb_gr_GraphMoveUp.Id = 352
        Me.tb_gr_GraphMoveUp.Name = "tb_gr_GraphMoveUp"
        '
        'tb_gr_GraphMoveDown
        '
        Me.tb_gr_GraphMoveDown.Caption = "Move Graph Down"
        Me.tb_gr_GraphMoveDown.Id = 353
        Me.tb_gr_GraphMoveDown.Name = "tb_gr_GraphMoveDown"
        '
        'tb_gr_PrintAll
        '
        Me.tb_gr_PrintAll.Caption = "Print All"
        Me.tb_gr_PrintAll.Id = 354
        Me.tb_gr_PrintAll.Name = "tb_gr_PrintAll"
        '
        'tb_Analysis_NFPAConfig_Disabled
        '
        Me.tb_Analysis_NFPAConfig_Disabled.Caption = "&Ignore"
        Me.tb_Analysis_NFPAConfig_Disabled.Id = 355
        Me.tb_Analysis_NFPAConfig_Disabled.Name = "tb_Analysis_NFPAConfig_Disabled"
        '
        'TB_EDIT_GLOBALJCTTURBINE
        '
        Me.TB_EDIT_GLOBALJCTTURBINE.Caption = "Turbine"
        Me.TB_EDIT_GLOBALJCTTURBINE.Id = 356
        Me.TB_EDIT_GLOBALJCTTURBINE.Name = "TB_EDIT_GLOBALJCTTURBINE"
        '
        'tb_Gr_LoadSetsInNewTabs
        '
        Me.tb_Gr_LoadSetsInNewTabs.Caption = "Load Sets In New Tabs"
        Me.tb_Gr_LoadSetsInNewTabs.Id = 357
        Me.tb_Gr_LoadSetsInNewTabs.Name = "tb_Gr_LoadSetsInNewTabs"
        '
        'tb_gr_GraphDeleteItems
        '
        Me.tb_gr_GraphDeleteItems.Caption = "Graph Delete Items"
        Me.tb_gr_GraphDeleteItems.Id = 358
        Me.tb_gr_GraphDeleteItems.Name = "tb_gr_GraphDeleteItems"
        '
        'tb_gr_FolderCloseItems
        '
        Me.tb_gr_FolderCloseItems.Caption = "Folder Close Items"
        Me.tb_gr_FolderCloseItems.Id = 359
        Me.tb_gr_FolderCloseItems.Name = "tb_gr_FolderCloseItems"
        '
        'tb_Arrange_Isometric
        '
        Me.tb_Arrange_Isometric.Caption = "&Isometric"
        Me.tb_Arrange_Isometric.Id = 360
        Me.tb_Arrange_Isometric.Name = "tb_Arrange_Isometric"
        '
        'tb_Analysis_PFA_Ignore
        '
        Me.tb_Analysis_PFA_Ignore.Caption = "&Ignore"
        Me.tb_Analysis_PFA_Ignore.Id = 361
        Me.tb_Analysis_PFA_Ignore.Name = "tb_Analysis_PFA_Ignore"
        '
        'tb_Analysis_PFA_Use
        '
        Me.tb_Analysis_PFA_Use.Caption = "&Use"
        Me.tb_Analysis_PFA_Use.Id = 362
        Me.tb_Analysis_PFA_Use.Name = "tb_Analysis_PFA_Use"
        '
        'tb_tools_ExcelExportManager
        '
        Me.tb_tools_ExcelExportManager.Caption = "Excel Export Manager..."
        Me.tb_tools_ExcelExportManager.Id = 363
        Me.tb_tools_ExcelExportManager.Name = "tb_tools_ExcelExportManager"
        '
        'tb_ExcelForm
        '
        Me.tb_ExcelForm.Caption = "Excel Export Manager..."
        Me.tb_ExcelForm.Id = 364
        Me.tb_ExcelForm.Name = "tb_ExcelForm"
        '
        'tb_Analysis_PulsationSetup
        '
        Me.tb_Analysis_PulsationSetup.Caption = "Pulsation Setup"
        Me.tb_Analysis_PulsationSetup.Id = 365
        Me.tb_Analysis_PulsationSetup.Name = "tb_Analysis_PulsationSetup"
        '
        'tb_Help_UserForum
        '
        Me.tb_Help_UserForum.Caption = "User Forum"
        Me.tb_Help_UserForum.Id = 366
        Me.tb_Help_UserForum.Name = "tb_Help_UserForum"
        '
        'tb_Optimization_OpenSizePanel
        '
        Me.tb_Optimization_OpenSizePanel.Caption = "Open Size Panel..."
        Me.tb_Optimization_OpenSizePanel.Id = 367
        Me.tb_Optimization_OpenSizePanel.Name = "tb_Optimization_OpenSizePanel"
        '
        'tb_gr_MultiScenario
        '
        Me.tb_gr_MultiScenario.Caption = "Multi Scenario"
        Me.tb_gr_MultiScenario.Id = 368
        Me.tb_gr_MultiScenario.Name = "tb_gr_MultiScenario"
        '
        'tb_File_Import_EPANet
        '
        Me.tb_File_Import_EPANet.Caption = "EPANET (.inp)..."
        Me.tb_File_Import_EPANet.Id = 369
        Me.tb_File_Import_EPANet.Name = "tb_File_Import_EPANet"
        '
        'tb_File_Import_PCF
        '
        Me.tb_File_Import_PCF.Caption = "Piping Component File (.pcf)..."
        Me.tb_File_Import_PCF.Id = 370
        Me.tb_File_Import_PCF.Name = "tb_File_Import_PCF"
        '
        'tb_file_import_CNF
        '
        Me.tb_file_import_CNF.Caption = "CAESAR II Neutral File (.cii)..."
        Me.tb_file_import_CNF.Id = 371
        Me.tb_file_import_CNF.Name = "tb_file_import_CNF"
        '
        'tb_File_ExportOutputToExcel
        '
        Me.tb_File_ExportOutputToExcel.Caption = "Export Output to Excel..."
        Me.tb_File_ExportOutputToExcel.Id = 372
        Me.tb_File_ExportOutputToExcel.Name = "tb_File_ExportOutputToExcel"
        '
        'tb_File_ExportEPANet
        '
        Me.tb_File_ExportEPANet.Caption = "EPANET (.inp)..."
        Me.tb_File_ExportEPANet.Id = 373
        Me.tb_File_ExportEPANet.Name = "tb_File_ExportEPANet"
        '
        'tb_File_ExportExcelNow
        '
        Me.tb_File_ExportExcelNow.Caption = "Export Now"
        Me.tb_File_ExportExcelNow.Id = 374
        Me.tb_File_ExportExcelNow.Name = "tb_File_ExportExcelNow"
        '
        'tb_Arrange_2D
        '
        Me.tb_Arrange_2D.Caption = "2D &Freeform"
        Me.tb_Arrange_2D.Id = 375
        Me.tb_Arrange_2D.Name = "tb_Arrange_2D"
        '
        'tb_tools_MultiConditionEvents
        '
        Me.tb_tools_MultiConditionEvents.Caption = "Multi Condition Events..."
        Me.tb_tools_MultiConditionEvents.Id = 376
        Me.tb_tools_MultiConditionEvents.Name = "tb_tools_MultiConditionEvents"
        '
        'tb_Window_Sizing
        '
        Me.tb_Window_Sizing.Caption = "&Sizing"
        Me.tb_Window_Sizing.Id = 377
        Me.tb_Window_Sizing.Name = "tb_Window_Sizing"
        '
        'tb_Tools_SizingLockCurrent
        '
        Me.tb_Tools_SizingLockCurrent.Caption = "Lock Panel"
        Me.tb_Tools_SizingLockCurrent.Id = 378
        Me.tb_Tools_SizingLockCurrent.Name = "tb_Tools_SizingLockCurrent"
        '
        'tb_Sizing_LockAllSizing
        '
        Me.tb_Sizing_LockAllSizing.Caption = "Lock All Panels"
        Me.tb_Sizing_LockAllSizing.Id = 379
        Me.tb_Sizing_LockAllSizing.Name = "tb_Sizing_LockAllSizing"
        '
        'tb_Tools_UnlockSizing
        '
        Me.tb_Tools_UnlockSizing.Caption = "Unlock All Panels"
        Me.tb_Tools_UnlockSizing.Id = 380
        Me.tb_Tools_UnlockSizing.Name = "tb_Tools_UnlockSizing"
        '
        'ts_sm_Arrange_Segments
        '
        Me.ts_sm_Arrange_Segments.Caption = "Add/Remove &Segments"
        Me.ts_sm_Arrange_Segments.Id = 381
        Me.ts_sm_Arrange_Segments.Name = "ts_sm_Arrange_Segments"
        Me.ts_sm_Arrange_Segments.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.TB_ARRANGE_SEGMENTPIPE_ADD), New DevExpress.XtraBars.LinkPersistInfo(Me.SegmentTop), New DevExpress.XtraBars.LinkPersistInfo(Me.SegmentBottom), New DevExpress.XtraBars.LinkPersistInfo(Me.Segment2), New DevExpress.XtraBars.LinkPersistInfo(Me.Segment4), New DevExpress.XtraBars.LinkPersistInfo(Me.Segment3), New DevExpress.XtraBars.LinkPersistInfo(Me.Segment5), New DevExpress.XtraBars.LinkPersistInfo(Me.Remove2), New DevExpress.XtraBars.LinkPersistInfo(Me.Remove3), New DevExpress.XtraBars.LinkPersistInfo(Me.Remove4), New DevExpress.XtraBars.LinkPersistInfo(Me.Remove5), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_ARRANGE_SEGMENTPIPE_REMOVE)})
        '
        'ts_P_Arrange_Segments
        '
        Me.ts_P_Arrange_Segments.Caption = "Add/Remove &Segments"
        Me.ts_P_Arrange_Segments.Id = 382
        Me.ts_P_Arrange_Segments.Name = "ts_P_Arrange_Segments"
        Me.ts_P_Arrange_Segments.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.TB_ARRANGE_SEGMENTPIPE_ADD), New DevExpress.XtraBars.LinkPersistInfo(Me.SegmentTop), New DevExpress.XtraBars.LinkPersistInfo(Me.SegmentBottom), New DevExpress.XtraBars.LinkPersistInfo(Me.Segment2), New DevExpress.XtraBars.LinkPersistInfo(Me.Segment4), New DevExpress.XtraBars.LinkPersistInfo(Me.Segment3), New DevExpress.XtraBars.LinkPersistInfo(Me.Segment5), New DevExpress.XtraBars.LinkPersistInfo(Me.Remove2), New DevExpress.XtraBars.LinkPersistInfo(Me.Remove3), New DevExpress.XtraBars.LinkPersistInfo(Me.Remove4), New DevExpress.XtraBars.LinkPersistInfo(Me.Remove5), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_ARRANGE_SEGMENTPIPE_REMOVE)})
        '
        'TB_GLOBAL_EDIT
        '
        Me.TB_GLOBAL_EDIT.Caption = "Global &Junction Edit"
        Me.TB_GLOBAL_EDIT.Id = 383
        Me.TB_GLOBAL_EDIT.Name = "TB_GLOBAL_EDIT"
        Me.TB_GLOBAL_EDIT.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.TB_EDIT_GLOBALJUNCTIONEDIT_CURRENT), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_EDIT_GLOBALJCTAREA_CHANGE), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_EDIT_GLOBALJCTFLOW_KNOWN), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_EDIT_GLOBALJCTPRESSURE_KNOWN), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_EDIT_GLOBALJCTELBOW), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_EDIT_GLOBALJCTBRANCH), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_EDIT_GLOBALJCTCHECK_VALVE), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_EDIT_GLOBALJCTCONTROL_VALVE), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_EDIT_GLOBALJCTDEAD_END), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_EDIT_GLOBALJCTGAS_ACCUMULATOR), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_EDIT_GLOBALJCTGENCOMP), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_EDIT_GLOBALJCTHEAT_EXCH), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_EDIT_GLOBALJCTJET_PUMP), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_EDIT_GLOBALJCTLIQUID_ACCUMULATOR), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_EDIT_GLOBALJCTORIFICE), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_EDIT_GLOBALJCTPUMP), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_EDIT_GLOBALJCTRELIEF_VALVE), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_EDIT_GLOBALJCTRESERVOIR), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_EDIT_GLOBALJCTSCREEN_LOSS), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_EDIT_GLOBALJCTSEPARATOR), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_EDIT_GLOBALJCTSPRAY), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_EDIT_GLOBALJCTSURGE_TANK), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_EDIT_GLOBALJCTTEE_AND_WYE), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_EDIT_GLOBALJCTTHREEWAY_VALVE), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_EDIT_GLOBALJCTVACUUM_VALVE), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_EDIT_GLOBALJCTVALVE), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_EDIT_GLOBALJCTVENTURI), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_EDIT_GLOBALJCTVOLUME_BALANCE), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_EDIT_GLOBALJCTWEIR), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_EDIT_GLOBALJCTCOMMON), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_EDIT_GLOBALJCTTURBINE)})
        '
        'TB_ALIGN
        '
        Me.TB_ALIGN.Caption = "Align"
        Me.TB_ALIGN.Id = 384
        Me.TB_ALIGN.Name = "TB_ALIGN"
        Me.TB_ALIGN.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tb_AlignLeft), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_AlignCenter), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_AlignRight), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_AlignTop), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_AlignMiddle), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_AlignBottom)})
        '
        'tb_SHOWOP
        '
        Me.tb_SHOWOP.Caption = "Show"
        Me.tb_SHOWOP.Id = 385
        Me.tb_SHOWOP.Name = "tb_SHOWOP"
        '
        'TB_ZOOMWS
        '
        Me.TB_ZOOMWS.Caption = "100%"
        Me.TB_ZOOMWS.Id = 386
        Me.TB_ZOOMWS.Name = "TB_ZOOMWS"
        '
        'ts_Primary
        '
        Me.ts_Primary.Caption = "Primary Windows"
        Me.ts_Primary.Id = 387
        Me.ts_Primary.Name = "ts_Primary"
        Me.ts_Primary.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tb_ChangeWorkspaceP), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_ChangeModelDataP), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_ChangeOutputP), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_ChangeGraphResultsP), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_ChangeVisualReportP)})
        '
        'tb_Options_OutputLanguage
        '
        Me.tb_Options_OutputLanguage.Caption = "Output &Language"
        Me.tb_Options_OutputLanguage.Id = 388
        Me.tb_Options_OutputLanguage.Name = "tb_Options_OutputLanguage"
        Me.tb_Options_OutputLanguage.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Options_language_UserSpecified), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Options_language_Chinese), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Options_language_Italian), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Options_language_German), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Options_language_Portuguese), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Options_language_English), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Options_language_Spanish), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Options_language_French), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_options_language_SpanishIberian)})
        '
        'ts_Tools
        '
        Me.ts_Tools.Caption = "&Tools"
        Me.ts_Tools.Id = 389
        Me.ts_Tools.Name = "ts_Tools"
        Me.ts_Tools.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Tools_Options), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_tools_Integration_Query), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Tools_DesignAlerts), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Tools_NFPAOptions), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_tools_ExcelExportManager), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_tools_MultiConditionEvents), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Tools_SizingLockCurrent), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Tools_UnlockSizing), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Tools_UndoSizing), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Tools_ShowSizingStatus), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Tools_ShowSizingSummary), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Tools_MeVsParent), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Tools_MyAncestors), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Tools_OpenScenarioCompare), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Tools_ModelDiagnostics), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_propView_SC), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_propViewer_CP), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_tools_PelsaTix)})
        '
        'tb_Help_UserGuides
        '
        Me.tb_Help_UserGuides.Caption = "User &Guides"
        Me.tb_Help_UserGuides.Id = 390
        Me.tb_Help_UserGuides.Name = "tb_Help_UserGuides"
        Me.tb_Help_UserGuides.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Help_UserGuides_Standard), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Help_UserGuides_Modules), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Help_UserGuides_SlurryModules), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Help_UserGuides_Quick_Start), New DevExpress.XtraBars.LinkPersistInfo(Me.ts_UserGuides_ANSQuickStart_English), New DevExpress.XtraBars.LinkPersistInfo(Me.ts_UserGuides_ANSQuickStart_Metric)})
        '
        'tb_Help_ShowWalkThru
        '
        Me.tb_Help_ShowWalkThru.Caption = "Quick Start Video"
        Me.tb_Help_ShowWalkThru.Id = 391
        Me.tb_Help_ShowWalkThru.Name = "tb_Help_ShowWalkThru"
        Me.tb_Help_ShowWalkThru.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Help_QuickStartVideoEnglish), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Help_QuickStartVideoSI)})
        '
        'tb_File_SmartPlant
        '
        Me.tb_File_SmartPlant.Caption = "SmartPlant"
        Me.tb_File_SmartPlant.Id = 392
        Me.tb_File_SmartPlant.Name = "tb_File_SmartPlant"
        '
        'tb_Help_UserGuides_Quick_Start
        '
        Me.tb_Help_UserGuides_Quick_Start.Caption = "Quick Start Guide"
        Me.tb_Help_UserGuides_Quick_Start.Id = 393
        Me.tb_Help_UserGuides_Quick_Start.Name = "tb_Help_UserGuides_Quick_Start"
        Me.tb_Help_UserGuides_Quick_Start.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Help_UserGuides_Quick_Start_English), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Help_UserGuides_Quick_Start_SI)})
        '
        'ts_Developer
        '
        Me.ts_Developer.Caption = "Developer"
        Me.ts_Developer.Id = 394
        Me.ts_Developer.Name = "ts_Developer"
        '
        'tb_Options
        '
        Me.tb_Options.Caption = "&Options"
        Me.tb_Options.Id = 395
        Me.tb_Options.Name = "tb_Options"
        Me.tb_Options.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Options_ToolbarCustomize), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Options_Highlight), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Options_OutputLanguage), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Options_CustomizeGraph), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Options_ToolbarandTooltips), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Options_Modules)})
        '
        'tb_Window
        '
        Me.tb_Window.Caption = "&Window"
        Me.tb_Window.Id = 396
        Me.tb_Window.Name = "tb_Window"
        Me.tb_Window.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Window_Output), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Window_GraphResults), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Window_ModelData), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Window_VisualReport), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Window_Workspace), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Window_Sizing)})
        '
        'tb_Arrange
        '
        Me.tb_Arrange.Caption = "&Arrange"
        Me.tb_Arrange.Id = 397
        Me.tb_Arrange.Name = "tb_Arrange"
        Me.tb_Arrange.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Arrange_PrimaryWindows), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Arrange_Align), New DevExpress.XtraBars.LinkPersistInfo(Me.TB_ARRANGE_SEGMENTPIPE_ADDREMOVE), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Arrange_RotateSelectionRight), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Arrange_RotateSelectionLeft), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Arrange_SnaptoGrid), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Arrange_ShowGrid), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Arrange_OrthogonalizeSelected), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Arrange_FlipVertex), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Arrange_ScaleFlipWorkspace), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Arrange_SetLocationsToParent), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Arrange_ResetLabels), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Arrange_lock), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Arrange_ReverseDirection), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Arrange_WorkspaceDrawMode), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_IconRotations), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_IconRotationsOld), New DevExpress.XtraBars.LinkPersistInfo(Me.ts_sm_Arrange_Segments), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Arrange_SortTables), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Arrange_RotateIconRight), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Arrange_RotateIconLeft), New DevExpress.XtraBars.LinkPersistInfo(Me.BTN_SplitPipeIntermediateElev)})
        '
        'tb_Help
        '
        Me.tb_Help.Caption = "&Help"
        Me.tb_Help.Id = 398
        Me.tb_Help.Name = "tb_Help"
        Me.tb_Help.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Help_VideoTutorial), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Help_TechnicalSeminars), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Help_FlowExpertPackage), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Help_Bug), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_help_webSubscriptions), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Help_UserForum), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Help_UserGuides), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Help_ShowWalkThru), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Help_About), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Help_Contents), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Help_OptAssistant), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Help_Keyboard), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Help_HowtoOrder), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Help_ChangeDemoOption), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Help_Examples_English), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Help_Examples_SI), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Help_WebHome), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Help_WebSupport), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Help_WebLatest_Release), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Help_RENVEVIABlog), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Help_ANSInfo), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Help_Online)})
        '
        'tb_Database
        '
        Me.tb_Database.Caption = "&Database"
        Me.tb_Database.Id = 399
        Me.tb_Database.Name = "tb_Database"
        Me.tb_Database.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Database_AddComponent), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Database_ComponentBrowse), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Database_FluidEdit), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Database_MaterialEdit), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Database_InsulationEdit), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Database_Fittings_Losses), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Database_SolidsEdit), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Database_CreatedCostDB), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Database_EnergyCost), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Database_KbaseBuild), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Database_KbaseEdit), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Database_KbaseRead), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Database_KbaseValidate), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Database_KbaseDelete), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Database_SuggestPump), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Database_DatabaseManager), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Database_ReviewContent), New DevExpress.XtraBars.LinkPersistInfo(Me.tb_Database_Reinitialize)})
        '
        'tb_Options_CustomizeGraph
        '
        Me.tb_Options_CustomizeGraph.Caption = "Customize Graph..."
        Me.tb_Options_CustomizeGraph.Id = 400
        Me.tb_Options_CustomizeGraph.Name = "tb_Options_CustomizeGraph"
        '
        'tb_Help_About
        '
        Me.tb_Help_About.Caption = "&About..."
        Me.tb_Help_About.Id = 401
        Me.tb_Help_About.Name = "tb_Help_About"
        '
        'tb_Options_ToolbarandTooltips
        '
        Me.tb_Options_ToolbarandTooltips.Caption = "Toolbar and Tooltips..."
        Me.tb_Options_ToolbarandTooltips.Id = 402
        Me.tb_Options_ToolbarandTooltips.Name = "tb_Options_ToolbarandTooltips"
        '
        'tb_Options_language_Italian
        '
        Me.tb_Options_language_Italian.Caption = "Italian"
        Me.tb_Options_language_Italian.Id = 403
        Me.tb_Options_language_Italian.Name = "tb_Options_language_Italian"
        '
        'tb_Options_Modules
        '
        Me.tb_Options_Modules.Caption = "Modules..."
        Me.tb_Options_Modules.Id = 404
        Me.tb_Options_Modules.Name = "tb_Options_Modules"
        '
        'tb_Options_language_German
        '
        Me.tb_Options_language_German.Caption = "German"
        Me.tb_Options_language_German.Id = 405
        Me.tb_Options_language_German.Name = "tb_Options_language_German"
        '
        'tb_Options_language_Portuguese
        '
        Me.tb_Options_language_Portuguese.Caption = "Portuguese"
        Me.tb_Options_language_Portuguese.Id = 406
        Me.tb_Options_language_Portuguese.Name = "tb_Options_language_Portuguese"
        '
        'tb_Options_language_English
        '
        Me.tb_Options_language_English.Caption = "English"
        Me.tb_Options_language_English.Id = 407
        Me.tb_Options_language_English.Name = "tb_Options_language_English"
        '
        'tb_Options_language_Spanish
        '
        Me.tb_Options_language_Spanish.Caption = "Spanish"
        Me.tb_Options_language_Spanish.Id = 408
        Me.tb_Options_language_Spanish.Name = "tb_Options_language_Spanish"
        '
        'tb_Options_language_French
        '
        Me.tb_Options_language_French.Caption = "French"
        Me.tb_Options_language_French.Id = 409
        Me.tb_Options_language_French.Name = "tb_Options_language_French"
        '
        'tb_File_Excel_Import
        '
        Me.tb_File_Excel_Import.Caption = "Import Excel Data..."
        Me.tb_File_Excel_Import.Id = 410
        Me.tb_File_Excel_Import.Name = "tb_File_Excel_Import"
        '
        'tb_File_saveas
        '
        Me.tb_File_saveas.Caption = "Save &As..."
        Me.tb_File_saveas.Id = 411
        Me.tb_File_saveas.Name = "tb_File_saveas"
        '
        'tb_File_Previous2
        '
        Me.tb_File_Previous2.Caption = "2"
        Me.tb_File_Previous2.Id = 412
        Me.tb_File_Previous2.Name = "tb_File_Previous2"
        '
        'tb_File_Previous1
        '
        Me.tb_File_Previous1.Caption = "1"
        Me.tb_File_Previous1.Id = 413
        Me.tb_File_Previous1.Name = "tb_File_Previous1"
        '
        'tb_File_ExportPicture
        '
        Me.tb_File_ExportPicture.Caption = "Export Picture..."
        Me.tb_File_ExportPicture.Id = 414
        Me.tb_File_ExportPicture.Name = "tb_File_ExportPicture"
        '
        'tb_File_LoadBackgroundPicture
        '
        Me.tb_File_LoadBackgroundPicture.Caption = "Load Background Picture..."
        Me.tb_File_LoadBackgroundPicture.Id = 415
        Me.tb_File_LoadBackgroundPicture.Name = "tb_File_LoadBackgroundPicture"
        '
        'tb_File_Previous3
        '
        Me.tb_File_Previous3.Caption = "3"
        Me.tb_File_Previous3.Id = 416
        Me.tb_File_Previous3.Name = "tb_File_Previous3"
        '
        'tb_File_Previous4
        '
        Me.tb_File_Previous4.Caption = "4"
        Me.tb_File_Previous4.Id = 417
        Me.tb_File_Previous4.Name = "tb_File_Previous4"
        '
        'tb_File_importGraphData
        '
        Me.tb_File_importGraphData.Caption = "Import Graph Data..."
        Me.tb_File_importGraphData.Id = 418
        Me.tb_File_importGraphData.Name = "tb_File_importGraphData"
        '
        'tb_File_exit
        '
        Me.tb_File_exit.Caption = "E&xit"
        Me.tb_File_exit.Id = 419
        Me.tb_File_exit.Name = "tb_File_exit"
        '
        'tb_File_ExportInput
        '
        Me.tb_File_ExportInput.Caption = "Export Input..."
        Me.tb_File_ExportInput.Id = 420
        Me.tb_File_ExportInput.Name = "tb_File_ExportInput"
        '
        'tb_File_savegraphas
        '
        Me.tb_File_savegraphas.Caption = "Save Graph As..."
        Me.tb_File_savegraphas.Id = 421
        Me.tb_File_savegraphas.Name = "tb_File_savegraphas"
        '
        'tb_File_saveoutputas
        '
        Me.tb_File_saveoutputas.Caption = "Save Output As..."
        Me.tb_File_saveoutputas.Id = 422
        Me.tb_File_saveoutputas.Name = "tb_File_saveoutputas"
        '
        'tb_File_SaveInput
        '
        Me.tb_File_SaveInput.Caption = "Save Input Only As..."
        Me.tb_File_SaveInput.Id = 423
        Me.tb_File_SaveInput.Name = "tb_File_SaveInput"
        '
        'tb_File_savegraphdataas
        '
        Me.tb_File_savegraphdataas.Caption = "Save Graph Data As..."
        Me.tb_File_savegraphdataas.Id = 424
        Me.tb_File_savegraphdataas.Name = "tb_File_savegraphdataas"
        '
        'tb_File_exportoutput
        '
        Me.tb_File_exportoutput.Caption = "Export Output..."
        Me.tb_File_exportoutput.Id = 425
        Me.tb_File_exportoutput.Name = "tb_File_exportoutput"
        '
        'tb_File_merge
        '
        Me.tb_File_merge.Caption = "&Merge..."
        Me.tb_File_merge.Id = 426
        Me.tb_File_merge.Name = "tb_File_merge"
        '
        'tb_File_startBatchRun
        '
        Me.tb_File_startBatchRun.Caption = "&Batch Run..."
        Me.tb_File_startBatchRun.Id = 427
        Me.tb_File_startBatchRun.Name = "tb_File_startBatchRun"
        '
        'tb_View_CostSummary
        '
        Me.tb_View_CostSummary.Caption = "Cost Summary..."
        Me.tb_View_CostSummary.Id = 428
        Me.tb_View_CostSummary.Name = "tb_View_CostSummary"
        '
        'tb_View_AnnotationManager
        '
        Me.tb_View_AnnotationManager.Caption = "Annotation Manager..."
        Me.tb_View_AnnotationManager.Id = 429
        Me.tb_View_AnnotationManager.Name = "tb_View_AnnotationManager"
        '
        'tb_View_CostAppManager
        '
        Me.tb_View_CostAppManager.Caption = "Cost App Manager..."
        Me.tb_View_CostAppManager.Id = 430
        Me.tb_View_CostAppManager.Name = "tb_View_CostAppManager"
        '
        'tb_Optimization_PipeParameters
        '
        Me.tb_Optimization_PipeParameters.Caption = "Pipe Parameters..."
        Me.tb_Optimization_PipeParameters.Id = 431
        Me.tb_Optimization_PipeParameters.Name = "tb_Optimization_PipeParameters"
        '
        'tb_Optimization_PumpParameters
        '
        Me.tb_Optimization_PumpParameters.Caption = "Pump Parameters..."
        Me.tb_Optimization_PumpParameters.Id = 432
        Me.tb_Optimization_PumpParameters.Name = "tb_Optimization_PumpParameters"
        '
        'tb_Optimization_ControlValveParameters
        '
        Me.tb_Optimization_ControlValveParameters.Caption = "Control Valve Parameters..."
        Me.tb_Optimization_ControlValveParameters.Id = 433
        Me.tb_Optimization_ControlValveParameters.Name = "tb_Optimization_ControlValveParameters"
        '
        'tb_Optimization_GeneralJunctionParameters
        '
        Me.tb_Optimization_GeneralJunctionParameters.Caption = "General Junction Parameters..."
        Me.tb_Optimization_GeneralJunctionParameters.Id = 434
        Me.tb_Optimization_GeneralJunctionParameters.Name = "tb_Optimization_GeneralJunctionParameters"
        '
        'tb_Optimization_Linking
        '
        Me.tb_Optimization_Linking.Caption = "Linking..."
        Me.tb_Optimization_Linking.Id = 435
        Me.tb_Optimization_Linking.Name = "tb_Optimization_Linking"
        '
        'tb_Optimization_ColorLinks
        '
        Me.tb_Optimization_ColorLinks.Caption = "Colo&r Common Size Groups"
        Me.tb_Optimization_ColorLinks.Id = 436
        Me.tb_Optimization_ColorLinks.Name = "tb_Optimization_ColorLinks"
        '
        'tb_Sizing_Summary
        '
        Me.tb_Sizing_Summary.Caption = "Summary"
        Me.tb_Sizing_Summary.Id = 437
        Me.tb_Sizing_Summary.Name = "tb_Sizing_Summary"
        '
        'tb_Database_AddComponent
        '
        Me.tb_Database_AddComponent.Caption = "Add Component..."
        Me.tb_Database_AddComponent.Id = 438
        Me.tb_Database_AddComponent.Name = "tb_Database_AddComponent"
        '
        'tb_Database_ComponentBrowse
        '
        Me.tb_Database_ComponentBrowse.Caption = "Component Browse..."
        Me.tb_Database_ComponentBrowse.Id = 439
        Me.tb_Database_ComponentBrowse.Name = "tb_Database_ComponentBrowse"
        '
        'tb_Database_FluidEdit
        '
        Me.tb_Database_FluidEdit.Caption = "Fluid Edit..."
        Me.tb_Database_FluidEdit.Id = 440
        Me.tb_Database_FluidEdit.Name = "tb_Database_FluidEdit"
        '
        'tb_Database_MaterialEdit
        '
        Me.tb_Database_MaterialEdit.Caption = "Material Edit..."
        Me.tb_Database_MaterialEdit.Id = 441
        Me.tb_Database_MaterialEdit.Name = "tb_Database_MaterialEdit"
        '
        'tb_Database_InsulationEdit
        '
        Me.tb_Database_InsulationEdit.Caption = "Insulation Edit..."
        Me.tb_Database_InsulationEdit.Id = 442
        Me.tb_Database_InsulationEdit.Name = "tb_Database_InsulationEdit"
        '
        'tb_Database_Fittings_Losses
        '
        Me.tb_Database_Fittings_Losses.Caption = "Fittings Losses..."
        Me.tb_Database_Fittings_Losses.Id = 443
        Me.tb_Database_Fittings_Losses.Name = "tb_Database_Fittings_Losses"
        '
        'tb_Database_SolidsEdit
        '
        Me.tb_Database_SolidsEdit.Caption = "Solids Edit..."
        Me.tb_Database_SolidsEdit.Id = 444
        Me.tb_Database_SolidsEdit.Name = "tb_Database_SolidsEdit"
        '
        'tb_Database_CreatedCostDB
        '
        Me.tb_Database_CreatedCostDB.Caption = "Created Cost DB..."
        Me.tb_Database_CreatedCostDB.Id = 445
        Me.tb_Database_CreatedCostDB.Name = "tb_Database_CreatedCostDB"
        '
        'tb_Database_EnergyCost
        '
        Me.tb_Database_EnergyCost.Caption = "Energy Cost..."
        Me.tb_Database_EnergyCost.Id = 446
        Me.tb_Database_EnergyCost.Name = "tb_Database_EnergyCost"
        '
        'tb_Database_KbaseBuild
        '
        Me.tb_Database_KbaseBuild.Caption = "Kbase Build..."
        Me.tb_Database_KbaseBuild.Id = 447
        Me.tb_Database_KbaseBuild.Name = "tb_Database_KbaseBuild"
        '
        'tb_Database_KbaseEdit
        '
        Me.tb_Database_KbaseEdit.Caption = "Kbase Edit..."
        Me.tb_Database_KbaseEdit.Id = 448
        Me.tb_Database_KbaseEdit.Name = "tb_Database_KbaseEdit"
        '
        'tb_Database_KbaseRead
        '
        Me.tb_Database_KbaseRead.Caption = "Kbase Read..."
        Me.tb_Database_KbaseRead.Id = 449
        Me.tb_Database_KbaseRead.Name = "tb_Database_KbaseRead"
        '
        'tb_Database_KbaseValidate
        '
        Me.tb_Database_KbaseValidate.Caption = "Kbase Validate..."
        Me.tb_Database_KbaseValidate.Id = 450
        Me.tb_Database_KbaseValidate.Name = "tb_Database_KbaseValidate"
        '
        'tb_Database_KbaseDelete
        '
        Me.tb_Database_KbaseDelete.Caption = "Kbase Delete..."
        Me.tb_Database_KbaseDelete.Id = 451
        Me.tb_Database_KbaseDelete.Name = "tb_Database_KbaseDelete"
        '
        'tb_Database_SuggestPump
        '
        Me.tb_Database_SuggestPump.Caption = "Suggest Pump..."
        Me.tb_Database_SuggestPump.Id = 452
        Me.tb_Database_SuggestPump.Name = "tb_Database_SuggestPump"
        '
        'tb_Database_DatabaseManager
        '
        Me.tb_Database_DatabaseManager.Caption = "Database Manager..."
        Me.tb_Database_DatabaseManager.Id = 453
        Me.tb_Database_DatabaseManager.Name = "tb_Database_DatabaseManager"
        '
        'tb_Database_ReviewContent
        '
        Me.tb_Database_ReviewContent.Caption = "Review Content..."
        Me.tb_Database_ReviewContent.Id = 454
        Me.tb_Database_ReviewContent.Name = "tb_Database_ReviewContent"
        '
        'tb_Database_Reinitialize
        '
        Me.tb_Database_Reinitialize.Caption = "Reinitialize..."
        Me.tb_Database_Reinitialize.Id = 455
        Me.tb_Database_Reinitialize.Name = "tb_Database_Reinitialize"
        '
        'tb_View_ScenarioManager
        '
        Me.tb_View_ScenarioManager.Caption = "Scenario Manager..."
        Me.tb_View_ScenarioManager.Id = 456
        Me.tb_View_ScenarioManager.Name = "tb_View_ScenarioManager"
        '
        'tb_View_LastScenario
        '
        Me.tb_View_LastScenario.Caption = "Last Scenario..."
        Me.tb_View_LastScenario.Id = 457
        Me.tb_View_LastScenario.Name = "tb_View_LastScenario"
        '
        'tb_View_GenerateDisconnectScenario
        '
        Me.tb_View_GenerateDisconnectScenario.Caption = "Generate Disconnect Scenario..."
        Me.tb_View_GenerateDisconnectScenario.Id = 458
        Me.tb_View_GenerateDisconnectScenario.Name = "tb_View_GenerateDisconnectScenario"
        '
        'tb_View_OutputControl
        '
        Me.tb_View_OutputControl.Caption = "Output Control..."
        Me.tb_View_OutputControl.Id = 459
        Me.tb_View_OutputControl.Name = "tb_View_OutputControl"
        '
        'tb_View_PrintFormatOutput
        '
        Me.tb_View_PrintFormatOutput.Caption = "Print Format Output..."
        Me.tb_View_PrintFormatOutput.Id = 460
        Me.tb_View_PrintFormatOutput.Name = "tb_View_PrintFormatOutput"
        '
        'tb_View_ModelDataControl
        '
        Me.tb_View_ModelDataControl.Caption = "Model Data Control..."
        Me.tb_View_ModelDataControl.Id = 461
        Me.tb_View_ModelDataControl.Name = "tb_View_ModelDataControl"
        '
        'tb_View_PrintFormatInput
        '
        Me.tb_View_PrintFormatInput.Caption = "Print Format Input..."
        Me.tb_View_PrintFormatInput.Id = 462
        Me.tb_View_PrintFormatInput.Name = "tb_View_PrintFormatInput"
        '
        'tb_View_SelectGraphData
        '
        Me.tb_View_SelectGraphData.Caption = "Select Graph Data..."
        Me.tb_View_SelectGraphData.Id = 463
        Me.tb_View_SelectGraphData.Name = "tb_View_SelectGraphData"
        '
        'tb_View_VisualReportControl
        '
        Me.tb_View_VisualReportControl.Caption = "Visual Report Control..."
        Me.tb_View_VisualReportControl.Id = 464
        Me.tb_View_VisualReportControl.Name = "tb_View_VisualReportControl"
        '
        'tb_Help_Contents
        '
        Me.tb_Help_Contents.Caption = "&Contents..."
        Me.tb_Help_Contents.Id = 465
        Me.tb_Help_Contents.Name = "tb_Help_Contents"
        '
        'tb_Help_OptAssistant
        '
        Me.tb_Help_OptAssistant.Caption = "Opt Assistant"
        Me.tb_Help_OptAssistant.Id = 466
        Me.tb_Help_OptAssistant.Name = "tb_Help_OptAssistant"
        '
        'tb_Help_Keyboard
        '
        Me.tb_Help_Keyboard.Caption = "&Keyboard Commands..."
        Me.tb_Help_Keyboard.Id = 467
        Me.tb_Help_Keyboard.Name = "tb_Help_Keyboard"
        '
        'tb_Help_HowtoOrder
        '
        Me.tb_Help_HowtoOrder.Caption = "&How to Order..."
        Me.tb_Help_HowtoOrder.Id = 468
        Me.tb_Help_HowtoOrder.Name = "tb_Help_HowtoOrder"
        '
        'tb_Help_ChangeDemoOption
        '
        Me.tb_Help_ChangeDemoOption.Caption = "Change &Demo Option..."
        Me.tb_Help_ChangeDemoOption.Id = 469
        Me.tb_Help_ChangeDemoOption.Name = "tb_Help_ChangeDemoOption"
        '
        'tb_Help_Examples_English
        '
        Me.tb_Help_Examples_English.Caption = "Examples (English Units)..."
        Me.tb_Help_Examples_English.Id = 470
        Me.tb_Help_Examples_English.Name = "tb_Help_Examples_English"
        '
        'tb_Help_Examples_SI
        '
        Me.tb_Help_Examples_SI.Caption = "Examples (Metric Units)..."
        Me.tb_Help_Examples_SI.Id = 471
        Me.tb_Help_Examples_SI.Name = "tb_Help_Examples_SI"
        '
        'tb_Help_WebHome
        '
        Me.tb_Help_WebHome.Caption = "&Home Page..."
        Me.tb_Help_WebHome.Id = 472
        Me.tb_Help_WebHome.Name = "tb_Help_WebHome"
        '
        'tb_Help_WebSupport
        '
        Me.tb_Help_WebSupport.Caption = "Send Email to &Support..."
        Me.tb_Help_WebSupport.Id = 473
        Me.tb_Help_WebSupport.Name = "tb_Help_WebSupport"
        '
        'tb_Help_WebLatest_Release
        '
        Me.tb_Help_WebLatest_Release.Caption = "&Latest Release..."
        Me.tb_Help_WebLatest_Release.Id = 474
        Me.tb_Help_WebLatest_Release.Name = "tb_Help_WebLatest_Release"
        '
        'tb_Arrange_SortTables
        '
        Me.tb_Arrange_SortTables.Caption = "Sort Tables"
        Me.tb_Arrange_SortTables.Id = 475
        Me.tb_Arrange_SortTables.Name = "tb_Arrange_SortTables"
        '
        'tb_Arrange_RotateIconRight
        '
        Me.tb_Arrange_RotateIconRight.Caption = "Rotate Icon Right"
        Me.tb_Arrange_RotateIconRight.Id = 476
        Me.tb_Arrange_RotateIconRight.Name = "tb_Arrange_RotateIconRight"
        '
        'tb_Arrange_RotateIconLeft
        '
        Me.tb_Arrange_RotateIconLeft.Caption = "Rotate Icon Left"
        Me.tb_Arrange_RotateIconLeft.Id = 477
        Me.tb_Arrange_RotateIconLeft.Name = "tb_Arrange_RotateIconLeft"
        '
        'tb_Help_RENVEVIABlog
        '
        Me.tb_Help_RENVEVIABlog.Caption = "RENVEVIABlog"
        Me.tb_Help_RENVEVIABlog.Id = 478
        Me.tb_Help_RENVEVIABlog.Name = "tb_Help_RENVEVIABlog"
        '
        'tb_Tools_UndoSizing
        '
        Me.tb_Tools_UndoSizing.Caption = "Undo Sizing..."
        Me.tb_Tools_UndoSizing.Id = 479
        Me.tb_Tools_UndoSizing.Name = "tb_Tools_UndoSizing"
        '
        'tb_Tools_ShowSizingStatus
        '
        Me.tb_Tools_ShowSizingStatus.Caption = "Show Sizing Status..."
        Me.tb_Tools_ShowSizingStatus.Id = 480
        Me.tb_Tools_ShowSizingStatus.Name = "tb_Tools_ShowSizingStatus"
        '
        'tb_Tools_ShowSizingSummary
        '
        Me.tb_Tools_ShowSizingSummary.Caption = "Show Sizing Summary..."
        Me.tb_Tools_ShowSizingSummary.Id = 481
        Me.tb_Tools_ShowSizingSummary.Name = "tb_Tools_ShowSizingSummary"
        '
        'ts_UserGuides_ANSQuickStart_English
        '
        Me.ts_UserGuides_ANSQuickStart_English.Caption = "ANS Quick Start (English Units)..."
        Me.ts_UserGuides_ANSQuickStart_English.Id = 482
        Me.ts_UserGuides_ANSQuickStart_English.Name = "ts_UserGuides_ANSQuickStart_English"
        '
        'ts_UserGuides_ANSQuickStart_Metric
        '
        Me.ts_UserGuides_ANSQuickStart_Metric.Caption = "ANS Quick Start (Metric Units)..."
        Me.ts_UserGuides_ANSQuickStart_Metric.Id = 483
        Me.ts_UserGuides_ANSQuickStart_Metric.Name = "ts_UserGuides_ANSQuickStart_Metric"
        '
        'tb_Help_ANSInfo
        '
        Me.tb_Help_ANSInfo.Caption = "ANS Information..."
        Me.tb_Help_ANSInfo.Id = 484
        Me.tb_Help_ANSInfo.Name = "tb_Help_ANSInfo"
        '
        'Search
        '
        Me.Search.Caption = "Search"
        Me.Search.Edit = Me.RepositoryItemSearchControl1
        Me.Search.EditWidth = 160
        Me.Search.Id = 485
        Me.Search.Name = "Search"
        '
        'tb_Workspace_Redo
        '
        Me.tb_Workspace_Redo.Caption = "Redo"
        Me.tb_Workspace_Redo.Id = 486
        Me.tb_Workspace_Redo.Name = "tb_Workspace_Redo"
        Me.tb_Workspace_Redo.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        Me.tb_Workspace_Redo.DropDownControl = Me.ts_Redo
        '
        'tb_Workspace_Magnifier
        '
        Me.tb_Workspace_Magnifier.Caption = "Magnifier"
        Me.tb_Workspace_Magnifier.Id = 487
        Me.tb_Workspace_Magnifier.Name = "tb_Workspace_Magnifier"
        Me.tb_Workspace_Magnifier.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.DropDown
        Me.tb_Workspace_Magnifier.DropDownControl = Me.ts_WorkspaceMagnifier
        '
        'tb_Workspace_Magnifier_ZoomSize50
        '
        Me.tb_Workspace_Magnifier_ZoomSize50.Caption = "Zoom 50%"
        Me.tb_Workspace_Magnifier_ZoomSize50.Id = 488
        Me.tb_Workspace_Magnifier_ZoomSize50.Name = "tb_Workspace_Magnifier_ZoomSize50"
        '
        'tb_Workspace_Magnifier_ZoomSize100
        '
        Me.tb_Workspace_Magnifier_ZoomSize100.Caption = "Zoom 100%"
        Me.tb_Workspace_Magnifier_ZoomSize100.Id = 489
        Me.tb_Workspace_Magnifier_ZoomSize100.Name = "tb_Workspace_Magnifier_ZoomSize100"
        '
        'tb_Workspace_Magnifier_ZoomSize200
        '
        Me.tb_Workspace_Magnifier_ZoomSize200.Caption = "Zoom 200%"
        Me.tb_Workspace_Magnifier_ZoomSize200.Id = 490
        Me.tb_Workspace_Magnifier_ZoomSize200.Name = "tb_Workspace_Magnifier_ZoomSize200"
        '
        'tb_Workspace_Magnifier_EyeSizeSmall
        '
        Me.tb_Workspace_Magnifier_EyeSizeSmall.Caption = "Small Lens"
        Me.tb_Workspace_Magnifier_EyeSizeSmall.Id = 491
        Me.tb_Workspace_Magnifier_EyeSizeSmall.Name = "tb_Workspace_Magnifier_EyeSizeSmall"
        '
        'tb_Workspace_Magnifier_EyeSizeMedium
        '
        Me.tb_Workspace_Magnifier_EyeSizeMedium.Caption = "Medium Lens"
        Me.tb_Workspace_Magnifier_EyeSizeMedium.Id = 492
        Me.tb_Workspace_Magnifier_EyeSizeMedium.Name = "tb_Workspace_Magnifier_EyeSizeMedium"
        '
        'tb_Workspace_Magnifier_EyeSizeLarge
        '
        Me.tb_Workspace_Magnifier_EyeSizeLarge.Caption = "Large Lens"
        Me.tb_Workspace_Magnifier_EyeSizeLarge.Id = 493
        Me.tb_Workspace_Magnifier_EyeSizeLarge.Name = "tb_Workspace_Magnifier_EyeSizeLarge"
        '
        'tb_developer_theme_DEAD
        '
        Me.tb_developer_theme_DEAD.Caption = "Theme"
        Me.tb_developer_theme_DEAD.Id = 494
        Me.tb_developer_theme_DEAD.Name = "tb_developer_theme_DEAD"
        '
        'BTN_SplitPipeIntermediateElev
        '
        Me.BTN_SplitPipeIntermediateElev.Caption = "Split Pipe at Intermediate Elevations..."
        Me.BTN_SplitPipeIntermediateElev.Id = 495
        Me.BTN_SplitPipeIntermediateElev.Name = "BTN_SplitPipeIntermediateElev"
        '
        'tb_NoteTest
        '
        Me.tb_NoteTest.Caption = "Note Test"
        Me.tb_NoteTest.Id = 496
        Me.tb_NoteTest.Name = "tb_NoteTest"
        '
        'tb_P_AutoRotateIcon
        '
        Me.tb_P_AutoRotateIcon.Caption = "Auto Rotate Icon"
        Me.tb_P_AutoRotateIcon.Id = 497
        Me.tb_P_AutoRotateIcon.Name = "tb_P_AutoRotateIcon"
        '
        'tb_P_NoSnap
        '
        Me.tb_P_NoSnap.Caption = "No Snap"
        Me.tb_P_NoSnap.Id = 498
        Me.tb_P_NoSnap.Name = "tb_P_NoSnap"
        '
        'tb_Dev_GenerateLangXMLs
        '
        Me.tb_Dev_GenerateLangXMLs.Caption = "Generate Lang XMLs"
        Me.tb_Dev_GenerateLangXMLs.Id = 499
        Me.tb_Dev_GenerateLangXMLs.Name = "tb_Dev_GenerateLangXMLs"
        '
        'tb_options_language_SpanishIberian
        '
        Me.tb_options_language_SpanishIberian.Caption = "Spanish (Iberian)"
        Me.tb_options_language_SpanishIberian.Id = 500
        Me.tb_options_language_SpanishIberian.Name = "tb_options_language_SpanishIberian"
        '
        'tb_CompareScen_Parent
        '
        Me.tb_CompareScen_Parent.Caption = "Compare to Parent..."
        Me.tb_CompareScen_Parent.Id = 501
        Me.tb_CompareScen_Parent.Name = "tb_CompareScen_Parent"
        '
        'tb_CompareScen_Ancestors
        '
        Me.tb_CompareScen_Ancestors.Caption = "Compare to Ancestors..."
        Me.tb_CompareScen_Ancestors.Id = 502
        Me.tb_CompareScen_Ancestors.Name = "tb_CompareScen_Ancestors"
        '
        'tb_CompareScen_Custom
        '
        Me.tb_CompareScen_Custom.Caption = "Custom Comparison..."
        Me.tb_CompareScen_Custom.Id = 503
        Me.tb_CompareScen_Custom.Name = "tb_CompareScen_Custom"
        '
        'tb_Tools_MeVsParent
        '
        Me.tb_Tools_MeVsParent.Caption = "Compare to Parent..."
        Me.tb_Tools_MeVsParent.Id = 504
        Me.tb_Tools_MeVsParent.Name = "tb_Tools_MeVsParent"
        '
        'tb_Tools_MyAncestors
        '
        Me.tb_Tools_MyAncestors.Caption = "Compare to Ancestors..."
        Me.tb_Tools_MyAncestors.Id = 505
        Me.tb_Tools_MyAncestors.Name = "tb_Tools_MyAncestors"
        '
        'tb_Tools_OpenScenarioCompare
        '
        Me.tb_Tools_OpenScenarioCompare.Caption = "Scenario Comparison..."
        Me.tb_Tools_OpenScenarioCompare.Id = 506
        Me.tb_Tools_OpenScenarioCompare.Name = "tb_Tools_OpenScenarioCompare"
        '
        'MNU_Developer_DiagnosticWindow
        '
        Me.MNU_Developer_DiagnosticWindow.Caption = "Diagnostic Window"
        Me.MNU_Developer_DiagnosticWindow.Id = 507
        Me.MNU_Developer_DiagnosticWindow.Name = "MNU_Developer_DiagnosticWindow"
        '
        'tb_Tools_ModelDiagnostics
        '
        Me.tb_Tools_ModelDiagnostics.Caption = "Model Diagnostics..."
        Me.tb_Tools_ModelDiagnostics.Id = 508
        Me.tb_Tools_ModelDiagnostics.Name = "tb_Tools_ModelDiagnostics"
        '
        'tb_Help_Online
        '
        Me.tb_Help_Online.Caption = "Online"
        Me.tb_Help_Online.Id = 509
        Me.tb_Help_Online.Name = "tb_Help_Online"
        '
        'ts_sm_Edit_SelectShortestPath_AtoB
        '
        Me.ts_sm_Edit_SelectShortestPath_AtoB.Caption = "Select Shortest Path Ato B"
        Me.ts_sm_Edit_SelectShortestPath_AtoB.Id = 510
        Me.ts_sm_Edit_SelectShortestPath_AtoB.Name = "ts_sm_Edit_SelectShortestPath_AtoB"
        '
        'ts_sm_Edit_SelectShortestPath_BtoA
        '
        Me.ts_sm_Edit_SelectShortestPath_BtoA.Caption = "Select Shortest Path Bto A"
        Me.ts_sm_Edit_SelectShortestPath_BtoA.Id = 511
        Me.ts_sm_Edit_SelectShortestPath_BtoA.Name = "ts_sm_Edit_SelectShortestPath_BtoA"
        '
        'tb_P_CreateForceSet
        '
        Me.tb_P_CreateForceSet.Caption = "Create Force Set"
        Me.tb_P_CreateForceSet.Id = 512
        Me.tb_P_CreateForceSet.Name = "tb_P_CreateForceSet"
        '
        'tb_Analysis_AnalysisSetup
        '
        Me.tb_Analysis_AnalysisSetup.Caption = "Analysis Setup"
        Me.tb_Analysis_AnalysisSetup.Id = 513
        Me.tb_Analysis_AnalysisSetup.Name = "tb_Analysis_AnalysisSetup"
        '
        'tsbPointVR
        '
        Me.tsbPointVR.Caption = "Select Objects"
        Me.tsbPointVR.Id = 514
        Me.tsbPointVR.Name = "tsbPointVR"
        '
        'tsbPanVR
        '
        Me.tsbPanVR.Caption = "Visual Report Pan"
        Me.tsbPanVR.Id = 515
        Me.tsbPanVR.Name = "tsbPanVR"
        '
        'tsbMagnifierVR
        '
        Me.tsbMagnifierVR.Caption = "Magnifier"
        Me.tsbMagnifierVR.Id = 516
        Me.tsbMagnifierVR.Name = "tsbMagnifierVR"
        '
        'tb_propView_SC
        '
        Me.tb_propView_SC.Caption = "SteamCalc..."
        Me.tb_propView_SC.Id = 517
        Me.tb_propView_SC.Name = "tb_propView_SC"
        '
        'tb_propViewer_CP
        '
        Me.tb_propViewer_CP.Caption = "Chempak..."
        Me.tb_propViewer_CP.Id = 518
        Me.tb_propViewer_CP.Name = "tb_propViewer_CP"
        '
        'tb_tools_PelsaTix
        '
        Me.tb_tools_PelsaTix.Caption = "PelsaTix"
        Me.tb_tools_PelsaTix.Id = 519
        Me.tb_tools_PelsaTix.Name = "tb_tools_PelsaTix"
        Me.tb_tools_PelsaTix.ButtonStyle = DevExpress.XtraBars.BarButtonStyle.Check
        '
        'RepositoryItemSearchControl1
        '
        Me.RepositoryItemSearchControl1.AutoHeight = False
        Me.RepositoryItemSearchControl1.Name = "RepositoryItemSearchControl1"
        '
        'barDockControlTop
        '
        Me.barDockControlTop.CausesValidation = False
        Me.barDockControlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.barDockControlTop.Manager = Me.BarManager1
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
        'CMDialogOpen, CMDialogSave
        '
        Me.CMDialogOpen.ShowHelp = True
        Me.CMDialogSave.ShowHelp = True
        '
        'TIM_AutoSave
        '
        Me.TIM_AutoSave.Interval = 60000
        '
        'PNL_MainToolBars1: the main menu and the common toolbar (barDockControlTop)
        '
        Me.PNL_MainToolBars1.AutoSize = True
        Me.PNL_MainToolBars1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PNL_MainToolBars1.Controls.Add(Me.barDockControlTop)
        Me.PNL_MainToolBars1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PNL_MainToolBars1.Name = "PNL_MainToolBars1"
        '
        'DockLayer
        '
        Me.DockLayer.Name = "DockLayer"
        '
        'MDI_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1184, 761)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.PNL_MainToolBars1)
        Me.KeyPreview = True
        Me.Name = "MDI_Form"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MDI_Form"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.BarManager1.EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
