<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Friend Class PressureJctForm
    Inherits System.Windows.Forms.Form
    Implements JUNCTION.iCommonJunctionForm
    Implements JUNCTION.iCommonJunctionTransientForm

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these fields. Assigning a different control to one
    ''' of them moves its handlers off the old control and onto the new one.
    ''' </summary>
    Public WithEvents CMB_SameAs As AFTComboBox
    Public WithEvents BTN_Jump As System.Windows.Forms.Button
    Friend WithEvents mEditGrid As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mAddTime As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TAB_DesignAlerts As RENVEVIATabPage
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mChangeMaxDataPoints As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BTN_EditTransGrid_FirstTransient As AFTButtonSplit
    Friend WithEvents BTN_EditTransGrid_SecondTransient As AFTButtonSplit
    Friend WithEvents FRM_PressureType As System.Windows.Forms.GroupBox
    Friend WithEvents FRM_HeatType As System.Windows.Forms.GroupBox
    Friend WithEvents OPT_HeatType_Enthalpy As System.Windows.Forms.RadioButton
    Friend WithEvents OPT_HeatType_Temperature As System.Windows.Forms.RadioButton
    Friend WithEvents PNL_PressureModelTypes As System.Windows.Forms.Panel

    Private mvarFormUsage As specwinUsageEnum
    'copied specific to this form nework objects////////////////////////////////////////////
    Friend FormJctObj As CJctCommon 'network object

    Private OriginalCustomData As String 'this is saved to see if there was a change in the custom list
    'these are used for resizing the grid
    Private GridWidth(4) As Single
    ''' <summary>
    ''' Both grid arrays are declared with upper bound 4, so each holds five entries, indices 0 to
    ''' 4, all starting at 0.
    ''' </summary>
    Private GridLeft(4) As Single
    ''' <summary>
    ''' Boolean fields default to False, so actions guarded by this run unless it is set before the
    ''' load work begins.
    ''' </summary>
    Private LoadFlag As Boolean  'used to stop extra actions while form loads
    Private CloseFormFlag As Boolean 'used to clean up form on close
    'these were copied from the pipe form--even though the layout for junctions was not made with the grid center
    Private RowOnFocus As Integer 'keeps track of the row on focus
    Private ColOnFocus As Integer 'keeps track of the column on focus
    Private HighlightOn As Integer 'highlights selected row in the grid
    'used for popup
    Private Popup As Integer
    'used to find grid width and position
    Private GridLeftShow As Single
    ''' <summary>
    ''' Although used as a switch, this is an Integer that starts at 0. Any test on it should match
    ''' how it is set, not assume True or False.
    ''' </summary>
    Private FillGrid As Integer 'used to keep from going into cell validate when filling grid
    ''' <summary>
    ''' Defaults to False, so a form closed without anything setting it reads as not cancelled.
    ''' </summary>
    Friend Cancelled As Boolean

    ''' <summary>
    ''' Also starts at 0, so a jump target cannot be told apart from index 0 until it has been
    ''' assigned.
    ''' </summary>
    Friend JumpToJctIndex As Integer 'this is to track when we are going to move to the same junction name
    Friend JumpToPipeIndex As Integer 'this is to track when we are going to move to the same junction name
    ''' <summary>
    ''' Starts at 0, which is also a valid array position, so a value of 0 does not by itself show
    ''' that the index was ever set.
    ''' </summary>
    Friend CurrentJctIndex As Integer 'the array index position of this junction in the jcts() system array

    ''' <summary>
    ''' Holds the last type seen. It is 0 until first assigned, so a first comparison is against 0
    ''' rather than a real earlier type.
    ''' </summary>
    Private PreviousType As Integer 'used to know what if the fluid changes from liquid-gas

    'these store intial state of the form when it is loaded
    Private FullBuildStringUponFormEntry As String
    Private OutputDependentBuildStringUponEntry As String

    ''' <summary>
    ''' Starts as ModelSavedFlag, so code reading it after the form closes sees that value unless
    ''' something changed it while the form was open.
    ''' </summary>
    Public ModelSavedStateAfterClose As ModelSaveFlagEnum = ModelSavedFlag

    'These variables store the programatically selected design alerts so they can be removed after the form is closed
    Private NumSaveDAIDs As Integer
    ''' <summary>
    ''' Declared without bounds, so this stays Nothing until it is sized. Check it before reading
    ''' its length or indexing into it.
    ''' </summary>
    Private SaveDAIDs() As Integer

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger treat this constructor as non-user code, so with Just
    ''' My Code on, stepping passes over it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        CMB_EventFirstObject_FirstEvent.BindStart()
        CMB_EventFirstObject_FirstEvent.BindEnd()
        ' Every event object and location combo box, for both the first and second event, gets a
        ' BindStart immediately followed by its BindEnd. These calls have to come after
        ' InitializeComponent, because the boxes are created there and are Nothing before it. Keep
        ' each pair together and start before end.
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

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        ' Disposing is True only on an explicit Dispose call. On the finalizer path it is False,
        ' and other managed objects may already be finalized, so the component list is left alone
        ' there.
        If Disposing Then
            Static TerminateCalled As Boolean
            If Not TerminateCalled Then
                TerminateCalled = True
            End If
            ' components is only assigned when the designer adds non-control components such as
            ' the tooltip, so it can be Nothing here.
            If Not Me.components Is Nothing Then
                Me.components.Dispose()
            End If
        End If
        ' The base call runs on both paths, whatever Disposing is, so the form's own window handle
        ' and controls are still released when the component list is skipped.
        MyBase.Dispose(Disposing)
    End Sub

End Class
