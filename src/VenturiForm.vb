' A partial Windows form class that implements the JUNCTION common-junction, curve-data and
' optimization interfaces and holds a CJctCommon reference. It declares the form's controls as
' fields, along with state used while the form is open: load and close flags, connected pipe
' areas, strings captured on entry, raw data import settings and the last focused cell. The
' constructor builds the controls through InitializeComponent. Dispose releases the component
' container and then hands off to the base form.
Imports Microsoft.VisualBasic.Compatibility
Imports System.Math
Imports System.GC
Imports VB = Microsoft.VisualBasic
Imports AFT
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.Spreadsheet
Imports C1.Win.C1FlexGrid

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class VenturiForm
	Inherits System.Windows.Forms.Form
	Implements JUNCTION.iCommonJunctionForm
	Implements JUNCTION.iSpecWinCurveData
	Implements JUNCTION.iSpecWinOptimization

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' Controls declared WithEvents let handler methods attach through Handles clauses, and
    ''' assigning a new control to one of these fields moves those handlers to the new instance.
    ''' </summary>
    Public WithEvents TIM_ButtonFlash As System.Windows.Forms.Timer
    Public WithEvents TXT_Elevation As System.Windows.Forms.TextBox
    Public WithEvents CMB_ElevationUnits As AFTComboBox
    Public WithEvents TXT_ElevationOut As System.Windows.Forms.TextBox
    Public WithEvents CHK_ElevationSame As System.Windows.Forms.CheckBox
    Public WithEvents LBL_ElevationIn As System.Windows.Forms.Label
    Public WithEvents LBL_ElevationOut As System.Windows.Forms.Label
    Public WithEvents FRM_Elevation As System.Windows.Forms.GroupBox
    Public WithEvents LBL_ConnectedPipe_Downstream As System.Windows.Forms.Label
    Public WithEvents LBL_ConnectedPipe_Upstream As System.Windows.Forms.Label
    Public WithEvents LBL_DownstreamPipe As System.Windows.Forms.Label
    ''' <summary>
    ''' The same WithEvents rule applies to this context menu and its items. They are Friend, so
    ''' other code in the assembly can reach them.
    ''' </summary>
    Friend WithEvents mEditGrid As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TXT_BaseArea As System.Windows.Forms.TextBox
    Friend WithEvents GRA_Curve As RENVEVIAGraph
    Friend WithEvents TAB_DesignAlerts As RENVEVIATabPage
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mChangeMaxDataPoints As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents BTN_EditLossGrid As AFTButtonSplit

#Region " Private Variables "
    Friend AFTComboBoxesInitialized As Boolean = False
    Friend AFTListBoxesInitialized As Boolean = False

    Private mvarFormUsage As GlobalMod.specwinUsageEnum

    Private NewGridComboIndex As Integer
	Private CloseFormFlag As Boolean
    Private LoadFlag As Boolean
    Private UpstreamPipeArea As Single
    Private DownstreamPipeArea As Single
    Private HighlightOn As Integer

#End Region

#Region " Friend Variables "
    Friend FormJctObj As CJctCommon
    Private OriginalCustomData As String
    Friend Cancelled As Boolean
    Friend JumpToJctIndex As Integer
    Friend JumpToPipeIndex As Integer
    Friend CurrentJctIndex As Integer
    Private FullBuildStringUponFormEntry As String
    Private OutputDependentBuildStringUponEntry As String
    ''' <summary>
    ''' This is set from GlobalMod.ModelSavedFlag when the form instance is created and keeps that
    ''' value until code assigns another.
    ''' </summary>
    Public ModelSavedStateAfterClose As GlobalMod.ModelSaveFlagEnum = GlobalMod.ModelSavedFlag
    Friend TempRawDataObj As CRawDataSet
    Friend TempRawDataOverwrite As Integer
    Friend RawDataFileName As String

    'Varables, Storing Last Cell Focus
    Private RowOnFocus As Integer
    Private ColOnFocus As Integer
    Private RowOnFocusConst As Integer
    Private ColOnFocusConst As Integer

#End Region

#Region "Button Flash Variables - used for Design Alert Shortcuts"

    Private ButtonFlashCount As Integer

    Private NumSaveDAIDs As Integer
    Private SaveDAIDs() As Integer

#End Region

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger step over this constructor. The controls exist only
    ''' after InitializeComponent returns, so any setup that touches them must come after this call.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' A Static local in an instance method keeps its value between calls on the same form, so
        ' this flag stays True after the first disposing call.
        Static DisposeStarted As Boolean
        If Disposing Then
            If Not DisposeStarted Then
                DisposeStarted = True
            End If
            ' Container children are disposed only on the Disposing path, because managed objects
            ' must not be touched when the call comes from the finalizer.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' This runs on both paths, so the base form always releases its own resources, including
        ' its window handle.
        MyBase.Dispose(Disposing)
    End Sub

End Class
