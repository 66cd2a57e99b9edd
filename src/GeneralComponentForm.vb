' Declares a Windows Forms dialog, marked as designer-generated, that also implements three
' JUNCTION interfaces and holds fields for its editing state. The constructor hands all control
' setup to InitializeComponent. Dispose releases the designer's component container before the
' base form cleans up. Fields such as the focus row and column, raw data and jump indices are only
' declared here; ModelSavedStateAfterClose is the only one given a starting value. Option Strict
' Off lets this class use late binding and implicit narrowing conversions without casts.
Option Strict Off
Option Explicit On


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class GeneralComponentForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iSpecWinOptimization

    ''' <summary>
    ''' Takes the value GlobalMod.ModelSavedFlag has when the form instance is built, because field
    ''' initializers run during construction, not when the form closes.
    ''' </summary>
    Public ModelSavedStateAfterClose As GlobalMod.ModelSaveFlagEnum = GlobalMod.ModelSavedFlag

    Private mvarFormUsage As GlobalMod.specwinUsageEnum
    'UPGRADE_NOTE: Object FormJctObj may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
    Friend FormJctObj As CJctCommon
    Private CloseFormFlag As Boolean
    Private HighlightOn As Integer
    Private LoadFlag As Boolean
    Private OriginalCustomData As String
    Friend Cancelled As Boolean
    Friend JumpToJctIndex As Integer
    Friend JumpToPipeIndex As Integer
    Friend CurrentJctIndex As Integer
    Private FullBuildStringUponFormEntry As String
    Private OutputDependentBuildStringUponEntry As String

    Friend TempRawDataObj As CRawDataSet
    Friend TempRawDataOverwrite As Integer
    Friend RawDataFileName As String

    Private RowOnFocus As Integer
    Private ColOnFocus As Integer
    Private RowOnFocusConst As Integer
    Private ColOnFocusConst As Integer

    Private ButtonFlashCount As Integer
    Private NewGridComboIndex As Integer

    Private NumSaveDAIDs As Integer
    Private SaveDAIDs() As Integer

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True when the call comes through Dispose(); it is False from the finalizer,
        ' where managed objects such as components must not be touched.
        If Disposing Then
            ' A Static local keeps its value between calls on the same instance, so the flag is
            ' set only on the first disposing call.
            Static TerminateCalled As Boolean
            If Not TerminateCalled Then
                TerminateCalled = True
            End If
            ' Guards against a container that was never created.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' Runs whatever the value of Disposing, so the base Form always releases its own
        ' resources.
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets methods bind this timer's events with Handles clauses. ToolTip1 above lacks
    ''' it, so its events cannot be bound that way.
    ''' </summary>
    Public WithEvents TIM_ButtonFlash As Timer
    Public WithEvents TXT_Elevation As TextBox
    Public WithEvents CMB_ElevationUnits As AFTComboBox
    Public WithEvents TXT_ElevationOut As TextBox
    Public WithEvents CHK_ElevationSame As CheckBox
    Public WithEvents LBL_ElevationIn As Label
    Public WithEvents LBL_ElevationOut As Label
    Public WithEvents FRM_Elevation As GroupBox
    Public WithEvents LBL_ConnectedPipe_Downstream As Label
    Public WithEvents LBL_ConnectedPipe_Upstream As Label
    Public WithEvents LBL_DownstreamPipe As Label
    Public WithEvents LBL_UpstreamPipe As Label
    Friend WithEvents mEditGrid As ContextMenuStrip
    Friend WithEvents mPaste As ToolStripMenuItem
    Friend WithEvents mClear As ToolStripMenuItem
    Friend WithEvents mImport As ToolStripMenuItem
    Friend WithEvents mCopy As ToolStripMenuItem
    Friend WithEvents mAddTime As ToolStripMenuItem
    Friend WithEvents GRA_Curve As RENVEVIAGraph
    Friend WithEvents TXT_BaseArea As TextBox
    Friend WithEvents TAB_DesignAlerts As RENVEVIATabPage
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents mChangeMaxDataPoints As ToolStripMenuItem
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents BTN_EditLossGrid As AFTButtonSplit
#End Region

End Class
