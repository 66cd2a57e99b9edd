' Declares the designer-managed controls and private working fields of a Windows Forms dialog for
' output preferences. The controls include a context menu of parameter category items, a
' two-column list view, and group boxes that pair radio buttons with a color text box and a set
' button. There are also check boxes, and a filter text box with count labels and panels. Each
' control field is declared WithEvents, so Handles clauses elsewhere in the partial class can bind
' to its events. Option Strict Off permits late binding and implicit narrowing conversions
' throughout the file.
Option Strict Off
Option Explicit On
Imports System.Drawing
Imports C1.Win.C1FlexGrid.Classic
Imports DevExpress.Utils
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class OutputPreferenceForm
	Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Friend access exposes the menu and each of its items to any code in the same assembly, not
    ''' only to this form.
    ''' </summary>
    Friend WithEvents cmParam As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents m1PipeParameters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents m2JunctionParameters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents m3PipeTransientParameters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents m4JctTransientParameters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents m5PumpSummaryParameter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents m6ValveSummaryParameters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents m7HeatExchangeSummaryParameters As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents m8ReservoirSummaryParameters As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents m9PipeOPtimizationParameters As ToolStripMenuItem
    Friend WithEvents m10CostReportParameters As ToolStripMenuItem
    Friend WithEvents m11GeneralParameters As ToolStripMenuItem
	Friend WithEvents m12FormatAndAction As ToolStripMenuItem
	Friend WithEvents m13JunctionDeltas As ToolStripMenuItem
	Friend WithEvents m0AllParameters As ToolStripMenuItem
	Friend WithEvents oc2 As TabPage
    Friend WithEvents FRM_Parameters As Panel
    ''' <summary>
    ''' The two column headers declared next belong to this list view, so adding a column means
    ''' adding another ColumnHeader field alongside them.
    ''' </summary>
    Friend WithEvents LVW_OutParamDescription As ListView
    Friend WithEvents ColumnHeader1 As ColumnHeader
    Friend WithEvents ColumnHeader2 As ColumnHeader
    Friend WithEvents PNL_Description As Panel
    Friend WithEvents PNL_ControlButtons As Panel
    Friend WithEvents PNL_OutputType As Panel
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents FRM_DesignAlerts As GroupBox
    Friend WithEvents OPT_DesignAlertBackColor As RadioButton
    Friend WithEvents OPT_DesignAlertInverse As RadioButton
    Friend WithEvents BTN_DesignAlertSetColor As Button
    Friend WithEvents TXT_DesignAlertBackColor As TextBox
    Friend WithEvents FRM_GridHeaderColor As GroupBox
    Friend WithEvents BTN_SetGridHeaderColor As Button
    Friend WithEvents TXT_GridHeaderColor As TextBox
    Friend WithEvents OPT_GridHeaderColor As RadioButton
    Friend WithEvents OPT_GridHeaderBW As RadioButton
    Friend WithEvents m14SlurryParameters As ToolStripMenuItem
    Friend WithEvents FRM_ShowResultsDiagram As GroupBox
    Friend WithEvents CHK_ShowSizingParams As CheckBox
    Friend WithEvents CHK_ShowSolutionBal As CheckBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents txtFilter As TextBox
    Friend WithEvents LBL_FilterCount As Label
    Friend WithEvents PNL_NumFiltered As AFTPanel
    Friend WithEvents LBL_NumFiltered As Label
    Friend WithEvents PNL_TreeNumFiltered As AFTPanel
    Friend WithEvents LBL_TreeNumFiltered As Label
	Friend WithEvents BTN_SameAsParent As AFTButtonSplit
#End Region

	''' <summary>
	''' None of these fields has an initializer: Integer and Single fields start at zero, Boolean
	''' fields at False, and String fields as Nothing rather than an empty string.
	''' </summary>
	Private ScrollFlag As Integer
    Private SaveOutputDataStructure As OutputStyle
    ''' <summary>
    ''' The array is declared without bounds, so it stays Nothing until code allocates it, and
    ''' indexing it before then raises a NullReferenceException.
    ''' </summary>
    Private TempDelta() As JctDeltaType
    Private TempNumDeltas As Integer
    Private LoadFlag As Boolean
    Private ResetDBFlag As Integer
    Private TopCoord As Single
    Private WorkingOutputType As objtypesEnum
    Private WorkingShownParamRow As Integer
    Private DefaultTitle As String
    Private ColOnFocusSummary As Integer
    Private RowOnFocusSummary As Integer
    Private MovingSummaryRows As Boolean
    Private UnitsForMoveReset As String
    Private GridLeftShow As Single
    Private GridClickY As Single
    Private GridCellChange As Boolean


    ''' <summary>
    ''' Popup is an Integer rather than a menu reference, and it starts at zero like the other
    ''' numeric fields.
    ''' </summary>
    Private Popup As Integer
End Class
