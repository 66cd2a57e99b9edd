' Declares the fields, constructor, disposal and control references for a Windows Forms dialog
' that implements JUNCTION.iCommonJunctionForm and JUNCTION.iSpecWinOptimization. The constructor
' first copies the global ModelSavedFlag into ModelSavedStateAfterClose. It then builds the
' controls through InitializeComponent, and only after that calls InitListControls on the finished
' form, so list setup can rely on the controls already existing. The remaining fields hold state
' shared with the class's other parts, such as the junction object, the cancel flag, the
' jump-target indices and the build strings.
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class ElbowForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm, JUNCTION.iSpecWinOptimization

#Region "Variables"
    Private mvarFormUsage As specwinUsageEnum                              ' Form usage
    Private CloseFormFlag As Boolean                                       ' Used to determine if entire form should close.
    Private HighlightOn As Integer                                         ' Used to turn on highlighting for groups of objects with like identifiers.

    Friend FormJctObj As CJctCommon
    Private OriginalCustomData As String   ' store original jct custom field
    Private LoadFlag As Boolean
    Friend Cancelled As Boolean
    Friend JumpToJctIndex As Integer
    Friend JumpToPipeIndex As Integer
    Friend CurrentJctIndex As Integer
    Private FullBuildStringUponFormEntry As String
    Private OutputDependentBuildStringUponEntry As String

    Public ModelSavedStateAfterClose As ModelSaveFlagEnum

    'for Design Alerts
    Dim RowOnFocus As Integer
    Dim ColOnFocus As Integer
    Private NumSaveDAIDs As Integer
    Private SaveDAIDs() As Integer

    Private disposedValue As Boolean
#End Region 'Variables

    <System.Diagnostics.DebuggerNonUserCode()> _
    Sub New()

        ' This runs before any control exists, so ModelSavedStateAfterClose starts out as the
        ' saved state the model had when the form was created.
        ModelSavedStateAfterClose = ModelSavedFlag

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        InitListControls(Me)

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Only a managed disposal (Disposing True) touches disposedValue and the components
        ' container; a call with False goes straight to the base class.
        If Disposing Then
            ' disposedValue turns True on the first managed disposal and stays True, but
            ' components is still disposed on every such call.
            If Not disposedValue Then
                disposedValue = True
            End If
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base Form disposal runs whatever Disposing is, so the form's window handle and child
        ' controls are released on both paths.
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip

#Region "Properties"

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
    Friend WithEvents mAddTime As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TXT_BaseArea As System.Windows.Forms.TextBox
    Friend WithEvents IMG_3KEquation As System.Windows.Forms.PictureBox
    Friend WithEvents TAB_DesignAlerts As CodeBase.RENVEVIATabPage
    Friend WithEvents BTN_EditLossGrid As CodeBase.AFTButtonSplit

#End Region 'Properties
End Class
