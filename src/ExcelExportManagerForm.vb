' Designer-generated part of a Friend form class that holds the export-manager controls: a
' FlexGrid, combo boxes, a DevExpress spreadsheet preview, panels, radio buttons, check boxes, a
' context menu and a pop-up panel. It also holds the form's working state: grid fill positions,
' lookup dictionaries keyed by object type, one parameter list per result category, and workbook
' path and resize flags. The constructor builds the controls first and then runs the shared
' list-control setup on them. Dispose releases the designer container before the base form tears
' down.
Imports System.Windows.Forms
Imports System.ComponentModel
Imports C1.Win.C1FlexGrid
Imports CodeBase.ExcelEnums
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.Utils.Extensions
Imports DevExpress.Office.History
Imports DevExpress.XtraPrinting
Imports MathSwitchboard

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class ExcelExportManagerForm
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The grid is the only control field declared Public, but the class is Friend, so it is still
    ''' reachable only inside the assembly.
    ''' </summary>
    Public WithEvents GRD_ExportObjs As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic

    Friend WithEvents CMB_ComponentEditor As System.Windows.Forms.ComboBox
    Friend WithEvents XLS_SampleWorkbook As DevExpress.XtraSpreadsheet.SpreadsheetControl
    Friend WithEvents FRM_SpreadSheetControl As System.Windows.Forms.Panel
    Friend WithEvents FRM_TopButtons As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents LBL_WorkbookPath As System.Windows.Forms.Label
    Friend WithEvents FRM_ExcelExportLocation As System.Windows.Forms.GroupBox
    Friend WithEvents OPT_NewWorkbook As System.Windows.Forms.RadioButton
    Friend WithEvents FRM_AllNoneInvert As System.Windows.Forms.Panel
    Friend WithEvents FRM_AboveSplitter As System.Windows.Forms.Panel
    Friend WithEvents MNU_Reset As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TSM_Reset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CMB_Sheet As System.Windows.Forms.ComboBox
    Friend WithEvents OPT_PreviouslySaved As System.Windows.Forms.RadioButton
    Friend WithEvents FRM_BottomButtons As System.Windows.Forms.Panel
    Friend WithEvents OPT_CurrentlyOpen As System.Windows.Forms.RadioButton
    Friend WithEvents CMB_ExistingInstance As CodeBase.AFTComboBox
    Friend WithEvents LBL_ClearSheetData As System.Windows.Forms.Label
    Friend WithEvents CHK_ClearSheetData As System.Windows.Forms.CheckBox
    Friend WithEvents CHK_AutoExportAfterRun As System.Windows.Forms.CheckBox
    Friend WithEvents LBL_StarInfo As System.Windows.Forms.Label
    Friend WithEvents PopUpPanel_UC1 As CodeBase.PopUpPanel_UC

#Region "Member Variables"
    Private LoadFlag As Boolean

    'Grid Information
    Private Const GRIDCELLPADDING As Integer = 20
    Private FilledRow As Integer
    Private FilledCol As Integer

    Private FilledComponentRow As Integer
    Private FilledComponentCol As Integer
    ''' <summary>
    ''' The field initializer creates this empty dictionary for each instance before the constructor
    ''' body runs, so it is never Nothing inside New.
    ''' </summary>
    Private SourceTypeDisplayDictionary As New Dictionary(Of COMPDATA.objtypesEnum, String)
    ''' <summary>
    ''' Each inner SortedList keeps its Integer keys in ascending order, so enumerating it yields
    ''' strings sorted by key rather than by insertion order.
    ''' </summary>
    Private ObjLists As New Dictionary(Of Integer, SortedList(Of Integer, String))

    'Parameter Lists
    Private PipeParameterList As New List(Of ExcelExportParameterInformation)
    ''' <summary>
    ''' Each list starts empty and belongs to this form instance, so a new form never shares
    ''' parameter selections with an earlier one.
    ''' </summary>
    Private JunctionParameterList As New List(Of ExcelExportParameterInformation)
    Private PumpSumParameterList As New List(Of ExcelExportParameterInformation)
    Private ValveSumParameterList As New List(Of ExcelExportParameterInformation)
    Private HEXSumParameterList As New List(Of ExcelExportParameterInformation)
    Private TankSumParameterList As New List(Of ExcelExportParameterInformation)
    Private AxialPointsParameterList As New List(Of ExcelExportParameterInformation)
    Private GeneralParameterList As New List(Of ExcelExportParameterInformation)
    Private GSCGoalsParameterList As New List(Of ExcelExportParameterInformation)
    Private GSCVariablesParameterList As New List(Of ExcelExportParameterInformation)


    Private SizingPipeDesignRequirementsParameterList As New List(Of ExcelExportParameterInformation)
    Private SizingJctDesignRequirementsParameterList As New List(Of ExcelExportParameterInformation)
    Private SizingPumpDesignRequirementsParameterList As New List(Of ExcelExportParameterInformation)
    Private SizingControlValveDesignRequirementsParameterList As New List(Of ExcelExportParameterInformation)
    Private SizingTableParameterList As New List(Of ExcelExportParameterInformation)
    Private CostReportPipesParameterList As New List(Of ExcelExportParameterInformation)
    Private CostReportJctsParameterList As New List(Of ExcelExportParameterInformation)
    Private CostReportParameterList As New List(Of ExcelExportParameterInformation)

    'Other Information
    Private UserSheetList As New List(Of String)
    Private GraphStringDictionary As New Dictionary(Of COMPDATA.objtypesEnum, String)
    Private CurrentParameterUnitsSortedList As New SortedList(Of Integer, String)
    Private ListOfGraphItems As New List(Of String)
    Private PreviousExcelExportMgr As CExcelExportManager
    ''' <summary>
    ''' The field is typed Object, so it holds a boxed Boolean False at start rather than a plain
    ''' Boolean.
    ''' </summary>
    Private IsHighlighted As Object = False

    'Workbook location/path information
    Private LocalWorkbookPathName As String

    Private IsAutoResizing As Boolean = False
    ''' <summary>
    ''' As Const values, these are inlined wherever they are used and cannot change at run time.
    ''' </summary>
    Private Const ABOVESPLITTERMINHEIGHT As Integer = 136
    Private Const SPREADSHEETCONTROLMINHEIGHT As Integer = 42

#End Region

    ''' <summary>
    ''' The suppression only silences the CA1811 code-analysis rule for this constructor and has no
    ''' effect at run time.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        'Have to add the Initialization calls AFTER the InitializeComponent call. The reason is that we have to setup the control 
        'AFTER it has been made even for controls specified in the Designer.
        CommonControls.InitListControls(Me)
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True only when the call comes through Dispose(), not from the finalizer.
        ' The components field stays Nothing when the designer adds no container-owned components.
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in both cases and releases the form's window handle and child
        ' controls.
        MyBase.Dispose(Disposing)
    End Sub

End Class
