' Declares the designer-managed part of a Windows Forms dialog that implements three JUNCTION
' interfaces, together with the fields holding its controls and editing state. The constructor
' runs InitializeComponent to build the controls. Dispose releases the component container. The
' remaining fields hold a CJctCommon object, a CRawDataSet, pipe areas and ratios, grid focus
' positions and saved IDs, all starting at their type defaults.
#Region "Imports"

Imports CodeBase.ArrowMathColl
Imports CodeBase.ArrowEnumsAndConstants

Imports C1.Win.C1FlexGrid
Imports RENVEVIACore
Imports Arrow8_Libary

#End Region

''' <summary>
''' Screen Class
''' </summary>
''' <remarks></remarks>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class ScreenForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iSpecWinCurveData
    Implements JUNCTION.iSpecWinOptimization

#Region "Windows Form Designer generated code "
	''' <summary>
	''' The WithEvents control fields stay Nothing until InitializeComponent creates them, so no
	''' code may touch a control before this constructor has finished.
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Managed components are released only on an explicit Dispose call (Disposing = True); on
		' the finalizer path only the base class cleanup runs.
		If Disposing Then
			Static fTerminateCalled As Boolean
			If Not fTerminateCalled Then
				fTerminateCalled = True
			End If
			' The designer creates the container only when the form has components that need it,
			' so it can be Nothing here.
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' Runs on both paths and after the components are released, so base cleanup comes last.
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents TIM_ButtonFlash As System.Windows.Forms.Timer
	Public WithEvents TXT_Elevation As System.Windows.Forms.TextBox
	Public WithEvents CMB_ElevationUnits As CodeBase.AFTComboBox
	Public WithEvents TXT_ElevationOut As System.Windows.Forms.TextBox
	Public WithEvents CHK_ElevationSame As System.Windows.Forms.CheckBox
	Public WithEvents LBL_ElevationIn As System.Windows.Forms.Label
	Public WithEvents LBL_ElevationOut As System.Windows.Forms.Label
	Public WithEvents FRM_Elevation As System.Windows.Forms.GroupBox
	Public WithEvents LBL_ConnectedPipe_Downstream As System.Windows.Forms.Label
	Public WithEvents LBL_ConnectedPipe_Upstream As System.Windows.Forms.Label
	Public WithEvents LBL_DownstreamPipe As System.Windows.Forms.Label
	Friend WithEvents mEditGrid As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents mPaste As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mClear As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mImport As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mCopy As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents TXT_BaseArea As System.Windows.Forms.TextBox
	Friend WithEvents GRA_Curve As CodeBase.RENVEVIAGraph
	Friend WithEvents TAB_DesignAlerts As CodeBase.RENVEVIATabPage
	Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents mChangeMaxDataPoints As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents Panel2 As System.Windows.Forms.Panel
	Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Friend WithEvents Panel3 As System.Windows.Forms.Panel
	Friend WithEvents BTN_EditLossGrid As CodeBase.AFTButtonSplit
#End Region

#Region "Main Form"

    Private mvarFormUsage As GlobalMod.specwinUsageEnum

    Friend FormJctObj As CJctCommon
    Private OriginalCustomData As String
    Private CloseFormFlag As Boolean

    Private LoadFlag As Boolean

    Private UpstreamPipeArea As Single
    Private DownstreamPipeArea As Single
    Private UpStreamAreaRatio As Single
    Private DownStreamAreaRatio As Single

    Private HighlightOn As Integer

    Friend Cancelled As Boolean
    Friend JumpToJctIndex As Integer
    Friend JumpToPipeIndex As Integer

    '10-02-02: Parent (CurrentJctIndex) is the dummy jct
    'created as a result of adding child
    Friend CurrentJctIndex As Integer

    Private FullBuildStringUponFormEntry As String
    Private OutputDependentBuildStringUponEntry As String

    ''' <summary>
    ''' VB runs field initializers right after MyBase.New() and before InitializeComponent, so this
    ''' copies ModelSavedFlag as it stands when the form is constructed.
    ''' </summary>
    Public ModelSavedStateAfterClose As GlobalMod.ModelSaveFlagEnum = GlobalMod.ModelSavedFlag
#Region "Properties"

    Friend TempRawDataObj As CRawDataSet
    Friend TempRawDataOverwrite As Integer
    Friend RawDataFileName As String

#End Region


#End Region

    ''' <summary>
    ''' All five variables share the Integer type from this single As clause and start at 0.
    ''' </summary>
    Private RowOnFocus, ColOnFocus, RowOnFocusConst, ColOnFocusConst, ButtonFlashCount As Integer
    Private NumSaveDAIDs As Integer
    ''' <summary>
    ''' The array is Nothing until it is sized, so code must size it before reading any element.
    ''' </summary>
    Private SaveDAIDs() As Integer

End Class
