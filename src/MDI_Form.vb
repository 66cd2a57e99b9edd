' Declares the state of a Windows Form: a long run of DevExpress-style menu and toolbar items,
' standard file, print, colour and font dialogs, two Windows Forms timers, a help provider, a
' tooltip controller, popup menus and a search box. All of these are WithEvents fields, so event
' handlers can be bound to them through Handles clauses. Below them sit plain fields holding the
' form's own state: flags, enum-typed access and mode settings, saved colours and styles, and
' references to hosted user controls. No methods are declared here, so every field starts at its
' type's default value (Nothing, False, zero or an empty structure) until code of the class
' assigns it.
Option Strict Off
Option Explicit On
Imports System.Management
Imports System.Runtime.InteropServices
Imports System.Math
Imports System.Threading
Imports C1.Win.C1FlexGrid
Imports DevExpress.XtraBars
Imports DevExpress.Utils
Imports DevExpress.XtraNavBar
Imports DevExpress.XtraTab
Imports DevExpress.Charts
Imports DevExpress.Data
Imports DevExpress.XtraCharts
Imports Northwoods.Go
Imports Northwoods.Go.Draw
Imports System.ComponentModel
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors
Imports System.Drawing.Drawing2D
Imports DevExpress.XtraEditors.Mask
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraEditors.ViewInfo
Imports DevExpress.XtraBars.ToolTips
Imports DevExpress.Utils.VisualEffects
Imports CodeBase


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class MDI_Form
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents turns each of these fields into a property behind the scenes. Assigning a new
    ''' item detaches every Handles-bound handler from the old object and attaches it to the new
    ''' one, and assigning Nothing detaches them all. So replacing the object in a field keeps its
    ''' handlers, while an item created and used without being stored here gets none of them.
    ''' </summary>
    Friend WithEvents tb_Options_CustomizeGraph As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Help_About As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Options_WorkspacePreferences As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Options_ParameterandUnitPreferences As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Options_ToolbarandTooltips As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Options_language_Italian As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Options_Modules As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Options_language_German As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Options_language_Portuguese As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Options_language_English As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Options_language_Spanish As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Options_language_French As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_File_Excel_Import As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_TB_File_ExportSPPID As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_File_saveas As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_TB_File_ImportSPPID As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_File_Previous2 As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_File_Previous1 As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_File_ExportPicture As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_File_LoadBackgroundPicture As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_File_Previous3 As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_File_Previous4 As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_File_importGraphData As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_File_exit As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_File_ExportInput As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_File_savegraphas As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_File_saveoutputas As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_File_SaveInput As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_File_savegraphdataas As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_File_exportoutput As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_File_merge As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_File_startBatchRun As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_View_CostSummary As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_View_AnnotationManager As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_View_CostAppManager As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_MoveToGroup As CodeBase.RENVEVIABarSubItem
    Friend WithEvents tb_Optimization_PipeParameters As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Optimization_PumpParameters As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Optimization_ControlValveParameters As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Optimization_GeneralJunctionParameters As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Optimization_Linking As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Optimization_ColorLinks As CodeBase.RENVEVIABarSubItem
    Friend WithEvents tb_Sizing_Summary As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents TB_ARRANGE_NUDGE_UP As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Database_AddComponent As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Database_ComponentBrowse As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Database_FluidEdit As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Database_MaterialEdit As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Database_InsulationEdit As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Database_Fittings_Losses As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Database_SolidsEdit As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Database_CreatedCostDB As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Database_EnergyCost As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Database_KbaseBuild As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Database_KbaseEdit As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Database_KbaseRead As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Database_KbaseValidate As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Database_KbaseDelete As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Database_SuggestPump As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Database_DatabaseManager As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Database_ReviewContent As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Database_Reinitialize As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_View_ScenarioManager As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_View_LastScenario As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_View_GenerateDisconnectScenario As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_View_OutputControl As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_View_PrintFormatOutput As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_View_ModelDataControl As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_View_PrintFormatInput As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_View_SelectGraphData As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_View_VisualReportControl As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Help_Contents As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents ts_quickstartvideo As CodeBase.RENVEVIABarSubItem
    Friend WithEvents tb_Help_OptAssistant As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Help_Keyboard As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Help_HowtoOrder As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Help_ChangeDemoOption As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Help_Examples_English As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Help_Examples_SI As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Help_WebHome As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Help_WebSupport As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Help_WebLatest_Release As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Help_ContactInformation As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Arrange_SortTables As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Arrange_RotateIconRight As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Arrange_RotateIconLeft As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Help_RENVEVIABlog As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Tools_UndoSizing As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Tools_ShowSizingStatus As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Tools_ShowSizingSummary As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents C1Command3 As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents ts_UserGuides_ANSQuickStart_English As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents ts_UserGuides_ANSQuickStart_Metric As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Help_ANSInfo As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents IconSpecial As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents IconDefault As CodeBase.RENVEVIABarButtonItem
    ''' <summary>
    ''' Each dialog field holds a single instance, so whatever an earlier ShowDialog left on it,
    ''' such as FileName, Filter or Color, is still set the next time that same instance is shown.
    ''' </summary>
    Friend WithEvents CMDialogColor As System.Windows.Forms.ColorDialog
    ''' <summary>
    ''' A System.Windows.Forms.Timer raises Tick on the UI thread through the message loop. A Tick
    ''' handler can therefore touch the form's controls directly, but a long handler freezes the
    ''' window. A new Tick is not raised while one is still running unless the handler pumps
    ''' messages.
    ''' </summary>
    Friend WithEvents TIM_AutoSave As System.Windows.Forms.Timer
    Friend WithEvents CMDialogPrint As System.Windows.Forms.PrintDialog
    Friend WithEvents CMDialogFont As System.Windows.Forms.FontDialog
    Friend WithEvents CMDialogSave As System.Windows.Forms.SaveFileDialog
    ''' <summary>
    ''' Same timer type as TIM_AutoSave but a separate object, with its own Interval and Enabled
    ''' state, so starting or stopping one has no effect on the other.
    ''' </summary>
    Friend WithEvents TIM_CrypKey As System.Windows.Forms.Timer
    Friend WithEvents CMDialogOpen As System.Windows.Forms.OpenFileDialog
    ''' <summary>
    ''' A HelpProvider attaches help to individual controls through SetHelpString, SetHelpKeyword
    ''' and SetShowHelp, and shows it when the user presses F1 while a covered control has focus.
    ''' </summary>
    Friend WithEvents Application_Help As System.Windows.Forms.HelpProvider
    Friend WithEvents RepositoryItemSearchControl1 As DevExpress.XtraEditors.Repository.RepositoryItemSearchControl
    ''' <summary>
    ''' A BarEditItem shows the editor described by the repository item in its Edit property and
    ''' exposes the current entry through EditValue. EditValue is typed Object, so with Option
    ''' Strict Off it converts implicitly wherever it is used as a String.
    ''' </summary>
    Friend WithEvents Search As DevExpress.XtraBars.BarEditItem
    Friend WithEvents tb_Workspace_Redo As CodeBase.RENVEVIABarButtonItem
    ''' <summary>
    ''' A ToolTipController governs the look and timing of DevExpress tooltips for the controls and
    ''' items assigned to it, and its BeforeShow event lets a handler change the text or cancel the
    ''' tip just before display.
    ''' </summary>
    Friend WithEvents ToolTipController1 As DevExpress.Utils.ToolTipController
    Friend WithEvents tb_Workspace_Magnifier As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Workspace_Magnifier_ZoomSize As CodeBase.RENVEVIABarSubItem
    ''' <summary>
    ''' Each size option is its own field, so one handler may list several of them in a single
    ''' Handles clause and then tell them apart by the sender or the clicked item.
    ''' </summary>
    Friend WithEvents tb_Workspace_Magnifier_ZoomSize50 As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Workspace_Magnifier_ZoomSize100 As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Workspace_Magnifier_ZoomSize200 As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Workspace_Magnifier_EyeSize As CodeBase.RENVEVIABarSubItem
    Friend WithEvents tb_Workspace_Magnifier_EyeSizeSmall As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Workspace_Magnifier_EyeSizeMedium As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Workspace_Magnifier_EyeSizeLarge As CodeBase.RENVEVIABarButtonItem
    ''' <summary>
    ''' A DevExpress PopupMenu holds links to bar items and is shown at a screen point with
    ''' ShowPopup. The same item can be linked into several menus, and clicking it raises that
    ''' item's events whichever menu the click came from.
    ''' </summary>
    Friend WithEvents ts_Undo As DevExpress.XtraBars.PopupMenu
    Friend WithEvents ts_Redo As DevExpress.XtraBars.PopupMenu
    ''' <summary>
    ''' SkinBarSubItem and SkinDropDownButtonItem fill themselves with the available DevExpress
    ''' skins and apply the chosen skin to the application's default look and feel, without a
    ''' handler of their own.
    ''' </summary>
    Friend WithEvents tb_developer_theme_DEAD As DevExpress.XtraBars.SkinBarSubItem
    Friend WithEvents SkinDropDownButtonItem1 As DevExpress.XtraBars.SkinDropDownButtonItem
    Friend WithEvents ts_sm_Edit_SelectShortestPath As CodeBase.RENVEVIABarSubItem
    Friend WithEvents BTN_SplitPipeIntermediateElev As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents ts_WorkspaceMagnifier As DevExpress.XtraBars.PopupMenu
    ''' <summary>
    ''' This is declared as the plain DevExpress BarButtonItem, not RENVEVIABarButtonItem, so this
    ''' field exposes only BarButtonItem members. A DirectCast to the RENVEVIA type throws, and a
    ''' TryCast gives Nothing, unless the object assigned here is actually one.
    ''' </summary>
    Friend WithEvents tb_NoteTest As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents tb_graphAll As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_P_AutoRotateIcon As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_P_NoSnap As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Dev_GenerateLangXMLs As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_options_language_SpanishIberian As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_P_CompareScenarios As CodeBase.RENVEVIABarSubItem
    Friend WithEvents tb_CompareScen_Parent As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_CompareScen_Ancestors As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_CompareScen_Siblings As CodeBase.RENVEVIABarSubItem
    Friend WithEvents tb_CompareScen_Custom As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Tools_CompareScenarios As CodeBase.RENVEVIABarSubItem
    Friend WithEvents tb_Tools_MeVsParent As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Tools_MyAncestors As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Tools_SiblingsMenu As CodeBase.RENVEVIABarSubItem
    Friend WithEvents tb_Tools_OpenScenarioCompare As CodeBase.RENVEVIABarButtonItem
    ''' <summary>
    ''' Like tb_NoteTest, this is a plain BarButtonItem rather than the RENVEVIA type used by the
    ''' other menu items.
    ''' </summary>
    Friend WithEvents MNU_Developer_DiagnosticWindow As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents tb_Tools_ModelDiagnostics As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Help_Online As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents ts_sm_Edit_SelectShortestPath_AtoB As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents ts_sm_Edit_SelectShortestPath_BtoA As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_P_CreateForceSet As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_Analysis_AnalysisSetup As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tsbPointVR As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tsbPanVR As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tsbMagnifierVR As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents TB_File_ExportForceFileAutoPIPE As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_fluidPropViewer As CodeBase.RENVEVIABarSubItem
    Friend WithEvents tb_propView_SC As CodeBase.RENVEVIABarButtonItem
    Friend WithEvents tb_propViewer_CP As CodeBase.RENVEVIABarButtonItem

    ''' <summary>
    ''' These four are declared without WithEvents, so no Handles clause can target them. Their
    ''' events must be wired with AddHandler, and such handlers stay attached to the old object if
    ''' the field is later pointed at a new one.
    ''' </summary>
    Friend ScenarioMgrControl1 As ScenarioMgrControl
    Friend WrkspaceObjProps1 As WrkspaceObjProps
    Friend GraphList As GraphListUC
    Friend Renumberer As WrkspaceRenumberUC
    Private mvarQuit As Boolean 'for application exit
    Private MDILoadFlag As Boolean 'keeps track of initial MDI form load
    ''' <summary>
    ''' Like every Boolean field below, this starts False. Being an instance field, it is seen by
    ''' every handler running on the same form object, not kept per control or per call.
    ''' </summary>
    Private SuppressToolbarComboEvent As Boolean
    Private mvarModelReady As Boolean
    Friend MenuIndex As Integer
    ''' <summary>
    ''' Held as a plain Integer rather than an enum, so any number can be stored here and nothing at
    ''' compile time limits it to valid style values.
    ''' </summary>
    Private mvarToolbarsTextStyle As Integer
    Private mvarShowTooltipsOnToolbars As Boolean
    Private mvarShowTooltipsOnToolbox As Boolean
    Private mvarShowTooltipsOnJunctions As Boolean
    Private mvarDockableMainMenu As Boolean
    ''' <summary>
    ''' Each of these enum fields starts at the enum's zero value, which is the member declared with
    ''' underlying value 0 if there is one and an unnamed 0 otherwise. A check against a specific
    ''' member therefore fails until the field is assigned.
    ''' </summary>
    Private mvarAnalysisType As GlobalMod.analysisTypeEnum
    Private mvarGSCAccess As GlobalMod.gscAccessEnum
    Private mvarAPS_ANS_SizingMode As GlobalMod.aps_ans_sizingmodeEnum
    Private mvarNFPAMode As GlobalMod.NFPAmodeEnum
    Private mvarSlurryModulesAccess As GlobalMod.slurrymodulesAccessEnum
    Private mvarCostCalcMode As GlobalMod.costcalcmodeEnum
    Private mvarPFAAccess As GlobalMod.pfaAccessEnum

    ''' <summary>
    ''' Friend rather than Private, so any code in the same assembly can read or change which window
    ''' is recorded as primary, not only this form.
    ''' </summary>
    Friend PrimaryWindowActive As GlobalMod.PrimaryWindowEnum
    Private DocumentSelection As Integer
    Private _Loaded As Boolean

    ''' <summary>
    ''' PointF and Single are value types, so before any assignment these read as the point (0, 0)
    ''' and 0.0, never Nothing.
    ''' </summary>
    Private lastloc As PointF
    Private lastzoom As Single
    Private MainFormsLoaded As Boolean
    Private PrevMaxPipeIndex As Integer ' pipe Index for the last pipe
    Private PrevMaxJctIndex As Integer 'Jct Index for the last Jct
    ''' <summary>
    ''' Holds Nothing until assigned, so any member access on it before then throws a
    ''' NullReferenceException.
    ''' </summary>
    Private _DockLayer As MDIFormDockLayer
    Private CurrentStatusBarText As DevExpress.XtraBars.BarStaticItem
    ''' <summary>
    ''' In VB a comma list sharing one As clause gives every name that type, so both BackgroundColor
    ''' and TextColor are Color structures, each starting as Color.Empty.
    ''' </summary>
    Private BackgroundColor, TextColor As Color

    ''' <summary>
    ''' Starts as Nothing, so code that reads it before any tab has been recorded must allow for
    ''' that.
    ''' </summary>
    Friend LastActiveSideTab As XtraTabPage
    ''' <summary>
    ''' Both theme names are Strings that stay Nothing until assigned.
    ''' </summary>
    Friend currentTheme As String
    Friend previousTheme As String

    ''' <summary>
    ''' A Color field starts as Color.Empty, whose IsEmpty is True. It does not compare equal to any
    ''' real colour, including transparent black from Color.FromArgb(0), so an unassigned value can
    ''' be told apart from a stored one.
    ''' </summary>
    Private SaveMDIBackColor As Color

    Private SaveMDIShowTitles As Boolean

    Private SaveWorkspaceToolBarStyle As AFTToolstripVisualStyle

    ''' <summary>
    ''' An enum field like this starts at the C1FlexGrid VisualStyle member with value 0 until
    ''' something is stored in it.
    ''' </summary>
    Private SaveGridStyle As C1.Win.C1FlexGrid.VisualStyle

    ''' <summary>
    ''' DockStyle defaults to None (value 0), so if this field is written to a control's Dock before
    ''' being set, that control ends up undocked.
    ''' </summary>
    Private SaveScenarioPanelDock As DockStyle

    Private SaveOutputHeaderColor As Color

    Private SaveOutputFixedColor As Color

    Private SaveMDHeaderColor As Color
    Private SaveMDFixedColor As Color

    ''' <summary>
    ''' Starts False; as a form-level field it keeps its value between search events until code
    ''' resets it.
    ''' </summary>
    Private SearchEntered As Boolean


End Class
