' Declares the state of a junction editing form that implements three JUNCTION interfaces:
' designer-created controls (a grid context menu, two graphs, panels, a split button) and
' form-level fields. Separate field groups track the form's usage mode and junction object,
' closing and loading flags, a cancel flag, jump targets, build strings, two raw data sets and the
' grid cell in focus.
Imports System.Runtime.InteropServices
Imports C1.Win.C1FlexGrid.Classic
Imports DevExpress.XtraEditors
Imports Northwoods.Go

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class HexForm
	Inherits System.Windows.Forms.Form
	Implements JUNCTION.iCommonJunctionForm
	Implements JUNCTION.iSpecWinCurveData
	Implements JUNCTION.iSpecWinOptimization

    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents mEditGrid As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mAddTime As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GRA_Curve As RENVEVIAGraph
    Friend WithEvents GRA_HeatRateCurve As RENVEVIAGraph
    Friend WithEvents TXT_BaseArea As System.Windows.Forms.TextBox
    Friend WithEvents TAB_DesignAlerts As RENVEVIATabPage
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mChangeMaxDataPoints As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents BTN_EditLossGrid As AFTButtonSplit

	Private mvarFormUsage As GlobalMod.specwinUsageEnum
	Friend FormJctObj As CJctCommon

	Private OriginalCustomData As String

	Private CloseFormFlag As Boolean
	Private HighlightOn As Integer

	Private LoadFlag As Boolean

#Region "Constants"

	''' <summary>
	''' Seven consecutive values from 0 to 6, one per quantity, so each one can select its own slot
	''' by position.
	''' </summary>
	Private Const HEAT_RATE As Integer = 0
	Private Const HT_AREA As Integer = 1
	Private Const HT_COEF As Integer = 2
	Private Const SEC_FLOW As Integer = 3
	Private Const SEC_CP As Integer = 4
	Private Const SEC_TEMP As Integer = 5
	Private Const OUT_TEMP As Integer = 6

#End Region

    Friend Cancelled As Boolean

    Friend JumpToJctIndex As Integer
	Friend JumpToPipeIndex As Integer
	Friend CurrentJctIndex As Integer
	''' <summary>
	''' Two separate strings: a full build string and an output-dependent one.
	''' </summary>
	Private FullBuildStringUponFormEntry As String
	Private OutputDependentBuildStringUponEntry As String
    Public ModelSavedStateAfterClose As GlobalMod.ModelSaveFlagEnum

	''' <summary>
	''' Raw data state is held twice in parallel, once here and once in the heat group below. Each
	''' group pairs a CRawDataSet, an Integer overwrite value and a file name, so code for one group
	''' should be mirrored in the other.
	''' </summary>
	Friend TempRawDataObj As CRawDataSet
	Friend TempRawDataOverwrite As Integer
	Friend RawDataFileName As String

	Friend TempHeatRawDataObj As CRawDataSet
	Friend TempHeatRawDataOverwrite As Integer
	Friend RawDataHeatFileName As String

	''' <summary>
	''' Two independent row and column pairs: RowOnFocus with ColOnFocus, and RowOnFocusConst with
	''' ColOnFocusConst.
	''' </summary>
	Private RowOnFocus As Integer
	Private ColOnFocus As Integer
	Private RowOnFocusConst As Integer
	Private ColOnFocusConst As Integer
	Private ButtonFlashCount As Integer
    Private NewGridComboIndex As Integer
    ''' <summary>
    ''' The count is held apart from the array, so it is not tied to the array's bounds.
    ''' </summary>
    Private NumSaveDAIDs As Integer
    Private SaveDAIDs() As Integer

End Class
