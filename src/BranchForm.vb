' Defines the designer-managed side of a Windows Forms dialog for a branch junction. It declares
' the dialog's controls, including combo boxes, buttons and a grid context menu, along with the
' state fields the form keeps while it is open. The constructor builds the control tree, then
' calls BindStart and BindEnd on eight event combo boxes. Dispose releases the designer component
' container before handing off to the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class BranchForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm, JUNCTION.iCommonJunctionTransientform

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets handlers attach to this control through Handles clauses.
    ''' </summary>
    Public WithEvents CMB_SameAs As CodeBase.AFTComboBox
    Public WithEvents BTN_Jump As System.Windows.Forms.Button
    Public WithEvents CMB_Name As CodeBase.AFTComboBox
    Public WithEvents BTN_OK As System.Windows.Forms.Button
    Friend WithEvents mEditGrid As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mAddTime As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TAB_DesignAlerts As CodeBase.RENVEVIATabPage
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mChangeMaxDataPoints As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BTN_EditControlTransGrid_FirstTransient As CodeBase.AFTButtonSplit
    Friend WithEvents BTN_EditControlTransGrid_SecondTransient As CodeBase.AFTButtonSplit

#Region "Local Variables"
    Private mvarFormUsage As GlobalMod.specwinUsageEnum
    ''' <summary>
    ''' A VB array declared with an upper bound of 4 has five slots, indexed 0 to 4; GridLeft is
    ''' sized the same way.
    ''' </summary>
    Private GridWidth(4) As Single
    Private GridLeft(4) As Single
    Dim LoadFlag As Boolean
    Dim CloseFormFlag As Boolean
    Private RowOnFocus As Integer
    Private ColOnFocus As Integer
    Private HighlightOn As Integer
    Private Popup As Integer
    Friend FormJctObj As CJctCommon
    Dim OriginalCustomData As String
    Dim GridLeftShow As Single
    Dim GridClickY As Single
    Dim FillGrid As Integer
    Dim PreviousType As Integer
    Friend Cancelled As Boolean

    Friend JumpToJctIndex As Integer
    Friend JumpToPipeIndex As Integer
    Friend CurrentJctIndex As Integer

    Dim FullBuildStringUponFormEntry As String
    Dim OutputDependentBuildStringUponEntry As String

    ' Allows setting of the saved state of the prompt dialog univeral 'SCR-1088'
    Public ModelSavedStateAfterClose As GlobalMod.ModelSaveFlagEnum = GlobalMod.ModelSavedFlag

    Dim NumSaveDAIDs As Integer
    ''' <summary>
    ''' Has no array until it is ReDimmed, so reads must check NumSaveDAIDs or test for Nothing
    ''' first.
    ''' </summary>
    Dim SaveDAIDs() As Integer
#End Region

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger step over this constructor.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' This must come after InitializeComponent, which creates the designer controls. Each
        ' combo gets BindStart immediately followed by BindEnd, as a matched pair, covering both
        ' locations and objects for the first and second events.
        CMB_EventFirstObject_FirstEvent.BindStart()
        CMB_EventFirstObject_FirstEvent.BindEnd()
        CMB_EventFirstLocation_FirstEvent.BindStart()
        CMB_EventFirstLocation_FirstEvent.BindEnd()
        CMB_EventSecondObject_FirstEvent.BindStart()
        CMB_EventSecondObject_FirstEvent.BindEnd()
        CMB_EventSecondLocation_FirstEvent.BindStart()
        CMB_EventSecondLocation_FirstEvent.BindEnd()
        CMB_EventFirstObject_SecondEvent.BindStart()
        CMB_EventFirstObject_SecondEvent.BindEnd()
        CMB_EventFirstLocation_SecondEvent.BindStart()
        CMB_EventFirstLocation_SecondEvent.BindEnd()
        CMB_EventSecondObject_SecondEvent.BindStart()
        CMB_EventSecondObject_SecondEvent.BindEnd()
        CMB_EventSecondLocation_SecondEvent.BindStart()
        CMB_EventSecondLocation_SecondEvent.BindEnd()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Managed members are released only on an explicit Dispose, not from the finalizer.
        If Disposing Then
            Static TerminateCalled As Boolean
            If Not TerminateCalled Then
                TerminateCalled = True
            End If
            ' components stays Nothing when the designer added no non-visual components.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' The base Form cleanup runs on both the disposing and finalizing paths.
        MyBase.Dispose(Disposing)
    End Sub

End Class
